Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting
Imports Utility

''' <summary>
''' The detail dialog's print menu: a header and a memo to print, the printer to print on, and one
''' page holding the header, the motor's model and judgement, the stopping accuracy, both charts
''' and the memo.
''' </summary>
Public Class TFormCommitMotorPrintMenu
    Private ReadOnly FDetail As FormMotorDetail.TFormMotorDetail
    Private ReadOnly FPrinters As New List(Of TSelectPrinter)
    Private ReadOnly FCaptions As New Dictionary(Of String, String)
    Private FMotor As TMotor
    Private FAccuracy As String
    Private FCharts() As Chart

    ''' <summary>
    ''' Lists the installed printers, the default one chosen.
    ''' </summary>
    Public Sub New(ByVal Owner As FormMotorDetail.TFormMotorDetail)
        InitializeComponent()
        FDetail = Owner
        Me.Font = New Font(TUserLanguage.FontName, TUserLanguage.FontSize, FontStyle.Regular, GraphicsUnit.Point, TUserLanguage.FontCharset)
        Dim DefaultPrinter As String = New PrinterSettings().PrinterName
        For Each Name As String In PrinterSettings.InstalledPrinters
            FPrinters.Add(New TSelectPrinter With {.ID = FPrinters.Count, .Name = Name})
            ComboPrinter.Items.Add(Name)
            If Name = DefaultPrinter Then
                ComboPrinter.SelectedIndex = FPrinters.Count - 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loads the captions from s_message, fills the header and memo boxes and keeps the rest for
    ''' printing. The accuracy takes the stored format, as in the detail dialog.
    ''' </summary>
    Public Sub Init(ByVal Query As TADOQuery, ByVal Motor As TMotor, ByVal StoppingAccuracy As Double, ByVal ChartSpeed As Chart,
                    ByVal ChartTorque As Chart, ByVal Header As String, ByVal Memo As String)
        For Each Row As DataRow In Query.OpenQuery("select msg_value,msg_control from s_message where msg_class=? order by msg_cd", "form_commit_motor_print_menu").Rows
            FCaptions(CStr(Row("msg_control"))) = CStr(Row("msg_value"))
            If Controls.ContainsKey(CStr(Row("msg_control"))) Then
                Controls(CStr(Row("msg_control"))).Text = CStr(Row("msg_value"))
            End If
        Next
        Query.DatasetClear()
        Me.Text = FCaptions("FormTitle")

        Dim Format As String = CalcDischarge.TCalcCarryValue.Get_.GetStoppingAccuracyFormat(Query)
        Format = Replace(Format, "%s", "{0}", 1, 1)
        Format = Replace(Format, "%s", "{1}", 1, 1)
        FAccuracy = String.Format(Format, TFormater.Output.Format(StoppingAccuracy), FDetail.PositionRange)

        FMotor = Motor
        FCharts = {ChartSpeed, ChartTorque}
        EditHeader.Text = Header
        MemoComment.Text = Memo
    End Sub

    Private Sub BtnPrint_Click(sender As Object, e As EventArgs) Handles BtnPrint.Click
        PrintDocument.PrinterSettings.PrinterName = FPrinters(ComboPrinter.SelectedIndex).Name
        PrintDocument.Print()
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    Private Sub PrintDocument_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDocument.PrintPage
        ' The page is laid out in points: Mono places text drawn in display units 100/72 too far.
        e.Graphics.PageUnit = GraphicsUnit.Point
        Dim Area As New RectangleF(e.MarginBounds.X * 0.72F, e.MarginBounds.Y * 0.72F, e.MarginBounds.Width * 0.72F, e.MarginBounds.Height * 0.72F)
        Dim Top As Single = Area.Top
        Using HeaderFont As New Font(Font.FontFamily, Font.Size * 1.5F, FontStyle.Bold)
            Top = PrintText(e.Graphics, EditHeader.Text, HeaderFont, Area, Top)
        End Using
        Top = PrintText(e.Graphics, FCaptions("PrintModel") & FMotor.Model, Font, Area, Top)
        Top = PrintText(e.Graphics, FCaptions("PrintJudgement") & FMotor.AdjudicationResultStr, Font, Area, Top)
        Top = PrintText(e.Graphics, FAccuracy, Font, Area, Top)
        For Each Chart As Chart In FCharts
            Using Picture As New Bitmap(Chart.Width, Chart.Height)
                Chart.DrawToBitmap(Picture, New Rectangle(0, 0, Chart.Width, Chart.Height))
                Dim Height As Single = Area.Width * Picture.Height / Picture.Width
                e.Graphics.DrawImage(Picture, Area.Left, Top, Area.Width, Height)
                Top += Height + 8
            End Using
        Next
        PrintText(e.Graphics, MemoComment.Text, Font, Area, Top)
    End Sub

    ''' <summary>
    ''' Prints Text from Top within Area and returns the top of the next line.
    ''' </summary>
    Private Shared Function PrintText(ByVal Graphics As Graphics, ByVal Text As String, ByVal Font As Font, ByVal Area As RectangleF, ByVal Top As Single) As Single
        Graphics.DrawString(Text, Font, Brushes.Black, New RectangleF(Area.Left, Top, Area.Width, Area.Bottom - Top))
        Return Top + Graphics.MeasureString(Text, Font, Area.Width).Height + 6
    End Function
End Class

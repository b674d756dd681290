' Stand-in for System.Windows.Forms.DataVisualization.Charting, whose Mono assembly throws
' NotImplementedException from Chart.BeginInit. Only the members that the designer file and the
' project's code use, under the real API's names and types; compiled in on non-Windows only. It
' draws its titles, each area's axes, major grid and axis titles, and each series as a line.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Public Enum ChartDashStyle
        NotSet = 0
        Dash = 1
        Solid = 5
    End Enum

    Public Enum IntervalAutoMode
        FixedCount
        VariableCount
    End Enum

    Public Enum SeriesChartType
        Line = 3
        FastLine = 6
    End Enum

    Public Class Grid
        ''' <summary>
        ''' Interval and IntervalOffset are ignored in this stub, which always draws five equal
        ''' major divisions. The real Chart spaces the grid by these values when they are set.
        ''' </summary>
        Public Property Interval As Double
        Public Property IntervalOffset As Double
        Public Property LineColor As Color = Color.Black
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
    End Class

    Public Class TickMark
        Inherits Grid
        Public Property Enabled As Boolean = True
        Public Property Size As Single = 1
    End Class

    Public Class LabelStyle
        Public Property Format As String = ""
    End Class

    ''' <summary>
    ''' Minimum and Maximum are NaN until set: the axis then spans the points.
    ''' </summary>
    Public Class Axis
        Public Property IntervalAutoMode As IntervalAutoMode
        Public Property LabelAutoFitMaxFontSize As Integer = 10
        Public Property LabelStyle As New LabelStyle
        Public Property LineWidth As Integer = 1
        Public Property MajorGrid As New Grid
        Public Property MinorGrid As New Grid
        ''' <summary>
        ''' In this stub, tick marks are never drawn, whatever Enabled is. The real Chart draws
        ''' major tick marks by default.
        ''' </summary>
        Public Property MajorTickMark As New TickMark
        Public Property MinorTickMark As New TickMark With {.Enabled = False}
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property Title As String = ""
        Public Property TitleFont As New Font("Microsoft Sans Serif", 8)
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public Property BackColor As Color = Color.Empty
        Public Property AxisX As New Axis
        Public Property AxisY As New Axis
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Public Function AddXY(ByVal xValue As Object, ByVal yValue As Object) As Integer
            Add(New DataPoint With {.XValue = CDbl(xValue), .YValues = {CDbl(yValue)}})
            Return Count - 1
        End Function
    End Class

    Public Class Series
        Public Property ChartArea As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Line
        ''' <summary>
        ''' A series left at Color.Empty is drawn with a fully transparent pen in this stub, so its
        ''' line does not show. The real Chart gives such a series a palette colour.
        ''' </summary>
        Public Property Color As Color = Color.Empty
        Public Property IsVisibleInLegend As Boolean = True
        Public Property MarkerBorderColor As Color = Color.Empty
        Public Property Name As String
        Public Property YValuesPerPoint As Integer = 1
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class Title
        Public Property ForeColor As Color = Color.Black
        Public Property Name As String
        Public Property Text As String = ""
        Public Property Font As New Font("Microsoft Sans Serif", 8)
    End Class

    Public Class ChartAreaCollection
        Inherits Collection(Of ChartArea)
    End Class

    Public Class SeriesCollection
        Inherits Collection(Of Series)
    End Class

    Public Class TitleCollection
        Inherits Collection(Of Title)
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        ''' <summary>
        ''' Major grid divisions of an axis.
        ''' </summary>
        Private Const DIVISIONS As Integer = 5

        Public ReadOnly Property ChartAreas As New ChartAreaCollection
        Public ReadOnly Property Series As New SeriesCollection
        Public ReadOnly Property Titles As New TitleCollection

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Draw(e.Graphics)
        End Sub

        Private Sub Draw(ByVal Graphics As Graphics)
            Dim Top As Single = 2
            Graphics.SmoothingMode = SmoothingMode.AntiAlias
            For Each Title As Title In Titles
                Dim Size As SizeF = Graphics.MeasureString(Title.Text, Title.Font)
                Using Brush As New SolidBrush(Title.ForeColor)
                    Graphics.DrawString(Title.Text, Title.Font, Brush, (Width - Size.Width) / 2, Top)
                End Using
                Top += Size.Height
            Next
            For Each Area As ChartArea In ChartAreas
                DrawArea(Graphics, Area, New RectangleF(0, Top, Width, Height - Top))
            Next
        End Sub

        Private Sub DrawArea(ByVal Graphics As Graphics, ByVal Area As ChartArea, ByVal Bounds As RectangleF)
            Dim AreaSeries As List(Of Series) = Series.Where(Function(S) S.ChartArea = Area.Name).ToList()
            Dim Points As List(Of DataPoint) = AreaSeries.SelectMany(Function(S) S.Points).ToList()
            ' When Minimum or Maximum is unset, this stub spans exactly the smallest to the
            ' largest point. The real Chart rounds the automatic range to whole intervals and, by
            ' default, starts it from zero.
            Dim XMin As Double = AxisEnd(Area.AxisX.Minimum, Points.Select(Function(P) P.XValue), False)
            Dim XMax As Double = AxisEnd(Area.AxisX.Maximum, Points.Select(Function(P) P.XValue), True)
            Dim YMin As Double = AxisEnd(Area.AxisY.Minimum, Points.Select(Function(P) P.YValues(0)), False)
            Dim YMax As Double = AxisEnd(Area.AxisY.Maximum, Points.Select(Function(P) P.YValues(0)), True)
            If XMax <= XMin Then XMax = XMin + 1
            If YMax <= YMin Then YMax = YMin + 1

            Dim LabelHeight As Single = Font.GetHeight(Graphics)
            Dim LabelWidth As Single = Enumerable.Range(0, DIVISIONS + 1).Max(Function(I) Graphics.MeasureString(Label(Area.AxisY, YMin + (YMax - YMin) * I / DIVISIONS), Font).Width)
            Dim Plot As New RectangleF(Bounds.Left + LabelHeight + LabelWidth + 6, Bounds.Top + LabelHeight / 2,
                                       Bounds.Width - LabelHeight - LabelWidth - 18, Bounds.Height - LabelHeight * 3 - 8)
            If Plot.Width <= 0 Or Plot.Height <= 0 Then Return

            Dim ToX = Function(X As Double) CSng(Plot.Left + (X - XMin) / (XMax - XMin) * Plot.Width)
            Dim ToY = Function(Y As Double) CSng(Plot.Bottom - (Y - YMin) / (YMax - YMin) * Plot.Height)

            If Area.BackColor <> Color.Empty Then
                Using Brush As New SolidBrush(Area.BackColor)
                    Graphics.FillRectangle(Brush, Plot)
                End Using
            End If
            Using GridX As Pen = GridPen(Area.AxisX.MajorGrid), GridY As Pen = GridPen(Area.AxisY.MajorGrid), Brush As New SolidBrush(ForeColor)
                For I As Integer = 0 To DIVISIONS
                    Dim X As Double = XMin + (XMax - XMin) * I / DIVISIONS
                    Dim Y As Double = YMin + (YMax - YMin) * I / DIVISIONS
                    Graphics.DrawLine(GridX, ToX(X), Plot.Top, ToX(X), Plot.Bottom)
                    Graphics.DrawLine(GridY, Plot.Left, ToY(Y), Plot.Right, ToY(Y))
                    Dim XText As String = Label(Area.AxisX, X)
                    Dim YText As String = Label(Area.AxisY, Y)
                    Graphics.DrawString(XText, Font, Brush, ToX(X) - Graphics.MeasureString(XText, Font).Width / 2, Plot.Bottom + 3)
                    Graphics.DrawString(YText, Font, Brush, Plot.Left - Graphics.MeasureString(YText, Font).Width - 3, ToY(Y) - LabelHeight / 2)
                Next
                Dim XTitle As SizeF = Graphics.MeasureString(Area.AxisX.Title, Area.AxisX.TitleFont)
                Graphics.DrawString(Area.AxisX.Title, Area.AxisX.TitleFont, Brush, Plot.Left + (Plot.Width - XTitle.Width) / 2, Plot.Bottom + LabelHeight + 5)
                Dim YTitle As SizeF = Graphics.MeasureString(Area.AxisY.Title, Area.AxisY.TitleFont)
                Dim State As GraphicsState = Graphics.Save()
                Graphics.TranslateTransform(Bounds.Left + 1, Plot.Top + (Plot.Height + YTitle.Width) / 2)
                Graphics.RotateTransform(-90)
                Graphics.DrawString(Area.AxisY.Title, Area.AxisY.TitleFont, Brush, 0, 0)
                Graphics.Restore(State)
            End Using
            Using AxisX As New Pen(ForeColor, Area.AxisX.LineWidth), AxisY As New Pen(ForeColor, Area.AxisY.LineWidth)
                Graphics.DrawLine(AxisX, Plot.Left, Plot.Bottom, Plot.Right, Plot.Bottom)
                Graphics.DrawLine(AxisY, Plot.Left, Plot.Top, Plot.Left, Plot.Bottom)
            End Using

            Dim Clip As Region = Graphics.Clip
            Graphics.SetClip(RectangleF.Inflate(Plot, 1, 1), CombineMode.Intersect)
            For Each Line As Series In AreaSeries.Where(Function(S) S.Points.Count > 1)
                Using Pen As New Pen(Line.Color, 2)
                    Graphics.DrawLines(Pen, Line.Points.Select(Function(P) New PointF(ToX(P.XValue), ToY(P.YValues(0)))).ToArray())
                End Using
            Next
            Graphics.Clip = Clip
        End Sub

        ''' <summary>
        ''' The axis end that is set, else the smallest or largest of the values (0 when there are none).
        ''' </summary>
        Private Shared Function AxisEnd(ByVal Value As Double, ByVal Values As IEnumerable(Of Double), ByVal IsMaximum As Boolean) As Double
            If Not Double.IsNaN(Value) Then Return Value
            If Not Values.Any() Then Return 0
            Return If(IsMaximum, Values.Max(), Values.Min())
        End Function

        Private Shared Function Label(ByVal Axis As Axis, ByVal Value As Double) As String
            Return Value.ToString(Axis.LabelStyle.Format)
        End Function

        Private Shared Function GridPen(ByVal Grid As Grid) As Pen
            GridPen = New Pen(Grid.LineColor)
            If Grid.LineDashStyle <> ChartDashStyle.Solid And Grid.LineDashStyle <> ChartDashStyle.NotSet Then
                GridPen.DashStyle = CType([Enum].Parse(GetType(DashStyle), Grid.LineDashStyle.ToString()), DashStyle)
            End If
        End Function
    End Class

End Namespace

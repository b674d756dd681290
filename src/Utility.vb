Imports System.Configuration
Imports System.Windows.Forms.DataVisualization.Charting

Namespace Global.Utility

    ''' <summary>
    ''' The user language's font, from the program's settings.
    ''' </summary>
    Public Class TUserLanguage
        Public Shared ReadOnly Property FontName As String
            Get
                Return ConfigurationManager.AppSettings("FontName")
            End Get
        End Property

        Public Shared ReadOnly Property FontSize As Single
            Get
                Return CSng(Val(ConfigurationManager.AppSettings("FontSize")))
            End Get
        End Property

        Public Shared ReadOnly Property FontCharset As Byte
            Get
                Return CByte(ConfigurationManager.AppSettings("FontCharset"))
            End Get
        End Property

        ''' <summary>
        ''' Gives the chart's titles and axis titles the user language's font.
        ''' </summary>
        Public Shared Sub SetChartFont(ByVal Chart As Chart)
            Dim Font As New Font(FontName, FontSize, FontStyle.Regular, GraphicsUnit.Point, FontCharset)
            For Each Title As Title In Chart.Titles
                Title.Font = Font
            Next
            For Each Area As ChartArea In Chart.ChartAreas
                Area.AxisX.TitleFont = Font
                Area.AxisY.TitleFont = Font
            Next
        End Sub
    End Class

    Public Class TUtility
        ''' <summary>
        ''' The text with each line break (CR LF, CR or LF) made the CR LF that a multi-line TextBox takes.
        ''' </summary>
        Public Shared Function ChangeReturn(ByVal Text As String) As String
            Return Text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Replace(vbLf, vbCrLf)
        End Function
    End Class

End Namespace

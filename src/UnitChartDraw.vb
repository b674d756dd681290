Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' Drawing of the drive pattern, with time in the unit of the measure manager.
''' </summary>
Public Module UnitChartDraw

    ''' <summary>
    ''' A time in seconds in the manager's time unit.
    ''' </summary>
    Public Function ConvertXValue(ByVal Value As Double, ByVal Manager As Measure.TMeasureManager) As Double
        Return Value * Manager.Time.Rate
    End Function

    ''' <summary>
    ''' The time axis title, such as "Time [ms]".
    ''' </summary>
    Public Function GetXTitle() As String
        Dim Time As Measure.TMeasure = Measure.TMeasureManager.GetInstance(FormMain.Query).Time
        Return Time.Name & " [" & Time.Caption & "]"
    End Function

    ''' <summary>
    ''' Fills the chart's first series with the drive pattern: speed over converted time.
    ''' </summary>
    Public Sub DrawSpeedGrid(ByVal Chart As Chart)
        Dim Manager As Measure.TMeasureManager = Measure.TMeasureManager.GetInstance(FormMain.Query)
        Chart.Series(0).Points.Clear()
        For Each Point As PointF In TorqueValue.SpeedPattern
            Chart.Series(0).Points.AddXY(ConvertXValue(Point.X, Manager), Point.Y)
        Next
        Chart.ChartAreas(0).AxisX.Title = GetXTitle()
    End Sub

End Module

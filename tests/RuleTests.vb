''' <summary>
''' Checks how the motor detail reacts to changed or missing data. Each test first rewrites rows of
''' the fresh data file with Execute, then opens a detail through the main window and inspects
''' grids, chart axes or the commit button. ProgramTest rebuilds the data file from the shipped
''' script for every test, so these changes never reach another test.
''' </summary>
Public Class RuleTests
    Inherits ProgramTest

    <Fact>
    Public Sub MissingCaptionKeyThrowsToTheCaller()
        Execute("delete from s_message where msg_class='form_motor_detail' and msg_control='LabelAttention'")
        ' Check is Nothing because the test expects the KeyNotFoundException to reach the caller
        ' of OpenDetail.
        Assert.Throws(Of KeyNotFoundException)(Sub() OpenDetail(0, Nothing))
    End Sub

    <Fact>
    Public Sub MissingValuesShowDashOrStayEmpty()
        Execute("update t_selection set GearType='' where ID=900101")
        OpenDetail(3, Sub(Detail)
                          Dim Base As DataGridView = Grid(Detail, "GridMotorBase")
                          Assert.Equal("-", Base(1, 9).Value)
                          Assert.Equal("-", Base(1, 14).Value)
                          Dim Calc As DataGridView = Grid(Detail, "GridMotorCalc")
                          Assert.Equal("", Calc(3, 1).Value)
                          Assert.Equal("", Calc(7, 7).Value)
                          Dim Torque As Windows.Forms.DataVisualization.Charting.ChartArea = Detail.ChartTorque.ChartAreas(0)
                          ' With the gear type blank, the torque axes end at 1 and -1, and the X
                          ' axis at 0.
                          Assert.Equal({1.0, -1.0, 0.0}, {Torque.AxisY.Maximum, Torque.AxisY.Minimum, Torque.AxisX.Maximum})
                      End Sub)
    End Sub

    <Fact>
    Public Sub MotorOver900000CannotBeCommitted()
        OpenDetail(3, Sub(Detail) Assert.False(Detail.BtnCommit.Enabled))
    End Sub

    <Fact>
    Public Sub KVMotorHidesAndClearsItsInertiaRatio()
        Execute("update t_motor set FunctionValue='KV' where ID=2001")
        OpenDetail(1, Sub(Detail)
                          Assert.Equal("-", Grid(Detail, "GridMotorCalc")(7, 1).Value)
                          Detail.BtnCommit.PerformClick()
                      End Sub)
        Assert.Equal(0, Main.CommitMotor.InertiaRatio)
    End Sub

    <Fact>
    Public Sub ResultsThreeAndFourClearOrDashTheOptionColumns()
        ' Before the update, "OK" is followed by empty cells. Result 4 turns them into dashes, so
        ' the detail is opened again after the update.
        OpenDetail(3, Sub(Detail) Assert.Equal({"OK", "", "", ""}, Enumerable.Range(1, 4).Select(Function(Col) Grid(Detail, "GridMotorOpt")(Col, 0).Value)))
        Execute("update t_motor set AdjudicationResult=4 where ID=900101")
        OpenDetail(3, Sub(Detail) Assert.Equal({"OK", "-", "-", "-"}, Enumerable.Range(1, 4).Select(Function(Col) Grid(Detail, "GridMotorOpt")(Col, 0).Value)))
    End Sub
End Class

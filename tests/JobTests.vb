Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' Each test inherits from ProgramTest a fresh data file built from the shipped SQL script, so the
''' values asserted here come from that script and do not depend on an earlier test.
''' </summary>
Public Class JobTests
    Inherits ProgramTest

    <Fact>
    Public Sub MainWindowListsTheMotorsOfTheDataFile()
        ' Start shows the main window, which reads the data file only then, so the list is filled
        ' only after this call.
        Start()
        Assert.Equal({"AC-90W-4", "BLH-200-GV", "DC-24-30", "AC-60W-S"},
                     Main.ListMotors.Items.Cast(Of Object).Select(Function(Item) Main.ListMotors.GetItemText(Item)))
        Assert.Equal("Motor selection", Main.Text)
    End Sub

    <Fact>
    Public Sub DetailOfAStandardMotor()
        ' OpenDetail selects list entry 0 and clicks the detail button. The checks run in a timer
        ' tick once the modal form is visible, and a failing assert is captured and rethrown after
        ' the form closes, so it fails this test.
        OpenDetail(0, Sub(Detail)
                          Assert.Equal("Motor detail", Detail.Text)
                          Assert.Equal("Commit", Detail.BtnCommit.Text)
                          Assert.Equal("Acceleration: S-curve   modulus: 0.5", Detail.StaticTextSigmoidalCurve.Text)
                          ' Grid finds the grid by name, searching child controls too. The indexer
                          ' is (column, row), so Base(1, 2) is column 1, row 2.
                          Dim Base As DataGridView = Grid(Detail, "GridMotorBase")
                          Assert.Equal("Model", Base(0, 1).Value)
                          Assert.Equal("AMP-90", Base(1, 2).Value)
                          Assert.Equal("Parallel shaft", Base(1, 14).Value)
                          Dim Calc As DataGridView = Grid(Detail, "GridMotorCalc")
                          Assert.Equal(8, Calc.RowCount)
                          ' Numbers are compared as formatted text, including the thousands
                          ' separator in "3,000".
                          Assert.Equal("3,000", Calc(1, 2).Value)
                          Assert.Equal("80", Calc(3, 3).Value)
                          Assert.Equal("Regeneration", Calc(0, 7).Value)
                          Assert.Equal("61.7", Calc(7, 7).Value)
                          Dim Opt As DataGridView = Grid(Detail, "GridMotorOpt")
                          Assert.Equal({"OK with external resistor", "2 pcs", "4 W", "RGB100"}, Enumerable.Range(1, 4).Select(Function(Col) Opt(Col, 0).Value))
                          Assert.Equal("±0.02 mm (sensor gap 0.5 mm)", Opt(1, 1).Value)

                          Dim Speed As Series = Detail.ChartSpeed.Series(0)
                          ' The third argument is the number of decimal places compared.
                          Assert.Equal(400, Speed.Points(2).XValue, 3)
                          Assert.Equal("Time [ms]", Detail.ChartSpeed.ChartAreas(0).AxisX.Title)
                          Dim Torque As Chart = Detail.ChartTorque
                          ' The torque curve is drawn as steps: each time appears twice so that
                          ' the value jumps vertically. It goes 0→0.55 at 0 ms, 0.55→0.2 at 100
                          ' ms, 0.2→-0.35 at 400 ms and -0.35→0 at 500 ms, then holds to 700 ms.
                          ' The times are rounded to three places before comparing.
                          Assert.Equal({0, 0, 100, 100, 400, 400, 500, 500, 700}, Torque.Series(0).Points.Select(Function(P) Math.Round(P.XValue, 3)))
                          Assert.Equal({0, 0.55, 0.55, 0.2, 0.2, -0.35, -0.35, 0, 0}, Torque.Series(0).Points.Select(Function(P) P.YValues(0)))
                          ' 0.605 equals 0.55 × 1.1, the largest absolute torque plus ten percent.
                          ' The minimum mirrors it rather than following the lowest point, -0.35.
                          Assert.Equal(0.605, Torque.ChartAreas(0).AxisY.Maximum, 6)
                          Assert.Equal(-0.605, Torque.ChartAreas(0).AxisY.Minimum, 6)
                      End Sub)
    End Sub

    <Fact>
    Public Sub DetailOfABrushlessMotor()
        OpenDetail(1, Sub(Detail)
                          Assert.False(Detail.StaticTextSigmoidalCurve.Visible)
                          Assert.StartsWith("Brushless motor:", Detail.MemoComment.Text)
                          Dim Base As DataGridView = Grid(Detail, "GridMotorBase")
                          ' Rows 10 and 14 hold "-" where this motor has no value, and row 13
                          ' names a key shaft where the standard motor has a parallel shaft.
                          Assert.Equal({"GV-200", "BLD-200C", "-", "Key shaft", "-"}, {2, 3, 10, 13, 14}.Select(Function(Row) Base(1, Row).Value))
                          Dim Calc As DataGridView = Grid(Detail, "GridMotorCalc")
                          Assert.Equal("Permissible inertia", Calc(0, 1).Value)
                          Assert.Equal("125", Calc(1, 1).Value)
                          ' This cell joins two values with a line break, while the standard motor
                          ' shows only "3,000".
                          Assert.Equal("80" & vbNewLine & "3,000", Calc(1, 2).Value)
                          Assert.Equal("5.4", Calc(1, 6).Value)
                          ' The regeneration verdict is NG, and the option grid then shows dashes
                          ' and a request to review the operation.
                          Assert.Equal("NG", Calc(9, 7).Value)
                          Dim Opt As DataGridView = Grid(Detail, "GridMotorOpt")
                          Assert.Equal({"-", "-", "-", "Regeneration NG: review the operation"}, Enumerable.Range(1, 4).Select(Function(Col) Opt(Col, 0).Value))
                          Assert.Equal("-", Opt(1, 1).Value)
                      End Sub)
    End Sub

    <Fact>
    Public Sub DetailOfADCMotorIsReshaped()
        OpenDetail(2, Sub(Detail)
                          Assert.StartsWith("DC motor:", Detail.MemoComment.Text)
                          Assert.Equal("Interface (force limit)", Grid(Detail, "GridMotorBase")(0, 13).Value)
                          Dim Opt As DataGridView = Grid(Detail, "GridMotorOpt")
                          ' For a DC motor the option grid is cut down to two columns and three
                          ' rows, one message per row.
                          Assert.Equal(2, Opt.ColumnCount)
                          Assert.Equal(3, Opt.RowCount)
                          Assert.Equal("Momentary discharge 45.5 W: add a regeneration unit.", Opt(1, 0).Value)
                          Assert.Equal("The allowable discharge reaches 12.5 W.", Opt(1, 1).Value)
                          Assert.Equal("±0.1 mm (sensor gap 0.5 mm)", Opt(1, 2).Value)
                      End Sub)
    End Sub

    <Fact>
    Public Sub CommitKeepsTheMotorAndClosesTheDetail()
        OpenDetail(0, Sub(Detail)
                          ' Clicking Commit hides the detail form, so WhenShown finds it invisible
                          ' and does not close it again.
                          Assert.True(Detail.BtnCommit.Enabled)
                          Detail.BtnCommit.PerformClick()
                          Assert.False(Detail.Visible)
                      End Sub)
        ' The committed motor is kept on the main window, both as CommitMotor and in the label.
        Assert.Equal("AC-90W-4", Main.CommitMotor.Model)
        Assert.Equal("AC-90W-4", Main.LabelCommitModel.Text)
        OpenDetail(1, Sub(Detail) Assert.False(Detail.BtnCommit.Enabled))
    End Sub

    <Fact>
    Public Sub PrintWritesThePageAndKeepsHeaderAndMemo()
        ' The print file is deleted first so that a file left by an earlier run cannot satisfy the
        ' checks at the end.
        Dim PrintFile As String = Path.Combine(Path.GetTempPath(), "Mselect3210-print.ps")
        File.Delete(PrintFile)
        OpenDetail(0, Sub(Detail)
                          ' This WhenShown is nested in the detail's check: its own timer waits
                          ' for the print menu opened by the detail's Print button while the
                          ' detail is still shown.
                          WhenShown(Of TFormCommitMotorPrintMenu)(
                              Sub() Detail.BtnPrint.PerformClick(),
                              Sub(Menu)
                                  Assert.Equal("", Menu.EditHeader.Text)
                                  Menu.EditHeader.Text = "Line 4 conveyor"
                                  Menu.MemoComment.Text = "Checked" & vbCrLf & "by the design team"
                                  ' Printing to a file puts the page into PrintFile, where
                                  ' Ghostscript can read it back.
                                  Menu.PrintDocument.PrinterSettings.PrintToFile = True
                                  Menu.PrintDocument.PrinterSettings.PrintFileName = PrintFile
                                  Menu.BtnPrint.PerformClick()
                              End Sub)
                          ' Opening the menu a second time shows that the header and memo typed
                          ' before are kept.
                          WhenShown(Of TFormCommitMotorPrintMenu)(
                              Sub() Detail.BtnPrint.PerformClick(),
                              Sub(Menu)
                                  Assert.Equal("Line 4 conveyor", Menu.EditHeader.Text)
                                  Assert.Equal("Checked" & vbCrLf & "by the design team", Menu.MemoComment.Text)
                              End Sub)
                      End Sub)
        Dim Text As String
        ' Ghostscript's txtwrite device writes the page's text to standard output ("-o -"), which
        ' is read to the end. Redirecting output requires UseShellExecute to be False.
        Using Ghostscript As Process = Process.Start(New ProcessStartInfo("gs", "-q -sDEVICE=txtwrite -o - """ & PrintFile & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Text = Ghostscript.StandardOutput.ReadToEnd()
        End Using
        ' Each string only has to appear somewhere in the text, so layout and order are not
        ' checked. The last one checks just the memo's second line.
        For Each Line As String In {"Line 4 conveyor", "Model: AC-90W-4", "Judgement: OK with external resistor", "±0.02 mm (sensor gap 0.5 mm)", "by the design team"}
            Assert.Contains(Line, Text)
        Next
    End Sub
End Class

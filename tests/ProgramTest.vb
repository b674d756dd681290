Imports System.Data.Common
Imports System.IO
Imports System.Runtime.ExceptionServices

''' <summary>
''' Each test starts the main window on a fresh data file made from the shipped script, as the
''' program starts, and opens its dialogs through its own buttons.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected ReadOnly Main As FormMain

    Protected Sub New()
        Dim DataFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Mselect3210.db")
        File.Delete(DataFile)
        Execute(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Mselect3210.sql")))
        Main = My.MyProject.Forms.FormMain
    End Sub

    ''' <summary>
    ''' Shows the main window, which reads the data file then.
    ''' </summary>
    Protected Sub Start()
        Main.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        My.MyProject.Forms.FormMain = Nothing
    End Sub

    ''' <summary>
    ''' Changes the data file.
    ''' </summary>
    Protected Shared Sub Execute(ByVal SQL As String)
        Dim Factory As DbProviderFactory = DbProviderFactories.GetFactory("Mono.Data.Sqlite")
        Using Connection As DbConnection = Factory.CreateConnection()
            Connection.ConnectionString = "Data Source=" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Mselect3210.db")
            Connection.Open()
            Using Command As DbCommand = Connection.CreateCommand()
                Command.CommandText = SQL
                Command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Calls Open, which shows a modal form of type T, runs Check on that form once it is open,
    ''' closes it if Check did not, and throws what Check threw.
    ''' </summary>
    Protected Shared Sub WhenShown(Of T As Form)(ByVal Open As Action, ByVal Check As Action(Of T))
        Dim Failure As ExceptionDispatchInfo = Nothing
        Using Timer As New Timer With {.Interval = 50}
            AddHandler Timer.Tick, Sub()
                                       Dim Shown As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(F) F.Visible)
                                       If Shown Is Nothing Then Return
                                       Timer.Stop()
                                       Try
                                           Check(Shown)
                                       Catch ex As Exception
                                           Failure = ExceptionDispatchInfo.Capture(ex)
                                       End Try
                                       If Shown.Visible Then Shown.Close()
                                   End Sub
            Timer.Start()
            Open()
        End Using
        If Failure IsNot Nothing Then Failure.Throw()
    End Sub

    ''' <summary>
    ''' Opens the detail of the motor at Index of the main window's list.
    ''' </summary>
    Protected Sub OpenDetail(ByVal Index As Integer, ByVal Check As Action(Of FormMotorDetail.TFormMotorDetail))
        If Not Main.Visible Then Start()
        Main.ListMotors.SelectedIndex = Index
        WhenShown(Sub() Main.BtnDetail.PerformClick(), Check)
    End Sub

    Protected Shared Function Grid(ByVal Detail As Form, ByVal Name As String) As DataGridView
        Return CType(Detail.Controls.Find(Name, True)(0), DataGridView)
    End Function
End Class

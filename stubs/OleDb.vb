' Stand-in for System.Data.OleDb, which Mono does not implement (it throws NotImplementedException).
' Only the members that TADOQuery and the dialog call, handing the work on to SQLite through Mono's
' own provider; compiled in on non-Windows only. The framework's OleDbType stays the framework's.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Factory As DbProviderFactory = DbProviderFactories.GetFactory("Mono.Data.Sqlite")
        Friend ReadOnly Connection As DbConnection

        ''' <summary>
        ''' Only the data source of the connection string is handed on.
        ''' </summary>
        Public Sub New(ByVal ConnectionString As String)
            Dim Builder As New DbConnectionStringBuilder With {.ConnectionString = ConnectionString}
            Connection = Factory.CreateConnection()
            Connection.ConnectionString = "Data Source=" & CStr(Builder("Data Source"))
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property Value As Object
    End Class

    ''' <summary>
    ''' The parameters go over in the order they were added: names and types do not count.
    ''' </summary>
    Public Class OleDbParameterCollection
        Friend ReadOnly Items As New List(Of OleDbParameter)

        Public Function Add(ByVal ParameterName As String, ByVal OleDbType As OleDbType) As OleDbParameter
            Add = New OleDbParameter
            Items.Add(Add)
        End Function
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New(ByVal CommandText As String, ByVal Connection As OleDbConnection)
            Me.CommandText = CommandText
            Me.Connection = Connection
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Sub New(ByVal SelectCommandText As String, ByVal SelectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(SelectCommandText, SelectConnection)
        End Sub

        Public Function Fill(ByVal DataTable As DataTable) As Integer
            Dim Connection As OleDbConnection = SelectCommand.Connection
            Using Command As DbCommand = Connection.Connection.CreateCommand(), Adapter As DbDataAdapter = Connection.Factory.CreateDataAdapter()
                Command.CommandText = SelectCommand.CommandText
                For Each Parameter As OleDbParameter In SelectCommand.Parameters.Items
                    Dim Bound As DbParameter = Command.CreateParameter()
                    Bound.Value = Parameter.Value
                    Command.Parameters.Add(Bound)
                Next
                Adapter.SelectCommand = Command
                Return Adapter.Fill(DataTable)
            End Using
        End Function
    End Class

End Namespace

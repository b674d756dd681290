Imports System.Data.OleDb

''' <summary>
''' The project's query over one OleDb connection, which FormMain opens from the connection
''' string setting and hands on. SQL is the command text, SetAdapter makes the adapter for it,
''' SetParam is that adapter (its SelectCommand binds the ? markers in order), and Open runs it
''' into DataTable; OpenQuery does all of these in one call.
''' </summary>
Public Class TADOQuery
    Private ReadOnly FConnection As OleDbConnection
    Public SQL As String = ""
    Public SetParam As OleDbDataAdapter
    Public DataTable As New DataTable

    Public Sub New(ByVal ConnectionString As String)
        FConnection = New OleDbConnection(ConnectionString)
    End Sub

    Public Sub DatasetClear()
        DataTable = New DataTable
    End Sub

    Public Sub SQLClear()
        SQL = ""
    End Sub

    Public Sub SetAdapter()
        SetParam = New OleDbDataAdapter(SQL, FConnection)
    End Sub

    Public Sub Open()
        SetParam.Fill(DataTable)
    End Sub

    ''' <summary>
    ''' Runs SQL with Values bound to its ? markers in order, and returns its rows.
    ''' </summary>
    Public Function OpenQuery(ByVal SQL As String, ByVal ParamArray Values() As Object) As DataTable
        DatasetClear()
        SQLClear()
        Me.SQL = SQL
        SetAdapter()
        For Each Value As Object In Values
            SetParam.SelectCommand.Parameters.Add("?", OleDbType.Variant).Value = Value
        Next
        Open()
        Return DataTable
    End Function
End Class

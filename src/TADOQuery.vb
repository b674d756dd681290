Imports System.Data.OleDb

''' <summary>
''' The project's query over one OleDb connection, which FormMain opens from the connection
''' string setting and hands on. SQL is the command text, SetAdapter makes the adapter for it,
''' SetParam is that adapter (its SelectCommand binds the ? markers in order), and Open runs it
''' into DataTable.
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
End Class

Namespace CalcDischarge

    ''' <summary>
    ''' Values carried through the discharge calculation; Get_ is the one instance.
    ''' </summary>
    Public Class TCalcCarryValue
        Public Shared ReadOnly Get_ As New TCalcCarryValue

        ''' <summary>
        ''' The stored stopping accuracy format, with two %s markers: the accuracy, then the sensor
        ''' gap. The query is left cleared.
        ''' </summary>
        Public Function GetStoppingAccuracyFormat(ByVal Query As TADOQuery) As String
            Query.DatasetClear()
            Query.SQLClear()
            Query.SQL = "select msg_value from s_message where msg_class=? and msg_control=?"
            Query.SetAdapter()
            Query.SetParam.SelectCommand.Parameters.Add("@msg_class", OleDb.OleDbType.VarChar).Value = "calc_discharge"
            Query.SetParam.SelectCommand.Parameters.Add("@msg_control", OleDb.OleDbType.VarChar).Value = "StoppingAccuracyFormat"
            Query.Open()
            GetStoppingAccuracyFormat = CStr(Query.DataTable.Rows(0).Item("msg_value"))
            Query.DatasetClear()
        End Function
    End Class

End Namespace

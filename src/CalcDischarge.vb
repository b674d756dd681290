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
            GetStoppingAccuracyFormat = CStr(Query.OpenQuery("select msg_value from s_message where msg_class=? and msg_control=?", "calc_discharge", "StoppingAccuracyFormat").Rows(0).Item("msg_value"))
            Query.DatasetClear()
        End Function
    End Class

End Namespace

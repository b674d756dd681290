Namespace Global.Measure

    ''' <summary>
    ''' One unit of measure: the quantity's name, the unit's caption, and its rate (how many of the
    ''' unit make one base unit, so 1000 for milliseconds).
    ''' </summary>
    Public Class TMeasure
        Public Name As String
        Public Caption As String
        Public Rate As Double
    End Class

    ''' <summary>
    ''' The one manager of units, read from s_measure on the first call to GetInstance.
    ''' </summary>
    Public Class TMeasureManager
        Private Shared FInstance As TMeasureManager

        ''' <summary>
        ''' The unit in which the charts show time.
        ''' </summary>
        Public Time As New TMeasure

        ''' <summary>
        ''' The query is used on the first call only, and left cleared.
        ''' </summary>
        Public Shared Function GetInstance(ByVal Query As Mselect3210.TADOQuery) As TMeasureManager
            If FInstance Is Nothing Then
                Dim Manager As New TMeasureManager
                With Query.OpenQuery("select measure_name,measure_caption,measure_rate from s_measure where measure_kind=?", "time").Rows(0)
                    Manager.Time.Name = CStr(.Item("measure_name"))
                    Manager.Time.Caption = CStr(.Item("measure_caption"))
                    Manager.Time.Rate = CDbl(.Item("measure_rate"))
                End With
                Query.DatasetClear()
                FInstance = Manager
            End If
            Return FInstance
        End Function
    End Class

End Namespace

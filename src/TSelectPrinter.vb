Option Compare Text

''' <summary>
''' Plain fields with no checks: ID starts at 0, Name at Nothing.
''' </summary>
Public Class TSelectPrinter
#Region " Members: ID and Name "
    'ID:     Contain a Select Printer ID
    'Name:   Contain a Select Printer Name
    Public ID As Integer
    Public Name As String
#End Region
End Class

''' <summary>
''' Number formatting: TFormater.Output writes numbers the way the grids and the charts show them.
''' </summary>
Public Class TFormater
    Public Shared ReadOnly Output As New TSettingFormater("#,##0.###")

    Public Class TSettingFormater
        Private ReadOnly FFormat As String

        Public Sub New(ByVal FormatText As String)
            FFormat = FormatText
        End Sub

        ''' <summary>
        ''' For example 3000 gives "3,000" and 0.8 * 100 gives "80".
        ''' </summary>
        Public Function Format(ByVal Value As Double) As String
            Return Value.ToString(FFormat)
        End Function

        ''' <summary>
        ''' Reads back a number written by Format, such as "3,000" or "12.5".
        ''' </summary>
        Public Function StrToFloat(ByVal Text As String) As Double
            Return Double.Parse(Text, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands)
        End Function
    End Class
End Class

''' <summary>
''' The torque pattern of a motor and the drive pattern it runs, which FormMain loads from the data
''' file: its speed points and the S-curve acceleration in use.
''' </summary>
Public Module TorqueValue

    ''' <summary>
    ''' One interval of a torque pattern: its length in seconds and its torque.
    ''' </summary>
    Public Class TTorqueValue
        Public Time As Double
        Public IntervalTorqueS As Double
    End Class

    ''' <summary>
    ''' The torque intervals of a motor, as TTorqueValue in order.
    ''' </summary>
    Public Class TTorqueList
        Public List As New List(Of Object)
    End Class

    ''' <summary>
    ''' An S-curve acceleration: the caption it is shown under and its modulus.
    ''' </summary>
    Public Class TSigmoidalCurve
        Public MotorCaption As String = ""
        Public Modulus As Double
    End Class

    ''' <summary>
    ''' The drive pattern's speed points: X is the time in seconds, Y the speed.
    ''' </summary>
    Public SpeedPattern As New List(Of PointF)

    Private ReadOnly FUseSigmoidalCurve As New TSigmoidalCurve

    Public Function GetUseSigmoidalCurve() As TSigmoidalCurve
        Return FUseSigmoidalCurve
    End Function

End Module

''' <summary>
''' One motor of the selection, as the detail dialog shows it. Plain fields with no checks;
''' FormMain fills them from the motor's rows in the data file.
''' </summary>
Public Class TMotor
    Public ID As Integer
    Public Model As String = ""
    Public GearHead As String = ""
    Public Amplifier1 As String = ""
    Public Amplifier2 As String = ""
    Public IsWithCable As Boolean
    Public Output As String = ""
    Public Phase As String = ""
    Public Supply As String = ""
    Public Encoder As String = ""
    Public Brake As String = ""
    Public Gear As String = ""
    Public ReducingRatio As String = ""
    Public Backlash As String = ""
    Public OilSeal As String = ""
    Public MotorShaft As String = ""
    Public GearType As String = ""
    Public InterfaceValue As String = ""
    Public IsBrushless As Boolean
    Public SeriesValue As String = ""
    Public FunctionValue As String = ""
    Public MotorShaftID As Integer
    Public GearShaftID As Integer

    'Speeds, torques and inertias
    Public RotorInertia As Double
    Public AllowableMomentMotor As Double
    Public JL As Double
    Public InertiaRatio As Double
    Public RatedSpeed As Double
    Public MinSpeed As Double
    Public MaxSpeedMax As Double
    Public MinSpeedMin As Double
    Public RatedTorque As Double
    Public MaxTorque As Double
    Public StallTorque As Double
    Public PermissibleShaftTorque As Double
    Public EffectiveTorque As Double
    Public RunningTorqueMax As Double
    Public NecessityMaxTorque As Double
    Public EpigeneTorqueMax As Double

    'Discharges
    Public AllowableDischarge As Double
    Public AllowableDischargeMax As Double
    Public MomentaryDischargeMax As Double

    'Warnings (fractions) and percents
    Public WarningInertia As Double
    Public WarningTorqueDef As Double
    Public WarningTorqueLow As Double
    Public WarningTorqueHigh As Double
    Public WarningAllowableDischargeDetail As Double
    Public EffectiveTorquePercent As Double
    Public RunningTorqueMaxPercent As Double
    Public MaxTorquePercent As Double
    Public EpigeneTorqueMaxPercent As Double

    'Adjudication results and their strings
    Public AdjudicationResult As Integer
    Public AdjudicationResultStr As String = ""
    Public InertiaAdjudicationStr As String = ""
    Public MaxSpeedAdjudicationStr As String = ""
    Public MinSpeedAdjudicationStr As String = ""
    Public EffectiveTorqueAdjudicationStr As String = ""
    Public RunningTorqueAdjudicationStr As String = ""
    Public MaxTorqueAdjudicationStr As String = ""
    Public EpigeneTorqueAdjudicationStr As String = ""
    Public RegenerativeResistorNGResultStr As String = ""

    'Regeneration resistor
    Public ExternalResistor As Integer
    Public ExternalResistorCapacity As Double
    Public PureExternalResistor As String = ""
    Public RegenerationResistanceLoadRate As String = ""

    Public TorqueList As New TorqueValue.TTorqueList
    ''' <summary>
    ''' The motor's brushless values by key, such as "t1" or "t13".
    ''' </summary>
    Public Brushless As New Dictionary(Of String, String)
End Class

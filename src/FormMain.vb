Imports System.Configuration

''' <summary>
''' The main window: it opens the database, loads the drive pattern, lists the motors of the saved
''' selection and opens a motor's detail. Its default instance is what the detail dialog reads.
''' </summary>
Public Class FormMain
    ''' <summary>
    ''' Shared by every caller through the default instance. Each OpenQuery call puts a new
    ''' DataTable in place, so a table returned earlier stays readable after later queries.
    ''' </summary>
    Public Query As TADOQuery
    Public intProductType As Integer            '2 is brushless
    ''' <summary>
    ''' Read only after the detail dialog closes. It is never cleared here, so a motor committed
    ''' earlier keeps showing on LabelCommitModel.
    ''' </summary>
    Public CommitMotor As TMotor
    Public MotorPrintEditHeader As String = ""
    Public MotorPrintMemoComment As String = ""

    <STAThread()>
    Public Shared Sub Main()
        ' The default instance is run, not a new form, because UnitChartDraw reads FormMain.Query
        ' through that default instance; any other instance would leave it Nothing there.
        Application.EnableVisualStyles()
        Application.Run(My.Forms.FormMain)
    End Sub

    Private Sub FormMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The connection string named Mselect3210 must be in the configuration file.
        Query = New TADOQuery(ConfigurationManager.ConnectionStrings("Mselect3210").ConnectionString)
        For Each Row As DataRow In Query.OpenQuery("select msg_value,msg_control from s_message where msg_class=? order by msg_cd", "form_main").Rows
            If CStr(Row("msg_control")) = "FormTitle" Then
                Me.Text = CStr(Row("msg_value"))
            Else
                ' Every other msg_control of form_main must name a top-level control, since
                ' Controls gives Nothing for an unknown name.
                Controls(CStr(Row("msg_control"))).Text = CStr(Row("msg_value"))
            End If
        Next

        'Drive pattern
        TorqueValue.SpeedPattern.Clear()
        ' The points are added in point_no order, which is the order the speed chart joins them.
        For Each Row As DataRow In Query.OpenQuery("select time_s,speed from t_drive_pattern order by point_no").Rows
            TorqueValue.SpeedPattern.Add(New PointF(CSng(Row("time_s")), CSng(Row("speed"))))
        Next
        ' There must be at least one row with in_use = 1; only the first one returned is used.
        With Query.OpenQuery("select motor_caption,modulus from s_sigmoidal_curve where in_use=?", 1).Rows(0)
            TorqueValue.GetUseSigmoidalCurve.MotorCaption = CStr(.Item("motor_caption"))
            TorqueValue.GetUseSigmoidalCurve.Modulus = CDbl(.Item("modulus"))
        End With

        ListMotors.DisplayMember = "Model"
        ' This table is also the source of the ID, ProductType, StoppingAccuracy, Shaft, GearType
        ' and PositionRange columns that BtnDetail_Click reads.
        ListMotors.DataSource = Query.OpenQuery("select s.*,m.Model from t_selection s join t_motor m on m.ID=s.ID order by s.selection_no")
    End Sub

    ''' <summary>
    ''' Builds the selected motor from its rows and shows its detail.
    ''' </summary>
    Private Sub BtnDetail_Click(sender As Object, e As EventArgs) Handles BtnDetail.Click, ListMotors.DoubleClick
        Dim Selection As DataRowView = CType(ListMotors.SelectedItem, DataRowView)
        Dim Motor As New TMotor
        With Query.OpenQuery("select * from t_motor where ID=?", Selection("ID"))
            For Each Column As DataColumn In .Columns
                ' Each column of the motor's row is set on the TMotor member of the same name, so
                ' every column of t_motor needs a matching public member. For example, column
                ' Model sets Motor.Model.
                CallByName(Motor, Column.ColumnName, CallType.Let, .Rows(0)(Column))
            Next
        End With
        ' This runs after the column loop because Motor.ID is only set there.
        For Each Row As DataRow In Query.OpenQuery("select Time,IntervalTorqueS from t_torque where ID=? order by interval_no", Motor.ID).Rows
            Motor.TorqueList.List.Add(New TorqueValue.TTorqueValue With {.Time = CDbl(Row("Time")), .IntervalTorqueS = CDbl(Row("IntervalTorqueS"))})
        Next
        For Each Row As DataRow In Query.OpenQuery("select brushless_key,brushless_value from t_brushless where ID=?", Motor.ID).Rows
            ' If a key appears twice, the later row overwrites the earlier one.
            Motor.Brushless(CStr(Row("brushless_key"))) = CStr(Row("brushless_value"))
        Next

        ' This is set before the dialog opens, so code that reads the form during the dialog sees
        ' the chosen motor's product type.
        intProductType = CInt(Selection("ProductType"))
        Using Detail As New FormMotorDetail.TFormMotorDetail
            Detail.Initialize(Query, Motor, CDbl(Selection("StoppingAccuracy")), CStr(Selection("Shaft")), CStr(Selection("GearType")), CStr(Selection("PositionRange")))
            Detail.SetFrame(Me)
            Detail.ShowDialog(Me)
        End Using
        If CommitMotor IsNot Nothing Then
            LabelCommitModel.Text = CommitMotor.Model
        End If
    End Sub
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMotorDetail
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title1 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title2 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Me.LabelMotorSpecific = New System.Windows.Forms.Label()
        Me.PanelMotorBase = New System.Windows.Forms.Panel()
        Me.LabelDrivePattern = New System.Windows.Forms.Label()
        Me.ChartSpeed = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ChartTorque = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.LabelMotorCalc = New System.Windows.Forms.Label()
        Me.PanelMotorCalc = New System.Windows.Forms.Panel()
        Me.PanelMotorOpt = New System.Windows.Forms.Panel()
        Me.MemoComment = New System.Windows.Forms.TextBox()
        Me.LabelAttention = New System.Windows.Forms.Label()
        Me.BtnPrint = New System.Windows.Forms.Button()
        Me.BtnCommit = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.StaticTextSigmoidalCurve = New System.Windows.Forms.Label()
        CType(Me.ChartSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChartTorque, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelMotorSpecific
        '
        Me.LabelMotorSpecific.AutoSize = True
        Me.LabelMotorSpecific.Location = New System.Drawing.Point(13, 2)
        Me.LabelMotorSpecific.Name = "LabelMotorSpecific"
        Me.LabelMotorSpecific.Size = New System.Drawing.Size(75, 12)
        Me.LabelMotorSpecific.TabIndex = 0
        Me.LabelMotorSpecific.Text = "MotorSpecific"
        '
        'PanelMotorBase
        '
        Me.PanelMotorBase.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelMotorBase.Location = New System.Drawing.Point(15, 15)
        Me.PanelMotorBase.Name = "PanelMotorBase"
        Me.PanelMotorBase.Size = New System.Drawing.Size(369, 353)
        Me.PanelMotorBase.TabIndex = 1
        '
        'LabelDrivePattern
        '
        Me.LabelDrivePattern.AutoSize = True
        Me.LabelDrivePattern.Location = New System.Drawing.Point(387, 2)
        Me.LabelDrivePattern.Name = "LabelDrivePattern"
        Me.LabelDrivePattern.Size = New System.Drawing.Size(96, 12)
        Me.LabelDrivePattern.TabIndex = 2
        Me.LabelDrivePattern.Text = "LabelDrivePattern"
        '
        'ChartSpeed
        '
        Me.ChartSpeed.BackColor = System.Drawing.SystemColors.Control
        ChartArea1.AxisX.IntervalAutoMode = System.Windows.Forms.DataVisualization.Charting.IntervalAutoMode.VariableCount
        ChartArea1.AxisX.LabelAutoFitMaxFontSize = 8
        ChartArea1.AxisX.LabelStyle.Format = "#,##0.###"
        ChartArea1.AxisX.LineWidth = 2
        ChartArea1.AxisX.MajorGrid.Interval = 0.0R
        ChartArea1.AxisX.MajorGrid.IntervalOffset = 0.0R
        ChartArea1.AxisX.MajorGrid.LineColor = System.Drawing.SystemColors.ControlDark
        ChartArea1.AxisX.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea1.AxisX.MajorTickMark.LineColor = System.Drawing.SystemColors.ControlDark
        ChartArea1.AxisX.MajorTickMark.Size = 3.0!
        ChartArea1.AxisX.Minimum = 0.0R
        ChartArea1.AxisX.MinorGrid.LineColor = System.Drawing.SystemColors.ControlDark
        ChartArea1.AxisX.MinorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea1.AxisX.MinorTickMark.Enabled = True
        ChartArea1.AxisX.MinorTickMark.LineColor = System.Drawing.SystemColors.ControlDark
        ChartArea1.AxisX.MinorTickMark.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea1.AxisY.IntervalAutoMode = System.Windows.Forms.DataVisualization.Charting.IntervalAutoMode.VariableCount
        ChartArea1.AxisY.LabelAutoFitMaxFontSize = 8
        ChartArea1.AxisY.LabelStyle.Format = "#,##0.###"
        ChartArea1.AxisY.LineWidth = 2
        ChartArea1.AxisY.MajorGrid.Interval = 0.0R
        ChartArea1.AxisY.MajorGrid.IntervalOffset = 0.0R
        ChartArea1.AxisY.MajorGrid.LineColor = System.Drawing.SystemColors.ControlDark
        ChartArea1.AxisY.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea1.AxisY.MajorTickMark.LineColor = System.Drawing.SystemColors.ControlDark
        ChartArea1.AxisY.MinorTickMark.Enabled = True
        ChartArea1.AxisY.MinorTickMark.LineColor = System.Drawing.SystemColors.ControlDark
        ChartArea1.AxisY.MinorTickMark.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea1.AxisY.MinorTickMark.Size = 0.5!
        ChartArea1.BackColor = System.Drawing.SystemColors.Control
        ChartArea1.Name = "ChartArea1"
        Me.ChartSpeed.ChartAreas.Add(ChartArea1)
        Me.ChartSpeed.Location = New System.Drawing.Point(390, 15)
        Me.ChartSpeed.Margin = New System.Windows.Forms.Padding(0)
        Me.ChartSpeed.Name = "ChartSpeed"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series1.Color = System.Drawing.Color.Red
        Series1.IsVisibleInLegend = False
        Series1.MarkerBorderColor = System.Drawing.Color.White
        Series1.Name = "Series1"
        Me.ChartSpeed.Series.Add(Series1)
        Me.ChartSpeed.Size = New System.Drawing.Size(515, 190)
        Me.ChartSpeed.TabIndex = 3
        Me.ChartSpeed.Text = "Chart1"
        Title1.ForeColor = System.Drawing.Color.Blue
        Title1.Name = "Title1"
        Title1.Text = "DrivePattern"
        Me.ChartSpeed.Titles.Add(Title1)
        '
        'ChartTorque
        '
        Me.ChartTorque.BackColor = System.Drawing.SystemColors.Control
        ChartArea2.AxisX.IntervalAutoMode = System.Windows.Forms.DataVisualization.Charting.IntervalAutoMode.VariableCount
        ChartArea2.AxisX.LabelAutoFitMaxFontSize = 8
        ChartArea2.AxisX.LabelStyle.Format = "#,##0.###"
        ChartArea2.AxisX.LineWidth = 2
        ChartArea2.AxisX.MajorGrid.LineColor = System.Drawing.SystemColors.ControlDark
        ChartArea2.AxisX.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea2.AxisX.MajorTickMark.LineColor = System.Drawing.SystemColors.ControlDark
        ChartArea2.AxisX.MajorTickMark.Size = 2.0!
        ChartArea2.AxisX.Maximum = 100.0R
        ChartArea2.AxisX.Minimum = 0.0R
        ChartArea2.AxisX.MinorGrid.LineColor = System.Drawing.SystemColors.ControlDark
        ChartArea2.AxisX.MinorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea2.AxisX.MinorTickMark.Enabled = True
        ChartArea2.AxisX.MinorTickMark.LineColor = System.Drawing.SystemColors.ControlDark
        ChartArea2.AxisX.MinorTickMark.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea2.AxisX.MinorTickMark.Size = 2.0!
        ChartArea2.AxisY.LabelAutoFitMaxFontSize = 8
        ChartArea2.AxisY.LabelStyle.Format = "#,##0.###"
        ChartArea2.AxisY.LineWidth = 2
        ChartArea2.AxisY.MajorGrid.LineColor = System.Drawing.SystemColors.ControlDark
        ChartArea2.AxisY.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea2.AxisY.MajorTickMark.LineColor = System.Drawing.SystemColors.ControlDark
        ChartArea2.AxisY.Maximum = 100.0R
        ChartArea2.AxisY.Minimum = -100.0R
        ChartArea2.AxisY.MinorTickMark.Enabled = True
        ChartArea2.AxisY.MinorTickMark.LineColor = System.Drawing.SystemColors.ControlDark
        ChartArea2.AxisY.MinorTickMark.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea2.AxisY.MinorTickMark.Size = 0.5!
        ChartArea2.BackColor = System.Drawing.SystemColors.Control
        ChartArea2.Name = "ChartArea1"
        Me.ChartTorque.ChartAreas.Add(ChartArea2)
        Me.ChartTorque.Location = New System.Drawing.Point(390, 198)
        Me.ChartTorque.Margin = New System.Windows.Forms.Padding(0)
        Me.ChartTorque.Name = "ChartTorque"
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series2.Color = System.Drawing.Color.Red
        Series2.Name = "Series1"
        Series2.YValuesPerPoint = 4
        Me.ChartTorque.Series.Add(Series2)
        Me.ChartTorque.Size = New System.Drawing.Size(515, 190)
        Me.ChartTorque.TabIndex = 4
        Me.ChartTorque.Text = "Chart2"
        Title2.ForeColor = System.Drawing.Color.Blue
        Title2.Name = "Title1"
        Title2.Text = "TorquePattern"
        Me.ChartTorque.Titles.Add(Title2)
        '
        'LabelMotorCalc
        '
        Me.LabelMotorCalc.AutoSize = True
        Me.LabelMotorCalc.Location = New System.Drawing.Point(12, 388)
        Me.LabelMotorCalc.Name = "LabelMotorCalc"
        Me.LabelMotorCalc.Size = New System.Drawing.Size(57, 12)
        Me.LabelMotorCalc.TabIndex = 5
        Me.LabelMotorCalc.Text = "MotorCalc"
        '
        'PanelMotorCalc
        '
        Me.PanelMotorCalc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelMotorCalc.Location = New System.Drawing.Point(15, 400)
        Me.PanelMotorCalc.Name = "PanelMotorCalc"
        Me.PanelMotorCalc.Size = New System.Drawing.Size(637, 190)
        Me.PanelMotorCalc.TabIndex = 6
        '
        'PanelMotorOpt
        '
        Me.PanelMotorOpt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelMotorOpt.Location = New System.Drawing.Point(15, 590)
        Me.PanelMotorOpt.Name = "PanelMotorOpt"
        Me.PanelMotorOpt.Size = New System.Drawing.Size(637, 95)
        Me.PanelMotorOpt.TabIndex = 7
        '
        'MemoComment
        '
        Me.MemoComment.BackColor = System.Drawing.SystemColors.Window
        Me.MemoComment.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MemoComment.Location = New System.Drawing.Point(654, 400)
        Me.MemoComment.Multiline = True
        Me.MemoComment.Name = "MemoComment"
        Me.MemoComment.ReadOnly = True
        Me.MemoComment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MemoComment.Size = New System.Drawing.Size(248, 285)
        Me.MemoComment.TabIndex = 8
        '
        'LabelAttention
        '
        Me.LabelAttention.AutoSize = True
        Me.LabelAttention.Location = New System.Drawing.Point(652, 388)
        Me.LabelAttention.Name = "LabelAttention"
        Me.LabelAttention.Size = New System.Drawing.Size(52, 12)
        Me.LabelAttention.TabIndex = 9
        Me.LabelAttention.Text = "Attention"
        '
        'BtnPrint
        '
        Me.BtnPrint.Location = New System.Drawing.Point(528, 691)
        Me.BtnPrint.Name = "BtnPrint"
        Me.BtnPrint.Size = New System.Drawing.Size(120, 23)
        Me.BtnPrint.TabIndex = 10
        Me.BtnPrint.Text = "Print"
        Me.BtnPrint.UseVisualStyleBackColor = True
        '
        'BtnCommit
        '
        Me.BtnCommit.Location = New System.Drawing.Point(654, 691)
        Me.BtnCommit.Name = "BtnCommit"
        Me.BtnCommit.Size = New System.Drawing.Size(120, 23)
        Me.BtnCommit.TabIndex = 11
        Me.BtnCommit.Text = "Commit"
        Me.BtnCommit.UseVisualStyleBackColor = True
        '
        'BtnClose
        '
        Me.BtnClose.Location = New System.Drawing.Point(782, 691)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(120, 23)
        Me.BtnClose.TabIndex = 12
        Me.BtnClose.Text = "Close"
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'StaticTextSigmoidalCurve
        '
        Me.StaticTextSigmoidalCurve.Location = New System.Drawing.Point(496, 2)
        Me.StaticTextSigmoidalCurve.Name = "StaticTextSigmoidalCurve"
        Me.StaticTextSigmoidalCurve.Size = New System.Drawing.Size(404, 12)
        Me.StaticTextSigmoidalCurve.TabIndex = 13
        Me.StaticTextSigmoidalCurve.Text = "StaticTextSigmoidalCurve"
        Me.StaticTextSigmoidalCurve.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FormMotorDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(908, 719)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.BtnCommit)
        Me.Controls.Add(Me.BtnPrint)
        Me.Controls.Add(Me.ChartSpeed)
        Me.Controls.Add(Me.ChartTorque)
        Me.Controls.Add(Me.LabelAttention)
        Me.Controls.Add(Me.LabelDrivePattern)
        Me.Controls.Add(Me.LabelMotorCalc)
        Me.Controls.Add(Me.LabelMotorSpecific)
        Me.Controls.Add(Me.MemoComment)
        Me.Controls.Add(Me.PanelMotorBase)
        Me.Controls.Add(Me.PanelMotorCalc)
        Me.Controls.Add(Me.PanelMotorOpt)
        Me.Controls.Add(Me.StaticTextSigmoidalCurve)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMotorDetail"
        Me.Text = "FormTitle"
        CType(Me.ChartSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartTorque, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelMotorSpecific As System.Windows.Forms.Label
    Friend WithEvents PanelMotorBase As System.Windows.Forms.Panel
    Friend WithEvents LabelDrivePattern As System.Windows.Forms.Label
    Friend WithEvents ChartSpeed As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents ChartTorque As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents LabelMotorCalc As System.Windows.Forms.Label
    Friend WithEvents PanelMotorCalc As System.Windows.Forms.Panel
    Friend WithEvents PanelMotorOpt As System.Windows.Forms.Panel
    Friend WithEvents MemoComment As System.Windows.Forms.TextBox
    Friend WithEvents LabelAttention As System.Windows.Forms.Label
    Friend WithEvents BtnPrint As System.Windows.Forms.Button
    Friend WithEvents BtnCommit As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents StaticTextSigmoidalCurve As System.Windows.Forms.Label
End Class

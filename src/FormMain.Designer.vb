<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelMotors = New System.Windows.Forms.Label()
        Me.ListMotors = New System.Windows.Forms.ListBox()
        Me.BtnDetail = New System.Windows.Forms.Button()
        Me.LabelCommitMotor = New System.Windows.Forms.Label()
        Me.LabelCommitModel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LabelMotors
        '
        Me.LabelMotors.AutoSize = True
        Me.LabelMotors.Location = New System.Drawing.Point(12, 9)
        Me.LabelMotors.Name = "LabelMotors"
        Me.LabelMotors.Text = "Motors"
        '
        'ListMotors
        '
        Me.ListMotors.Location = New System.Drawing.Point(12, 28)
        Me.ListMotors.Name = "ListMotors"
        Me.ListMotors.Size = New System.Drawing.Size(396, 186)
        Me.ListMotors.TabIndex = 0
        '
        'BtnDetail
        '
        Me.BtnDetail.Location = New System.Drawing.Point(288, 222)
        Me.BtnDetail.Name = "BtnDetail"
        Me.BtnDetail.Size = New System.Drawing.Size(120, 23)
        Me.BtnDetail.TabIndex = 1
        Me.BtnDetail.Text = "Detail"
        Me.BtnDetail.UseVisualStyleBackColor = True
        '
        'LabelCommitMotor
        '
        Me.LabelCommitMotor.AutoSize = True
        Me.LabelCommitMotor.Location = New System.Drawing.Point(12, 256)
        Me.LabelCommitMotor.Name = "LabelCommitMotor"
        Me.LabelCommitMotor.Text = "CommitMotor"
        '
        'LabelCommitModel
        '
        Me.LabelCommitModel.Location = New System.Drawing.Point(140, 256)
        Me.LabelCommitModel.Name = "LabelCommitModel"
        Me.LabelCommitModel.Size = New System.Drawing.Size(268, 16)
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(420, 284)
        Me.Controls.Add(Me.LabelMotors)
        Me.Controls.Add(Me.ListMotors)
        Me.Controls.Add(Me.BtnDetail)
        Me.Controls.Add(Me.LabelCommitMotor)
        Me.Controls.Add(Me.LabelCommitModel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FormMain"
        Me.Text = "FormTitle"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelMotors As System.Windows.Forms.Label
    Friend WithEvents ListMotors As System.Windows.Forms.ListBox
    Friend WithEvents BtnDetail As System.Windows.Forms.Button
    Friend WithEvents LabelCommitMotor As System.Windows.Forms.Label
    Friend WithEvents LabelCommitModel As System.Windows.Forms.Label
End Class

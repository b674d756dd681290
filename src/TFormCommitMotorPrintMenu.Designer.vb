<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TFormCommitMotorPrintMenu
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
        Me.LabelHeader = New System.Windows.Forms.Label()
        Me.EditHeader = New System.Windows.Forms.TextBox()
        Me.LabelMemo = New System.Windows.Forms.Label()
        Me.MemoComment = New System.Windows.Forms.TextBox()
        Me.LabelPrinter = New System.Windows.Forms.Label()
        Me.ComboPrinter = New System.Windows.Forms.ComboBox()
        Me.BtnPrint = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.PrintDocument = New System.Drawing.Printing.PrintDocument()
        Me.SuspendLayout()
        '
        'LabelHeader
        '
        Me.LabelHeader.AutoSize = True
        Me.LabelHeader.Location = New System.Drawing.Point(12, 9)
        Me.LabelHeader.Name = "LabelHeader"
        Me.LabelHeader.Text = "Header"
        '
        'EditHeader
        '
        Me.EditHeader.Location = New System.Drawing.Point(12, 28)
        Me.EditHeader.Name = "EditHeader"
        Me.EditHeader.Size = New System.Drawing.Size(396, 20)
        Me.EditHeader.TabIndex = 0
        '
        'LabelMemo
        '
        Me.LabelMemo.AutoSize = True
        Me.LabelMemo.Location = New System.Drawing.Point(12, 58)
        Me.LabelMemo.Name = "LabelMemo"
        Me.LabelMemo.Text = "Memo"
        '
        'MemoComment
        '
        Me.MemoComment.Location = New System.Drawing.Point(12, 77)
        Me.MemoComment.Multiline = True
        Me.MemoComment.Name = "MemoComment"
        Me.MemoComment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MemoComment.Size = New System.Drawing.Size(396, 140)
        Me.MemoComment.TabIndex = 1
        '
        'LabelPrinter
        '
        Me.LabelPrinter.AutoSize = True
        Me.LabelPrinter.Location = New System.Drawing.Point(12, 227)
        Me.LabelPrinter.Name = "LabelPrinter"
        Me.LabelPrinter.Text = "Printer"
        '
        'ComboPrinter
        '
        Me.ComboPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPrinter.Location = New System.Drawing.Point(12, 246)
        Me.ComboPrinter.Name = "ComboPrinter"
        Me.ComboPrinter.Size = New System.Drawing.Size(396, 21)
        Me.ComboPrinter.TabIndex = 2
        '
        'BtnPrint
        '
        Me.BtnPrint.Location = New System.Drawing.Point(162, 280)
        Me.BtnPrint.Name = "BtnPrint"
        Me.BtnPrint.Size = New System.Drawing.Size(120, 23)
        Me.BtnPrint.TabIndex = 3
        Me.BtnPrint.Text = "Print"
        Me.BtnPrint.UseVisualStyleBackColor = True
        '
        'BtnClose
        '
        Me.BtnClose.Location = New System.Drawing.Point(288, 280)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(120, 23)
        Me.BtnClose.TabIndex = 4
        Me.BtnClose.Text = "Close"
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'TFormCommitMotorPrintMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(420, 315)
        Me.Controls.Add(Me.LabelHeader)
        Me.Controls.Add(Me.EditHeader)
        Me.Controls.Add(Me.LabelMemo)
        Me.Controls.Add(Me.MemoComment)
        Me.Controls.Add(Me.LabelPrinter)
        Me.Controls.Add(Me.ComboPrinter)
        Me.Controls.Add(Me.BtnPrint)
        Me.Controls.Add(Me.BtnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TFormCommitMotorPrintMenu"
        Me.Text = "FormTitle"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelHeader As System.Windows.Forms.Label
    Friend WithEvents EditHeader As System.Windows.Forms.TextBox
    Friend WithEvents LabelMemo As System.Windows.Forms.Label
    Friend WithEvents MemoComment As System.Windows.Forms.TextBox
    Friend WithEvents LabelPrinter As System.Windows.Forms.Label
    Friend WithEvents ComboPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents BtnPrint As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents PrintDocument As System.Drawing.Printing.PrintDocument
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFind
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
        Me.BtnFindNext = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.CBMatchCase = New System.Windows.Forms.CheckBox()
        Me.CBWrapAround = New System.Windows.Forms.CheckBox()
        Me.GBDirection = New System.Windows.Forms.GroupBox()
        Me.RBDown = New System.Windows.Forms.RadioButton()
        Me.RBUp = New System.Windows.Forms.RadioButton()
        Me.LblFind = New System.Windows.Forms.Label()
        Me.TxtFind = New System.Windows.Forms.TextBox()
        Me.GBDirection.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnFindNext
        '
        Me.BtnFindNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnFindNext.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnFindNext.Enabled = False
        Me.BtnFindNext.Location = New System.Drawing.Point(267, 12)
        Me.BtnFindNext.Name = "BtnFindNext"
        Me.BtnFindNext.Size = New System.Drawing.Size(75, 23)
        Me.BtnFindNext.TabIndex = 5
        Me.BtnFindNext.Text = "&Find Next"
        Me.BtnFindNext.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Location = New System.Drawing.Point(267, 41)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(75, 23)
        Me.BtnCancel.TabIndex = 6
        Me.BtnCancel.Text = "Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'CBMatchCase
        '
        Me.CBMatchCase.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CBMatchCase.AutoSize = True
        Me.CBMatchCase.Location = New System.Drawing.Point(12, 46)
        Me.CBMatchCase.Name = "CBMatchCase"
        Me.CBMatchCase.Size = New System.Drawing.Size(83, 17)
        Me.CBMatchCase.TabIndex = 2
        Me.CBMatchCase.Text = "Match &Case"
        Me.CBMatchCase.UseVisualStyleBackColor = True
        '
        'CBWrapAround
        '
        Me.CBWrapAround.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CBWrapAround.AutoSize = True
        Me.CBWrapAround.Location = New System.Drawing.Point(12, 69)
        Me.CBWrapAround.Name = "CBWrapAround"
        Me.CBWrapAround.Size = New System.Drawing.Size(89, 17)
        Me.CBWrapAround.TabIndex = 3
        Me.CBWrapAround.Text = "Wra&p Around"
        Me.CBWrapAround.UseVisualStyleBackColor = True
        '
        'GBDirection
        '
        Me.GBDirection.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GBDirection.Controls.Add(Me.RBDown)
        Me.GBDirection.Controls.Add(Me.RBUp)
        Me.GBDirection.Location = New System.Drawing.Point(151, 43)
        Me.GBDirection.Name = "GBDirection"
        Me.GBDirection.Size = New System.Drawing.Size(110, 42)
        Me.GBDirection.TabIndex = 4
        Me.GBDirection.TabStop = False
        Me.GBDirection.Text = "Direction"
        '
        'RBDown
        '
        Me.RBDown.AutoSize = True
        Me.RBDown.Checked = True
        Me.RBDown.Location = New System.Drawing.Point(51, 19)
        Me.RBDown.Name = "RBDown"
        Me.RBDown.Size = New System.Drawing.Size(53, 17)
        Me.RBDown.TabIndex = 1
        Me.RBDown.TabStop = True
        Me.RBDown.Text = "&Down"
        Me.RBDown.UseVisualStyleBackColor = True
        '
        'RBUp
        '
        Me.RBUp.AutoSize = True
        Me.RBUp.Location = New System.Drawing.Point(6, 19)
        Me.RBUp.Name = "RBUp"
        Me.RBUp.Size = New System.Drawing.Size(39, 17)
        Me.RBUp.TabIndex = 0
        Me.RBUp.Text = "&Up"
        Me.RBUp.UseVisualStyleBackColor = True
        '
        'LblFind
        '
        Me.LblFind.AutoSize = True
        Me.LblFind.Location = New System.Drawing.Point(12, 17)
        Me.LblFind.Name = "LblFind"
        Me.LblFind.Size = New System.Drawing.Size(59, 13)
        Me.LblFind.TabIndex = 0
        Me.LblFind.Text = "Fi&nd What:"
        '
        'TxtFind
        '
        Me.TxtFind.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtFind.Location = New System.Drawing.Point(77, 14)
        Me.TxtFind.Name = "TxtFind"
        Me.TxtFind.Size = New System.Drawing.Size(184, 20)
        Me.TxtFind.TabIndex = 1
        '
        'FrmFind
        '
        Me.AcceptButton = Me.BtnFindNext
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(354, 98)
        Me.Controls.Add(Me.CBWrapAround)
        Me.Controls.Add(Me.GBDirection)
        Me.Controls.Add(Me.CBMatchCase)
        Me.Controls.Add(Me.TxtFind)
        Me.Controls.Add(Me.LblFind)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnFindNext)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmFind"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Find"
        Me.GBDirection.ResumeLayout(False)
        Me.GBDirection.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnFindNext As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents CBMatchCase As System.Windows.Forms.CheckBox
    Friend WithEvents CBWrapAround As System.Windows.Forms.CheckBox
    Friend WithEvents GBDirection As System.Windows.Forms.GroupBox
    Friend WithEvents TxtFind As System.Windows.Forms.TextBox
    Friend WithEvents RBDown As System.Windows.Forms.RadioButton
    Friend WithEvents RBUp As System.Windows.Forms.RadioButton
    Friend WithEvents LblFind As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmEditParameter
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEditParameter))
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.LblName = New System.Windows.Forms.Label()
        Me.TxtName = New System.Windows.Forms.TextBox()
        Me.CBRequired = New System.Windows.Forms.CheckBox()
        Me.LblSuggestedValues = New System.Windows.Forms.Label()
        Me.LBSuggestedValues = New System.Windows.Forms.ListBox()
        Me.BtnRemoveSuggestedValue = New System.Windows.Forms.Button()
        Me.BtnEditSuggestedValue = New System.Windows.Forms.Button()
        Me.BtnAddSuggestedValue = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'BtnOK
        '
        Me.BtnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtnOK.Location = New System.Drawing.Point(329, 12)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(75, 23)
        Me.BtnOK.TabIndex = 5
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Location = New System.Drawing.Point(329, 41)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(75, 23)
        Me.BtnCancel.TabIndex = 6
        Me.BtnCancel.Text = "Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'LblName
        '
        Me.LblName.AutoSize = True
        Me.LblName.Location = New System.Drawing.Point(9, 9)
        Me.LblName.Name = "LblName"
        Me.LblName.Size = New System.Drawing.Size(38, 13)
        Me.LblName.TabIndex = 3
        Me.LblName.Text = "Name:"
        '
        'TxtName
        '
        Me.TxtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtName.Location = New System.Drawing.Point(12, 25)
        Me.TxtName.Name = "TxtName"
        Me.TxtName.Size = New System.Drawing.Size(311, 20)
        Me.TxtName.TabIndex = 0
        '
        'CBRequired
        '
        Me.CBRequired.AutoSize = True
        Me.CBRequired.Location = New System.Drawing.Point(12, 52)
        Me.CBRequired.Name = "CBRequired"
        Me.CBRequired.Size = New System.Drawing.Size(69, 17)
        Me.CBRequired.TabIndex = 1
        Me.CBRequired.Text = "Required"
        Me.CBRequired.UseVisualStyleBackColor = True
        '
        'LblSuggestedValues
        '
        Me.LblSuggestedValues.AutoSize = True
        Me.LblSuggestedValues.Location = New System.Drawing.Point(9, 72)
        Me.LblSuggestedValues.Name = "LblSuggestedValues"
        Me.LblSuggestedValues.Size = New System.Drawing.Size(96, 13)
        Me.LblSuggestedValues.TabIndex = 6
        Me.LblSuggestedValues.Text = "Suggested Values:"
        '
        'LBSuggestedValues
        '
        Me.LBSuggestedValues.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBSuggestedValues.FormattingEnabled = True
        Me.LBSuggestedValues.Location = New System.Drawing.Point(12, 89)
        Me.LBSuggestedValues.Name = "LBSuggestedValues"
        Me.LBSuggestedValues.Size = New System.Drawing.Size(363, 82)
        Me.LBSuggestedValues.TabIndex = 7
        Me.LBSuggestedValues.TabStop = False
        '
        'BtnRemoveSuggestedValue
        '
        Me.BtnRemoveSuggestedValue.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BtnRemoveSuggestedValue.Image = My.Resources.Resources.Remove_color_16x
        Me.BtnRemoveSuggestedValue.Location = New System.Drawing.Point(381, 147)
        Me.BtnRemoveSuggestedValue.Name = "BtnRemoveSuggestedValue"
        Me.BtnRemoveSuggestedValue.Size = New System.Drawing.Size(23, 23)
        Me.BtnRemoveSuggestedValue.TabIndex = 4
        Me.BtnRemoveSuggestedValue.UseVisualStyleBackColor = True
        '
        'BtnEditSuggestedValue
        '
        Me.BtnEditSuggestedValue.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BtnEditSuggestedValue.Image = My.Resources.Resources.Edit_16x
        Me.BtnEditSuggestedValue.Location = New System.Drawing.Point(381, 118)
        Me.BtnEditSuggestedValue.Name = "BtnEditSuggestedValue"
        Me.BtnEditSuggestedValue.Size = New System.Drawing.Size(23, 23)
        Me.BtnEditSuggestedValue.TabIndex = 3
        Me.BtnEditSuggestedValue.UseVisualStyleBackColor = True
        '
        'BtnAddSuggestedValue
        '
        Me.BtnAddSuggestedValue.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BtnAddSuggestedValue.Image = My.Resources.Resources.Add_16x
        Me.BtnAddSuggestedValue.Location = New System.Drawing.Point(381, 89)
        Me.BtnAddSuggestedValue.Name = "BtnAddSuggestedValue"
        Me.BtnAddSuggestedValue.Size = New System.Drawing.Size(23, 23)
        Me.BtnAddSuggestedValue.TabIndex = 2
        Me.BtnAddSuggestedValue.UseVisualStyleBackColor = True
        '
        'FrmEditParameter
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(416, 176)
        Me.Controls.Add(Me.BtnRemoveSuggestedValue)
        Me.Controls.Add(Me.BtnEditSuggestedValue)
        Me.Controls.Add(Me.BtnAddSuggestedValue)
        Me.Controls.Add(Me.LBSuggestedValues)
        Me.Controls.Add(Me.LblSuggestedValues)
        Me.Controls.Add(Me.CBRequired)
        Me.Controls.Add(Me.TxtName)
        Me.Controls.Add(Me.LblName)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnOK)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "FrmEditParameter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents LblName As System.Windows.Forms.Label
    Friend WithEvents TxtName As System.Windows.Forms.TextBox
    Friend WithEvents CBRequired As System.Windows.Forms.CheckBox
    Friend WithEvents LblSuggestedValues As Label
    Friend WithEvents LBSuggestedValues As ListBox
    Friend WithEvents BtnRemoveSuggestedValue As Button
    Friend WithEvents BtnEditSuggestedValue As Button
    Friend WithEvents BtnAddSuggestedValue As Button
End Class

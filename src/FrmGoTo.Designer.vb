<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmGoTo
    Inherits System.Windows.Forms.Form

    Friend WithEvents BtnGo As Button
    Friend WithEvents BtnCancel As Button
    Friend WithEvents RBLine As RadioButton
    Friend WithEvents RBOffset As RadioButton
    Friend WithEvents LblHere As Label
    Friend WithEvents LblGoTo As Label
    Friend WithEvents LblMax As Label
    Friend WithEvents LblHereValue As Label
    Friend WithEvents LblMaxValue As Label
    Friend WithEvents NUDValue As NumericUpDown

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmGoTo))
        Me.BtnGo = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.RBLine = New System.Windows.Forms.RadioButton()
        Me.RBOffset = New System.Windows.Forms.RadioButton()
        Me.LblHere = New System.Windows.Forms.Label()
        Me.LblGoTo = New System.Windows.Forms.Label()
        Me.LblMax = New System.Windows.Forms.Label()
        Me.LblHereValue = New System.Windows.Forms.Label()
        Me.LblMaxValue = New System.Windows.Forms.Label()
        Me.NUDValue = New System.Windows.Forms.NumericUpDown()
        CType(Me.NUDValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnGo
        '
        Me.BtnGo.Location = New System.Drawing.Point(273, 65)
        Me.BtnGo.Name = "BtnGo"
        Me.BtnGo.Size = New System.Drawing.Size(75, 23)
        Me.BtnGo.TabIndex = 1
        Me.BtnGo.Text = "Go"
        Me.BtnGo.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Location = New System.Drawing.Point(273, 88)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(75, 23)
        Me.BtnCancel.TabIndex = 2
        Me.BtnCancel.Text = "Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'RBLine
        '
        Me.RBLine.AutoSize = True
        Me.RBLine.Location = New System.Drawing.Point(12, 12)
        Me.RBLine.Name = "RBLine"
        Me.RBLine.Size = New System.Drawing.Size(45, 17)
        Me.RBLine.TabIndex = 3
        Me.RBLine.Text = "&Line"
        Me.RBLine.UseVisualStyleBackColor = True
        '
        'RBOffset
        '
        Me.RBOffset.AutoSize = True
        Me.RBOffset.Location = New System.Drawing.Point(156, 12)
        Me.RBOffset.Name = "RBOffset"
        Me.RBOffset.Size = New System.Drawing.Size(53, 17)
        Me.RBOffset.TabIndex = 4
        Me.RBOffset.Text = "&Offset"
        Me.RBOffset.UseVisualStyleBackColor = True
        '
        'LblHere
        '
        Me.LblHere.AutoSize = True
        Me.LblHere.Location = New System.Drawing.Point(13, 46)
        Me.LblHere.Name = "LblHere"
        Me.LblHere.Size = New System.Drawing.Size(71, 13)
        Me.LblHere.TabIndex = 5
        Me.LblHere.Text = "You are here:"
        '
        'LblGoTo
        '
        Me.LblGoTo.AutoSize = True
        Me.LblGoTo.Location = New System.Drawing.Point(13, 69)
        Me.LblGoTo.Name = "LblGoTo"
        Me.LblGoTo.Size = New System.Drawing.Size(94, 13)
        Me.LblGoTo.TabIndex = 6
        Me.LblGoTo.Text = "You want to go to:"
        '
        'LblMax
        '
        Me.LblMax.AutoSize = True
        Me.LblMax.Location = New System.Drawing.Point(13, 92)
        Me.LblMax.Name = "LblMax"
        Me.LblMax.Size = New System.Drawing.Size(137, 13)
        Me.LblMax.TabIndex = 7
        Me.LblMax.Text = "You can go no further than:"
        '
        'LblHereValue
        '
        Me.LblHereValue.AutoSize = True
        Me.LblHereValue.Location = New System.Drawing.Point(155, 46)
        Me.LblHereValue.Name = "LblHereValue"
        Me.LblHereValue.Size = New System.Drawing.Size(13, 13)
        Me.LblHereValue.TabIndex = 8
        Me.LblHereValue.Text = "0"
        '
        'LblMaxValue
        '
        Me.LblMaxValue.AutoSize = True
        Me.LblMaxValue.Location = New System.Drawing.Point(155, 92)
        Me.LblMaxValue.Name = "LblMaxValue"
        Me.LblMaxValue.Size = New System.Drawing.Size(13, 13)
        Me.LblMaxValue.TabIndex = 9
        Me.LblMaxValue.Text = "0"
        '
        'NUDValue
        '
        Me.NUDValue.Location = New System.Drawing.Point(156, 67)
        Me.NUDValue.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.NUDValue.Name = "NUDValue"
        Me.NUDValue.Size = New System.Drawing.Size(111, 20)
        Me.NUDValue.TabIndex = 0
        '
        'FrmGoTo
        '
        Me.AcceptButton = Me.BtnGo
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(353, 114)
        Me.Controls.Add(Me.NUDValue)
        Me.Controls.Add(Me.LblMaxValue)
        Me.Controls.Add(Me.LblHereValue)
        Me.Controls.Add(Me.LblMax)
        Me.Controls.Add(Me.LblGoTo)
        Me.Controls.Add(Me.LblHere)
        Me.Controls.Add(Me.RBOffset)
        Me.Controls.Add(Me.RBLine)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnGo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmGoTo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Go To..."
        Me.TopMost = True
        CType(Me.NUDValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

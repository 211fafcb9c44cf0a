<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmFunctions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFunctions))
        Me.TCTypes = New System.Windows.Forms.TabControl()
        Me.TPLevel = New System.Windows.Forms.TabPage()
        Me.TPMission = New System.Windows.Forms.TabPage()
        Me.TPRewards = New System.Windows.Forms.TabPage()
        Me.TPCON = New System.Windows.Forms.TabPage()
        Me.TCTypes.SuspendLayout()
        Me.SuspendLayout()
        '
        'TCTypes
        '
        Me.TCTypes.Controls.Add(Me.TPLevel)
        Me.TCTypes.Controls.Add(Me.TPMission)
        Me.TCTypes.Controls.Add(Me.TPRewards)
        Me.TCTypes.Controls.Add(Me.TPCON)
        Me.TCTypes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TCTypes.Location = New System.Drawing.Point(0, 0)
        Me.TCTypes.Name = "TCTypes"
        Me.TCTypes.SelectedIndex = 0
        Me.TCTypes.Size = New System.Drawing.Size(800, 450)
        Me.TCTypes.TabIndex = 0
        '
        'TPLevel
        '
        Me.TPLevel.Location = New System.Drawing.Point(4, 22)
        Me.TPLevel.Name = "TPLevel"
        Me.TPLevel.Size = New System.Drawing.Size(792, 424)
        Me.TPLevel.TabIndex = 0
        Me.TPLevel.Text = "Level"
        Me.TPLevel.UseVisualStyleBackColor = True
        '
        'TPMission
        '
        Me.TPMission.Location = New System.Drawing.Point(4, 22)
        Me.TPMission.Name = "TPMission"
        Me.TPMission.Size = New System.Drawing.Size(792, 424)
        Me.TPMission.TabIndex = 1
        Me.TPMission.Text = "Mission"
        Me.TPMission.UseVisualStyleBackColor = True
        '
        'TPRewards
        '
        Me.TPRewards.Location = New System.Drawing.Point(4, 22)
        Me.TPRewards.Name = "TPRewards"
        Me.TPRewards.Size = New System.Drawing.Size(792, 424)
        Me.TPRewards.TabIndex = 2
        Me.TPRewards.Text = "Rewards"
        Me.TPRewards.UseVisualStyleBackColor = True
        '
        'TPCON
        '
        Me.TPCON.Location = New System.Drawing.Point(4, 22)
        Me.TPCON.Name = "TPCON"
        Me.TPCON.Size = New System.Drawing.Size(792, 424)
        Me.TPCON.TabIndex = 3
        Me.TPCON.Text = "CON"
        Me.TPCON.UseVisualStyleBackColor = True
        '
        'FrmFunctions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.TCTypes)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmFunctions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SHAR Script Helper - Functions"
        Me.TCTypes.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TCTypes As TabControl
    Friend WithEvents TPLevel As TabPage
    Friend WithEvents TPMission As TabPage
    Friend WithEvents TPRewards As TabPage
    Friend WithEvents TPCON As TabPage
End Class

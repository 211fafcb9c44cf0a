<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFunctionImportExport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFunctionImportExport))
        Me.GBLevel = New System.Windows.Forms.GroupBox()
        Me.CLBLevel = New System.Windows.Forms.CheckedListBox()
        Me.GBMission = New System.Windows.Forms.GroupBox()
        Me.CLBMission = New System.Windows.Forms.CheckedListBox()
        Me.GBRewards = New System.Windows.Forms.GroupBox()
        Me.CLBRewards = New System.Windows.Forms.CheckedListBox()
        Me.GBCON = New System.Windows.Forms.GroupBox()
        Me.CLBCON = New System.Windows.Forms.CheckedListBox()
        Me.GBActions = New System.Windows.Forms.GroupBox()
        Me.BtnDeselectAll = New System.Windows.Forms.Button()
        Me.BtnSelectAll = New System.Windows.Forms.Button()
        Me.BtnExport = New System.Windows.Forms.Button()
        Me.BtnImportNew = New System.Windows.Forms.Button()
        Me.BtnImportOverwrite = New System.Windows.Forms.Button()
        Me.GBLevel.SuspendLayout()
        Me.GBMission.SuspendLayout()
        Me.GBRewards.SuspendLayout()
        Me.GBCON.SuspendLayout()
        Me.GBActions.SuspendLayout()
        Me.SuspendLayout()
        '
        'GBLevel
        '
        Me.GBLevel.Controls.Add(Me.CLBLevel)
        Me.GBLevel.Dock = System.Windows.Forms.DockStyle.Left
        Me.GBLevel.Location = New System.Drawing.Point(3, 3)
        Me.GBLevel.Name = "GBLevel"
        Me.GBLevel.Size = New System.Drawing.Size(235, 393)
        Me.GBLevel.TabIndex = 0
        Me.GBLevel.TabStop = False
        Me.GBLevel.Text = "Level Commands"
        '
        'CLBLevel
        '
        Me.CLBLevel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CLBLevel.FormattingEnabled = True
        Me.CLBLevel.Location = New System.Drawing.Point(3, 16)
        Me.CLBLevel.Name = "CLBLevel"
        Me.CLBLevel.Size = New System.Drawing.Size(229, 374)
        Me.CLBLevel.TabIndex = 0
        '
        'GBMission
        '
        Me.GBMission.Controls.Add(Me.CLBMission)
        Me.GBMission.Dock = System.Windows.Forms.DockStyle.Left
        Me.GBMission.Location = New System.Drawing.Point(238, 3)
        Me.GBMission.Name = "GBMission"
        Me.GBMission.Size = New System.Drawing.Size(235, 393)
        Me.GBMission.TabIndex = 1
        Me.GBMission.TabStop = False
        Me.GBMission.Text = "Mission Commands"
        '
        'CLBMission
        '
        Me.CLBMission.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CLBMission.FormattingEnabled = True
        Me.CLBMission.Location = New System.Drawing.Point(3, 16)
        Me.CLBMission.Name = "CLBMission"
        Me.CLBMission.Size = New System.Drawing.Size(229, 374)
        Me.CLBMission.TabIndex = 1
        '
        'GBRewards
        '
        Me.GBRewards.Controls.Add(Me.CLBRewards)
        Me.GBRewards.Dock = System.Windows.Forms.DockStyle.Left
        Me.GBRewards.Location = New System.Drawing.Point(473, 3)
        Me.GBRewards.Name = "GBRewards"
        Me.GBRewards.Size = New System.Drawing.Size(235, 393)
        Me.GBRewards.TabIndex = 2
        Me.GBRewards.TabStop = False
        Me.GBRewards.Text = "Reward Commands"
        '
        'CLBRewards
        '
        Me.CLBRewards.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CLBRewards.FormattingEnabled = True
        Me.CLBRewards.Location = New System.Drawing.Point(3, 16)
        Me.CLBRewards.Name = "CLBRewards"
        Me.CLBRewards.Size = New System.Drawing.Size(229, 374)
        Me.CLBRewards.TabIndex = 1
        '
        'GBCON
        '
        Me.GBCON.Controls.Add(Me.CLBCON)
        Me.GBCON.Dock = System.Windows.Forms.DockStyle.Left
        Me.GBCON.Location = New System.Drawing.Point(708, 3)
        Me.GBCON.Name = "GBCON"
        Me.GBCON.Size = New System.Drawing.Size(235, 393)
        Me.GBCON.TabIndex = 3
        Me.GBCON.TabStop = False
        Me.GBCON.Text = "CON Commands"
        '
        'CLBCON
        '
        Me.CLBCON.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CLBCON.FormattingEnabled = True
        Me.CLBCON.Location = New System.Drawing.Point(3, 16)
        Me.CLBCON.Name = "CLBCON"
        Me.CLBCON.Size = New System.Drawing.Size(229, 374)
        Me.CLBCON.TabIndex = 1
        '
        'GBActions
        '
        Me.GBActions.Controls.Add(Me.BtnDeselectAll)
        Me.GBActions.Controls.Add(Me.BtnSelectAll)
        Me.GBActions.Controls.Add(Me.BtnImportNew)
        Me.GBActions.Controls.Add(Me.BtnImportOverwrite)
        Me.GBActions.Controls.Add(Me.BtnExport)
        Me.GBActions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GBActions.Location = New System.Drawing.Point(3, 396)
        Me.GBActions.Name = "GBActions"
        Me.GBActions.Size = New System.Drawing.Size(940, 51)
        Me.GBActions.TabIndex = 0
        Me.GBActions.TabStop = False
        Me.GBActions.Text = "Actions"
        '
        'BtnDeselectAll
        '
        Me.BtnDeselectAll.Location = New System.Drawing.Point(376, 20)
        Me.BtnDeselectAll.Name = "BtnDeselectAll"
        Me.BtnDeselectAll.Size = New System.Drawing.Size(117, 23)
        Me.BtnDeselectAll.TabIndex = 4
        Me.BtnDeselectAll.Text = "Deselect All"
        Me.BtnDeselectAll.UseVisualStyleBackColor = True
        '
        'BtnSelectAll
        '
        Me.BtnSelectAll.Location = New System.Drawing.Point(253, 20)
        Me.BtnSelectAll.Name = "BtnSelectAll"
        Me.BtnSelectAll.Size = New System.Drawing.Size(117, 23)
        Me.BtnSelectAll.TabIndex = 3
        Me.BtnSelectAll.Text = "Select All"
        Me.BtnSelectAll.UseVisualStyleBackColor = True
        '
        'BtnExport
        '
        Me.BtnExport.Location = New System.Drawing.Point(7, 20)
        Me.BtnExport.Name = "BtnExport"
        Me.BtnExport.Size = New System.Drawing.Size(117, 23)
        Me.BtnExport.TabIndex = 2
        Me.BtnExport.Text = "Export"
        Me.BtnExport.UseVisualStyleBackColor = True
        '
        'BtnImportNew
        '
        Me.BtnImportNew.Location = New System.Drawing.Point(130, 20)
        Me.BtnImportNew.Name = "BtnImportNew"
        Me.BtnImportNew.Size = New System.Drawing.Size(117, 23)
        Me.BtnImportNew.TabIndex = 1
        Me.BtnImportNew.Text = "Import New"
        Me.BtnImportNew.UseVisualStyleBackColor = True
        '
        'BtnImportOverwrite
        '
        Me.BtnImportOverwrite.Location = New System.Drawing.Point(7, 20)
        Me.BtnImportOverwrite.Name = "BtnImportOverwrite"
        Me.BtnImportOverwrite.Size = New System.Drawing.Size(117, 23)
        Me.BtnImportOverwrite.TabIndex = 0
        Me.BtnImportOverwrite.Text = "Import and Overwrite"
        Me.BtnImportOverwrite.UseVisualStyleBackColor = True
        '
        'FrmFunctionImportExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(946, 450)
        Me.Controls.Add(Me.GBCON)
        Me.Controls.Add(Me.GBRewards)
        Me.Controls.Add(Me.GBMission)
        Me.Controls.Add(Me.GBLevel)
        Me.Controls.Add(Me.GBActions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmFunctionImportExport"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Function Import"
        Me.GBLevel.ResumeLayout(False)
        Me.GBMission.ResumeLayout(False)
        Me.GBRewards.ResumeLayout(False)
        Me.GBCON.ResumeLayout(False)
        Me.GBActions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GBLevel As GroupBox
    Friend WithEvents GBMission As GroupBox
    Friend WithEvents GBRewards As GroupBox
    Friend WithEvents GBCON As GroupBox
    Friend WithEvents GBActions As GroupBox
    Friend WithEvents BtnImportNew As Button
    Friend WithEvents BtnImportOverwrite As Button
    Friend WithEvents CLBLevel As CheckedListBox
    Friend WithEvents CLBMission As CheckedListBox
    Friend WithEvents CLBRewards As CheckedListBox
    Friend WithEvents CLBCON As CheckedListBox
    Friend WithEvents BtnExport As Button
    Friend WithEvents BtnDeselectAll As Button
    Friend WithEvents BtnSelectAll As Button
End Class

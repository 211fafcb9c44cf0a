<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FunctionManager
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.GBFunctions = New System.Windows.Forms.GroupBox()
        Me.LBFunctions = New System.Windows.Forms.ListBox()
        Me.GBDetails = New System.Windows.Forms.GroupBox()
        Me.LblNameValue = New System.Windows.Forms.Label()
        Me.LblName = New System.Windows.Forms.Label()
        Me.LblPrefixValue = New System.Windows.Forms.Label()
        Me.LblPrefix = New System.Windows.Forms.Label()
        Me.LblSuffixValue = New System.Windows.Forms.Label()
        Me.LblSuffix = New System.Windows.Forms.Label()
        Me.LblParameters = New System.Windows.Forms.Label()
        Me.LBParameters = New System.Windows.Forms.ListBox()
        Me.LBCategories = New System.Windows.Forms.ListBox()
        Me.LblCategories = New System.Windows.Forms.Label()
        Me.BtnRemoveParameter = New System.Windows.Forms.Button()
        Me.BtnEditParameter = New System.Windows.Forms.Button()
        Me.BtnAddParameter = New System.Windows.Forms.Button()
        Me.BtnEditSuffix = New System.Windows.Forms.Button()
        Me.BtnEditPrefix = New System.Windows.Forms.Button()
        Me.BtnEditName = New System.Windows.Forms.Button()
        Me.BtnRemoveCategory = New System.Windows.Forms.Button()
        Me.BtnEditCategory = New System.Windows.Forms.Button()
        Me.BtnAddCategory = New System.Windows.Forms.Button()
        Me.GBFunctions.SuspendLayout()
        Me.GBDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'GBFunctions
        '
        Me.GBFunctions.Controls.Add(Me.LBFunctions)
        Me.GBFunctions.Dock = System.Windows.Forms.DockStyle.Left
        Me.GBFunctions.Location = New System.Drawing.Point(3, 3)
        Me.GBFunctions.Name = "GBFunctions"
        Me.GBFunctions.Size = New System.Drawing.Size(257, 414)
        Me.GBFunctions.TabIndex = 0
        Me.GBFunctions.TabStop = False
        Me.GBFunctions.Text = "Functions"
        '
        'LBFunctions
        '
        Me.LBFunctions.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LBFunctions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LBFunctions.FormattingEnabled = True
        Me.LBFunctions.Location = New System.Drawing.Point(3, 16)
        Me.LBFunctions.Name = "LBFunctions"
        Me.LBFunctions.Size = New System.Drawing.Size(251, 395)
        Me.LBFunctions.TabIndex = 0
        '
        'GBDetails
        '
        Me.GBDetails.Controls.Add(Me.BtnRemoveCategory)
        Me.GBDetails.Controls.Add(Me.BtnEditCategory)
        Me.GBDetails.Controls.Add(Me.BtnAddCategory)
        Me.GBDetails.Controls.Add(Me.BtnRemoveParameter)
        Me.GBDetails.Controls.Add(Me.BtnEditParameter)
        Me.GBDetails.Controls.Add(Me.BtnAddParameter)
        Me.GBDetails.Controls.Add(Me.LBCategories)
        Me.GBDetails.Controls.Add(Me.LblCategories)
        Me.GBDetails.Controls.Add(Me.LBParameters)
        Me.GBDetails.Controls.Add(Me.LblParameters)
        Me.GBDetails.Controls.Add(Me.LblSuffixValue)
        Me.GBDetails.Controls.Add(Me.BtnEditSuffix)
        Me.GBDetails.Controls.Add(Me.LblSuffix)
        Me.GBDetails.Controls.Add(Me.LblPrefixValue)
        Me.GBDetails.Controls.Add(Me.BtnEditPrefix)
        Me.GBDetails.Controls.Add(Me.LblPrefix)
        Me.GBDetails.Controls.Add(Me.LblNameValue)
        Me.GBDetails.Controls.Add(Me.BtnEditName)
        Me.GBDetails.Controls.Add(Me.LblName)
        Me.GBDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GBDetails.Location = New System.Drawing.Point(260, 3)
        Me.GBDetails.Name = "GBDetails"
        Me.GBDetails.Size = New System.Drawing.Size(527, 414)
        Me.GBDetails.TabIndex = 1
        Me.GBDetails.TabStop = False
        Me.GBDetails.Text = "Function Details"
        '
        'LblNameValue
        '
        Me.LblNameValue.AutoSize = True
        Me.LblNameValue.Location = New System.Drawing.Point(39, 42)
        Me.LblNameValue.Name = "LblNameValue"
        Me.LblNameValue.Size = New System.Drawing.Size(101, 13)
        Me.LblNameValue.TabIndex = 2
        Me.LblNameValue.Text = "<Nothing Selected>"
        '
        'LblName
        '
        Me.LblName.AutoSize = True
        Me.LblName.Location = New System.Drawing.Point(7, 20)
        Me.LblName.Name = "LblName"
        Me.LblName.Size = New System.Drawing.Size(38, 13)
        Me.LblName.TabIndex = 0
        Me.LblName.Text = "Name:"
        '
        'LblPrefixValue
        '
        Me.LblPrefixValue.AutoSize = True
        Me.LblPrefixValue.Location = New System.Drawing.Point(39, 85)
        Me.LblPrefixValue.Name = "LblPrefixValue"
        Me.LblPrefixValue.Size = New System.Drawing.Size(101, 13)
        Me.LblPrefixValue.TabIndex = 5
        Me.LblPrefixValue.Text = "<Nothing Selected>"
        '
        'LblPrefix
        '
        Me.LblPrefix.AutoSize = True
        Me.LblPrefix.Location = New System.Drawing.Point(7, 63)
        Me.LblPrefix.Name = "LblPrefix"
        Me.LblPrefix.Size = New System.Drawing.Size(36, 13)
        Me.LblPrefix.TabIndex = 3
        Me.LblPrefix.Text = "Prefix:"
        '
        'LblSuffixValue
        '
        Me.LblSuffixValue.AutoSize = True
        Me.LblSuffixValue.Location = New System.Drawing.Point(39, 128)
        Me.LblSuffixValue.Name = "LblSuffixValue"
        Me.LblSuffixValue.Size = New System.Drawing.Size(101, 13)
        Me.LblSuffixValue.TabIndex = 8
        Me.LblSuffixValue.Text = "<Nothing Selected>"
        '
        'LblSuffix
        '
        Me.LblSuffix.AutoSize = True
        Me.LblSuffix.Location = New System.Drawing.Point(7, 106)
        Me.LblSuffix.Name = "LblSuffix"
        Me.LblSuffix.Size = New System.Drawing.Size(36, 13)
        Me.LblSuffix.TabIndex = 6
        Me.LblSuffix.Text = "Suffix:"
        '
        'LblParameters
        '
        Me.LblParameters.AutoSize = True
        Me.LblParameters.Location = New System.Drawing.Point(7, 149)
        Me.LblParameters.Name = "LblParameters"
        Me.LblParameters.Size = New System.Drawing.Size(63, 13)
        Me.LblParameters.TabIndex = 9
        Me.LblParameters.Text = "Parameters:"
        '
        'LBParameters
        '
        Me.LBParameters.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBParameters.FormattingEnabled = True
        Me.LBParameters.Location = New System.Drawing.Point(10, 166)
        Me.LBParameters.Name = "LBParameters"
        Me.LBParameters.Size = New System.Drawing.Size(482, 108)
        Me.LBParameters.TabIndex = 10
        '
        'LBCategories
        '
        Me.LBCategories.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBCategories.FormattingEnabled = True
        Me.LBCategories.Location = New System.Drawing.Point(10, 294)
        Me.LBCategories.Name = "LBCategories"
        Me.LBCategories.Size = New System.Drawing.Size(482, 108)
        Me.LBCategories.TabIndex = 12
        '
        'LblCategories
        '
        Me.LblCategories.AutoSize = True
        Me.LblCategories.Location = New System.Drawing.Point(7, 277)
        Me.LblCategories.Name = "LblCategories"
        Me.LblCategories.Size = New System.Drawing.Size(60, 13)
        Me.LblCategories.TabIndex = 11
        Me.LblCategories.Text = "Categories:"
        '
        'BtnRemoveParameter
        '
        Me.BtnRemoveParameter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnRemoveParameter.Enabled = False
        Me.BtnRemoveParameter.Image = My.Resources.Resources.Remove_color_16x
        Me.BtnRemoveParameter.Location = New System.Drawing.Point(498, 237)
        Me.BtnRemoveParameter.Name = "BtnRemoveParameter"
        Me.BtnRemoveParameter.Size = New System.Drawing.Size(23, 23)
        Me.BtnRemoveParameter.TabIndex = 15
        Me.BtnRemoveParameter.UseVisualStyleBackColor = True
        '
        'BtnEditParameter
        '
        Me.BtnEditParameter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnEditParameter.Enabled = False
        Me.BtnEditParameter.Image = My.Resources.Resources.Edit_16x
        Me.BtnEditParameter.Location = New System.Drawing.Point(498, 208)
        Me.BtnEditParameter.Name = "BtnEditParameter"
        Me.BtnEditParameter.Size = New System.Drawing.Size(23, 23)
        Me.BtnEditParameter.TabIndex = 14
        Me.BtnEditParameter.UseVisualStyleBackColor = True
        '
        'BtnAddParameter
        '
        Me.BtnAddParameter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnAddParameter.Enabled = False
        Me.BtnAddParameter.Image = My.Resources.Resources.Add_16x
        Me.BtnAddParameter.Location = New System.Drawing.Point(498, 179)
        Me.BtnAddParameter.Name = "BtnAddParameter"
        Me.BtnAddParameter.Size = New System.Drawing.Size(23, 23)
        Me.BtnAddParameter.TabIndex = 13
        Me.BtnAddParameter.UseVisualStyleBackColor = True
        '
        'BtnEditSuffix
        '
        Me.BtnEditSuffix.Enabled = False
        Me.BtnEditSuffix.Image = My.Resources.Resources.Edit_16x
        Me.BtnEditSuffix.Location = New System.Drawing.Point(10, 123)
        Me.BtnEditSuffix.Name = "BtnEditSuffix"
        Me.BtnEditSuffix.Size = New System.Drawing.Size(23, 23)
        Me.BtnEditSuffix.TabIndex = 7
        Me.BtnEditSuffix.UseVisualStyleBackColor = True
        '
        'BtnEditPrefix
        '
        Me.BtnEditPrefix.Enabled = False
        Me.BtnEditPrefix.Image = My.Resources.Resources.Edit_16x
        Me.BtnEditPrefix.Location = New System.Drawing.Point(10, 80)
        Me.BtnEditPrefix.Name = "BtnEditPrefix"
        Me.BtnEditPrefix.Size = New System.Drawing.Size(23, 23)
        Me.BtnEditPrefix.TabIndex = 4
        Me.BtnEditPrefix.UseVisualStyleBackColor = True
        '
        'BtnEditName
        '
        Me.BtnEditName.Enabled = False
        Me.BtnEditName.Image = My.Resources.Resources.Edit_16x
        Me.BtnEditName.Location = New System.Drawing.Point(10, 37)
        Me.BtnEditName.Name = "BtnEditName"
        Me.BtnEditName.Size = New System.Drawing.Size(23, 23)
        Me.BtnEditName.TabIndex = 1
        Me.BtnEditName.UseVisualStyleBackColor = True
        '
        'BtnRemoveCategory
        '
        Me.BtnRemoveCategory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnRemoveCategory.Enabled = False
        Me.BtnRemoveCategory.Image = My.Resources.Resources.Remove_color_16x
        Me.BtnRemoveCategory.Location = New System.Drawing.Point(498, 365)
        Me.BtnRemoveCategory.Name = "BtnRemoveCategory"
        Me.BtnRemoveCategory.Size = New System.Drawing.Size(23, 23)
        Me.BtnRemoveCategory.TabIndex = 18
        Me.BtnRemoveCategory.UseVisualStyleBackColor = True
        '
        'BtnEditCategory
        '
        Me.BtnEditCategory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnEditCategory.Enabled = False
        Me.BtnEditCategory.Image = My.Resources.Resources.Edit_16x
        Me.BtnEditCategory.Location = New System.Drawing.Point(498, 336)
        Me.BtnEditCategory.Name = "BtnEditCategory"
        Me.BtnEditCategory.Size = New System.Drawing.Size(23, 23)
        Me.BtnEditCategory.TabIndex = 17
        Me.BtnEditCategory.UseVisualStyleBackColor = True
        '
        'BtnAddCategory
        '
        Me.BtnAddCategory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnAddCategory.Enabled = False
        Me.BtnAddCategory.Image = My.Resources.Resources.Add_16x
        Me.BtnAddCategory.Location = New System.Drawing.Point(498, 307)
        Me.BtnAddCategory.Name = "BtnAddCategory"
        Me.BtnAddCategory.Size = New System.Drawing.Size(23, 23)
        Me.BtnAddCategory.TabIndex = 16
        Me.BtnAddCategory.UseVisualStyleBackColor = True
        '
        'FunctionManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.GBDetails)
        Me.Controls.Add(Me.GBFunctions)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "FunctionManager"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.Size = New System.Drawing.Size(790, 420)
        Me.GBFunctions.ResumeLayout(False)
        Me.GBDetails.ResumeLayout(False)
        Me.GBDetails.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GBFunctions As GroupBox
    Friend WithEvents LBFunctions As ListBox
    Friend WithEvents GBDetails As GroupBox
    Friend WithEvents LblName As Label
    Friend WithEvents BtnEditName As Button
    Friend WithEvents LblNameValue As Label
    Friend WithEvents LblSuffixValue As Label
    Friend WithEvents BtnEditSuffix As Button
    Friend WithEvents LblSuffix As Label
    Friend WithEvents LblPrefixValue As Label
    Friend WithEvents BtnEditPrefix As Button
    Friend WithEvents LblPrefix As Label
    Friend WithEvents LblParameters As Label
    Friend WithEvents BtnRemoveParameter As Button
    Friend WithEvents BtnEditParameter As Button
    Friend WithEvents BtnAddParameter As Button
    Friend WithEvents LBCategories As ListBox
    Friend WithEvents LblCategories As Label
    Friend WithEvents LBParameters As ListBox
    Friend WithEvents BtnRemoveCategory As Button
    Friend WithEvents BtnEditCategory As Button
    Friend WithEvents BtnAddCategory As Button
End Class

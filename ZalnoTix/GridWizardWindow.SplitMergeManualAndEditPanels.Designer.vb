Partial Class GridWizardWindow
    Inherits System.Windows.Forms.Form

    Public WithEvents optAGColIDTypeAlpha As System.Windows.Forms.RadioButton
    Public WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonClearGridList As System.Windows.Forms.Button
    Friend WithEvents txtAGStartingRowNumber As System.Windows.Forms.TextBox
    Public WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtAGStartingColumnNumber As System.Windows.Forms.TextBox
    Public WithEvents Label40 As System.Windows.Forms.Label
    Public WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents ButtonMergeSelected As System.Windows.Forms.Button
    Friend WithEvents ButtonSplitSelected As System.Windows.Forms.Button
    Friend WithEvents ButtonDeleteSelected As System.Windows.Forms.Button
    Friend WithEvents ButtonPreviewSelected As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabControlSplitGridTool As System.Windows.Forms.TabControl
    Friend WithEvents TabPage14 As System.Windows.Forms.TabPage
    Public WithEvents OptSplitOrderUp As System.Windows.Forms.RadioButton
    Public WithEvents OptSplitOrderAcross As System.Windows.Forms.RadioButton
    Public WithEvents cmbSplitPageOrder As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents TabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents txtSplitStartingColumnNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtSplitStartingRowNumber As System.Windows.Forms.TextBox
    Public WithEvents Label67 As System.Windows.Forms.Label
    Public WithEvents Label68 As System.Windows.Forms.Label
    Public WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Public WithEvents optSplitColIDTypeNumber As System.Windows.Forms.RadioButton
    Public WithEvents optSplitColIDTypeAlpha As System.Windows.Forms.RadioButton
    Public WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Public WithEvents OptSplitGridIdOrderRow As System.Windows.Forms.RadioButton
    Public WithEvents OptSplitGridIdOrderColumn As System.Windows.Forms.RadioButton
    Public WithEvents chkSplitAddPageNames As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Public WithEvents lblSplitExampleID As System.Windows.Forms.Label
    Public WithEvents optSplitRowIDTypeNumber As System.Windows.Forms.RadioButton
    Public WithEvents optSplitRowIDTypeAlpha As System.Windows.Forms.RadioButton
    Public WithEvents chkSplitGridIDAddOriginal As System.Windows.Forms.CheckBox
    Public WithEvents Label73 As System.Windows.Forms.Label
    Public WithEvents Label74 As System.Windows.Forms.Label
    Public WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Public WithEvents chkSplitRemoveOriginal As System.Windows.Forms.CheckBox
    Public WithEvents txtSplitRows As System.Windows.Forms.TextBox
    Public WithEvents txtSplitColumns As System.Windows.Forms.TextBox
    Public WithEvents Label41 As System.Windows.Forms.Label
    Public WithEvents Label42 As System.Windows.Forms.Label
    Public WithEvents Label62 As System.Windows.Forms.Label
    Public WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents PanelManualGridTool As System.Windows.Forms.Panel
    Public WithEvents chkManualLeaveToolOpen As System.Windows.Forms.CheckBox
    Public WithEvents Label77 As System.Windows.Forms.Label
    Public WithEvents CmbManualAddLocation As System.Windows.Forms.ComboBox
    Public WithEvents Label78 As System.Windows.Forms.Label
    Public WithEvents txtManualName As System.Windows.Forms.TextBox
    Public WithEvents Label79 As System.Windows.Forms.Label
    Public WithEvents txtManualScale As System.Windows.Forms.TextBox
    Public WithEvents txtManualRotation As System.Windows.Forms.TextBox
    Public WithEvents Label80 As System.Windows.Forms.Label
    Public WithEvents Label81 As System.Windows.Forms.Label
    Public WithEvents txtManualOriginX As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GridWizardWindow))
        Me.TabPage16.Controls.Add(Me.Label69)
        Me.TabPage16.Controls.Add(Me.Panel8)
        Me.TabPage16.Controls.Add(Me.Panel9)
        Me.TabPage16.Controls.Add(Me.chkSplitAddPageNames)
        Me.TabPage16.Controls.Add(Me.PictureBox16)
        Me.TabPage16.Controls.Add(Me.Label71)
        Me.TabPage16.Controls.Add(Me.lblSplitExampleID)
        Me.TabPage16.Controls.Add(Me.optSplitRowIDTypeNumber)
        Me.TabPage16.Controls.Add(Me.optSplitRowIDTypeAlpha)
        Me.TabPage16.Controls.Add(Me.chkSplitGridIDAddOriginal)
        Me.TabPage16.Controls.Add(Me.Label73)
        Me.TabPage16.Controls.Add(Me.Label74)
        Me.TabPage16.Controls.Add(Me.PictureBox17)
        Me.TabPage16.Location = New System.Drawing.Point(4, 22)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Size = New System.Drawing.Size(148, 51)
        Me.TabPage16.TabIndex = 1
        Me.TabPage16.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage16.Text = "Grid Names"
        Me.TabPage16.UseVisualStyleBackColor = True
        '
        'txtSplitStartingColumnNumber
        '
        Me.txtSplitStartingColumnNumber.Location = New System.Drawing.Point(367, 64)
        Me.txtSplitStartingColumnNumber.Name = "txtSplitStartingColumnNumber"
        Me.txtSplitStartingColumnNumber.Size = New System.Drawing.Size(36, 20)
        Me.txtSplitStartingColumnNumber.TabIndex = 100
        Me.txtSplitStartingColumnNumber.Text = "1"
        '
        'txtSplitStartingRowNumber
        '
        Me.txtSplitStartingRowNumber.Location = New System.Drawing.Point(261, 64)
        Me.txtSplitStartingRowNumber.Name = "txtSplitStartingRowNumber"
        Me.txtSplitStartingRowNumber.Size = New System.Drawing.Size(36, 20)
        Me.txtSplitStartingRowNumber.TabIndex = 96
        Me.txtSplitStartingRowNumber.Text = "1"
        '
        'Label67
        '
        Me.Label67.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(314, 65)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(54, 17)
        Me.Label67.TabIndex = 99
        Me.Label67.Text = "Column:"
        '
        'Label68
        '
        Me.Label68.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.Location = New System.Drawing.Point(228, 65)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(35, 17)
        Me.Label68.TabIndex = 98
        Me.Label68.Text = "Row:"
        '
        'Label69
        '
        Me.Label69.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.Location = New System.Drawing.Point(227, 48)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(178, 17)
        Me.Label69.TabIndex = 97
        Me.Label69.Text = "Start names as if first grid is:"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.optSplitColIDTypeNumber)
        Me.Panel8.Controls.Add(Me.optSplitColIDTypeAlpha)
        Me.Panel8.Controls.Add(Me.Label70)
        Me.Panel8.Location = New System.Drawing.Point(39, 130)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(341, 30)
        Me.Panel8.TabIndex = 95
        '
        'optSplitColIDTypeNumber
        '
        Me.optSplitColIDTypeNumber.Checked = True
        Me.optSplitColIDTypeNumber.Location = New System.Drawing.Point(214, 7)
        Me.optSplitColIDTypeNumber.Name = "optSplitColIDTypeNumber"
        Me.optSplitColIDTypeNumber.Size = New System.Drawing.Size(122, 17)
        Me.optSplitColIDTypeNumber.TabIndex = 91
        Me.optSplitColIDTypeNumber.TabStop = True
        Me.optSplitColIDTypeNumber.Text = "Numeric (0, 1, 2, ...)"
        Me.optSplitColIDTypeNumber.UseVisualStyleBackColor = True
        '
        'optSplitColIDTypeAlpha
        '
        Me.optSplitColIDTypeAlpha.Location = New System.Drawing.Point(98, 7)
        Me.optSplitColIDTypeAlpha.Name = "optSplitColIDTypeAlpha"
        Me.optSplitColIDTypeAlpha.Size = New System.Drawing.Size(114, 17)
        Me.optSplitColIDTypeAlpha.TabIndex = 90
        Me.optSplitColIDTypeAlpha.TabStop = True
        Me.optSplitColIDTypeAlpha.Text = "Alpha (A, B, C, ...)"
        Me.optSplitColIDTypeAlpha.UseVisualStyleBackColor = True
        '
        'Label70
        '
        Me.Label70.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.Location = New System.Drawing.Point(4, 7)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(93, 17)
        Me.Label70.TabIndex = 89
        Me.Label70.Text = "Column Names"
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.OptSplitGridIdOrderRow)
        Me.Panel9.Controls.Add(Me.OptSplitGridIdOrderColumn)
        Me.Panel9.Location = New System.Drawing.Point(41, 61)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(108, 49)
        Me.Panel9.TabIndex = 94
        '
        'OptSplitGridIdOrderRow
        '
        Me.OptSplitGridIdOrderRow.Checked = True
        Me.OptSplitGridIdOrderRow.Location = New System.Drawing.Point(8, 6)
        Me.OptSplitGridIdOrderRow.Name = "OptSplitGridIdOrderRow"
        Me.OptSplitGridIdOrderRow.Size = New System.Drawing.Size(97, 17)
        Me.OptSplitGridIdOrderRow.TabIndex = 92
        Me.OptSplitGridIdOrderRow.TabStop = True
        Me.OptSplitGridIdOrderRow.Text = "Row - Column"
        Me.OptSplitGridIdOrderRow.UseVisualStyleBackColor = True
        '
        'OptSplitGridIdOrderColumn
        '
        Me.OptSplitGridIdOrderColumn.Location = New System.Drawing.Point(7, 24)
        Me.OptSplitGridIdOrderColumn.Name = "OptSplitGridIdOrderColumn"
        Me.OptSplitGridIdOrderColumn.Size = New System.Drawing.Size(96, 17)
        Me.OptSplitGridIdOrderColumn.TabIndex = 91
        Me.OptSplitGridIdOrderColumn.TabStop = True
        Me.OptSplitGridIdOrderColumn.Text = "Column - Row"
        Me.OptSplitGridIdOrderColumn.UseVisualStyleBackColor = True
        '
        'chkSplitAddPageNames
        '
        Me.chkSplitAddPageNames.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSplitAddPageNames.Location = New System.Drawing.Point(24, 24)
        Me.chkSplitAddPageNames.Name = "chkSplitAddPageNames"
        Me.chkSplitAddPageNames.Size = New System.Drawing.Size(230, 17)
        Me.chkSplitAddPageNames.TabIndex = 91
        Me.chkSplitAddPageNames.Text = "Add page names to the grid"
        Me.chkSplitAddPageNames.UseVisualStyleBackColor = True
        '
        'PictureBox16
        '
        Me.PictureBox16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox16.Image = CType(resources.GetObject("PictureBox16.Image"), System.Drawing.Image)
        Me.PictureBox16.Location = New System.Drawing.Point(423, 6)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(140, 124)
        Me.PictureBox16.TabIndex = 93
        Me.PictureBox16.TabStop = False
        '
        'Label71
        '
        Me.Label71.Location = New System.Drawing.Point(3, 3)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(366, 18)
        Me.Label71.TabIndex = 92
        Me.Label71.Text = "The grid name is a label assigned to each new grid cell."
        '
        'lblSplitExampleID
        '
        Me.lblSplitExampleID.BackColor = System.Drawing.Color.White
        Me.lblSplitExampleID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSplitExampleID.Location = New System.Drawing.Point(197, 49)
        Me.lblSplitExampleID.Name = "lblSplitExampleID"
        Me.lblSplitExampleID.Size = New System.Drawing.Size(25, 17)
        Me.lblSplitExampleID.TabIndex = 80
        Me.lblSplitExampleID.Text = "A1"
        Me.lblSplitExampleID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optSplitRowIDTypeNumber
        '
        Me.optSplitRowIDTypeNumber.Location = New System.Drawing.Point(253, 112)
        Me.optSplitRowIDTypeNumber.Name = "optSplitRowIDTypeNumber"
        Me.optSplitRowIDTypeNumber.Size = New System.Drawing.Size(121, 17)
        Me.optSplitRowIDTypeNumber.TabIndex = 86
        Me.optSplitRowIDTypeNumber.TabStop = True
        Me.optSplitRowIDTypeNumber.Text = "Numeric (0, 1, 2, ...)"
        Me.optSplitRowIDTypeNumber.UseVisualStyleBackColor = True
        '
        'optSplitRowIDTypeAlpha
        '
        Me.optSplitRowIDTypeAlpha.Checked = True
        Me.optSplitRowIDTypeAlpha.Location = New System.Drawing.Point(137, 112)
        Me.optSplitRowIDTypeAlpha.Name = "optSplitRowIDTypeAlpha"
        Me.optSplitRowIDTypeAlpha.Size = New System.Drawing.Size(113, 17)
        Me.optSplitRowIDTypeAlpha.TabIndex = 85
        Me.optSplitRowIDTypeAlpha.TabStop = True
        Me.optSplitRowIDTypeAlpha.Text = "Alpha (A, B, C, ...)"
        Me.optSplitRowIDTypeAlpha.UseVisualStyleBackColor = True
        '
        'chkSplitGridIDAddOriginal
        '
        Me.chkSplitGridIDAddOriginal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSplitGridIDAddOriginal.Location = New System.Drawing.Point(228, 88)
        Me.chkSplitGridIDAddOriginal.Name = "chkSplitGridIDAddOriginal"
        Me.chkSplitGridIDAddOriginal.Size = New System.Drawing.Size(195, 17)
        Me.chkSplitGridIDAddOriginal.TabIndex = 101
        Me.chkSplitGridIDAddOriginal.Text = "Prefix with original grid name"
        Me.chkSplitGridIDAddOriginal.UseVisualStyleBackColor = True
        '
        'Label73
        '
        Me.Label73.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.Location = New System.Drawing.Point(43, 111)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(77, 17)
        Me.Label73.TabIndex = 83
        Me.Label73.Text = "Row Names"
        '
        'Label74
        '
        Me.Label74.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.Location = New System.Drawing.Point(39, 46)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(112, 17)
        Me.Label74.TabIndex = 81
        Me.Label74.Text = "Naming Style"
        '
        'PictureBox17
        '
        Me.PictureBox17.Image = CType(resources.GetObject("PictureBox17.Image"), System.Drawing.Image)
        Me.PictureBox17.Location = New System.Drawing.Point(153, 49)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(68, 52)
        Me.PictureBox17.TabIndex = 84
        Me.PictureBox17.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox17.TabStop = False
        '
        'PanelMergeGridTool
        '
        Me.PanelMergeGridTool.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelMergeGridTool.Controls.Add(Me.chkMergeAutoMin)
        Me.PanelMergeGridTool.Controls.Add(Me.ButtonMergePreview)
        Me.PanelMergeGridTool.Controls.Add(Me.Label88)
        Me.PanelMergeGridTool.Controls.Add(Me.CmbMergeAddLocation)
        Me.PanelMergeGridTool.Controls.Add(Me.Label98)
        Me.PanelMergeGridTool.Controls.Add(Me.txtMergeName)
        Me.PanelMergeGridTool.Controls.Add(Me.Label100)
        Me.PanelMergeGridTool.Controls.Add(Me.chkMergeRemoveMerged)
        Me.PanelMergeGridTool.Controls.Add(Me.PictureBox18)
        Me.PanelMergeGridTool.Controls.Add(Me.Label101)
        Me.PanelMergeGridTool.Location = New System.Drawing.Point(310, 113)
        Me.PanelMergeGridTool.Name = "PanelMergeGridTool"
        Me.PanelMergeGridTool.Size = New System.Drawing.Size(60, 78)
        Me.PanelMergeGridTool.TabIndex = 18
        '
        'chkMergeAutoMin
        '
        Me.chkMergeAutoMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMergeAutoMin.Location = New System.Drawing.Point(449, 136)
        Me.chkMergeAutoMin.Name = "chkMergeAutoMin"
        Me.chkMergeAutoMin.Size = New System.Drawing.Size(116, 25)
        Me.chkMergeAutoMin.TabIndex = 112
        Me.chkMergeAutoMin.Text = "Auto-Minimize"
        Me.chkMergeAutoMin.UseVisualStyleBackColor = True
        '
        'ButtonMergePreview
        '
        Me.ButtonMergePreview.Image = CType(resources.GetObject("ButtonMergePreview.Image"), System.Drawing.Image)
        Me.ButtonMergePreview.Location = New System.Drawing.Point(423, 137)
        Me.ButtonMergePreview.Name = "ButtonMergePreview"
        Me.ButtonMergePreview.Size = New System.Drawing.Size(22, 22)
        Me.ButtonMergePreview.TabIndex = 110
        Me.ButtonMergePreview.UseVisualStyleBackColor = True
        '
        'Label88
        '
        Me.Label88.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label88.Location = New System.Drawing.Point(13, 117)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(107, 17)
        Me.Label88.TabIndex = 116
        Me.Label88.Text = "Add new grid to:"
        '
        'CmbMergeAddLocation
        '
        Me.CmbMergeAddLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbMergeAddLocation.Location = New System.Drawing.Point(121, 116)
        Me.CmbMergeAddLocation.Name = "CmbMergeAddLocation"
        Me.CmbMergeAddLocation.Size = New System.Drawing.Size(170, 22)
        Me.CmbMergeAddLocation.TabIndex = 117
        '
        'Label98
        '
        Me.Label98.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label98.Location = New System.Drawing.Point(21, 24)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(215, 17)
        Me.Label98.TabIndex = 105
        Me.Label98.Text = "Merged Grid"
        '
        'txtMergeName
        '
        Me.txtMergeName.Location = New System.Drawing.Point(64, 41)
        Me.txtMergeName.Name = "txtMergeName"
        Me.txtMergeName.Size = New System.Drawing.Size(188, 20)
        Me.txtMergeName.TabIndex = 101
        Me.txtMergeName.Text = ""
        '
        'Label100
        '
        Me.Label100.Location = New System.Drawing.Point(22, 43)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(40, 17)
        Me.Label100.TabIndex = 106
        Me.Label100.Text = "Name:"
        Me.Label100.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkMergeRemoveMerged
        '
        Me.chkMergeRemoveMerged.Location = New System.Drawing.Point(122, 141)
        Me.chkMergeRemoveMerged.Name = "chkMergeRemoveMerged"
        Me.chkMergeRemoveMerged.Size = New System.Drawing.Size(251, 17)
        Me.chkMergeRemoveMerged.TabIndex = 118
        Me.chkMergeRemoveMerged.Text = "Remove merged grids from Grid List"
        Me.chkMergeRemoveMerged.UseVisualStyleBackColor = True
        '
        'PictureBox18
        '
        Me.PictureBox18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox18.Image = CType(resources.GetObject("PictureBox18.Image"), System.Drawing.Image)
        Me.PictureBox18.Location = New System.Drawing.Point(422, 8)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(140, 124)
        Me.PictureBox18.TabIndex = 100
        Me.PictureBox18.TabStop = False
        '
        'Label101
        '
        Me.Label101.Location = New System.Drawing.Point(3, 3)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(414, 18)
        Me.Label101.TabIndex = 2
        Me.Label101.Text = "Merges the selected grids into one grid covering all of them."
        '
        'PanelManualGridTool
        '
        Me.PanelManualGridTool.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelManualGridTool.Controls.Add(Me.chkManualLeaveToolOpen)
        Me.PanelManualGridTool.Controls.Add(Me.Label77)
        Me.PanelManualGridTool.Controls.Add(Me.CmbManualAddLocation)
        Me.PanelManualGridTool.Controls.Add(Me.Label78)
        Me.PanelManualGridTool.Controls.Add(Me.txtManualName)
        Me.PanelManualGridTool.Controls.Add(Me.Label79)
        Me.PanelManualGridTool.Controls.Add(Me.txtManualScale)
        Me.PanelManualGridTool.Controls.Add(Me.txtManualRotation)
        Me.PanelManualGridTool.Controls.Add(Me.Label80)
        Me.PanelManualGridTool.Controls.Add(Me.Label81)
        Me.PanelManualGridTool.Controls.Add(Me.txtManualOriginX)
        Me.PanelManualGridTool.Controls.Add(Me.txtManualOriginY)
        Me.PanelManualGridTool.Controls.Add(Me.txtManualWidth)
        Me.PanelManualGridTool.Controls.Add(Me.txtManualHeight)
        Me.PanelManualGridTool.Controls.Add(Me.chkManualAutoMin)
        Me.PanelManualGridTool.Controls.Add(Me.ButtonManualExtentRect)
        Me.PanelManualGridTool.Controls.Add(Me.ButtonManualPreview)
        Me.PanelManualGridTool.Controls.Add(Me.Label82)
        Me.PanelManualGridTool.Controls.Add(Me.Label83)
        Me.PanelManualGridTool.Controls.Add(Me.Label84)
        Me.PanelManualGridTool.Controls.Add(Me.Label85)
        Me.PanelManualGridTool.Controls.Add(Me.Label86)
        Me.PanelManualGridTool.Controls.Add(Me.PictureBox10)
        Me.PanelManualGridTool.Controls.Add(Me.Label87)
        Me.PanelManualGridTool.Location = New System.Drawing.Point(373, 113)
        Me.PanelManualGridTool.Name = "PanelManualGridTool"
        Me.PanelManualGridTool.Size = New System.Drawing.Size(60, 78)
        Me.PanelManualGridTool.TabIndex = 19
        '
        'chkManualLeaveToolOpen
        '
        Me.chkManualLeaveToolOpen.Location = New System.Drawing.Point(264, 137)
        Me.chkManualLeaveToolOpen.Name = "chkManualLeaveToolOpen"
        Me.chkManualLeaveToolOpen.Size = New System.Drawing.Size(155, 17)
        Me.chkManualLeaveToolOpen.TabIndex = 119
        Me.chkManualLeaveToolOpen.Text = "Leave tool open"
        Me.chkManualLeaveToolOpen.UseVisualStyleBackColor = True
        '
        'Label77
        '
        Me.Label77.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.Location = New System.Drawing.Point(264, 95)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(150, 17)
        Me.Label77.TabIndex = 116
        Me.Label77.Text = "Add new grid to:"
        '
        'CmbManualAddLocation
        '
        Me.CmbManualAddLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbManualAddLocation.Location = New System.Drawing.Point(264, 112)
        Me.CmbManualAddLocation.Name = "CmbManualAddLocation"
        Me.CmbManualAddLocation.Size = New System.Drawing.Size(150, 22)
        Me.CmbManualAddLocation.TabIndex = 117
        '
        'Label78
        '
        Me.Label78.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.Location = New System.Drawing.Point(21, 95)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(215, 17)
        Me.Label78.TabIndex = 113
        Me.Label78.Text = "Name, Scale and Rotation"
        '
        'txtManualName
        '
        Me.txtManualName.Location = New System.Drawing.Point(39, 112)
        Me.txtManualName.Name = "txtManualName"
        Me.txtManualName.Size = New System.Drawing.Size(95, 20)
        Me.txtManualName.TabIndex = 114
        Me.txtManualName.Text = ""
        '
        'Label79
        '
        Me.Label79.Location = New System.Drawing.Point(3, 114)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(36, 17)
        Me.Label79.TabIndex = 115
        Me.Label79.Text = "Name:"
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtManualScale
        '
        Me.txtManualScale.Location = New System.Drawing.Point(183, 112)
        Me.txtManualScale.Name = "txtManualScale"
        Me.txtManualScale.Size = New System.Drawing.Size(69, 20)
        Me.txtManualScale.TabIndex = 120
        Me.txtManualScale.Text = "0"
        Me.txtManualScale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtManualRotation
        '
        Me.txtManualRotation.Location = New System.Drawing.Point(183, 135)
        Me.txtManualRotation.Name = "txtManualRotation"
        Me.txtManualRotation.Size = New System.Drawing.Size(69, 20)
        Me.txtManualRotation.TabIndex = 121
        Me.txtManualRotation.Text = "0"
        Me.txtManualRotation.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label80
        '
        Me.Label80.Location = New System.Drawing.Point(144, 114)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(37, 17)
        Me.Label80.TabIndex = 122
        Me.Label80.Text = "Scale:"
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label81
        '
        Me.Label81.Location = New System.Drawing.Point(130, 137)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(51, 17)
        Me.Label81.TabIndex = 123
        Me.Label81.Text = "Rotation:"
        Me.Label81.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtManualOriginX
        '
        Me.txtManualOriginX.Location = New System.Drawing.Point(39, 41)
        Me.txtManualOriginX.Name = "txtManualOriginX"
        Me.txtManualOriginX.Size = New System.Drawing.Size(95, 20)
        Me.txtManualOriginX.TabIndex = 101
        Me.txtManualOriginX.Text = "0"
        Me.txtManualOriginX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtManualOriginY
        '
        Me.txtManualOriginY.Location = New System.Drawing.Point(39, 64)
        Me.txtManualOriginY.Name = "txtManualOriginY"
        Me.txtManualOriginY.Size = New System.Drawing.Size(95, 20)
        Me.txtManualOriginY.TabIndex = 102
        Me.txtManualOriginY.Text = "0"
        Me.txtManualOriginY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtManualWidth
        '
        Me.txtManualWidth.Location = New System.Drawing.Point(183, 43)
        Me.txtManualWidth.Name = "txtManualWidth"
        Me.txtManualWidth.Size = New System.Drawing.Size(69, 20)
        Me.txtManualWidth.TabIndex = 103
        Me.txtManualWidth.Text = "0"
        Me.txtManualWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtManualHeight
        '
        Me.txtManualHeight.Location = New System.Drawing.Point(183, 66)
        Me.txtManualHeight.Name = "txtManualHeight"
        Me.txtManualHeight.Size = New System.Drawing.Size(69, 20)
        Me.txtManualHeight.TabIndex = 104
        Me.txtManualHeight.Text = "0"
        Me.txtManualHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkManualAutoMin
        '
        Me.chkManualAutoMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkManualAutoMin.Location = New System.Drawing.Point(449, 136)
        Me.chkManualAutoMin.Name = "chkManualAutoMin"
        Me.chkManualAutoMin.Size = New System.Drawing.Size(116, 25)
        Me.chkManualAutoMin.TabIndex = 112
        Me.chkManualAutoMin.Text = "Auto-Minimize"
        Me.chkManualAutoMin.UseVisualStyleBackColor = True
        '
        'ButtonManualExtentRect
        '
        Me.ButtonManualExtentRect.Image = CType(resources.GetObject("ButtonManualExtentRect.Image"), System.Drawing.Image)
        Me.ButtonManualExtentRect.Location = New System.Drawing.Point(256, 43)
        Me.ButtonManualExtentRect.Name = "ButtonManualExtentRect"
        Me.ButtonManualExtentRect.Size = New System.Drawing.Size(22, 22)
        Me.ButtonManualExtentRect.TabIndex = 111
        Me.ButtonManualExtentRect.UseVisualStyleBackColor = True
        '
        'ButtonManualPreview
        '
        Me.ButtonManualPreview.Image = CType(resources.GetObject("ButtonManualPreview.Image"), System.Drawing.Image)
        Me.ButtonManualPreview.Location = New System.Drawing.Point(423, 137)
        Me.ButtonManualPreview.Name = "ButtonManualPreview"
        Me.ButtonManualPreview.Size = New System.Drawing.Size(22, 22)
        Me.ButtonManualPreview.TabIndex = 110
        Me.ButtonManualPreview.UseVisualStyleBackColor = True
        '
        'Label82
        '
        Me.Label82.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label82.Location = New System.Drawing.Point(21, 24)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(215, 17)
        Me.Label82.TabIndex = 105
        Me.Label82.Text = "Origin (Lower Left Corner) and Size"
        '
        'Label83
        '
        Me.Label83.Location = New System.Drawing.Point(22, 41)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(18, 17)
        Me.Label83.TabIndex = 106
        Me.Label83.Text = "X:"
        Me.Label83.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label84
        '
        Me.Label84.Location = New System.Drawing.Point(22, 64)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(18, 17)
        Me.Label84.TabIndex = 107
        Me.Label84.Text = "Y:"
        Me.Label84.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label85
        '
        Me.Label85.Location = New System.Drawing.Point(144, 43)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(37, 17)
        Me.Label85.TabIndex = 108
        Me.Label85.Text = "Width:"
        Me.Label85.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label86
        '
        Me.Label86.Location = New System.Drawing.Point(141, 66)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(40, 17)
        Me.Label86.TabIndex = 109
        Me.Label86.Text = "Height:"
        Me.Label86.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PictureBox10
        '
        Me.PictureBox10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(422, 8)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(140, 124)
        Me.PictureBox10.TabIndex = 100
        Me.PictureBox10.TabStop = False
        '
        'Label87
        '
        Me.Label87.Location = New System.Drawing.Point(3, 3)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(414, 18)
        Me.Label87.TabIndex = 2
        Me.Label87.Text = "Adds a single grid to the Grid List."
        '
        'PanelEditGridTool
        '
        Me.PanelEditGridTool.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelEditGridTool.Controls.Add(Me.Label99)
        Me.PanelEditGridTool.Controls.Add(Me.Label89)
        Me.PanelEditGridTool.Controls.Add(Me.txtEditName)
        Me.PanelEditGridTool.Controls.Add(Me.Label90)
        Me.PanelEditGridTool.Controls.Add(Me.txtEditScale)
        Me.PanelEditGridTool.Controls.Add(Me.txtEditRotation)
        Me.PanelEditGridTool.Controls.Add(Me.Label91)
        Me.PanelEditGridTool.Controls.Add(Me.Label92)
        Me.PanelEditGridTool.Controls.Add(Me.txtEditOriginX)
        Me.PanelEditGridTool.Controls.Add(Me.txtEditOriginY)
        Me.PanelEditGridTool.Controls.Add(Me.txtEditWidth)
        Me.PanelEditGridTool.Controls.Add(Me.txtEditHeight)
        Me.PanelEditGridTool.Controls.Add(Me.chkEditAutoMin)
        Me.PanelEditGridTool.Controls.Add(Me.ButtonEditExtentRect)
        Me.PanelEditGridTool.Controls.Add(Me.ButtonEditPreview)
        Me.PanelEditGridTool.Controls.Add(Me.Label93)
        Me.PanelEditGridTool.Controls.Add(Me.Label94)
        Me.PanelEditGridTool.Controls.Add(Me.Label95)
        Me.PanelEditGridTool.Controls.Add(Me.Label96)
        Me.PanelEditGridTool.Controls.Add(Me.Label97)
        Me.PanelEditGridTool.Controls.Add(Me.PictureBox12)
        Me.PanelEditGridTool.Location = New System.Drawing.Point(436, 113)
        Me.PanelEditGridTool.Name = "PanelEditGridTool"
        Me.PanelEditGridTool.Size = New System.Drawing.Size(60, 78)
        Me.PanelEditGridTool.TabIndex = 20
        '
        'Label99
        '
        Me.Label99.Location = New System.Drawing.Point(3, 3)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(414, 18)
        Me.Label99.TabIndex = 2
        Me.Label99.Text = "Edits the selected grid."
        '
        'Label89
        '
        Me.Label89.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label89.Location = New System.Drawing.Point(21, 95)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(215, 17)
        Me.Label89.TabIndex = 113
        Me.Label89.Text = "Name, Scale and Rotation"
        '
        'txtEditName
        '
        Me.txtEditName.Location = New System.Drawing.Point(39, 112)
        Me.txtEditName.Name = "txtEditName"
        Me.txtEditName.Size = New System.Drawing.Size(95, 20)
        Me.txtEditName.TabIndex = 114
        Me.txtEditName.Text = ""
        '
        'Label90
        '
        Me.Label90.Location = New System.Drawing.Point(3, 114)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(36, 17)
        Me.Label90.TabIndex = 115
        Me.Label90.Text = "Name:"
        Me.Label90.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtEditScale
        '
        Me.txtEditScale.Location = New System.Drawing.Point(183, 112)
        Me.txtEditScale.Name = "txtEditScale"
        Me.txtEditScale.Size = New System.Drawing.Size(69, 20)
        Me.txtEditScale.TabIndex = 120
        Me.txtEditScale.Text = "0"
        Me.txtEditScale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEditRotation
        '
        Me.txtEditRotation.Location = New System.Drawing.Point(183, 135)
        Me.txtEditRotation.Name = "txtEditRotation"
        Me.txtEditRotation.Size = New System.Drawing.Size(69, 20)
        Me.txtEditRotation.TabIndex = 121
        Me.txtEditRotation.Text = "0"
        Me.txtEditRotation.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label91
        '
        Me.Label91.Location = New System.Drawing.Point(144, 114)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(37, 17)
        Me.Label91.TabIndex = 122
        Me.Label91.Text = "Scale:"
        Me.Label91.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label92
        '
        Me.Label92.Location = New System.Drawing.Point(130, 137)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(51, 17)
        Me.Label92.TabIndex = 123
        Me.Label92.Text = "Rotation:"

    End Sub
End Class

Partial Class IndexingWizardWindow
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IndexingWizardWindow))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.CmdSave = New System.Windows.Forms.Button
        Me.cmdLoad = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonBack = New System.Windows.Forms.Button
        Me.ButtonNext = New System.Windows.Forms.Button
        Me.ButtonFinish = New System.Windows.Forms.Button
        Me.ToolTipBookWizard = New System.Windows.Forms.ToolTip(Me.components)
        Me.SSTabSteps = New System.Windows.Forms.TabControl
        Me.TabPage0 = New System.Windows.Forms.TabPage
        Me.PictureBox13 = New System.Windows.Forms.PictureBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Image1 = New System.Windows.Forms.PictureBox
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.tvwLayouts = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Frame4 = New System.Windows.Forms.GroupBox
        Me.chkMapOnLayout = New System.Windows.Forms.CheckBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.chkShowDataFrames = New System.Windows.Forms.CheckBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.tvwLayers = New System.Windows.Forms.TreeView
        Me.optListingSourceAnno = New System.Windows.Forms.RadioButton
        Me.optListingSourceFeature = New System.Windows.Forms.RadioButton
        Me.Frame5 = New System.Windows.Forms.GroupBox
        Me.chkCenterOnly = New System.Windows.Forms.CheckBox
        Me.chkSelectedOnly = New System.Windows.Forms.CheckBox
        Me.chkVisibleOnly = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.chkIndexBoundary = New System.Windows.Forms.CheckBox
        Me.cmbPolygonLayer = New System.Windows.Forms.ComboBox
        Me.chkIndexPolygonLayer = New System.Windows.Forms.CheckBox
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.chkIndexGrid = New System.Windows.Forms.CheckBox
        Me.chkInsideIndexOnly = New System.Windows.Forms.CheckBox
        Me.chkIndexSeries = New System.Windows.Forms.CheckBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Frame8 = New System.Windows.Forms.GroupBox
        Me.chkSelectedPolygonsOnly = New System.Windows.Forms.CheckBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblExpression = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Frame2 = New System.Windows.Forms.Panel
        Me.optDataSourceLayer = New System.Windows.Forms.RadioButton
        Me.optDataSourceMap = New System.Windows.Forms.RadioButton
        Me.optDataSourcePolyLayer = New System.Windows.Forms.RadioButton
        Me.cmdDown = New System.Windows.Forms.Button
        Me.cmdUp = New System.Windows.Forms.Button
        Me.cmdRename = New System.Windows.Forms.Button
        Me.lstListingFields = New System.Windows.Forms.ListBox
        Me.cmdExpression = New System.Windows.Forms.Button
        Me.txtExpression = New System.Windows.Forms.TextBox
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.Label26 = New System.Windows.Forms.Label
        Me.cmdSortUp = New System.Windows.Forms.Button
        Me.cmdSortDown = New System.Windows.Forms.Button
        Me.Frame1 = New System.Windows.Forms.Panel
        Me.OptSortOrderDescending = New System.Windows.Forms.RadioButton
        Me.OptSortOrderAscending = New System.Windows.Forms.RadioButton
        Me.lstSortOrder = New System.Windows.Forms.ListBox
        Me.chkSortIndex = New System.Windows.Forms.CheckBox
        Me.Frame6 = New System.Windows.Forms.GroupBox
        Me.chkNumberAwareSorting = New System.Windows.Forms.CheckBox
        Me.chkRemoveDuplicates = New System.Windows.Forms.CheckBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.lblSetNewGridLayerAlt = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtOutputFile = New System.Windows.Forms.TextBox
        Me.cmdSetNewFileName = New System.Windows.Forms.Button
        Me.Frame7 = New System.Windows.Forms.GroupBox
        Me.txtSampleSize = New System.Windows.Forms.TextBox
        Me.chkSampleOnly = New System.Windows.Forms.CheckBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ChkPauseDrawing = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextSummary = New System.Windows.Forms.TextBox
        Me.LabelSummary = New System.Windows.Forms.Label
        Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog
        Me.Label12 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel1.SuspendLayout()
        Me.SSTabSteps.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame8.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame6.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.Frame7.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.CmdSave)
        Me.Panel1.Controls.Add(Me.cmdLoad)
        Me.Panel1.Controls.Add(Me.ButtonCancel)
        Me.Panel1.Controls.Add(Me.ButtonBack)
        Me.Panel1.Controls.Add(Me.ButtonNext)
        Me.Panel1.Controls.Add(Me.ButtonFinish)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 550)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(639, 35)
        Me.Panel1.TabIndex = 0
        '
        'CmdSave
        '
        Me.CmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.CmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdSave.Location = New System.Drawing.Point(15, 7)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdSave.Size = New System.Drawing.Size(49, 22)
        Me.CmdSave.TabIndex = 105
        Me.CmdSave.Text = "Save..."
        Me.CmdSave.UseVisualStyleBackColor = False
        '
        'cmdLoad
        '
        Me.cmdLoad.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoad.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLoad.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoad.Location = New System.Drawing.Point(71, 7)
        Me.cmdLoad.Name = "cmdLoad"
        Me.cmdLoad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLoad.Size = New System.Drawing.Size(49, 22)
        Me.cmdLoad.TabIndex = 104
        Me.cmdLoad.Text = "Load..."
        Me.cmdLoad.UseVisualStyleBackColor = False
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.BackColor = System.Drawing.Color.Transparent
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(358, 7)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(50, 22)
        Me.ButtonCancel.TabIndex = 24
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = False
        '
        'ButtonBack
        '
        Me.ButtonBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonBack.BackColor = System.Drawing.Color.Transparent
        Me.ButtonBack.Location = New System.Drawing.Point(414, 7)
        Me.ButtonBack.Name = "ButtonBack"
        Me.ButtonBack.Size = New System.Drawing.Size(50, 22)
        Me.ButtonBack.TabIndex = 23
        Me.ButtonBack.Text = "< Back"
        Me.ButtonBack.UseVisualStyleBackColor = False
        '
        'ButtonNext
        '
        Me.ButtonNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonNext.BackColor = System.Drawing.Color.Transparent
        Me.ButtonNext.Location = New System.Drawing.Point(467, 7)
        Me.ButtonNext.Name = "ButtonNext"
        Me.ButtonNext.Size = New System.Drawing.Size(50, 22)
        Me.ButtonNext.TabIndex = 22
        Me.ButtonNext.Text = "Next >"
        Me.ButtonNext.UseVisualStyleBackColor = False
        '
        'ButtonFinish
        '
        Me.ButtonFinish.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonFinish.BackColor = System.Drawing.Color.Transparent
        Me.ButtonFinish.Location = New System.Drawing.Point(525, 7)
        Me.ButtonFinish.Name = "ButtonFinish"
        Me.ButtonFinish.Size = New System.Drawing.Size(107, 22)
        Me.ButtonFinish.TabIndex = 21
        Me.ButtonFinish.Text = "Create Index"
        Me.ButtonFinish.UseVisualStyleBackColor = False
        '
        'ToolTipBookWizard
        '
        '
        'SSTabSteps
        '
        Me.SSTabSteps.Controls.Add(Me.TabPage0)
        Me.SSTabSteps.Controls.Add(Me.TabPage1)
        Me.SSTabSteps.Controls.Add(Me.TabPage2)
        Me.SSTabSteps.Controls.Add(Me.TabPage3)
        Me.SSTabSteps.Controls.Add(Me.TabPage4)
        Me.SSTabSteps.Controls.Add(Me.TabPage5)
        Me.SSTabSteps.Controls.Add(Me.TabPage6)
        Me.SSTabSteps.Controls.Add(Me.TabPage7)
        Me.SSTabSteps.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SSTabSteps.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTabSteps.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTabSteps.Location = New System.Drawing.Point(0, 0)
        Me.SSTabSteps.Name = "SSTabSteps"
        Me.SSTabSteps.SelectedIndex = 6
        Me.SSTabSteps.Size = New System.Drawing.Size(639, 550)
        Me.SSTabSteps.TabIndex = 5
        '
        'TabPage0
        '
        Me.TabPage0.BackColor = System.Drawing.Color.Transparent
        Me.TabPage0.Controls.Add(Me.PictureBox1)
        Me.TabPage0.Controls.Add(Me.Label12)
        Me.TabPage0.Controls.Add(Me.PictureBox13)
        Me.TabPage0.Controls.Add(Me.Label39)
        Me.TabPage0.Controls.Add(Me.Label35)
        Me.TabPage0.Controls.Add(Me.Label25)
        Me.TabPage0.Controls.Add(Me.Image1)
        Me.TabPage0.Location = New System.Drawing.Point(4, 22)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Size = New System.Drawing.Size(631, 524)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Text = "Introduction"
        Me.TabPage0.UseVisualStyleBackColor = True
        '
        'PictureBox13
        '
        Me.PictureBox13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox13.Image = CType(resources.GetObject("PictureBox13.Image"), System.Drawing.Image)
        Me.PictureBox13.Location = New System.Drawing.Point(158, 240)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(221, 82)
        Me.PictureBox13.TabIndex = 132
        Me.PictureBox13.TabStop = False
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(10, 113)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label39.Size = New System.Drawing.Size(613, 29)
        Me.Label39.TabIndex = 5
        Me.Label39.Text = "Indexing is the process of creating a table of features and where they are located" & _
            " in the map(s)."
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(10, 337)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(613, 153)
        Me.Label35.TabIndex = 8
        Me.Label35.Text = resources.GetString("Label35.Text")
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(10, 193)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(613, 44)
        Me.Label25.TabIndex = 13
        Me.Label25.Text = "Indexing is performed by comparing map features against one or more boundaries and" & _
            " then extracting information from features that fall within each boundary."
        '
        'Image1
        '
        Me.Image1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
        Me.Image1.Location = New System.Drawing.Point(186, 145)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(166, 36)
        Me.Image1.TabIndex = 14
        Me.Image1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.Label40)
        Me.TabPage1.Controls.Add(Me.Label28)
        Me.TabPage1.Controls.Add(Me.tvwLayouts)
        Me.TabPage1.Controls.Add(Me.Frame4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(631, 524)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Map(s)"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Location = New System.Drawing.Point(10, 10)
        Me.Label40.Name = "Label40"
        Me.Label40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label40.Size = New System.Drawing.Size(613, 139)
        Me.Label40.TabIndex = 20
        Me.Label40.Text = resources.GetString("Label40.Text")
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(10, 149)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(425, 17)
        Me.Label28.TabIndex = 22
        Me.Label28.Text = "Select one or more maps to index:"
        '
        'tvwLayouts
        '
        Me.tvwLayouts.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvwLayouts.ImageIndex = 0
        Me.tvwLayouts.ImageList = Me.ImageList1
        Me.tvwLayouts.Indent = 2
        Me.tvwLayouts.Location = New System.Drawing.Point(13, 172)
        Me.tvwLayouts.Name = "tvwLayouts"
        Me.tvwLayouts.SelectedImageIndex = 0
        Me.tvwLayouts.Size = New System.Drawing.Size(610, 214)
        Me.tvwLayouts.TabIndex = 16
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ImageList1.Images.SetKeyName(0, "FENDEVEXIndexingWizard.bmp")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        Me.ImageList1.Images.SetKeyName(8, "")
        Me.ImageList1.Images.SetKeyName(9, "")
        Me.ImageList1.Images.SetKeyName(10, "")
        Me.ImageList1.Images.SetKeyName(11, "")
        Me.ImageList1.Images.SetKeyName(12, "")
        Me.ImageList1.Images.SetKeyName(13, "")
        Me.ImageList1.Images.SetKeyName(14, "")
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.Color.Transparent
        Me.Frame4.Controls.Add(Me.chkMapOnLayout)
        Me.Frame4.Controls.Add(Me.Label29)
        Me.Frame4.Controls.Add(Me.Label27)
        Me.Frame4.Controls.Add(Me.Label30)
        Me.Frame4.Controls.Add(Me.chkShowDataFrames)
        Me.Frame4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(13, 397)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(610, 107)
        Me.Frame4.TabIndex = 86
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Options"
        '
        'chkMapOnLayout
        '
        Me.chkMapOnLayout.BackColor = System.Drawing.Color.Transparent
        Me.chkMapOnLayout.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMapOnLayout.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMapOnLayout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMapOnLayout.Location = New System.Drawing.Point(8, 16)
        Me.chkMapOnLayout.Name = "chkMapOnLayout"
        Me.chkMapOnLayout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMapOnLayout.Size = New System.Drawing.Size(569, 17)
        Me.chkMapOnLayout.TabIndex = 87
        Me.chkMapOnLayout.Text = "Only index map when it is on the page"
        Me.chkMapOnLayout.UseVisualStyleBackColor = False
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(36, 76)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(555, 25)
        Me.Label29.TabIndex = 21
        Me.Label29.Text = "If individual maps are not selected, only maps with the same name as the currentl" & _
            "y active map are indexed."
        Me.Label29.Visible = False
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.SystemColors.Control
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(185, 57)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(265, 17)
        Me.Label27.TabIndex = 23
        Me.Label27.Text = "- Requires activating every layout, please be patient..."
        Me.Label27.Visible = False
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(32, 32)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(559, 21)
        Me.Label30.TabIndex = 88
        Me.Label30.Text = "Select this option if you are using anchors to move the map on and off the printe" & _
            "d page."
        '
        'chkShowDataFrames
        '
        Me.chkShowDataFrames.BackColor = System.Drawing.Color.Transparent
        Me.chkShowDataFrames.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowDataFrames.Enabled = False
        Me.chkShowDataFrames.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowDataFrames.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowDataFrames.Location = New System.Drawing.Point(8, 56)
        Me.chkShowDataFrames.Name = "chkShowDataFrames"
        Me.chkShowDataFrames.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowDataFrames.Size = New System.Drawing.Size(177, 17)
        Me.chkShowDataFrames.TabIndex = 15
        Me.chkShowDataFrames.Text = "Show maps (Data Frames)"
        Me.chkShowDataFrames.UseVisualStyleBackColor = False
        Me.chkShowDataFrames.Visible = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label44)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.tvwLayers)
        Me.TabPage2.Controls.Add(Me.optListingSourceAnno)
        Me.TabPage2.Controls.Add(Me.optListingSourceFeature)
        Me.TabPage2.Controls.Add(Me.Frame5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(631, 524)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Layer(s)"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label44.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label44.Location = New System.Drawing.Point(10, 10)
        Me.Label44.Name = "Label44"
        Me.Label44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label44.Size = New System.Drawing.Size(613, 94)
        Me.Label44.TabIndex = 29
        Me.Label44.Text = resources.GetString("Label44.Text")
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(10, 366)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(613, 33)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "If more than one layer is selected, information can only be extracted from fields" & _
            " that have the same name and are of the same type."
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(10, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(425, 17)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "Select the layer type to index:"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(34, 183)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(401, 17)
        Me.Label10.TabIndex = 33
        Me.Label10.Text = "Text will be the annotation label text."
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(10, 200)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(441, 17)
        Me.Label20.TabIndex = 34
        Me.Label20.Text = "Select one or more layers index:"
        '
        'tvwLayers
        '
        Me.tvwLayers.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvwLayers.ImageIndex = 0
        Me.tvwLayers.ImageList = Me.ImageList1
        Me.tvwLayers.Indent = 1
        Me.tvwLayers.Location = New System.Drawing.Point(12, 220)
        Me.tvwLayers.Name = "tvwLayers"
        Me.tvwLayers.SelectedImageIndex = 0
        Me.tvwLayers.Size = New System.Drawing.Size(611, 143)
        Me.tvwLayers.TabIndex = 26
        '
        'optListingSourceAnno
        '
        Me.optListingSourceAnno.BackColor = System.Drawing.Color.Transparent
        Me.optListingSourceAnno.Cursor = System.Windows.Forms.Cursors.Default
        Me.optListingSourceAnno.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optListingSourceAnno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optListingSourceAnno.Location = New System.Drawing.Point(13, 157)
        Me.optListingSourceAnno.Name = "optListingSourceAnno"
        Me.optListingSourceAnno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optListingSourceAnno.Size = New System.Drawing.Size(409, 23)
        Me.optListingSourceAnno.TabIndex = 24
        Me.optListingSourceAnno.TabStop = True
        Me.optListingSourceAnno.Text = "Create index from CAD/Coverage/GeoDatabase annotation Layers"
        Me.optListingSourceAnno.UseVisualStyleBackColor = False
        '
        'optListingSourceFeature
        '
        Me.optListingSourceFeature.BackColor = System.Drawing.Color.Transparent
        Me.optListingSourceFeature.Checked = True
        Me.optListingSourceFeature.Cursor = System.Windows.Forms.Cursors.Default
        Me.optListingSourceFeature.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optListingSourceFeature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optListingSourceFeature.Location = New System.Drawing.Point(13, 124)
        Me.optListingSourceFeature.Name = "optListingSourceFeature"
        Me.optListingSourceFeature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optListingSourceFeature.Size = New System.Drawing.Size(417, 27)
        Me.optListingSourceFeature.TabIndex = 25
        Me.optListingSourceFeature.TabStop = True
        Me.optListingSourceFeature.Text = "Create index from geographic features layers"
        Me.optListingSourceFeature.UseVisualStyleBackColor = False
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.Color.Transparent
        Me.Frame5.Controls.Add(Me.chkCenterOnly)
        Me.Frame5.Controls.Add(Me.chkSelectedOnly)
        Me.Frame5.Controls.Add(Me.chkVisibleOnly)
        Me.Frame5.Controls.Add(Me.Label2)
        Me.Frame5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(13, 402)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(611, 113)
        Me.Frame5.TabIndex = 89
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "Options"
        '
        'chkCenterOnly
        '
        Me.chkCenterOnly.BackColor = System.Drawing.Color.Transparent
        Me.chkCenterOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCenterOnly.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCenterOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCenterOnly.Location = New System.Drawing.Point(8, 56)
        Me.chkCenterOnly.Name = "chkCenterOnly"
        Me.chkCenterOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCenterOnly.Size = New System.Drawing.Size(482, 25)
        Me.chkCenterOnly.TabIndex = 92
        Me.chkCenterOnly.Text = "Only index the center point of annotation, line and polygon features"
        Me.chkCenterOnly.UseVisualStyleBackColor = False
        '
        'chkSelectedOnly
        '
        Me.chkSelectedOnly.BackColor = System.Drawing.Color.Transparent
        Me.chkSelectedOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSelectedOnly.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSelectedOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSelectedOnly.Location = New System.Drawing.Point(8, 36)
        Me.chkSelectedOnly.Name = "chkSelectedOnly"
        Me.chkSelectedOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSelectedOnly.Size = New System.Drawing.Size(482, 25)
        Me.chkSelectedOnly.TabIndex = 91
        Me.chkSelectedOnly.Text = "Only index features that are currently selected"
        Me.chkSelectedOnly.UseVisualStyleBackColor = False
        '
        'chkVisibleOnly
        '
        Me.chkVisibleOnly.BackColor = System.Drawing.Color.Transparent
        Me.chkVisibleOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkVisibleOnly.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVisibleOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkVisibleOnly.Location = New System.Drawing.Point(8, 16)
        Me.chkVisibleOnly.Name = "chkVisibleOnly"
        Me.chkVisibleOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkVisibleOnly.Size = New System.Drawing.Size(482, 25)
        Me.chkVisibleOnly.TabIndex = 90
        Me.chkVisibleOnly.Text = "Only index layers that are visible (checked)"
        Me.chkVisibleOnly.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(32, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(545, 27)
        Me.Label2.TabIndex = 93
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.chkIndexBoundary)
        Me.TabPage3.Controls.Add(Me.cmbPolygonLayer)
        Me.TabPage3.Controls.Add(Me.chkIndexPolygonLayer)
        Me.TabPage3.Controls.Add(Me.Frame3)
        Me.TabPage3.Controls.Add(Me.Frame8)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(631, 524)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "Indexing Boundaries"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(10, 95)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(425, 17)
        Me.Label14.TabIndex = 40
        Me.Label14.Text = "Boundary choices:"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(10, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(613, 89)
        Me.Label7.TabIndex = 41
        Me.Label7.Text = resources.GetString("Label7.Text")
        '
        'chkIndexBoundary
        '
        Me.chkIndexBoundary.BackColor = System.Drawing.Color.Transparent
        Me.chkIndexBoundary.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIndexBoundary.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIndexBoundary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIndexBoundary.Location = New System.Drawing.Point(10, 114)
        Me.chkIndexBoundary.Name = "chkIndexBoundary"
        Me.chkIndexBoundary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIndexBoundary.Size = New System.Drawing.Size(369, 25)
        Me.chkIndexBoundary.TabIndex = 35
        Me.chkIndexBoundary.Text = "Index selected layers against visible boundary of map"
        Me.chkIndexBoundary.UseVisualStyleBackColor = False
        '
        'cmbPolygonLayer
        '
        Me.cmbPolygonLayer.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPolygonLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbPolygonLayer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPolygonLayer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPolygonLayer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPolygonLayer.Location = New System.Drawing.Point(34, 406)
        Me.cmbPolygonLayer.Name = "cmbPolygonLayer"
        Me.cmbPolygonLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbPolygonLayer.Size = New System.Drawing.Size(589, 22)
        Me.cmbPolygonLayer.TabIndex = 36
        '
        'chkIndexPolygonLayer
        '
        Me.chkIndexPolygonLayer.BackColor = System.Drawing.Color.Transparent
        Me.chkIndexPolygonLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIndexPolygonLayer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIndexPolygonLayer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIndexPolygonLayer.Location = New System.Drawing.Point(10, 373)
        Me.chkIndexPolygonLayer.Name = "chkIndexPolygonLayer"
        Me.chkIndexPolygonLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIndexPolygonLayer.Size = New System.Drawing.Size(369, 25)
        Me.chkIndexPolygonLayer.TabIndex = 37
        Me.chkIndexPolygonLayer.Text = "Index selected layers against polygons in the following layer"
        Me.chkIndexPolygonLayer.UseVisualStyleBackColor = False
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.Color.Transparent
        Me.Frame3.Controls.Add(Me.chkIndexGrid)
        Me.Frame3.Controls.Add(Me.chkInsideIndexOnly)
        Me.Frame3.Controls.Add(Me.chkIndexSeries)
        Me.Frame3.Controls.Add(Me.Label24)
        Me.Frame3.Controls.Add(Me.Label1)
        Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(34, 143)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(589, 217)
        Me.Frame3.TabIndex = 78
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Options"
        '
        'chkIndexGrid
        '
        Me.chkIndexGrid.BackColor = System.Drawing.Color.Transparent
        Me.chkIndexGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIndexGrid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIndexGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIndexGrid.Location = New System.Drawing.Point(8, 120)
        Me.chkIndexGrid.Name = "chkIndexGrid"
        Me.chkIndexGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIndexGrid.Size = New System.Drawing.Size(425, 25)
        Me.chkIndexGrid.TabIndex = 81
        Me.chkIndexGrid.Text = "If the map has a visible Reference Grid, index each grid cell."
        Me.chkIndexGrid.UseVisualStyleBackColor = False
        '
        'chkInsideIndexOnly
        '
        Me.chkInsideIndexOnly.BackColor = System.Drawing.Color.Transparent
        Me.chkInsideIndexOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkInsideIndexOnly.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInsideIndexOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkInsideIndexOnly.Location = New System.Drawing.Point(40, 48)
        Me.chkInsideIndexOnly.Name = "chkInsideIndexOnly"
        Me.chkInsideIndexOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkInsideIndexOnly.Size = New System.Drawing.Size(289, 25)
        Me.chkInsideIndexOnly.TabIndex = 80
        Me.chkInsideIndexOnly.Text = "Only index features inside the index polygon"
        Me.chkInsideIndexOnly.UseVisualStyleBackColor = False
        '
        'chkIndexSeries
        '
        Me.chkIndexSeries.BackColor = System.Drawing.Color.Transparent
        Me.chkIndexSeries.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIndexSeries.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIndexSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIndexSeries.Location = New System.Drawing.Point(8, 16)
        Me.chkIndexSeries.Name = "chkIndexSeries"
        Me.chkIndexSeries.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIndexSeries.Size = New System.Drawing.Size(409, 25)
        Me.chkIndexSeries.TabIndex = 79
        Me.chkIndexSeries.Text = "If map is a map series, index all pages in the series"
        Me.chkIndexSeries.UseVisualStyleBackColor = False
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(32, 144)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(554, 60)
        Me.Label24.TabIndex = 84
        Me.Label24.Text = resources.GetString("Label24.Text")
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(56, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(530, 65)
        Me.Label1.TabIndex = 83
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'Frame8
        '
        Me.Frame8.BackColor = System.Drawing.Color.Transparent
        Me.Frame8.Controls.Add(Me.chkSelectedPolygonsOnly)
        Me.Frame8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame8.Location = New System.Drawing.Point(34, 439)
        Me.Frame8.Name = "Frame8"
        Me.Frame8.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame8.Size = New System.Drawing.Size(589, 49)
        Me.Frame8.TabIndex = 111
        Me.Frame8.TabStop = False
        Me.Frame8.Text = "Options"
        '
        'chkSelectedPolygonsOnly
        '
        Me.chkSelectedPolygonsOnly.BackColor = System.Drawing.Color.Transparent
        Me.chkSelectedPolygonsOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSelectedPolygonsOnly.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSelectedPolygonsOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSelectedPolygonsOnly.Location = New System.Drawing.Point(8, 16)
        Me.chkSelectedPolygonsOnly.Name = "chkSelectedPolygonsOnly"
        Me.chkSelectedPolygonsOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSelectedPolygonsOnly.Size = New System.Drawing.Size(305, 25)
        Me.chkSelectedPolygonsOnly.TabIndex = 112
        Me.chkSelectedPolygonsOnly.Text = "Only index polygons that are currently selected"
        Me.chkSelectedPolygonsOnly.UseVisualStyleBackColor = False
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label52)
        Me.TabPage4.Controls.Add(Me.Label9)
        Me.TabPage4.Controls.Add(Me.lblExpression)
        Me.TabPage4.Controls.Add(Me.Label15)
        Me.TabPage4.Controls.Add(Me.Frame2)
        Me.TabPage4.Controls.Add(Me.cmdDown)
        Me.TabPage4.Controls.Add(Me.cmdUp)
        Me.TabPage4.Controls.Add(Me.cmdRename)
        Me.TabPage4.Controls.Add(Me.lstListingFields)
        Me.TabPage4.Controls.Add(Me.cmdExpression)
        Me.TabPage4.Controls.Add(Me.txtExpression)
        Me.TabPage4.Controls.Add(Me.cmdRemove)
        Me.TabPage4.Controls.Add(Me.cmdAdd)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(631, 524)
        Me.TabPage4.TabIndex = 4
        Me.TabPage4.Text = "Output Columns"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Label52
        '
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label52.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label52.Location = New System.Drawing.Point(10, 10)
        Me.Label52.Name = "Label52"
        Me.Label52.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label52.Size = New System.Drawing.Size(613, 196)
        Me.Label52.TabIndex = 56
        Me.Label52.Text = resources.GetString("Label52.Text")
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(10, 206)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(329, 20)
        Me.Label9.TabIndex = 58
        Me.Label9.Text = "Define columns to be added to index database:"
        '
        'lblExpression
        '
        Me.lblExpression.BackColor = System.Drawing.Color.Transparent
        Me.lblExpression.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExpression.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpression.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExpression.Location = New System.Drawing.Point(83, 437)
        Me.lblExpression.Name = "lblExpression"
        Me.lblExpression.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExpression.Size = New System.Drawing.Size(89, 17)
        Me.lblExpression.TabIndex = 60
        Me.lblExpression.Text = "Expression:"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(83, 341)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(105, 17)
        Me.Label15.TabIndex = 61
        Me.Label15.Text = "Data Source:"
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.Color.Transparent
        Me.Frame2.Controls.Add(Me.optDataSourceLayer)
        Me.Frame2.Controls.Add(Me.optDataSourceMap)
        Me.Frame2.Controls.Add(Me.optDataSourcePolyLayer)
        Me.Frame2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(94, 361)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(447, 73)
        Me.Frame2.TabIndex = 42
        Me.Frame2.Text = "Frame2"
        '
        'optDataSourceLayer
        '
        Me.optDataSourceLayer.BackColor = System.Drawing.Color.Transparent
        Me.optDataSourceLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDataSourceLayer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDataSourceLayer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDataSourceLayer.Location = New System.Drawing.Point(8, 8)
        Me.optDataSourceLayer.Name = "optDataSourceLayer"
        Me.optDataSourceLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDataSourceLayer.Size = New System.Drawing.Size(337, 17)
        Me.optDataSourceLayer.TabIndex = 45
        Me.optDataSourceLayer.TabStop = True
        Me.optDataSourceLayer.Text = "Get text from layer that is being indexed"
        Me.optDataSourceLayer.UseVisualStyleBackColor = False
        '
        'optDataSourceMap
        '
        Me.optDataSourceMap.BackColor = System.Drawing.Color.Transparent
        Me.optDataSourceMap.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDataSourceMap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDataSourceMap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDataSourceMap.Location = New System.Drawing.Point(8, 26)
        Me.optDataSourceMap.Name = "optDataSourceMap"
        Me.optDataSourceMap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDataSourceMap.Size = New System.Drawing.Size(377, 17)
        Me.optDataSourceMap.TabIndex = 44
        Me.optDataSourceMap.TabStop = True
        Me.optDataSourceMap.Text = "Get text from map boundary (page number, grid, etc. )"
        Me.optDataSourceMap.UseVisualStyleBackColor = False
        '
        'optDataSourcePolyLayer
        '
        Me.optDataSourcePolyLayer.BackColor = System.Drawing.Color.Transparent
        Me.optDataSourcePolyLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDataSourcePolyLayer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDataSourcePolyLayer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDataSourcePolyLayer.Location = New System.Drawing.Point(8, 44)
        Me.optDataSourcePolyLayer.Name = "optDataSourcePolyLayer"
        Me.optDataSourcePolyLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDataSourcePolyLayer.Size = New System.Drawing.Size(297, 17)
        Me.optDataSourcePolyLayer.TabIndex = 43
        Me.optDataSourcePolyLayer.TabStop = True
        Me.optDataSourcePolyLayer.Text = "Get text from boundary polygon layer"
        Me.optDataSourcePolyLayer.UseVisualStyleBackColor = False
        '
        'cmdDown
        '
        Me.cmdDown.BackColor = System.Drawing.Color.Transparent
        Me.cmdDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDown.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDown.Image = CType(resources.GetObject("cmdDown.Image"), System.Drawing.Image)
        Me.cmdDown.Location = New System.Drawing.Point(50, 288)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDown.Size = New System.Drawing.Size(25, 25)
        Me.cmdDown.TabIndex = 46
        Me.cmdDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdDown.UseVisualStyleBackColor = False
        '
        'cmdUp
        '
        Me.cmdUp.BackColor = System.Drawing.Color.Transparent
        Me.cmdUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUp.Image = CType(resources.GetObject("cmdUp.Image"), System.Drawing.Image)
        Me.cmdUp.Location = New System.Drawing.Point(50, 256)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUp.Size = New System.Drawing.Size(25, 25)
        Me.cmdUp.TabIndex = 47
        Me.cmdUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdUp.UseVisualStyleBackColor = False
        '
        'cmdRename
        '
        Me.cmdRename.BackColor = System.Drawing.Color.Transparent
        Me.cmdRename.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRename.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRename.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRename.Location = New System.Drawing.Point(440, 304)
        Me.cmdRename.Name = "cmdRename"
        Me.cmdRename.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRename.Size = New System.Drawing.Size(89, 25)
        Me.cmdRename.TabIndex = 48
        Me.cmdRename.Text = "Rename..."
        Me.cmdRename.UseVisualStyleBackColor = False
        '
        'lstListingFields
        '
        Me.lstListingFields.BackColor = System.Drawing.SystemColors.Window
        Me.lstListingFields.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstListingFields.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstListingFields.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstListingFields.ItemHeight = 14
        Me.lstListingFields.Location = New System.Drawing.Point(86, 240)
        Me.lstListingFields.Name = "lstListingFields"
        Me.lstListingFields.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstListingFields.Size = New System.Drawing.Size(339, 88)
        Me.lstListingFields.TabIndex = 49
        '
        'cmdExpression
        '
        Me.cmdExpression.BackColor = System.Drawing.Color.Transparent
        Me.cmdExpression.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExpression.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExpression.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExpression.Location = New System.Drawing.Point(440, 452)
        Me.cmdExpression.Name = "cmdExpression"
        Me.cmdExpression.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExpression.Size = New System.Drawing.Size(89, 25)
        Me.cmdExpression.TabIndex = 50
        Me.cmdExpression.Text = "Expression..."
        Me.cmdExpression.UseVisualStyleBackColor = False
        '
        'txtExpression
        '
        Me.txtExpression.AcceptsReturn = True
        Me.txtExpression.BackColor = System.Drawing.SystemColors.Window
        Me.txtExpression.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExpression.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExpression.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExpression.Location = New System.Drawing.Point(86, 455)
        Me.txtExpression.MaxLength = 0
        Me.txtExpression.Multiline = True
        Me.txtExpression.Name = "txtExpression"
        Me.txtExpression.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExpression.Size = New System.Drawing.Size(339, 45)
        Me.txtExpression.TabIndex = 51
        '
        'cmdRemove
        '
        Me.cmdRemove.BackColor = System.Drawing.Color.Transparent
        Me.cmdRemove.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRemove.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRemove.Location = New System.Drawing.Point(440, 272)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRemove.Size = New System.Drawing.Size(89, 25)
        Me.cmdRemove.TabIndex = 52
        Me.cmdRemove.Text = "Remove..."
        Me.cmdRemove.UseVisualStyleBackColor = False
        '
        'cmdAdd
        '
        Me.cmdAdd.BackColor = System.Drawing.Color.Transparent
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdd.Location = New System.Drawing.Point(440, 240)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd.Size = New System.Drawing.Size(89, 25)
        Me.cmdAdd.TabIndex = 53
        Me.cmdAdd.Text = "Add..."
        Me.cmdAdd.UseVisualStyleBackColor = False
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Label26)
        Me.TabPage5.Controls.Add(Me.cmdSortUp)
        Me.TabPage5.Controls.Add(Me.cmdSortDown)
        Me.TabPage5.Controls.Add(Me.Frame1)
        Me.TabPage5.Controls.Add(Me.lstSortOrder)
        Me.TabPage5.Controls.Add(Me.chkSortIndex)
        Me.TabPage5.Controls.Add(Me.Frame6)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(631, 524)
        Me.TabPage5.TabIndex = 5
        Me.TabPage5.Text = "Sort Order"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(10, 10)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(613, 138)
        Me.Label26.TabIndex = 76
        Me.Label26.Text = resources.GetString("Label26.Text")
        '
        'cmdSortUp
        '
        Me.cmdSortUp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSortUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSortUp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSortUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSortUp.Image = CType(resources.GetObject("cmdSortUp.Image"), System.Drawing.Image)
        Me.cmdSortUp.Location = New System.Drawing.Point(13, 194)
        Me.cmdSortUp.Name = "cmdSortUp"
        Me.cmdSortUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSortUp.Size = New System.Drawing.Size(25, 25)
        Me.cmdSortUp.TabIndex = 68
        Me.cmdSortUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSortUp.UseVisualStyleBackColor = False
        '
        'cmdSortDown
        '
        Me.cmdSortDown.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSortDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSortDown.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSortDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSortDown.Image = CType(resources.GetObject("cmdSortDown.Image"), System.Drawing.Image)
        Me.cmdSortDown.Location = New System.Drawing.Point(13, 226)
        Me.cmdSortDown.Name = "cmdSortDown"
        Me.cmdSortDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSortDown.Size = New System.Drawing.Size(25, 25)
        Me.cmdSortDown.TabIndex = 69
        Me.cmdSortDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSortDown.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.Controls.Add(Me.OptSortOrderDescending)
        Me.Frame1.Controls.Add(Me.OptSortOrderAscending)
        Me.Frame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(45, 280)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(525, 37)
        Me.Frame1.TabIndex = 70
        '
        'OptSortOrderDescending
        '
        Me.OptSortOrderDescending.BackColor = System.Drawing.Color.Transparent
        Me.OptSortOrderDescending.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptSortOrderDescending.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptSortOrderDescending.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptSortOrderDescending.Location = New System.Drawing.Point(140, 6)
        Me.OptSortOrderDescending.Name = "OptSortOrderDescending"
        Me.OptSortOrderDescending.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptSortOrderDescending.Size = New System.Drawing.Size(209, 21)
        Me.OptSortOrderDescending.TabIndex = 72
        Me.OptSortOrderDescending.TabStop = True
        Me.OptSortOrderDescending.Text = "Descending"
        Me.OptSortOrderDescending.UseVisualStyleBackColor = False
        '
        'OptSortOrderAscending
        '
        Me.OptSortOrderAscending.BackColor = System.Drawing.Color.Transparent
        Me.OptSortOrderAscending.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptSortOrderAscending.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptSortOrderAscending.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptSortOrderAscending.Location = New System.Drawing.Point(16, 6)
        Me.OptSortOrderAscending.Name = "OptSortOrderAscending"
        Me.OptSortOrderAscending.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptSortOrderAscending.Size = New System.Drawing.Size(111, 21)
        Me.OptSortOrderAscending.TabIndex = 71
        Me.OptSortOrderAscending.TabStop = True
        Me.OptSortOrderAscending.Text = "Ascending"
        Me.OptSortOrderAscending.UseVisualStyleBackColor = False
        '
        'lstSortOrder
        '
        Me.lstSortOrder.BackColor = System.Drawing.SystemColors.Window
        Me.lstSortOrder.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstSortOrder.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSortOrder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstSortOrder.ItemHeight = 14
        Me.lstSortOrder.Location = New System.Drawing.Point(45, 172)
        Me.lstSortOrder.Name = "lstSortOrder"
        Me.lstSortOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstSortOrder.Size = New System.Drawing.Size(578, 102)
        Me.lstSortOrder.TabIndex = 73
        '
        'chkSortIndex
        '
        Me.chkSortIndex.BackColor = System.Drawing.Color.Transparent
        Me.chkSortIndex.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSortIndex.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSortIndex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSortIndex.Location = New System.Drawing.Point(13, 151)
        Me.chkSortIndex.Name = "chkSortIndex"
        Me.chkSortIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSortIndex.Size = New System.Drawing.Size(273, 21)
        Me.chkSortIndex.TabIndex = 74
        Me.chkSortIndex.Text = "Sort Index"
        Me.chkSortIndex.UseVisualStyleBackColor = False
        '
        'Frame6
        '
        Me.Frame6.BackColor = System.Drawing.Color.Transparent
        Me.Frame6.Controls.Add(Me.chkNumberAwareSorting)
        Me.Frame6.Controls.Add(Me.chkRemoveDuplicates)
        Me.Frame6.Controls.Add(Me.Label55)
        Me.Frame6.Controls.Add(Me.Label16)
        Me.Frame6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame6.Location = New System.Drawing.Point(45, 323)
        Me.Frame6.Name = "Frame6"
        Me.Frame6.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame6.Size = New System.Drawing.Size(578, 177)
        Me.Frame6.TabIndex = 94
        Me.Frame6.TabStop = False
        Me.Frame6.Text = "Options"
        '
        'chkNumberAwareSorting
        '
        Me.chkNumberAwareSorting.BackColor = System.Drawing.Color.Transparent
        Me.chkNumberAwareSorting.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNumberAwareSorting.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNumberAwareSorting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNumberAwareSorting.Location = New System.Drawing.Point(8, 24)
        Me.chkNumberAwareSorting.Name = "chkNumberAwareSorting"
        Me.chkNumberAwareSorting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNumberAwareSorting.Size = New System.Drawing.Size(369, 21)
        Me.chkNumberAwareSorting.TabIndex = 107
        Me.chkNumberAwareSorting.Text = "Correctly sort numeric text"
        Me.chkNumberAwareSorting.UseVisualStyleBackColor = False
        '
        'chkRemoveDuplicates
        '
        Me.chkRemoveDuplicates.BackColor = System.Drawing.Color.Transparent
        Me.chkRemoveDuplicates.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRemoveDuplicates.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRemoveDuplicates.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRemoveDuplicates.Location = New System.Drawing.Point(8, 119)
        Me.chkRemoveDuplicates.Name = "chkRemoveDuplicates"
        Me.chkRemoveDuplicates.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRemoveDuplicates.Size = New System.Drawing.Size(369, 21)
        Me.chkRemoveDuplicates.TabIndex = 95
        Me.chkRemoveDuplicates.Text = "Remove duplicate items from database"
        Me.chkRemoveDuplicates.UseVisualStyleBackColor = False
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label55.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label55.Location = New System.Drawing.Point(24, 44)
        Me.Label55.Name = "Label55"
        Me.Label55.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label55.Size = New System.Drawing.Size(541, 80)
        Me.Label55.TabIndex = 108
        Me.Label55.Text = resources.GetString("Label55.Text")
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(24, 140)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(551, 33)
        Me.Label16.TabIndex = 96
        Me.Label16.Text = "This option removes all duplicate records from the index after it has been sorted." & _
            "  Records are considered duplicates when all the values in all the columns are the" & _
            " same."
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.lblSetNewGridLayerAlt)
        Me.TabPage6.Controls.Add(Me.Label37)
        Me.TabPage6.Controls.Add(Me.Label5)
        Me.TabPage6.Controls.Add(Me.Label11)
        Me.TabPage6.Controls.Add(Me.Label22)
        Me.TabPage6.Controls.Add(Me.txtOutputFile)
        Me.TabPage6.Controls.Add(Me.cmdSetNewFileName)
        Me.TabPage6.Controls.Add(Me.Frame7)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(631, 524)
        Me.TabPage6.TabIndex = 6
        Me.TabPage6.Text = "Output"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'lblSetNewGridLayerAlt
        '
        Me.lblSetNewGridLayerAlt.BackColor = System.Drawing.Color.Transparent
        Me.lblSetNewGridLayerAlt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSetNewGridLayerAlt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSetNewGridLayerAlt.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblSetNewGridLayerAlt.Location = New System.Drawing.Point(535, 177)
        Me.lblSetNewGridLayerAlt.Name = "lblSetNewGridLayerAlt"
        Me.lblSetNewGridLayerAlt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSetNewGridLayerAlt.Size = New System.Drawing.Size(57, 17)
        Me.lblSetNewGridLayerAlt.TabIndex = 105
        Me.lblSetNewGridLayerAlt.Text = "Click Here"
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(8, 484)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(396, 38)
        Me.Label37.TabIndex = 64
        Me.Label37.Text = "The Save and Load buttons allow you to save the wizard settings so the next time " & _
            "you are generating an index you don't have to re-enter everything."
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(10, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(613, 122)
        Me.Label5.TabIndex = 65
        Me.Label5.Text = resources.GetString("Label5.Text")
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(10, 132)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(153, 17)
        Me.Label11.TabIndex = 66
        Me.Label11.Text = "Save Results In:"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(338, 177)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(201, 17)
        Me.Label22.TabIndex = 106
        Me.Label22.Text = "If encountering error using folder tool,"
        '
        'txtOutputFile
        '
        Me.txtOutputFile.AcceptsReturn = True
        Me.txtOutputFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtOutputFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutputFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutputFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOutputFile.Location = New System.Drawing.Point(24, 152)
        Me.txtOutputFile.MaxLength = 0
        Me.txtOutputFile.Name = "txtOutputFile"
        Me.txtOutputFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutputFile.Size = New System.Drawing.Size(572, 20)
        Me.txtOutputFile.TabIndex = 62
        '
        'cmdSetNewFileName
        '
        Me.cmdSetNewFileName.BackColor = System.Drawing.Color.Transparent
        Me.cmdSetNewFileName.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSetNewFileName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSetNewFileName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSetNewFileName.Image = CType(resources.GetObject("cmdSetNewFileName.Image"), System.Drawing.Image)
        Me.cmdSetNewFileName.Location = New System.Drawing.Point(599, 149)
        Me.cmdSetNewFileName.Name = "cmdSetNewFileName"
        Me.cmdSetNewFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSetNewFileName.Size = New System.Drawing.Size(24, 24)
        Me.cmdSetNewFileName.TabIndex = 63
        Me.cmdSetNewFileName.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSetNewFileName.UseVisualStyleBackColor = False
        '
        'Frame7
        '
        Me.Frame7.BackColor = System.Drawing.Color.Transparent
        Me.Frame7.Controls.Add(Me.txtSampleSize)
        Me.Frame7.Controls.Add(Me.chkSampleOnly)
        Me.Frame7.Controls.Add(Me.Label23)
        Me.Frame7.Controls.Add(Me.Label21)
        Me.Frame7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame7.Location = New System.Drawing.Point(24, 206)
        Me.Frame7.Name = "Frame7"
        Me.Frame7.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame7.Size = New System.Drawing.Size(572, 106)
        Me.Frame7.TabIndex = 97
        Me.Frame7.TabStop = False
        Me.Frame7.Text = "Options"
        '
        'txtSampleSize
        '
        Me.txtSampleSize.AcceptsReturn = True
        Me.txtSampleSize.BackColor = System.Drawing.SystemColors.Window
        Me.txtSampleSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSampleSize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSampleSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSampleSize.Location = New System.Drawing.Point(299, 17)
        Me.txtSampleSize.MaxLength = 0
        Me.txtSampleSize.Name = "txtSampleSize"
        Me.txtSampleSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSampleSize.Size = New System.Drawing.Size(57, 20)
        Me.txtSampleSize.TabIndex = 99
        Me.txtSampleSize.Text = "Text1"
        '
        'chkSampleOnly
        '
        Me.chkSampleOnly.BackColor = System.Drawing.Color.Transparent
        Me.chkSampleOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSampleOnly.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSampleOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSampleOnly.Location = New System.Drawing.Point(8, 16)
        Me.chkSampleOnly.Name = "chkSampleOnly"
        Me.chkSampleOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSampleOnly.Size = New System.Drawing.Size(285, 25)
        Me.chkSampleOnly.TabIndex = 98
        Me.chkSampleOnly.Text = "Create a sample database of approximately:"
        Me.chkSampleOnly.UseVisualStyleBackColor = False
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(362, 20)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(73, 17)
        Me.Label23.TabIndex = 101
        Me.Label23.Text = "listings"
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(32, 44)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(536, 46)
        Me.Label21.TabIndex = 100
        Me.Label21.Text = "This option will create a small sample database.  It is good a way to check your " & _
            "settings before creating a full database which can take a long time to complete." & _
            ""
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.PictureBox3)
        Me.TabPage7.Controls.Add(Me.Label3)
        Me.TabPage7.Controls.Add(Me.ChkPauseDrawing)
        Me.TabPage7.Controls.Add(Me.Label8)
        Me.TabPage7.Controls.Add(Me.TextSummary)
        Me.TabPage7.Controls.Add(Me.LabelSummary)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(631, 524)
        Me.TabPage7.TabIndex = 7
        Me.TabPage7.Text = "Summary"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(85, 93)
        Me.PictureBox3.TabIndex = 124
        Me.PictureBox3.TabStop = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(121, 499)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(431, 16)
        Me.Label3.TabIndex = 119
        Me.Label3.Text = "(This option speeds up execution by pausing map refresh until process is complete" & _
            ")"
        '
        'ChkPauseDrawing
        '
        Me.ChkPauseDrawing.BackColor = System.Drawing.Color.Transparent
        Me.ChkPauseDrawing.Checked = True
        Me.ChkPauseDrawing.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkPauseDrawing.Cursor = System.Windows.Forms.Cursors.Default
        Me.ChkPauseDrawing.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkPauseDrawing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkPauseDrawing.Location = New System.Drawing.Point(10, 498)
        Me.ChkPauseDrawing.Name = "ChkPauseDrawing"
        Me.ChkPauseDrawing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkPauseDrawing.Size = New System.Drawing.Size(120, 17)
        Me.ChkPauseDrawing.TabIndex = 118
        Me.ChkPauseDrawing.Text = "Pause Drawing"
        Me.ChkPauseDrawing.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(7, 110)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(517, 16)
        Me.Label8.TabIndex = 117
        Me.Label8.Text = "Details:"
        '
        'TextSummary
        '
        Me.TextSummary.Location = New System.Drawing.Point(10, 129)
        Me.TextSummary.Multiline = True
        Me.TextSummary.Name = "TextSummary"
        Me.TextSummary.ReadOnly = True
        Me.TextSummary.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextSummary.Size = New System.Drawing.Size(611, 361)
        Me.TextSummary.TabIndex = 116
        '
        'LabelSummary
        '
        Me.LabelSummary.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSummary.Location = New System.Drawing.Point(100, 34)
        Me.LabelSummary.Name = "LabelSummary"
        Me.LabelSummary.Size = New System.Drawing.Size(517, 19)
        Me.LabelSummary.TabIndex = 114
        Me.LabelSummary.Text = "Ready To Create Index Database"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(101, 9)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(506, 65)
        Me.Label12.TabIndex = 133
        Me.Label12.Text = "Welcome to the SelriNex Indexing Wizard.  This wizard lets you index one or more " & _
            "layers in one or more layouts against the visible extent of the map and/or agains" & _
            "t other polygon layers in the map."
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(11, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(85, 93)
        Me.PictureBox1.TabIndex = 134
        Me.PictureBox1.TabStop = False
        '
        'IndexingWizardWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(639, 585)
        Me.Controls.Add(Me.SSTabSteps)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "IndexingWizardWindow"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Indexing Wizard"
        Me.Panel1.ResumeLayout(False)
        Me.SSTabSteps.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.Frame5.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame8.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame6.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.Frame7.ResumeLayout(False)
        Me.Frame7.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class

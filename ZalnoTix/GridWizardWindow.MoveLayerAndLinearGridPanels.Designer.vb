Partial Class GridWizardWindow
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GridWizardWindow))
        '
        'txtAGStartingRowNumber
        '
        Me.txtAGStartingRowNumber.Size = New System.Drawing.Size(36, 20)
        Me.txtAGStartingRowNumber.TabIndex = 96
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Location = New System.Drawing.Point(314, 65)
        Me.Label40.Name = "Label40"
        Me.Label40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label40.Size = New System.Drawing.Size(54, 17)
        Me.Label40.TabIndex = 99
        Me.Label40.Text = "Column:"
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(228, 65)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label39.Size = New System.Drawing.Size(35, 17)
        Me.Label39.TabIndex = 98
        Me.Label39.Text = "Row:"
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(227, 48)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label38.Size = New System.Drawing.Size(178, 17)
        Me.Label38.TabIndex = 97
        Me.Label38.Text = "Start names as if first grid is:"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.optAGColIDTypeNumber)
        Me.Panel6.Controls.Add(Me.optAGColIDTypeAlpha)
        Me.Panel6.Controls.Add(Me.Label34)
        Me.Panel6.Location = New System.Drawing.Point(39, 130)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(341, 30)
        Me.Panel6.TabIndex = 95
        '
        'optAGColIDTypeNumber
        '
        Me.optAGColIDTypeNumber.BackColor = System.Drawing.Color.Transparent
        Me.optAGColIDTypeNumber.Checked = True
        Me.optAGColIDTypeNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAGColIDTypeNumber.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAGColIDTypeNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAGColIDTypeNumber.Location = New System.Drawing.Point(214, 7)
        Me.optAGColIDTypeNumber.Name = "optAGColIDTypeNumber"
        Me.optAGColIDTypeNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAGColIDTypeNumber.Size = New System.Drawing.Size(122, 17)
        Me.optAGColIDTypeNumber.TabIndex = 91
        Me.optAGColIDTypeNumber.TabStop = True
        Me.optAGColIDTypeNumber.Text = "Numeric (0, 1, 2, ...)"
        Me.optAGColIDTypeNumber.UseVisualStyleBackColor = False
        '
        'optAGColIDTypeAlpha
        '
        Me.optAGColIDTypeAlpha.BackColor = System.Drawing.Color.Transparent
        Me.optAGColIDTypeAlpha.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAGColIDTypeAlpha.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAGColIDTypeAlpha.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAGColIDTypeAlpha.Location = New System.Drawing.Point(98, 7)
        Me.optAGColIDTypeAlpha.Name = "optAGColIDTypeAlpha"
        Me.optAGColIDTypeAlpha.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAGColIDTypeAlpha.Size = New System.Drawing.Size(114, 17)
        Me.optAGColIDTypeAlpha.TabIndex = 90
        Me.optAGColIDTypeAlpha.TabStop = True
        Me.optAGColIDTypeAlpha.Text = "Alpha (A, B, C, ...)"
        Me.optAGColIDTypeAlpha.UseVisualStyleBackColor = False
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(4, 7)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(93, 17)
        Me.Label34.TabIndex = 89
        Me.Label34.Text = "Column Names"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optAGGridIDOrderRow)
        Me.Panel1.Controls.Add(Me.optAGGridIDOrderColumn)
        Me.Panel1.Location = New System.Drawing.Point(41, 61)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(108, 49)
        Me.Panel1.TabIndex = 94
        '
        'optAGGridIDOrderRow
        '
        Me.optAGGridIDOrderRow.BackColor = System.Drawing.Color.Transparent
        Me.optAGGridIDOrderRow.Checked = True
        Me.optAGGridIDOrderRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAGGridIDOrderRow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAGGridIDOrderRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAGGridIDOrderRow.Location = New System.Drawing.Point(8, 6)
        Me.optAGGridIDOrderRow.Name = "optAGGridIDOrderRow"
        Me.optAGGridIDOrderRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAGGridIDOrderRow.Size = New System.Drawing.Size(97, 17)
        Me.optAGGridIDOrderRow.TabIndex = 92
        Me.optAGGridIDOrderRow.TabStop = True
        Me.optAGGridIDOrderRow.Text = "Row - Column"
        Me.optAGGridIDOrderRow.UseVisualStyleBackColor = False
        '
        'optAGGridIDOrderColumn
        '
        Me.optAGGridIDOrderColumn.BackColor = System.Drawing.Color.Transparent
        Me.optAGGridIDOrderColumn.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAGGridIDOrderColumn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAGGridIDOrderColumn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAGGridIDOrderColumn.Location = New System.Drawing.Point(7, 24)
        Me.optAGGridIDOrderColumn.Name = "optAGGridIDOrderColumn"
        Me.optAGGridIDOrderColumn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAGGridIDOrderColumn.Size = New System.Drawing.Size(96, 17)
        Me.optAGGridIDOrderColumn.TabIndex = 91
        Me.optAGGridIDOrderColumn.TabStop = True
        Me.optAGGridIDOrderColumn.Text = "Column - Row"
        Me.optAGGridIDOrderColumn.UseVisualStyleBackColor = False
        '
        'chkAGAddPageNames
        '
        Me.chkAGAddPageNames.BackColor = System.Drawing.Color.Transparent
        Me.chkAGAddPageNames.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAGAddPageNames.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAGAddPageNames.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAGAddPageNames.Location = New System.Drawing.Point(24, 24)
        Me.chkAGAddPageNames.Name = "chkAGAddPageNames"
        Me.chkAGAddPageNames.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAGAddPageNames.Size = New System.Drawing.Size(230, 17)
        Me.chkAGAddPageNames.TabIndex = 91
        Me.chkAGAddPageNames.Text = "Add page names to the grid"
        Me.chkAGAddPageNames.UseVisualStyleBackColor = False
        '
        'PictureBox6
        '
        Me.PictureBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(423, 6)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(140, 124)
        Me.PictureBox6.TabIndex = 93
        Me.PictureBox6.TabStop = False
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(3, 3)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(366, 18)
        Me.Label37.TabIndex = 92
        Me.Label37.Text = "The grid name is a label assigned to each grid cell."
        '
        'lblAGExampleID
        '
        Me.lblAGExampleID.BackColor = System.Drawing.Color.White
        Me.lblAGExampleID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAGExampleID.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAGExampleID.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAGExampleID.ForeColor = System.Drawing.Color.Black
        Me.lblAGExampleID.Location = New System.Drawing.Point(197, 49)
        Me.lblAGExampleID.Name = "lblAGExampleID"
        Me.lblAGExampleID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAGExampleID.Size = New System.Drawing.Size(25, 17)
        Me.lblAGExampleID.TabIndex = 80
        Me.lblAGExampleID.Text = "C3"
        Me.lblAGExampleID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optAGRowIDTypeNumber
        '
        Me.optAGRowIDTypeNumber.BackColor = System.Drawing.Color.Transparent
        Me.optAGRowIDTypeNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAGRowIDTypeNumber.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAGRowIDTypeNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAGRowIDTypeNumber.Location = New System.Drawing.Point(253, 112)
        Me.optAGRowIDTypeNumber.Name = "optAGRowIDTypeNumber"
        Me.optAGRowIDTypeNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAGRowIDTypeNumber.Size = New System.Drawing.Size(121, 17)
        Me.optAGRowIDTypeNumber.TabIndex = 86
        Me.optAGRowIDTypeNumber.TabStop = True
        Me.optAGRowIDTypeNumber.Text = "Numeric (0, 1, 2, ...)"
        Me.optAGRowIDTypeNumber.UseVisualStyleBackColor = False
        '
        'optAGRowIDTypeAlpha
        '
        Me.optAGRowIDTypeAlpha.BackColor = System.Drawing.Color.Transparent
        Me.optAGRowIDTypeAlpha.Checked = True
        Me.optAGRowIDTypeAlpha.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAGRowIDTypeAlpha.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAGRowIDTypeAlpha.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAGRowIDTypeAlpha.Location = New System.Drawing.Point(137, 112)
        Me.optAGRowIDTypeAlpha.Name = "optAGRowIDTypeAlpha"
        Me.optAGRowIDTypeAlpha.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAGRowIDTypeAlpha.Size = New System.Drawing.Size(113, 17)
        Me.optAGRowIDTypeAlpha.TabIndex = 85
        Me.optAGRowIDTypeAlpha.TabStop = True
        Me.optAGRowIDTypeAlpha.Text = "Alpha (A, B, C, ...)"
        Me.optAGRowIDTypeAlpha.UseVisualStyleBackColor = False
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(43, 111)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(77, 17)
        Me.Label33.TabIndex = 83
        Me.Label33.Text = "Row Names"
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(39, 46)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(112, 17)
        Me.Label35.TabIndex = 81
        Me.Label35.Text = "Naming Style"
        '
        'Image1
        '
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
        Me.Image1.Location = New System.Drawing.Point(153, 49)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(68, 52)
        Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Image1.TabIndex = 84
        Me.Image1.TabStop = False
        '
        'PanelMoveGridTool
        '
        Me.PanelMoveGridTool.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelMoveGridTool.Controls.Add(Me.txtMoveHorizonatal)
        Me.PanelMoveGridTool.Controls.Add(Me.txtMoveVertical)
        Me.PanelMoveGridTool.Controls.Add(Me.chkMoveAutoMin)
        Me.PanelMoveGridTool.Controls.Add(Me.ButtonMoveDistanceLine)
        Me.PanelMoveGridTool.Controls.Add(Me.ButtonMovePreview)
        Me.PanelMoveGridTool.Controls.Add(Me.Label46)
        Me.PanelMoveGridTool.Controls.Add(Me.Label47)
        Me.PanelMoveGridTool.Controls.Add(Me.Label48)
        Me.PanelMoveGridTool.Controls.Add(Me.PictureBox11)
        Me.PanelMoveGridTool.Controls.Add(Me.Label51)
        Me.PanelMoveGridTool.Location = New System.Drawing.Point(247, 113)
        Me.PanelMoveGridTool.Name = "PanelMoveGridTool"
        Me.PanelMoveGridTool.Size = New System.Drawing.Size(60, 78)
        Me.PanelMoveGridTool.TabIndex = 17
        '
        'txtMoveHorizonatal
        '
        Me.txtMoveHorizonatal.AcceptsReturn = True
        Me.txtMoveHorizonatal.BackColor = System.Drawing.SystemColors.Window
        Me.txtMoveHorizonatal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMoveHorizonatal.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoveHorizonatal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMoveHorizonatal.Location = New System.Drawing.Point(121, 41)
        Me.txtMoveHorizonatal.MaxLength = 0
        Me.txtMoveHorizonatal.Name = "txtMoveHorizonatal"
        Me.txtMoveHorizonatal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMoveHorizonatal.Size = New System.Drawing.Size(95, 20)
        Me.txtMoveHorizonatal.TabIndex = 101
        Me.txtMoveHorizonatal.Text = "0"
        Me.txtMoveHorizonatal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMoveVertical
        '
        Me.txtMoveVertical.AcceptsReturn = True
        Me.txtMoveVertical.BackColor = System.Drawing.SystemColors.Window
        Me.txtMoveVertical.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMoveVertical.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoveVertical.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMoveVertical.Location = New System.Drawing.Point(121, 64)
        Me.txtMoveVertical.MaxLength = 0
        Me.txtMoveVertical.Name = "txtMoveVertical"
        Me.txtMoveVertical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMoveVertical.Size = New System.Drawing.Size(95, 20)
        Me.txtMoveVertical.TabIndex = 102
        Me.txtMoveVertical.Text = "0"
        Me.txtMoveVertical.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkMoveAutoMin
        '
        Me.chkMoveAutoMin.BackColor = System.Drawing.Color.Transparent
        Me.chkMoveAutoMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMoveAutoMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMoveAutoMin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMoveAutoMin.Location = New System.Drawing.Point(449, 136)
        Me.chkMoveAutoMin.Name = "chkMoveAutoMin"
        Me.chkMoveAutoMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMoveAutoMin.Size = New System.Drawing.Size(116, 25)
        Me.chkMoveAutoMin.TabIndex = 112
        Me.chkMoveAutoMin.Text = "Auto-Minimize"
        Me.chkMoveAutoMin.UseVisualStyleBackColor = False
        '
        'ButtonMoveDistanceLine
        '
        Me.ButtonMoveDistanceLine.AccessibleName = ""
        Me.ButtonMoveDistanceLine.BackColor = System.Drawing.Color.Transparent
        Me.ButtonMoveDistanceLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonMoveDistanceLine.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonMoveDistanceLine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonMoveDistanceLine.Image = CType(resources.GetObject("ButtonMoveDistanceLine.Image"), System.Drawing.Image)
        Me.ButtonMoveDistanceLine.Location = New System.Drawing.Point(219, 41)
        Me.ButtonMoveDistanceLine.Name = "ButtonMoveDistanceLine"
        Me.ButtonMoveDistanceLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonMoveDistanceLine.Size = New System.Drawing.Size(22, 22)
        Me.ButtonMoveDistanceLine.TabIndex = 111
        Me.ButtonMoveDistanceLine.UseVisualStyleBackColor = False
        '
        'ButtonMovePreview
        '
        Me.ButtonMovePreview.BackColor = System.Drawing.Color.Transparent
        Me.ButtonMovePreview.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonMovePreview.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonMovePreview.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonMovePreview.Image = CType(resources.GetObject("ButtonMovePreview.Image"), System.Drawing.Image)
        Me.ButtonMovePreview.Location = New System.Drawing.Point(423, 137)
        Me.ButtonMovePreview.Name = "ButtonMovePreview"
        Me.ButtonMovePreview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonMovePreview.Size = New System.Drawing.Size(22, 22)
        Me.ButtonMovePreview.TabIndex = 110
        Me.ButtonMovePreview.UseVisualStyleBackColor = False
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label46.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label46.Location = New System.Drawing.Point(21, 24)
        Me.Label46.Name = "Label46"
        Me.Label46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label46.Size = New System.Drawing.Size(215, 17)
        Me.Label46.TabIndex = 105
        Me.Label46.Text = "Offset Distance"
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label47.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label47.Location = New System.Drawing.Point(21, 41)
        Me.Label47.Name = "Label47"
        Me.Label47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label47.Size = New System.Drawing.Size(101, 17)
        Me.Label47.TabIndex = 106
        Me.Label47.Text = "Horizontal (X):"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label48
        '
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label48.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label48.Location = New System.Drawing.Point(17, 64)
        Me.Label48.Name = "Label48"
        Me.Label48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label48.Size = New System.Drawing.Size(105, 17)
        Me.Label48.TabIndex = 107
        Me.Label48.Text = "Vertical (Y):"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PictureBox11
        '
        Me.PictureBox11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), System.Drawing.Image)
        Me.PictureBox11.Location = New System.Drawing.Point(422, 8)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(140, 124)
        Me.PictureBox11.TabIndex = 100
        Me.PictureBox11.TabStop = False
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Location = New System.Drawing.Point(4, 5)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(372, 20)
        Me.Label51.TabIndex = 99
        Me.Label51.Text = "Moves the selected grids a user-specified distance."
        '
        'PanelLayerGridTool
        '
        Me.PanelLayerGridTool.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelLayerGridTool.Controls.Add(Me.chkLayerSelectedOnly)
        Me.PanelLayerGridTool.Controls.Add(Me.lblLayerMapUnits)
        Me.PanelLayerGridTool.Controls.Add(Me.Label45)
        Me.PanelLayerGridTool.Controls.Add(Me.cmbLayerSort)
        Me.PanelLayerGridTool.Controls.Add(Me.Label3)
        Me.PanelLayerGridTool.Controls.Add(Me.cmbLayerFeatureLayer)
        Me.PanelLayerGridTool.Controls.Add(Me.Label5)
        Me.PanelLayerGridTool.Controls.Add(Me.txtLayerExpand)
        Me.PanelLayerGridTool.Controls.Add(Me.Label9)
        Me.PanelLayerGridTool.Controls.Add(Me.chkLayerMerge)
        Me.PanelLayerGridTool.Controls.Add(Me.PictureBox13)
        Me.PanelLayerGridTool.Controls.Add(Me.Label44)
        Me.PanelLayerGridTool.Location = New System.Drawing.Point(314, 114)
        Me.PanelLayerGridTool.Name = "PanelLayerGridTool"
        Me.PanelLayerGridTool.Size = New System.Drawing.Size(57, 77)
        Me.PanelLayerGridTool.TabIndex = 18
        '
        'chkLayerSelectedOnly
        '
        Me.chkLayerSelectedOnly.BackColor = System.Drawing.Color.Transparent
        Me.chkLayerSelectedOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLayerSelectedOnly.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLayerSelectedOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLayerSelectedOnly.Location = New System.Drawing.Point(114, 53)
        Me.chkLayerSelectedOnly.Name = "chkLayerSelectedOnly"
        Me.chkLayerSelectedOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLayerSelectedOnly.Size = New System.Drawing.Size(235, 20)
        Me.chkLayerSelectedOnly.TabIndex = 118
        Me.chkLayerSelectedOnly.Text = "Selected features only"
        Me.chkLayerSelectedOnly.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.chkLayerSelectedOnly.UseVisualStyleBackColor = False
        '
        'lblLayerMapUnits
        '
        Me.lblLayerMapUnits.BackColor = System.Drawing.Color.Transparent
        Me.lblLayerMapUnits.Location = New System.Drawing.Point(323, 139)
        Me.lblLayerMapUnits.Name = "lblLayerMapUnits"
        Me.lblLayerMapUnits.Size = New System.Drawing.Size(102, 19)
        Me.lblLayerMapUnits.TabIndex = 117
        Me.lblLayerMapUnits.Text = "mapunits"
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label45.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label45.Location = New System.Drawing.Point(11, 77)
        Me.Label45.Name = "Label45"
        Me.Label45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label45.Size = New System.Drawing.Size(102, 17)
        Me.Label45.TabIndex = 116
        Me.Label45.Text = "Sort By:"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbLayerSort
        '
        Me.cmbLayerSort.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLayerSort.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbLayerSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLayerSort.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLayerSort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLayerSort.Location = New System.Drawing.Point(114, 75)
        Me.cmbLayerSort.Name = "cmbLayerSort"
        Me.cmbLayerSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbLayerSort.Size = New System.Drawing.Size(208, 22)
        Me.cmbLayerSort.TabIndex = 115
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(11, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(102, 17)
        Me.Label3.TabIndex = 107
        Me.Label3.Text = "Layer:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbLayerFeatureLayer
        '
        Me.cmbLayerFeatureLayer.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLayerFeatureLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbLayerFeatureLayer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLayerFeatureLayer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLayerFeatureLayer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLayerFeatureLayer.Location = New System.Drawing.Point(114, 29)
        Me.cmbLayerFeatureLayer.Name = "cmbLayerFeatureLayer"
        Me.cmbLayerFeatureLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbLayerFeatureLayer.Size = New System.Drawing.Size(208, 22)
        Me.cmbLayerFeatureLayer.TabIndex = 106
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(110, 163)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(301, 19)
        Me.Label5.TabIndex = 105
        Me.Label5.Text = "For point layers this number must be greater than zero"
        '
        'txtLayerExpand
        '
        Me.txtLayerExpand.AcceptsReturn = True
        Me.txtLayerExpand.BackColor = System.Drawing.SystemColors.Window
        Me.txtLayerExpand.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLayerExpand.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLayerExpand.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLayerExpand.Location = New System.Drawing.Point(114, 136)
        Me.txtLayerExpand.MaxLength = 0
        Me.txtLayerExpand.Name = "txtLayerExpand"
        Me.txtLayerExpand.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLayerExpand.Size = New System.Drawing.Size(208, 20)
        Me.txtLayerExpand.TabIndex = 103
        Me.txtLayerExpand.Text = "0"
        Me.txtLayerExpand.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(7, 139)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(106, 17)
        Me.Label9.TabIndex = 104
        Me.Label9.Text = "Expand Extent By:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkLayerMerge
        '
        Me.chkLayerMerge.BackColor = System.Drawing.Color.Transparent
        Me.chkLayerMerge.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLayerMerge.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLayerMerge.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLayerMerge.Location = New System.Drawing.Point(115, 88)
        Me.chkLayerMerge.Name = "chkLayerMerge"
        Me.chkLayerMerge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLayerMerge.Size = New System.Drawing.Size(235, 45)
        Me.chkLayerMerge.TabIndex = 102
        Me.chkLayerMerge.Text = "If multiple features have the same sort value, merge them into one grid"
        Me.chkLayerMerge.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.chkLayerMerge.UseVisualStyleBackColor = False
        '
        'PictureBox13
        '
        Me.PictureBox13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox13.Image = CType(resources.GetObject("PictureBox13.Image"), System.Drawing.Image)
        Me.PictureBox13.Location = New System.Drawing.Point(426, 9)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(140, 124)
        Me.PictureBox13.TabIndex = 101
        Me.PictureBox13.TabStop = False
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Location = New System.Drawing.Point(4, 6)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(439, 23)
        Me.Label44.TabIndex = 100
        Me.Label44.Text = "Creates grids based on the extent of features in a point, line or polygon layer. "
        '
        'TabControlLinearGrid
        '
        Me.TabControlLinearGrid.Controls.Add(Me.TabPage7)
        Me.TabControlLinearGrid.Controls.Add(Me.TabPage8)
        Me.TabControlLinearGrid.Controls.Add(Me.TabPage9)
        Me.TabControlLinearGrid.Controls.Add(Me.TabPage10)
        Me.TabControlLinearGrid.Controls.Add(Me.TabPage12)
        Me.TabControlLinearGrid.Location = New System.Drawing.Point(255, 14)
        Me.TabControlLinearGrid.Name = "TabControlLinearGrid"
        Me.TabControlLinearGrid.SelectedIndex = 0
        Me.TabControlLinearGrid.Size = New System.Drawing.Size(243, 89)
        Me.TabControlLinearGrid.TabIndex = 19
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.Color.Transparent
        Me.TabPage7.Controls.Add(Me.Label60)
        Me.TabPage7.Controls.Add(Me.Label52)
        Me.TabPage7.Controls.Add(Me.Label53)
        Me.TabPage7.Controls.Add(Me.Label54)
        Me.TabPage7.Controls.Add(Me.PictureBox15)
        Me.TabPage7.Controls.Add(Me.Label55)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(235, 63)
        Me.TabPage7.TabIndex = 0
        Me.TabPage7.Text = "Introduction"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(34, 83)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(176, 13)
        Me.Label60.TabIndex = 11
        Me.Label60.Text = "3. Select grid naming style (optional)"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(34, 69)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(176, 13)
        Me.Label52.TabIndex = 10
        Me.Label52.Text = "3. Select the grid placement options"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(34, 55)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(166, 13)
        Me.Label53.TabIndex = 9
        Me.Label53.Text = "2. Select the size of each grid cell"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(34, 41)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(212, 13)
        Me.Label54.TabIndex = 8
        Me.Label54.Text = "1. Select or draw one or more lines to follow"
        '
        'PictureBox15
        '
        Me.PictureBox15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox15.Image = CType(resources.GetObject("PictureBox15.Image"), System.Drawing.Image)
        Me.PictureBox15.Location = New System.Drawing.Point(423, 6)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(140, 124)
        Me.PictureBox15.TabIndex = 1
        Me.PictureBox15.TabStop = False
        '
        'Label55
        '
        Me.Label55.Location = New System.Drawing.Point(3, 3)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(383, 36)
        Me.Label55.TabIndex = 0
        Me.Label55.Text = "The Linear Grid Wizard will generate a list of grid cells that follow the path of" & _
            " one or more linear features.  To create the grid cells you will need to:"
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.DataGridViewLGPointList)
        Me.TabPage8.Controls.Add(Me.ButtonLGGraphicImport)
        Me.TabPage8.Controls.Add(Me.Label59)
        Me.TabPage8.Controls.Add(Me.chkLGReverseFeatures)
        Me.TabPage8.Controls.Add(Me.cmbLGNewLineOption)
        Me.TabPage8.Controls.Add(Me.Label61)
        Me.TabPage8.Controls.Add(Me.ButtonLGImport)
        Me.TabPage8.Controls.Add(Me.Label56)
        Me.TabPage8.Controls.Add(Me.Label57)
        Me.TabPage8.Controls.Add(Me.chkLGSelectedFeaturesOnly)
        Me.TabPage8.Controls.Add(Me.Label72)
        Me.TabPage8.Controls.Add(Me.cmbLGSort)
        Me.TabPage8.Controls.Add(Me.Label76)
        Me.TabPage8.Controls.Add(Me.cmbLGLayer)
        Me.TabPage8.Controls.Add(Me.chkLGMergeFeatures)
        Me.TabPage8.Controls.Add(Me.chkLGAutoMinLine)
        Me.TabPage8.Controls.Add(Me.ButtonLGDrawLine)
        Me.TabPage8.Controls.Add(Me.ButtonLGPreviewLine)
        Me.TabPage8.Controls.Add(Me.PictureBox19)
        Me.TabPage8.Controls.Add(Me.Label64)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(235, 63)
        Me.TabPage8.TabIndex = 1
        Me.TabPage8.Text = "Grid Path"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'DataGridViewLGPointList
        '
        Me.DataGridViewLGPointList.AllowUserToAddRows = False
        Me.DataGridViewLGPointList.AllowUserToDeleteRows = False
        Me.DataGridViewLGPointList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridViewLGPointList.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridViewLGPointList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewLGPointList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7})
        Me.DataGridViewLGPointList.Location = New System.Drawing.Point(10, 35)
        Me.DataGridViewLGPointList.Name = "DataGridViewLGPointList"
        Me.DataGridViewLGPointList.ReadOnly = True
        Me.DataGridViewLGPointList.RowHeadersVisible = False
        Me.DataGridViewLGPointList.RowHeadersWidth = 5
        Me.DataGridViewLGPointList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewLGPointList.Size = New System.Drawing.Size(104, 128)
        Me.DataGridViewLGPointList.TabIndex = 125
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "X"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.Width = 20
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Y"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn7.Width = 20
        '
        'ButtonLGGraphicImport
        '
        Me.ButtonLGGraphicImport.Location = New System.Drawing.Point(126, 51)
        Me.ButtonLGGraphicImport.Name = "ButtonLGGraphicImport"
        Me.ButtonLGGraphicImport.Size = New System.Drawing.Size(53, 22)
        Me.ButtonLGGraphicImport.TabIndex = 137
        Me.ButtonLGGraphicImport.Text = "Import"
        Me.ButtonLGGraphicImport.UseVisualStyleBackColor = True
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(182, 57)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(129, 13)
        Me.Label59.TabIndex = 136
        Me.Label59.Text = "from selected graphic"
        '
        'chkLGReverseFeatures
        '
        Me.chkLGReverseFeatures.BackColor = System.Drawing.Color.Transparent
        Me.chkLGReverseFeatures.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLGReverseFeatures.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLGReverseFeatures.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLGReverseFeatures.Location = New System.Drawing.Point(310, 148)
        Me.chkLGReverseFeatures.Name = "chkLGReverseFeatures"
        Me.chkLGReverseFeatures.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLGReverseFeatures.Size = New System.Drawing.Size(97, 18)
        Me.chkLGReverseFeatures.TabIndex = 135
        Me.chkLGReverseFeatures.Text = "Reverse Lines"
        Me.chkLGReverseFeatures.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.chkLGReverseFeatures.UseVisualStyleBackColor = False
        '
        'cmbLGNewLineOption
        '
        Me.cmbLGNewLineOption.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLGNewLineOption.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbLGNewLineOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLGNewLineOption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLGNewLineOption.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLGNewLineOption.Location = New System.Drawing.Point(249, 26)
        Me.cmbLGNewLineOption.Name = "cmbLGNewLineOption"
        Me.cmbLGNewLineOption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbLGNewLineOption.Size = New System.Drawing.Size(149, 22)
        Me.cmbLGNewLineOption.TabIndex = 134
        '
        'Label61
        '
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(180, 147)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(67, 14)
        Me.Label61.TabIndex = 133
        Me.Label61.Text = "Options:"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ButtonLGImport
        '
        Me.ButtonLGImport.Location = New System.Drawing.Point(126, 78)
        Me.ButtonLGImport.Name = "ButtonLGImport"
        Me.ButtonLGImport.Size = New System.Drawing.Size(53, 22)
        Me.ButtonLGImport.TabIndex = 130
        Me.ButtonLGImport.Text = "Import"
        Me.ButtonLGImport.UseVisualStyleBackColor = True
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(181, 82)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(66, 13)
        Me.Label56.TabIndex = 129
        Me.Label56.Text = "from layer:"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(152, 29)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(81, 13)
        Me.Label57.TabIndex = 128
        Me.Label57.Text = "Draw on map"
        '
        'chkLGSelectedFeaturesOnly
        '
        Me.chkLGSelectedFeaturesOnly.BackColor = System.Drawing.Color.Transparent
        Me.chkLGSelectedFeaturesOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLGSelectedFeaturesOnly.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLGSelectedFeaturesOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLGSelectedFeaturesOnly.Location = New System.Drawing.Point(249, 104)
        Me.chkLGSelectedFeaturesOnly.Name = "chkLGSelectedFeaturesOnly"
        Me.chkLGSelectedFeaturesOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLGSelectedFeaturesOnly.Size = New System.Drawing.Size(112, 16)
        Me.chkLGSelectedFeaturesOnly.TabIndex = 124
        Me.chkLGSelectedFeaturesOnly.Text = "Selected features"
        Me.chkLGSelectedFeaturesOnly.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.chkLGSelectedFeaturesOnly.UseVisualStyleBackColor = False
        '
        'Label72
        '
        Me.Label72.BackColor = System.Drawing.Color.Transparent
        Me.Label72.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label72.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label72.Location = New System.Drawing.Point(197, 123)
        Me.Label72.Name = "Label72"
        Me.Label72.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label72.Size = New System.Drawing.Size(50, 17)
        Me.Label72.TabIndex = 123
        Me.Label72.Text = "Sort By:"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbLGSort
        '
        Me.cmbLGSort.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLGSort.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbLGSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLGSort.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLGSort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLGSort.Location = New System.Drawing.Point(249, 123)
        Me.cmbLGSort.Name = "cmbLGSort"
        Me.cmbLGSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbLGSort.Size = New System.Drawing.Size(149, 22)
        Me.cmbLGSort.TabIndex = 122
        '
        'Label76
        '
        Me.Label76.BackColor = System.Drawing.Color.Transparent
        Me.Label76.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label76.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label76.Location = New System.Drawing.Point(9, 20)
        Me.Label76.Name = "Label76"
        Me.Label76.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label76.Size = New System.Drawing.Size(105, 17)
        Me.Label76.TabIndex = 121
        Me.Label76.Text = "Path Points"
        '
        'cmbLGLayer
        '
        Me.cmbLGLayer.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLGLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbLGLayer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLGLayer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLGLayer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLGLayer.Location = New System.Drawing.Point(249, 79)
        Me.cmbLGLayer.Name = "cmbLGLayer"
        Me.cmbLGLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbLGLayer.Size = New System.Drawing.Size(149, 22)
        Me.cmbLGLayer.TabIndex = 120
        '
        'chkLGMergeFeatures
        '
        Me.chkLGMergeFeatures.BackColor = System.Drawing.Color.Transparent
        Me.chkLGMergeFeatures.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLGMergeFeatures.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLGMergeFeatures.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLGMergeFeatures.Location = New System.Drawing.Point(249, 147)
        Me.chkLGMergeFeatures.Name = "chkLGMergeFeatures"
        Me.chkLGMergeFeatures.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLGMergeFeatures.Size = New System.Drawing.Size(57, 18)
        Me.chkLGMergeFeatures.TabIndex = 119
        Me.chkLGMergeFeatures.Text = "Merge"
        Me.chkLGMergeFeatures.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.chkLGMergeFeatures.UseVisualStyleBackColor = False
        '
        'chkLGAutoMinLine
        '
        Me.chkLGAutoMinLine.BackColor = System.Drawing.Color.Transparent
        Me.chkLGAutoMinLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLGAutoMinLine.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLGAutoMinLine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLGAutoMinLine.Location = New System.Drawing.Point(448, 134)
        Me.chkLGAutoMinLine.Name = "chkLGAutoMinLine"
        Me.chkLGAutoMinLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLGAutoMinLine.Size = New System.Drawing.Size(116, 25)
        Me.chkLGAutoMinLine.TabIndex = 85
        Me.chkLGAutoMinLine.Text = "Auto-Minimize"
        Me.chkLGAutoMinLine.UseVisualStyleBackColor = False
        '
        'ButtonLGDrawLine
        '
        Me.ButtonLGDrawLine.AccessibleName = ""
        Me.ButtonLGDrawLine.BackColor = System.Drawing.Color.Transparent
        Me.ButtonLGDrawLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonLGDrawLine.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonLGDrawLine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonLGDrawLine.Image = CType(resources.GetObject("ButtonLGDrawLine.Image"), System.Drawing.Image)
        Me.ButtonLGDrawLine.Location = New System.Drawing.Point(126, 24)
        Me.ButtonLGDrawLine.Name = "ButtonLGDrawLine"
        Me.ButtonLGDrawLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonLGDrawLine.Size = New System.Drawing.Size(22, 22)
        Me.ButtonLGDrawLine.TabIndex = 84
        Me.ButtonLGDrawLine.UseVisualStyleBackColor = False
        '
        'ButtonLGPreviewLine
        '
        Me.ButtonLGPreviewLine.BackColor = System.Drawing.Color.Transparent
        Me.ButtonLGPreviewLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonLGPreviewLine.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonLGPreviewLine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonLGPreviewLine.Image = CType(resources.GetObject("ButtonLGPreviewLine.Image"), System.Drawing.Image)
        Me.ButtonLGPreviewLine.Location = New System.Drawing.Point(422, 135)
        Me.ButtonLGPreviewLine.Name = "ButtonLGPreviewLine"
        Me.ButtonLGPreviewLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonLGPreviewLine.Size = New System.Drawing.Size(22, 22)
        Me.ButtonLGPreviewLine.TabIndex = 83
        Me.ButtonLGPreviewLine.UseVisualStyleBackColor = False
        '
        'PictureBox19
        '
        Me.PictureBox19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox19.Image = CType(resources.GetObject("PictureBox19.Image"), System.Drawing.Image)
        Me.PictureBox19.Location = New System.Drawing.Point(423, 6)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(140, 124)
        Me.PictureBox19.TabIndex = 3
        Me.PictureBox19.TabStop = False
        '
        'Label64
        '
        Me.Label64.Location = New System.Drawing.Point(3, 3)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(413, 20)
        Me.Label64.TabIndex = 2
        Me.Label64.Text = "Grid paths can either be drawn on the screen or imported from layers or graphics."
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.Label66)
        Me.TabPage9.Controls.Add(Me.lblLGPageUnitsDesciption)
        Me.TabPage9.Controls.Add(Me.ButtonLGDrawSize)
        Me.TabPage9.Controls.Add(Me.txtLGMapUnitsWidth)
        Me.TabPage9.Controls.Add(Me.txtLGMapUnitsHeight)
        Me.TabPage9.Controls.Add(Me.txtLGPageUnitsScale)
        Me.TabPage9.Controls.Add(Me.txtLGPageUnitsWidth)
        Me.TabPage9.Controls.Add(Me.txtLGPageUnitsHeight)
    End Sub

End Class

Partial Class GridWizardWindow
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GridWizardWindow))
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.optLGMapUnits)
        Me.TabPage9.Controls.Add(Me.optLGPageUnits)
        Me.TabPage9.Controls.Add(Me.chkLGSizeAutoMin)
        Me.TabPage9.Controls.Add(Me.ButtonLGPreviewSize)
        Me.TabPage9.Controls.Add(Me.lblLGMapUnits)
        Me.TabPage9.Controls.Add(Me.Label104)
        Me.TabPage9.Controls.Add(Me.Label105)
        Me.TabPage9.Controls.Add(Me.lblLGPageUnits)
        Me.TabPage9.Controls.Add(Me.lblLGPageUnitsScale)
        Me.TabPage9.Controls.Add(Me.lblLGPageUnitsWidth)
        Me.TabPage9.Controls.Add(Me.lblLGPageUnitsHeight)
        Me.TabPage9.Controls.Add(Me.PictureBox21)
        Me.TabPage9.Controls.Add(Me.Label110)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(235, 63)
        Me.TabPage9.TabIndex = 3
        Me.TabPage9.Text = "Grid Size"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.Location = New System.Drawing.Point(97, 90)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(174, 13)
        Me.Label66.TabIndex = 40
        Me.Label66.Text = "- size grid cells using map distances"
        '
        'lblLGPageUnitsDesciption
        '
        Me.lblLGPageUnitsDesciption.AutoSize = True
        Me.lblLGPageUnitsDesciption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLGPageUnitsDesciption.Location = New System.Drawing.Point(104, 25)
        Me.lblLGPageUnitsDesciption.Name = "lblLGPageUnitsDesciption"
        Me.lblLGPageUnitsDesciption.Size = New System.Drawing.Size(188, 13)
        Me.lblLGPageUnitsDesciption.TabIndex = 39
        Me.lblLGPageUnitsDesciption.Text = "- size grid cells using paper dimensions"
        '
        'ButtonLGDrawSize
        '
        Me.ButtonLGDrawSize.BackColor = System.Drawing.Color.Transparent
        Me.ButtonLGDrawSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonLGDrawSize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonLGDrawSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonLGDrawSize.Image = CType(resources.GetObject("ButtonLGDrawSize.Image"), System.Drawing.Image)
        Me.ButtonLGDrawSize.Location = New System.Drawing.Point(319, 107)
        Me.ButtonLGDrawSize.Name = "ButtonLGDrawSize"
        Me.ButtonLGDrawSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonLGDrawSize.Size = New System.Drawing.Size(22, 22)
        Me.ButtonLGDrawSize.TabIndex = 85
        Me.ButtonLGDrawSize.UseVisualStyleBackColor = False
        '
        'txtLGMapUnitsWidth
        '
        Me.txtLGMapUnitsWidth.AcceptsReturn = True
        Me.txtLGMapUnitsWidth.BackColor = System.Drawing.SystemColors.Window
        Me.txtLGMapUnitsWidth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLGMapUnitsWidth.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLGMapUnitsWidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLGMapUnitsWidth.Location = New System.Drawing.Point(102, 107)
        Me.txtLGMapUnitsWidth.MaxLength = 0
        Me.txtLGMapUnitsWidth.Name = "txtLGMapUnitsWidth"
        Me.txtLGMapUnitsWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLGMapUnitsWidth.Size = New System.Drawing.Size(80, 20)
        Me.txtLGMapUnitsWidth.TabIndex = 29
        Me.txtLGMapUnitsWidth.Text = "0"
        Me.txtLGMapUnitsWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLGMapUnitsHeight
        '
        Me.txtLGMapUnitsHeight.AcceptsReturn = True
        Me.txtLGMapUnitsHeight.BackColor = System.Drawing.SystemColors.Window
        Me.txtLGMapUnitsHeight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLGMapUnitsHeight.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLGMapUnitsHeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLGMapUnitsHeight.Location = New System.Drawing.Point(237, 107)
        Me.txtLGMapUnitsHeight.MaxLength = 0
        Me.txtLGMapUnitsHeight.Name = "txtLGMapUnitsHeight"
        Me.txtLGMapUnitsHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLGMapUnitsHeight.Size = New System.Drawing.Size(79, 20)
        Me.txtLGMapUnitsHeight.TabIndex = 28
        Me.txtLGMapUnitsHeight.Text = "0"
        Me.txtLGMapUnitsHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLGPageUnitsScale
        '
        Me.txtLGPageUnitsScale.AcceptsReturn = True
        Me.txtLGPageUnitsScale.BackColor = System.Drawing.SystemColors.Window
        Me.txtLGPageUnitsScale.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLGPageUnitsScale.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLGPageUnitsScale.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLGPageUnitsScale.Location = New System.Drawing.Point(237, 66)
        Me.txtLGPageUnitsScale.MaxLength = 0
        Me.txtLGPageUnitsScale.Name = "txtLGPageUnitsScale"
        Me.txtLGPageUnitsScale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLGPageUnitsScale.Size = New System.Drawing.Size(80, 20)
        Me.txtLGPageUnitsScale.TabIndex = 23
        Me.txtLGPageUnitsScale.Text = "0"
        Me.txtLGPageUnitsScale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLGPageUnitsWidth
        '
        Me.txtLGPageUnitsWidth.AcceptsReturn = True
        Me.txtLGPageUnitsWidth.BackColor = System.Drawing.SystemColors.Window
        Me.txtLGPageUnitsWidth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLGPageUnitsWidth.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLGPageUnitsWidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLGPageUnitsWidth.Location = New System.Drawing.Point(102, 42)
        Me.txtLGPageUnitsWidth.MaxLength = 0
        Me.txtLGPageUnitsWidth.Name = "txtLGPageUnitsWidth"
        Me.txtLGPageUnitsWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLGPageUnitsWidth.Size = New System.Drawing.Size(80, 20)
        Me.txtLGPageUnitsWidth.TabIndex = 21
        Me.txtLGPageUnitsWidth.Text = "0"
        Me.txtLGPageUnitsWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLGPageUnitsHeight
        '
        Me.txtLGPageUnitsHeight.AcceptsReturn = True
        Me.txtLGPageUnitsHeight.BackColor = System.Drawing.SystemColors.Window
        Me.txtLGPageUnitsHeight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLGPageUnitsHeight.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLGPageUnitsHeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLGPageUnitsHeight.Location = New System.Drawing.Point(237, 42)
        Me.txtLGPageUnitsHeight.MaxLength = 0
        Me.txtLGPageUnitsHeight.Name = "txtLGPageUnitsHeight"
        Me.txtLGPageUnitsHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLGPageUnitsHeight.Size = New System.Drawing.Size(79, 20)
        Me.txtLGPageUnitsHeight.TabIndex = 20
        Me.txtLGPageUnitsHeight.Text = "0"
        Me.txtLGPageUnitsHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'optLGMapUnits
        '
        Me.optLGMapUnits.BackColor = System.Drawing.Color.Transparent
        Me.optLGMapUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLGMapUnits.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLGMapUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLGMapUnits.Location = New System.Drawing.Point(24, 87)
        Me.optLGMapUnits.Name = "optLGMapUnits"
        Me.optLGMapUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLGMapUnits.Size = New System.Drawing.Size(81, 17)
        Me.optLGMapUnits.TabIndex = 30
        Me.optLGMapUnits.TabStop = True
        Me.optLGMapUnits.Text = "Map Units"
        Me.optLGMapUnits.UseVisualStyleBackColor = False
        '
        'optLGPageUnits
        '
        Me.optLGPageUnits.BackColor = System.Drawing.Color.Transparent
        Me.optLGPageUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLGPageUnits.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLGPageUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLGPageUnits.Location = New System.Drawing.Point(24, 24)
        Me.optLGPageUnits.Name = "optLGPageUnits"
        Me.optLGPageUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLGPageUnits.Size = New System.Drawing.Size(83, 17)
        Me.optLGPageUnits.TabIndex = 22
        Me.optLGPageUnits.TabStop = True
        Me.optLGPageUnits.Text = "Page Units"
        Me.optLGPageUnits.UseVisualStyleBackColor = False
        '
        'chkLGSizeAutoMin
        '
        Me.chkLGSizeAutoMin.BackColor = System.Drawing.Color.Transparent
        Me.chkLGSizeAutoMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLGSizeAutoMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLGSizeAutoMin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLGSizeAutoMin.Location = New System.Drawing.Point(448, 134)
        Me.chkLGSizeAutoMin.Name = "chkLGSizeAutoMin"
        Me.chkLGSizeAutoMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLGSizeAutoMin.Size = New System.Drawing.Size(116, 25)
        Me.chkLGSizeAutoMin.TabIndex = 86
        Me.chkLGSizeAutoMin.Text = "Auto-Minimize"
        Me.chkLGSizeAutoMin.UseVisualStyleBackColor = False
        '
        'ButtonLGPreviewSize
        '
        Me.ButtonLGPreviewSize.BackColor = System.Drawing.Color.Transparent
        Me.ButtonLGPreviewSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonLGPreviewSize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonLGPreviewSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonLGPreviewSize.Image = CType(resources.GetObject("ButtonLGPreviewSize.Image"), System.Drawing.Image)
        Me.ButtonLGPreviewSize.Location = New System.Drawing.Point(422, 135)
        Me.ButtonLGPreviewSize.Name = "ButtonLGPreviewSize"
        Me.ButtonLGPreviewSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonLGPreviewSize.Size = New System.Drawing.Size(22, 22)
        Me.ButtonLGPreviewSize.TabIndex = 84
        Me.ButtonLGPreviewSize.UseVisualStyleBackColor = False
        '
        'lblLGMapUnits
        '
        Me.lblLGMapUnits.BackColor = System.Drawing.Color.Transparent
        Me.lblLGMapUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLGMapUnits.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLGMapUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLGMapUnits.Location = New System.Drawing.Point(347, 109)
        Me.lblLGMapUnits.Name = "lblLGMapUnits"
        Me.lblLGMapUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLGMapUnits.Size = New System.Drawing.Size(65, 35)
        Me.lblLGMapUnits.TabIndex = 33
        Me.lblLGMapUnits.Text = "esriUnits"
        '
        'Label104
        '
        Me.Label104.BackColor = System.Drawing.Color.Transparent
        Me.Label104.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label104.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label104.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label104.Location = New System.Drawing.Point(53, 109)
        Me.Label104.Name = "Label104"
        Me.Label104.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label104.Size = New System.Drawing.Size(49, 17)
        Me.Label104.TabIndex = 32
        Me.Label104.Text = "Width :"
        Me.Label104.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label105
        '
        Me.Label105.BackColor = System.Drawing.Color.Transparent
        Me.Label105.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label105.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label105.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label105.Location = New System.Drawing.Point(194, 109)
        Me.Label105.Name = "Label105"
        Me.Label105.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label105.Size = New System.Drawing.Size(44, 17)
        Me.Label105.TabIndex = 31
        Me.Label105.Text = "Height :"
        Me.Label105.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLGPageUnits
        '
        Me.lblLGPageUnits.BackColor = System.Drawing.Color.Transparent
        Me.lblLGPageUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLGPageUnits.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLGPageUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLGPageUnits.Location = New System.Drawing.Point(320, 45)
        Me.lblLGPageUnits.Name = "lblLGPageUnits"
        Me.lblLGPageUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLGPageUnits.Size = New System.Drawing.Size(71, 17)
        Me.lblLGPageUnits.TabIndex = 27
        Me.lblLGPageUnits.Text = "esriUnits"
        '
        'lblLGPageUnitsScale
        '
        Me.lblLGPageUnitsScale.BackColor = System.Drawing.Color.Transparent
        Me.lblLGPageUnitsScale.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLGPageUnitsScale.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLGPageUnitsScale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLGPageUnitsScale.Location = New System.Drawing.Point(127, 66)
        Me.lblLGPageUnitsScale.Name = "lblLGPageUnitsScale"
        Me.lblLGPageUnitsScale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLGPageUnitsScale.Size = New System.Drawing.Size(111, 17)
        Me.lblLGPageUnitsScale.TabIndex = 26
        Me.lblLGPageUnitsScale.Text = "At a Scale of  1 :"
        Me.lblLGPageUnitsScale.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLGPageUnitsWidth
        '
        Me.lblLGPageUnitsWidth.BackColor = System.Drawing.Color.Transparent
        Me.lblLGPageUnitsWidth.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLGPageUnitsWidth.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLGPageUnitsWidth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLGPageUnitsWidth.Location = New System.Drawing.Point(58, 46)
        Me.lblLGPageUnitsWidth.Name = "lblLGPageUnitsWidth"
        Me.lblLGPageUnitsWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLGPageUnitsWidth.Size = New System.Drawing.Size(44, 17)
        Me.lblLGPageUnitsWidth.TabIndex = 25
        Me.lblLGPageUnitsWidth.Text = "Width :"
        Me.lblLGPageUnitsWidth.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLGPageUnitsHeight
        '
        Me.lblLGPageUnitsHeight.BackColor = System.Drawing.Color.Transparent
        Me.lblLGPageUnitsHeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLGPageUnitsHeight.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLGPageUnitsHeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLGPageUnitsHeight.Location = New System.Drawing.Point(196, 46)
        Me.lblLGPageUnitsHeight.Name = "lblLGPageUnitsHeight"
        Me.lblLGPageUnitsHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLGPageUnitsHeight.Size = New System.Drawing.Size(43, 17)
        Me.lblLGPageUnitsHeight.TabIndex = 24
        Me.lblLGPageUnitsHeight.Text = "Height :"
        Me.lblLGPageUnitsHeight.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PictureBox21
        '
        Me.PictureBox21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox21.Image = CType(resources.GetObject("PictureBox21.Image"), System.Drawing.Image)
        Me.PictureBox21.Location = New System.Drawing.Point(423, 6)
        Me.PictureBox21.Name = "PictureBox21"
        Me.PictureBox21.Size = New System.Drawing.Size(140, 124)
        Me.PictureBox21.TabIndex = 3
        Me.PictureBox21.TabStop = False
        '
        'Label110
        '
        Me.Label110.Location = New System.Drawing.Point(3, 3)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(296, 22)
        Me.Label110.TabIndex = 2
        Me.Label110.Text = "The grid size determines the dimensions of each grid cell."
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.lblLGOffsetMapUnits)
        Me.TabPage10.Controls.Add(Me.txtLGStartOffest)
        Me.TabPage10.Controls.Add(Me.optLGEdgeStart)
        Me.TabPage10.Controls.Add(Me.OptLGCenterStart)
        Me.TabPage10.Controls.Add(Me.Label50)
        Me.TabPage10.Controls.Add(Me.Label58)
        Me.TabPage10.Controls.Add(Me.chkLGRotatePages)
        Me.TabPage10.Controls.Add(Me.PictureBox20)
        Me.TabPage10.Controls.Add(Me.Label49)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(235, 63)
        Me.TabPage10.TabIndex = 6
        Me.TabPage10.Text = "Grid Placement"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'lblLGOffsetMapUnits
        '
        Me.lblLGOffsetMapUnits.BackColor = System.Drawing.Color.Transparent
        Me.lblLGOffsetMapUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLGOffsetMapUnits.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLGOffsetMapUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLGOffsetMapUnits.Location = New System.Drawing.Point(217, 116)
        Me.lblLGOffsetMapUnits.Name = "lblLGOffsetMapUnits"
        Me.lblLGOffsetMapUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLGOffsetMapUnits.Size = New System.Drawing.Size(121, 20)
        Me.lblLGOffsetMapUnits.TabIndex = 100
        Me.lblLGOffsetMapUnits.Text = "esriUnits"
        '
        'txtLGStartOffest
        '
        Me.txtLGStartOffest.AcceptsReturn = True
        Me.txtLGStartOffest.BackColor = System.Drawing.SystemColors.Window
        Me.txtLGStartOffest.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLGStartOffest.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLGStartOffest.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLGStartOffest.Location = New System.Drawing.Point(132, 115)
        Me.txtLGStartOffest.MaxLength = 0
        Me.txtLGStartOffest.Name = "txtLGStartOffest"
        Me.txtLGStartOffest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLGStartOffest.Size = New System.Drawing.Size(80, 20)
        Me.txtLGStartOffest.TabIndex = 97
        Me.txtLGStartOffest.Text = "0"
        Me.txtLGStartOffest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'optLGEdgeStart
        '
        Me.optLGEdgeStart.BackColor = System.Drawing.Color.Transparent
        Me.optLGEdgeStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLGEdgeStart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLGEdgeStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLGEdgeStart.Location = New System.Drawing.Point(14, 94)
        Me.optLGEdgeStart.Name = "optLGEdgeStart"
        Me.optLGEdgeStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLGEdgeStart.Size = New System.Drawing.Size(285, 17)
        Me.optLGEdgeStart.TabIndex = 98
        Me.optLGEdgeStart.TabStop = True
        Me.optLGEdgeStart.Text = "Place starting point at edge of first page"
        Me.optLGEdgeStart.UseVisualStyleBackColor = False
        '
        'OptLGCenterStart
        '
        Me.OptLGCenterStart.BackColor = System.Drawing.Color.Transparent
        Me.OptLGCenterStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptLGCenterStart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptLGCenterStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptLGCenterStart.Location = New System.Drawing.Point(14, 73)
        Me.OptLGCenterStart.Name = "OptLGCenterStart"
        Me.OptLGCenterStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptLGCenterStart.Size = New System.Drawing.Size(285, 17)
        Me.OptLGCenterStart.TabIndex = 96
        Me.OptLGCenterStart.TabStop = True
        Me.OptLGCenterStart.Text = "Place starting point at center of first page"
        Me.OptLGCenterStart.UseVisualStyleBackColor = False
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label50.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label50.Location = New System.Drawing.Point(32, 117)
        Me.Label50.Name = "Label50"
        Me.Label50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label50.Size = New System.Drawing.Size(99, 17)
        Me.Label50.TabIndex = 99
        Me.Label50.Text = "Offset from Edge :"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(30, 43)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(371, 13)
        Me.Label58.TabIndex = 95
        Me.Label58.Text = "This option generates pages more efficiently and  tries to center path on page"
        '
        'chkLGRotatePages
        '
        Me.chkLGRotatePages.BackColor = System.Drawing.Color.Transparent
        Me.chkLGRotatePages.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLGRotatePages.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLGRotatePages.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLGRotatePages.Location = New System.Drawing.Point(16, 26)
        Me.chkLGRotatePages.Name = "chkLGRotatePages"
        Me.chkLGRotatePages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLGRotatePages.Size = New System.Drawing.Size(230, 17)
        Me.chkLGRotatePages.TabIndex = 94
        Me.chkLGRotatePages.Text = "Rotate grids to follow path"
        Me.chkLGRotatePages.UseVisualStyleBackColor = False
        '
        'PictureBox20
        '
        Me.PictureBox20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox20.Image = CType(resources.GetObject("PictureBox20.Image"), System.Drawing.Image)
        Me.PictureBox20.Location = New System.Drawing.Point(423, 6)
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.Size = New System.Drawing.Size(140, 124)
        Me.PictureBox20.TabIndex = 4
        Me.PictureBox20.TabStop = False
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(3, 3)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(372, 20)
        Me.Label49.TabIndex = 3
        Me.Label49.Text = "The grid path can either be drawn on the screen or imported from a layer."
        '
        'TabPage12
        '
        Me.TabPage12.BackColor = System.Drawing.Color.Transparent
        Me.TabPage12.Controls.Add(Me.optLGPathIDTypeAutomatic)
        Me.TabPage12.Controls.Add(Me.txtLGPathPageSeparator)
        Me.TabPage12.Controls.Add(Me.Label113)
        Me.TabPage12.Controls.Add(Me.txtLGStartingPageNumber)
        Me.TabPage12.Controls.Add(Me.txtLGStartingPathNumber)
        Me.TabPage12.Controls.Add(Me.Label114)
        Me.TabPage12.Controls.Add(Me.Label115)
        Me.TabPage12.Controls.Add(Me.Label116)
        Me.TabPage12.Controls.Add(Me.Panel10)
        Me.TabPage12.Controls.Add(Me.chkLGAddNames)
        Me.TabPage12.Controls.Add(Me.PictureBox24)
        Me.TabPage12.Controls.Add(Me.Label118)
        Me.TabPage12.Controls.Add(Me.optLGPathIDTypeNumber)
        Me.TabPage12.Controls.Add(Me.optLGPathIDTypeAlpha)
        Me.TabPage12.Controls.Add(Me.Label120)
        Me.TabPage12.Location = New System.Drawing.Point(4, 22)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage12.Size = New System.Drawing.Size(235, 63)
        Me.TabPage12.TabIndex = 5
        Me.TabPage12.Text = "Grid Names"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'optLGPathIDTypeAutomatic
        '
        Me.optLGPathIDTypeAutomatic.BackColor = System.Drawing.Color.Transparent
        Me.optLGPathIDTypeAutomatic.Checked = True
        Me.optLGPathIDTypeAutomatic.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLGPathIDTypeAutomatic.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLGPathIDTypeAutomatic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLGPathIDTypeAutomatic.Location = New System.Drawing.Point(125, 63)
        Me.optLGPathIDTypeAutomatic.Name = "optLGPathIDTypeAutomatic"
        Me.optLGPathIDTypeAutomatic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLGPathIDTypeAutomatic.Size = New System.Drawing.Size(230, 17)
        Me.optLGPathIDTypeAutomatic.TabIndex = 103
        Me.optLGPathIDTypeAutomatic.TabStop = True
        Me.optLGPathIDTypeAutomatic.Text = "Automatic (imported from linear feature)"
        Me.optLGPathIDTypeAutomatic.UseVisualStyleBackColor = False
        '
        'txtLGPathPageSeparator
        '
        Me.txtLGPathPageSeparator.Location = New System.Drawing.Point(171, 134)
        Me.txtLGPathPageSeparator.Name = "txtLGPathPageSeparator"
        Me.txtLGPathPageSeparator.Size = New System.Drawing.Size(36, 20)
        Me.txtLGPathPageSeparator.TabIndex = 101
        '
        'Label113
        '
        Me.Label113.BackColor = System.Drawing.Color.Transparent
        Me.Label113.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label113.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label113.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label113.Location = New System.Drawing.Point(41, 135)
        Me.Label113.Name = "Label113"
        Me.Label113.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label113.Size = New System.Drawing.Size(127, 17)
        Me.Label113.TabIndex = 102
        Me.Label113.Text = "Path-Page Seperator:"
        '
        'txtLGStartingPageNumber
        '
        Me.txtLGStartingPageNumber.Location = New System.Drawing.Point(339, 115)
        Me.txtLGStartingPageNumber.Name = "txtLGStartingPageNumber"
        Me.txtLGStartingPageNumber.Size = New System.Drawing.Size(36, 20)
        Me.txtLGStartingPageNumber.TabIndex = 100
        '
        'txtLGStartingPathNumber
        '
        Me.txtLGStartingPathNumber.Location = New System.Drawing.Point(250, 115)
        Me.txtLGStartingPathNumber.Name = "txtLGStartingPathNumber"
        Me.txtLGStartingPathNumber.Size = New System.Drawing.Size(36, 20)
        Me.txtLGStartingPathNumber.TabIndex = 96
        '
        'Label114
        '
        Me.Label114.BackColor = System.Drawing.Color.Transparent
        Me.Label114.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label114.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label114.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label114.Location = New System.Drawing.Point(292, 116)
        Me.Label114.Name = "Label114"
        Me.Label114.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label114.Size = New System.Drawing.Size(42, 17)
        Me.Label114.TabIndex = 99
        Me.Label114.Text = "Page:"
        '
        'Label115
        '
        Me.Label115.BackColor = System.Drawing.Color.Transparent
        Me.Label115.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label115.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label115.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label115.Location = New System.Drawing.Point(213, 116)
        Me.Label115.Name = "Label115"
        Me.Label115.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label115.Size = New System.Drawing.Size(36, 17)
        Me.Label115.TabIndex = 98
        Me.Label115.Text = "Path:"
        '
        'Label116
        '
        Me.Label116.BackColor = System.Drawing.Color.Transparent
        Me.Label116.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label116.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label116.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label116.Location = New System.Drawing.Point(40, 116)
        Me.Label116.Name = "Label116"
        Me.Label116.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label116.Size = New System.Drawing.Size(178, 17)
        Me.Label116.TabIndex = 97
        Me.Label116.Text = "Start names as if first grid is:"
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.optLGPageIDTypeNumber)
        Me.Panel10.Controls.Add(Me.optLGPageIDTypeAlpha)
        Me.Panel10.Controls.Add(Me.Label117)
        Me.Panel10.Location = New System.Drawing.Point(39, 83)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(334, 30)
        Me.Panel10.TabIndex = 95
        '
        'optLGPageIDTypeNumber
        '
        Me.optLGPageIDTypeNumber.BackColor = System.Drawing.Color.Transparent
        Me.optLGPageIDTypeNumber.Checked = True
        Me.optLGPageIDTypeNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLGPageIDTypeNumber.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLGPageIDTypeNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLGPageIDTypeNumber.Location = New System.Drawing.Point(201, 6)
        Me.optLGPageIDTypeNumber.Name = "optLGPageIDTypeNumber"
        Me.optLGPageIDTypeNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLGPageIDTypeNumber.Size = New System.Drawing.Size(122, 17)
        Me.optLGPageIDTypeNumber.TabIndex = 91
        Me.optLGPageIDTypeNumber.TabStop = True
        Me.optLGPageIDTypeNumber.Text = "Numeric (0, 1, 2, ...)"
        Me.optLGPageIDTypeNumber.UseVisualStyleBackColor = False
        '
        'optLGPageIDTypeAlpha
        '
        Me.optLGPageIDTypeAlpha.BackColor = System.Drawing.Color.Transparent
        Me.optLGPageIDTypeAlpha.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLGPageIDTypeAlpha.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLGPageIDTypeAlpha.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLGPageIDTypeAlpha.Location = New System.Drawing.Point(85, 6)
        Me.optLGPageIDTypeAlpha.Name = "optLGPageIDTypeAlpha"
        Me.optLGPageIDTypeAlpha.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLGPageIDTypeAlpha.Size = New System.Drawing.Size(114, 17)
        Me.optLGPageIDTypeAlpha.TabIndex = 90
        Me.optLGPageIDTypeAlpha.TabStop = True
        Me.optLGPageIDTypeAlpha.Text = "Alpha (A, B, C, ...)"
        Me.optLGPageIDTypeAlpha.UseVisualStyleBackColor = False
        '
        'Label117
        '
        Me.Label117.BackColor = System.Drawing.Color.Transparent
        Me.Label117.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label117.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label117.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label117.Location = New System.Drawing.Point(4, 6)
        Me.Label117.Name = "Label117"
        Me.Label117.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label117.Size = New System.Drawing.Size(93, 17)
        Me.Label117.TabIndex = 89
        Me.Label117.Text = "Page Names"
        '
        'chkLGAddNames
        '
        Me.chkLGAddNames.BackColor = System.Drawing.Color.Transparent
        Me.chkLGAddNames.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLGAddNames.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLGAddNames.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLGAddNames.Location = New System.Drawing.Point(24, 24)
        Me.chkLGAddNames.Name = "chkLGAddNames"
        Me.chkLGAddNames.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLGAddNames.Size = New System.Drawing.Size(230, 17)
        Me.chkLGAddNames.TabIndex = 91
        Me.chkLGAddNames.Text = "Add page names to the grid"
        Me.chkLGAddNames.UseVisualStyleBackColor = False
        '
        'PictureBox24
        '
        Me.PictureBox24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox24.Image = CType(resources.GetObject("PictureBox24.Image"), System.Drawing.Image)
        Me.PictureBox24.Location = New System.Drawing.Point(423, 6)
        Me.PictureBox24.Name = "PictureBox24"
        Me.PictureBox24.Size = New System.Drawing.Size(140, 124)
        Me.PictureBox24.TabIndex = 93
        Me.PictureBox24.TabStop = False
        '
        'Label118
        '
        Me.Label118.Location = New System.Drawing.Point(3, 3)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(366, 18)
        Me.Label118.TabIndex = 92
        Me.Label118.Text = "The grid name is a label assigned to each grid cell."
        '
        'optLGPathIDTypeNumber
        '
        Me.optLGPathIDTypeNumber.BackColor = System.Drawing.Color.Transparent
        Me.optLGPathIDTypeNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLGPathIDTypeNumber.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLGPathIDTypeNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLGPathIDTypeNumber.Location = New System.Drawing.Point(241, 44)
        Me.optLGPathIDTypeNumber.Name = "optLGPathIDTypeNumber"
        Me.optLGPathIDTypeNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLGPathIDTypeNumber.Size = New System.Drawing.Size(121, 17)
        Me.optLGPathIDTypeNumber.TabIndex = 86
        Me.optLGPathIDTypeNumber.TabStop = True
        Me.optLGPathIDTypeNumber.Text = "Numeric (0, 1, 2, ...)"
        Me.optLGPathIDTypeNumber.UseVisualStyleBackColor = False
        '
        'optLGPathIDTypeAlpha
        '
        Me.optLGPathIDTypeAlpha.BackColor = System.Drawing.Color.Transparent
        Me.optLGPathIDTypeAlpha.Checked = True
        Me.optLGPathIDTypeAlpha.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLGPathIDTypeAlpha.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLGPathIDTypeAlpha.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLGPathIDTypeAlpha.Location = New System.Drawing.Point(125, 44)
        Me.optLGPathIDTypeAlpha.Name = "optLGPathIDTypeAlpha"
        Me.optLGPathIDTypeAlpha.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLGPathIDTypeAlpha.Size = New System.Drawing.Size(113, 17)
        Me.optLGPathIDTypeAlpha.TabIndex = 85
        Me.optLGPathIDTypeAlpha.TabStop = True
        Me.optLGPathIDTypeAlpha.Text = "Alpha (A, B, C, ...)"
        Me.optLGPathIDTypeAlpha.UseVisualStyleBackColor = False
        '
        'Label120
        '
        Me.Label120.BackColor = System.Drawing.Color.Transparent
        Me.Label120.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label120.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label120.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label120.Location = New System.Drawing.Point(43, 43)
        Me.Label120.Name = "Label120"
        Me.Label120.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label120.Size = New System.Drawing.Size(100, 17)
        Me.Label120.TabIndex = 83
        Me.Label120.Text = "Path Names"
        '
        'TabControlSplitGridTool
        '
        Me.TabControlSplitGridTool.Controls.Add(Me.TabPage14)
        Me.TabControlSplitGridTool.Controls.Add(Me.TabPage16)
        Me.TabControlSplitGridTool.Location = New System.Drawing.Point(414, 114)
        Me.TabControlSplitGridTool.Name = "TabControlSplitGridTool"
        Me.TabControlSplitGridTool.SelectedIndex = 0
        Me.TabControlSplitGridTool.Size = New System.Drawing.Size(156, 77)
        Me.TabControlSplitGridTool.TabIndex = 13
        '
        'TabPage14
        '
        Me.TabPage14.Controls.Add(Me.chkSplitAutoMin)
        Me.TabPage14.Controls.Add(Me.ButtonSplitPreview)
        Me.TabPage14.Controls.Add(Me.Label25)
        Me.TabPage14.Controls.Add(Me.cmbSplitAddLocation)
        Me.TabPage14.Controls.Add(Me.Label63)
        Me.TabPage14.Controls.Add(Me.chkSplitRemoveOriginal)
        Me.TabPage14.Controls.Add(Me.txtSplitRows)
        Me.TabPage14.Controls.Add(Me.txtSplitColumns)
        Me.TabPage14.Controls.Add(Me.Label41)
        Me.TabPage14.Controls.Add(Me.Label42)
        Me.TabPage14.Controls.Add(Me.OptSplitOrderUp)
        Me.TabPage14.Controls.Add(Me.OptSplitOrderAcross)
        Me.TabPage14.Controls.Add(Me.cmbSplitPageOrder)
        Me.TabPage14.Controls.Add(Me.PictureBox14)
        Me.TabPage14.Controls.Add(Me.Label62)
        Me.TabPage14.Controls.Add(Me.Label65)
        Me.TabPage14.Location = New System.Drawing.Point(4, 22)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage14.Size = New System.Drawing.Size(148, 51)
        Me.TabPage14.TabIndex = 4
        Me.TabPage14.Text = "Split"
        Me.TabPage14.UseVisualStyleBackColor = True
        '
        'chkSplitAutoMin
        '
        Me.chkSplitAutoMin.BackColor = System.Drawing.Color.Transparent
        Me.chkSplitAutoMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSplitAutoMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSplitAutoMin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSplitAutoMin.Location = New System.Drawing.Point(450, 133)
        Me.chkSplitAutoMin.Name = "chkSplitAutoMin"
        Me.chkSplitAutoMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSplitAutoMin.Size = New System.Drawing.Size(116, 25)
        Me.chkSplitAutoMin.TabIndex = 119
        Me.chkSplitAutoMin.Text = "Minimize Wizard"
        Me.chkSplitAutoMin.UseVisualStyleBackColor = False
        '
        'ButtonSplitPreview
        '
        Me.ButtonSplitPreview.BackColor = System.Drawing.Color.Transparent
        Me.ButtonSplitPreview.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonSplitPreview.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSplitPreview.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonSplitPreview.Image = CType(resources.GetObject("ButtonSplitPreview.Image"), System.Drawing.Image)
        Me.ButtonSplitPreview.Location = New System.Drawing.Point(424, 134)
        Me.ButtonSplitPreview.Name = "ButtonSplitPreview"
        Me.ButtonSplitPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonSplitPreview.Size = New System.Drawing.Size(22, 22)
        Me.ButtonSplitPreview.TabIndex = 118
        Me.ButtonSplitPreview.UseVisualStyleBackColor = False
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(13, 117)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(107, 17)
        Me.Label25.TabIndex = 117
        Me.Label25.Text = "Add new grids to:"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbSplitAddLocation
        '
        Me.cmbSplitAddLocation.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSplitAddLocation.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSplitAddLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSplitAddLocation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSplitAddLocation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSplitAddLocation.Location = New System.Drawing.Point(121, 116)
        Me.cmbSplitAddLocation.Name = "cmbSplitAddLocation"
        Me.cmbSplitAddLocation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSplitAddLocation.Size = New System.Drawing.Size(170, 22)
        Me.cmbSplitAddLocation.TabIndex = 116
        '
        'Label63
        '
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label63.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label63.Location = New System.Drawing.Point(37, 48)
        Me.Label63.Name = "Label63"
        Me.Label63.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label63.Size = New System.Drawing.Size(86, 17)
        Me.Label63.TabIndex = 115
        Me.Label63.Text = "Grid order:"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkSplitRemoveOriginal
        '
        Me.chkSplitRemoveOriginal.BackColor = System.Drawing.Color.Transparent
        Me.chkSplitRemoveOriginal.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSplitRemoveOriginal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSplitRemoveOriginal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSplitRemoveOriginal.Location = New System.Drawing.Point(122, 141)
        Me.chkSplitRemoveOriginal.Name = "chkSplitRemoveOriginal"
        Me.chkSplitRemoveOriginal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSplitRemoveOriginal.Size = New System.Drawing.Size(251, 17)
        Me.chkSplitRemoveOriginal.TabIndex = 71
        Me.chkSplitRemoveOriginal.Text = "Remove original grid from Grid List"
        Me.chkSplitRemoveOriginal.UseVisualStyleBackColor = False
        '
        'txtSplitRows
        '
        Me.txtSplitRows.AcceptsReturn = True
        Me.txtSplitRows.BackColor = System.Drawing.SystemColors.Window
        Me.txtSplitRows.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSplitRows.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSplitRows.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSplitRows.Location = New System.Drawing.Point(123, 23)
        Me.txtSplitRows.MaxLength = 0
        Me.txtSplitRows.Name = "txtSplitRows"
        Me.txtSplitRows.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSplitRows.Size = New System.Drawing.Size(91, 20)
        Me.txtSplitRows.TabIndex = 68
        Me.txtSplitRows.Text = "0"
        Me.txtSplitRows.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSplitColumns
        '
        Me.txtSplitColumns.AcceptsReturn = True
        Me.txtSplitColumns.BackColor = System.Drawing.SystemColors.Window
        Me.txtSplitColumns.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSplitColumns.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSplitColumns.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSplitColumns.Location = New System.Drawing.Point(286, 23)
        Me.txtSplitColumns.MaxLength = 0
        Me.txtSplitColumns.Name = "txtSplitColumns"
        Me.txtSplitColumns.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSplitColumns.Size = New System.Drawing.Size(91, 20)
        Me.txtSplitColumns.TabIndex = 67
        Me.txtSplitColumns.Text = "0"
        Me.txtSplitColumns.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label41.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label41.Location = New System.Drawing.Point(74, 25)
        Me.Label41.Name = "Label41"
        Me.Label41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label41.Size = New System.Drawing.Size(49, 17)
        Me.Label41.TabIndex = 70
        Me.Label41.Text = "Rows :"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label42.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label42.Location = New System.Drawing.Point(222, 25)
        Me.Label42.Name = "Label42"
        Me.Label42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label42.Size = New System.Drawing.Size(63, 17)
        Me.Label42.TabIndex = 69
        Me.Label42.Text = "Columns :"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'OptSplitOrderUp
        '
        Me.OptSplitOrderUp.BackColor = System.Drawing.Color.Transparent
        Me.OptSplitOrderUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptSplitOrderUp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptSplitOrderUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptSplitOrderUp.Location = New System.Drawing.Point(128, 94)
        Me.OptSplitOrderUp.Name = "OptSplitOrderUp"
        Me.OptSplitOrderUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptSplitOrderUp.Size = New System.Drawing.Size(240, 17)
        Me.OptSplitOrderUp.TabIndex = 66
        Me.OptSplitOrderUp.TabStop = True
        Me.OptSplitOrderUp.Text = "Move up or down first and then across"
        Me.OptSplitOrderUp.UseVisualStyleBackColor = False
        '
        'OptSplitOrderAcross
        '
        Me.OptSplitOrderAcross.BackColor = System.Drawing.Color.Transparent
        Me.OptSplitOrderAcross.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptSplitOrderAcross.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptSplitOrderAcross.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptSplitOrderAcross.Location = New System.Drawing.Point(128, 75)
        Me.OptSplitOrderAcross.Name = "OptSplitOrderAcross"
        Me.OptSplitOrderAcross.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptSplitOrderAcross.Size = New System.Drawing.Size(240, 17)
        Me.OptSplitOrderAcross.TabIndex = 65
        Me.OptSplitOrderAcross.TabStop = True
        Me.OptSplitOrderAcross.Text = "Move across first and then up or down"
        Me.OptSplitOrderAcross.UseVisualStyleBackColor = False
        '
        'cmbSplitPageOrder
        '
        Me.cmbSplitPageOrder.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSplitPageOrder.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSplitPageOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSplitPageOrder.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSplitPageOrder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSplitPageOrder.Location = New System.Drawing.Point(123, 47)
        Me.cmbSplitPageOrder.Name = "cmbSplitPageOrder"
        Me.cmbSplitPageOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSplitPageOrder.Size = New System.Drawing.Size(254, 22)
        Me.cmbSplitPageOrder.TabIndex = 64
        '
        'PictureBox14
        '
        Me.PictureBox14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox14.Image = CType(resources.GetObject("PictureBox14.Image"), System.Drawing.Image)
        Me.PictureBox14.Location = New System.Drawing.Point(425, 6)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(140, 124)
        Me.PictureBox14.TabIndex = 3
        Me.PictureBox14.TabStop = False
        '
        'Label62
        '
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label62.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label62.Location = New System.Drawing.Point(17, 24)
        Me.Label62.Name = "Label62"
        Me.Label62.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label62.Size = New System.Drawing.Size(61, 17)
        Me.Label62.TabIndex = 114
        Me.Label62.Text = "Split into:"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label65
        '
        Me.Label65.Location = New System.Drawing.Point(3, 3)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(444, 22)
        Me.Label65.TabIndex = 2
        Me.Label65.Text = "Splits selected grid into smaller grids."
        '
        'TabPage16
        '
        Me.TabPage16.Controls.Add(Me.txtSplitStartingColumnNumber)
        Me.TabPage16.Controls.Add(Me.txtSplitStartingRowNumber)
        Me.TabPage16.Controls.Add(Me.Label67)
        Me.TabPage16.Controls.Add(Me.Label68)
    End Sub

End Class

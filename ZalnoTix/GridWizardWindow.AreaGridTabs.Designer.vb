Imports System.Windows.Forms
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Catalog
Imports ESRI.ArcGIS.CatalogUI
Imports ESRI.ArcGIS.Display
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.GeoDatabaseUI
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.DataSourcesGDB
Imports ESRI.ArcGIS.esriSystem
Imports FENDEVEXExpressions
Imports ElveVex


Partial Public Class GridWizardWindow
  Inherits System.Windows.Forms.Form

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponentPart2()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GridWizardWindow))
    Me.TabPage1.Controls.Add(Me.PictureBox1)
    Me.TabPage1.Controls.Add(Me.Label1)
    Me.TabPage1.Location = New System.Drawing.Point(4, 22)
    Me.TabPage1.Name = "TabPage1"
    Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage1.Size = New System.Drawing.Size(224, 63)
    Me.TabPage1.TabIndex = 0
    Me.TabPage1.Text = "Introduction"
    Me.TabPage1.UseVisualStyleBackColor = True
    '
    'Label36
    '
    Me.Label36.AutoSize = True
    Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label36.Location = New System.Drawing.Point(34, 100)
    Me.Label36.Name = "Label36"
    Me.Label36.Size = New System.Drawing.Size(176, 13)
    Me.Label36.TabIndex = 12
    Me.Label36.Text = "5. Select grid naming style (optional)"
    '
    'Label13
    '
    Me.Label13.AutoSize = True
    Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label13.Location = New System.Drawing.Point(34, 85)
    Me.Label13.Name = "Label13"
    Me.Label13.Size = New System.Drawing.Size(238, 13)
    Me.Label13.TabIndex = 11
    Me.Label13.Text = "4. Select layers that limit grid placement (optional)"
    '
    'Label10
    '
    Me.Label10.AutoSize = True
    Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label10.Location = New System.Drawing.Point(34, 70)
    Me.Label10.Name = "Label10"
    Me.Label10.Size = New System.Drawing.Size(133, 13)
    Me.Label10.TabIndex = 10
    Me.Label10.Text = "3. Select the grid cell order"
    '
    'Label11
    '
    Me.Label11.AutoSize = True
    Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label11.Location = New System.Drawing.Point(34, 55)
    Me.Label11.Name = "Label11"
    Me.Label11.Size = New System.Drawing.Size(166, 13)
    Me.Label11.TabIndex = 9
    Me.Label11.Text = "2. Select the size of each grid cell"
    '
    'Label12
    '
    Me.Label12.AutoSize = True
    Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label12.Location = New System.Drawing.Point(34, 41)
    Me.Label12.Name = "Label12"
    Me.Label12.Size = New System.Drawing.Size(149, 13)
    Me.Label12.TabIndex = 8
    Me.Label12.Text = "1. Select the extent of the grid"
    '
    'PictureBox1
    '
    Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
    Me.PictureBox1.Location = New System.Drawing.Point(423, 6)
    Me.PictureBox1.Name = "PictureBox1"
    Me.PictureBox1.Size = New System.Drawing.Size(140, 124)
    Me.PictureBox1.TabIndex = 1
    Me.PictureBox1.TabStop = False
    '
    'Label1
    '
    Me.Label1.Location = New System.Drawing.Point(3, 3)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(383, 36)
    Me.Label1.TabIndex = 0
    Me.Label1.Text = "The Area Grid Wizard will generate a list of grid cells that cover an area on the " & _
        "map.  To create the grid cells you will need to:"
    '
    'TabPage2
    '
    Me.TabPage2.Controls.Add(Me.txtAGStartCoordX)
    Me.TabPage2.Controls.Add(Me.txtAGStartCoordY)
    Me.TabPage2.Controls.Add(Me.txtAGEndCoordX)
    Me.TabPage2.Controls.Add(Me.txtAGEndCoordY)
    Me.TabPage2.Controls.Add(Me.ChkAGExtenAutoMin)
    Me.TabPage2.Controls.Add(Me.ButtonAGExtentRect)
    Me.TabPage2.Controls.Add(Me.ButtonAGExtentPreview)
    Me.TabPage2.Controls.Add(Me.ButtonAGFullExtent)
    Me.TabPage2.Controls.Add(Me.ButtonAGCurrentExtent)
    Me.TabPage2.Controls.Add(Me.Label18)
    Me.TabPage2.Controls.Add(Me.Label19)
    Me.TabPage2.Controls.Add(Me.Label21)
    Me.TabPage2.Controls.Add(Me.Label22)
    Me.TabPage2.Controls.Add(Me.Label23)
    Me.TabPage2.Controls.Add(Me.Label24)
    Me.TabPage2.Controls.Add(Me.PictureBox2)
    Me.TabPage2.Controls.Add(Me.Label14)
    Me.TabPage2.Controls.Add(Me.PictureBox9)
    Me.TabPage2.Location = New System.Drawing.Point(4, 22)
    Me.TabPage2.Name = "TabPage2"
    Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage2.Size = New System.Drawing.Size(224, 63)
    Me.TabPage2.TabIndex = 1
    Me.TabPage2.Text = "Grid Extent"
    Me.TabPage2.UseVisualStyleBackColor = True
    '
    'txtAGStartCoordX
    '
    Me.txtAGStartCoordX.AcceptsReturn = True
    Me.txtAGStartCoordX.BackColor = System.Drawing.SystemColors.Window
    Me.txtAGStartCoordX.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtAGStartCoordX.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtAGStartCoordX.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtAGStartCoordX.Location = New System.Drawing.Point(38, 103)
    Me.txtAGStartCoordX.MaxLength = 0
    Me.txtAGStartCoordX.Name = "txtAGStartCoordX"
    Me.txtAGStartCoordX.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtAGStartCoordX.Size = New System.Drawing.Size(95, 20)
    Me.txtAGStartCoordX.TabIndex = 69
    Me.txtAGStartCoordX.Text = "0"
    Me.txtAGStartCoordX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'txtAGStartCoordY
    '
    Me.txtAGStartCoordY.AcceptsReturn = True
    Me.txtAGStartCoordY.BackColor = System.Drawing.SystemColors.Window
    Me.txtAGStartCoordY.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtAGStartCoordY.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtAGStartCoordY.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtAGStartCoordY.Location = New System.Drawing.Point(38, 126)
    Me.txtAGStartCoordY.MaxLength = 0
    Me.txtAGStartCoordY.Name = "txtAGStartCoordY"
    Me.txtAGStartCoordY.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtAGStartCoordY.Size = New System.Drawing.Size(95, 20)
    Me.txtAGStartCoordY.TabIndex = 70
    Me.txtAGStartCoordY.Text = "0"
    Me.txtAGStartCoordY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'txtAGEndCoordX
    '
    Me.txtAGEndCoordX.AcceptsReturn = True
    Me.txtAGEndCoordX.BackColor = System.Drawing.SystemColors.Window
    Me.txtAGEndCoordX.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtAGEndCoordX.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtAGEndCoordX.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtAGEndCoordX.Location = New System.Drawing.Point(112, 42)
    Me.txtAGEndCoordX.MaxLength = 0
    Me.txtAGEndCoordX.Name = "txtAGEndCoordX"
    Me.txtAGEndCoordX.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtAGEndCoordX.Size = New System.Drawing.Size(95, 20)
    Me.txtAGEndCoordX.TabIndex = 71
    Me.txtAGEndCoordX.Text = "0"
    Me.txtAGEndCoordX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'txtAGEndCoordY
    '
    Me.txtAGEndCoordY.AcceptsReturn = True
    Me.txtAGEndCoordY.BackColor = System.Drawing.SystemColors.Window
    Me.txtAGEndCoordY.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtAGEndCoordY.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtAGEndCoordY.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtAGEndCoordY.Location = New System.Drawing.Point(112, 66)
    Me.txtAGEndCoordY.MaxLength = 0
    Me.txtAGEndCoordY.Name = "txtAGEndCoordY"
    Me.txtAGEndCoordY.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtAGEndCoordY.Size = New System.Drawing.Size(95, 20)
    Me.txtAGEndCoordY.TabIndex = 72
    Me.txtAGEndCoordY.Text = "0"
    Me.txtAGEndCoordY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'ChkAGExtenAutoMin
    '
    Me.ChkAGExtenAutoMin.BackColor = System.Drawing.Color.Transparent
    Me.ChkAGExtenAutoMin.Cursor = System.Windows.Forms.Cursors.Default
    Me.ChkAGExtenAutoMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ChkAGExtenAutoMin.ForeColor = System.Drawing.SystemColors.ControlText
    Me.ChkAGExtenAutoMin.Location = New System.Drawing.Point(448, 134)
    Me.ChkAGExtenAutoMin.Name = "ChkAGExtenAutoMin"
    Me.ChkAGExtenAutoMin.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ChkAGExtenAutoMin.Size = New System.Drawing.Size(116, 25)
    Me.ChkAGExtenAutoMin.TabIndex = 85
    Me.ChkAGExtenAutoMin.Text = "Auto-Minimize"
    Me.ChkAGExtenAutoMin.UseVisualStyleBackColor = False
    '
    'ButtonAGExtentRect
    '
    Me.ButtonAGExtentRect.AccessibleName = ""
    Me.ButtonAGExtentRect.BackColor = System.Drawing.Color.Transparent
    Me.ButtonAGExtentRect.Cursor = System.Windows.Forms.Cursors.Default
    Me.ButtonAGExtentRect.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ButtonAGExtentRect.ForeColor = System.Drawing.SystemColors.ControlText
    Me.ButtonAGExtentRect.Image = CType(resources.GetObject("ButtonAGExtentRect.Image"), System.Drawing.Image)
    Me.ButtonAGExtentRect.Location = New System.Drawing.Point(330, 59)
    Me.ButtonAGExtentRect.Name = "ButtonAGExtentRect"
    Me.ButtonAGExtentRect.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ButtonAGExtentRect.Size = New System.Drawing.Size(22, 22)
    Me.ButtonAGExtentRect.TabIndex = 84
    Me.ButtonAGExtentRect.UseVisualStyleBackColor = False
    '
    'ButtonAGExtentPreview
    '
    Me.ButtonAGExtentPreview.BackColor = System.Drawing.Color.Transparent
    Me.ButtonAGExtentPreview.Cursor = System.Windows.Forms.Cursors.Default
    Me.ButtonAGExtentPreview.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ButtonAGExtentPreview.ForeColor = System.Drawing.SystemColors.ControlText
    Me.ButtonAGExtentPreview.Image = CType(resources.GetObject("ButtonAGExtentPreview.Image"), System.Drawing.Image)
    Me.ButtonAGExtentPreview.Location = New System.Drawing.Point(422, 135)
    Me.ButtonAGExtentPreview.Name = "ButtonAGExtentPreview"
    Me.ButtonAGExtentPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ButtonAGExtentPreview.Size = New System.Drawing.Size(22, 22)
    Me.ButtonAGExtentPreview.TabIndex = 83
    Me.ButtonAGExtentPreview.UseVisualStyleBackColor = False
    '
    'ButtonAGFullExtent
    '
    Me.ButtonAGFullExtent.BackColor = System.Drawing.Color.Transparent
    Me.ButtonAGFullExtent.Cursor = System.Windows.Forms.Cursors.Default
    Me.ButtonAGFullExtent.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ButtonAGFullExtent.ForeColor = System.Drawing.SystemColors.ControlText
    Me.ButtonAGFullExtent.Location = New System.Drawing.Point(330, 7)
    Me.ButtonAGFullExtent.Name = "ButtonAGFullExtent"
    Me.ButtonAGFullExtent.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ButtonAGFullExtent.Size = New System.Drawing.Size(87, 22)
    Me.ButtonAGFullExtent.TabIndex = 80
    Me.ButtonAGFullExtent.Text = "Full Extent"
    Me.ButtonAGFullExtent.UseVisualStyleBackColor = False
    '
    'ButtonAGCurrentExtent
    '
    Me.ButtonAGCurrentExtent.BackColor = System.Drawing.Color.Transparent
    Me.ButtonAGCurrentExtent.Cursor = System.Windows.Forms.Cursors.Default
    Me.ButtonAGCurrentExtent.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ButtonAGCurrentExtent.ForeColor = System.Drawing.SystemColors.ControlText
    Me.ButtonAGCurrentExtent.Location = New System.Drawing.Point(330, 33)
    Me.ButtonAGCurrentExtent.Name = "ButtonAGCurrentExtent"
    Me.ButtonAGCurrentExtent.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ButtonAGCurrentExtent.Size = New System.Drawing.Size(87, 22)
    Me.ButtonAGCurrentExtent.TabIndex = 82
    Me.ButtonAGCurrentExtent.Text = "Current Extent"
    Me.ButtonAGCurrentExtent.UseVisualStyleBackColor = False
    '
    'Label18
    '
    Me.Label18.BackColor = System.Drawing.Color.Transparent
    Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label18.Location = New System.Drawing.Point(20, 86)
    Me.Label18.Name = "Label18"
    Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label18.Size = New System.Drawing.Size(71, 17)
    Me.Label18.TabIndex = 74
    Me.Label18.Text = "Lower Left"
    '
    'Label19
    '
    Me.Label19.BackColor = System.Drawing.Color.Transparent
    Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label19.Location = New System.Drawing.Point(94, 25)
    Me.Label19.Name = "Label19"
    Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label19.Size = New System.Drawing.Size(124, 17)
    Me.Label19.TabIndex = 75
    Me.Label19.Text = "Upper Right"
    '
    'Label21
    '
    Me.Label21.BackColor = System.Drawing.Color.Transparent
    Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label21.Location = New System.Drawing.Point(21, 103)
    Me.Label21.Name = "Label21"
    Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label21.Size = New System.Drawing.Size(18, 17)
    Me.Label21.TabIndex = 76
    Me.Label21.Text = "X:"
    Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'Label22
    '
    Me.Label22.BackColor = System.Drawing.Color.Transparent
    Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label22.Location = New System.Drawing.Point(21, 126)
    Me.Label22.Name = "Label22"
    Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label22.Size = New System.Drawing.Size(18, 17)
    Me.Label22.TabIndex = 77
    Me.Label22.Text = "Y:"
    Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'Label23
    '
    Me.Label23.BackColor = System.Drawing.Color.Transparent
    Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label23.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label23.Location = New System.Drawing.Point(94, 42)
    Me.Label23.Name = "Label23"
    Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label23.Size = New System.Drawing.Size(18, 17)
    Me.Label23.TabIndex = 78
    Me.Label23.Text = "X:"
    Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'Label24
    '
    Me.Label24.BackColor = System.Drawing.Color.Transparent
    Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label24.Location = New System.Drawing.Point(95, 66)
    Me.Label24.Name = "Label24"
    Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label24.Size = New System.Drawing.Size(18, 17)
    Me.Label24.TabIndex = 79
    Me.Label24.Text = "Y:"
    Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'PictureBox2
    '
    Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
    Me.PictureBox2.Location = New System.Drawing.Point(423, 6)
    Me.PictureBox2.Name = "PictureBox2"
    Me.PictureBox2.Size = New System.Drawing.Size(140, 124)
    Me.PictureBox2.TabIndex = 3
    Me.PictureBox2.TabStop = False
    '
    'Label14
    '
    Me.Label14.Location = New System.Drawing.Point(3, 3)
    Me.Label14.Name = "Label14"
    Me.Label14.Size = New System.Drawing.Size(372, 20)
    Me.Label14.TabIndex = 2
    Me.Label14.Text = "The Grid extent determines the area for the grid."
    '
    'PictureBox9
    '
    Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
    Me.PictureBox9.Location = New System.Drawing.Point(25, 25)
    Me.PictureBox9.Name = "PictureBox9"
    Me.PictureBox9.Size = New System.Drawing.Size(66, 57)
    Me.PictureBox9.TabIndex = 87
    Me.PictureBox9.TabStop = False
    '
    'TabPage4
    '
    Me.TabPage4.Controls.Add(Me.txtAGSizeRows)
    Me.TabPage4.Controls.Add(Me.txtAGSizeColumns)
    Me.TabPage4.Controls.Add(Me.Label31)
    Me.TabPage4.Controls.Add(Me.Label32)
    Me.TabPage4.Controls.Add(Me.lblAGPageUnitsDesciption)
    Me.TabPage4.Controls.Add(Me.ButtonAGMapUnitsGridSize)
    Me.TabPage4.Controls.Add(Me.txtAGMapUnitsWidth)
    Me.TabPage4.Controls.Add(Me.txtAGMapUnitsHeight)
    Me.TabPage4.Controls.Add(Me.txtAGPageUnitsScale)
    Me.TabPage4.Controls.Add(Me.txtAGPageUnitsWidth)
    Me.TabPage4.Controls.Add(Me.txtAGPageUnitsHeight)
    Me.TabPage4.Controls.Add(Me.OptAGSizeAutomatic)
    Me.TabPage4.Controls.Add(Me.OptAGSizeMapUnits)
    Me.TabPage4.Controls.Add(Me.OptAGSizePageUnits)
    Me.TabPage4.Controls.Add(Me.ChkAGSizeAutoMin)
    Me.TabPage4.Controls.Add(Me.ButtonAGSizePreview)
    Me.TabPage4.Controls.Add(Me.Label28)
    Me.TabPage4.Controls.Add(Me.Label29)
    Me.TabPage4.Controls.Add(Me.lblAGMapUnits)
    Me.TabPage4.Controls.Add(Me.Label26)
    Me.TabPage4.Controls.Add(Me.Label27)
    Me.TabPage4.Controls.Add(Me.lblAGPageUnits)
    Me.TabPage4.Controls.Add(Me.lblAGPageUnitsScale)
    Me.TabPage4.Controls.Add(Me.lblAGPageUnitsWidth)
    Me.TabPage4.Controls.Add(Me.lblAGPageUnitsHeight)
    Me.TabPage4.Controls.Add(Me.PictureBox4)
    Me.TabPage4.Controls.Add(Me.Label16)
    Me.TabPage4.Location = New System.Drawing.Point(4, 22)
    Me.TabPage4.Name = "TabPage4"
    Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage4.Size = New System.Drawing.Size(224, 63)
    Me.TabPage4.TabIndex = 3
    Me.TabPage4.Text = "Grid Size"
    Me.TabPage4.UseVisualStyleBackColor = True
    '
    'txtAGSizeRows
    '
    Me.txtAGSizeRows.AcceptsReturn = True
    Me.txtAGSizeRows.BackColor = System.Drawing.SystemColors.Window
    Me.txtAGSizeRows.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtAGSizeRows.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtAGSizeRows.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtAGSizeRows.Location = New System.Drawing.Point(102, 40)
    Me.txtAGSizeRows.MaxLength = 0
    Me.txtAGSizeRows.Name = "txtAGSizeRows"
    Me.txtAGSizeRows.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtAGSizeRows.Size = New System.Drawing.Size(80, 20)
    Me.txtAGSizeRows.TabIndex = 36
    Me.txtAGSizeRows.Text = "0"
    Me.txtAGSizeRows.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'txtAGSizeColumns
    '
    Me.txtAGSizeColumns.AcceptsReturn = True
    Me.txtAGSizeColumns.BackColor = System.Drawing.SystemColors.Window
    Me.txtAGSizeColumns.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtAGSizeColumns.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtAGSizeColumns.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtAGSizeColumns.Location = New System.Drawing.Point(237, 40)
    Me.txtAGSizeColumns.MaxLength = 0
    Me.txtAGSizeColumns.Name = "txtAGSizeColumns"
    Me.txtAGSizeColumns.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtAGSizeColumns.Size = New System.Drawing.Size(79, 20)
    Me.txtAGSizeColumns.TabIndex = 35
    Me.txtAGSizeColumns.Text = "0"
    Me.txtAGSizeColumns.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'Label31
    '
    Me.Label31.AutoSize = True
    Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label31.Location = New System.Drawing.Point(97, 124)
    Me.Label31.Name = "Label31"
    Me.Label31.Size = New System.Drawing.Size(174, 13)
    Me.Label31.TabIndex = 40
    Me.Label31.Text = "- size grid cells using map distances"
    '
    'Label32
    '
    Me.Label32.AutoSize = True
    Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label32.Location = New System.Drawing.Point(101, 23)
    Me.Label32.Name = "Label32"
    Me.Label32.Size = New System.Drawing.Size(139, 13)
    Me.Label32.TabIndex = 41
    Me.Label32.Text = "- size grid cells automatically"
    '
    'lblAGPageUnitsDesciption
    '
    Me.lblAGPageUnitsDesciption.AutoSize = True
    Me.lblAGPageUnitsDesciption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblAGPageUnitsDesciption.Location = New System.Drawing.Point(104, 63)
    Me.lblAGPageUnitsDesciption.Name = "lblAGPageUnitsDesciption"
    Me.lblAGPageUnitsDesciption.Size = New System.Drawing.Size(188, 13)
    Me.lblAGPageUnitsDesciption.TabIndex = 39
    Me.lblAGPageUnitsDesciption.Text = "- size grid cells using paper dimensions"
    '
    'ButtonAGMapUnitsGridSize
    '
    Me.ButtonAGMapUnitsGridSize.BackColor = System.Drawing.Color.Transparent
    Me.ButtonAGMapUnitsGridSize.Cursor = System.Windows.Forms.Cursors.Default
    Me.ButtonAGMapUnitsGridSize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ButtonAGMapUnitsGridSize.ForeColor = System.Drawing.SystemColors.ControlText
    Me.ButtonAGMapUnitsGridSize.Image = CType(resources.GetObject("ButtonAGMapUnitsGridSize.Image"), System.Drawing.Image)
    Me.ButtonAGMapUnitsGridSize.Location = New System.Drawing.Point(319, 141)
    Me.ButtonAGMapUnitsGridSize.Name = "ButtonAGMapUnitsGridSize"
    Me.ButtonAGMapUnitsGridSize.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ButtonAGMapUnitsGridSize.Size = New System.Drawing.Size(22, 22)
    Me.ButtonAGMapUnitsGridSize.TabIndex = 85
    Me.ButtonAGMapUnitsGridSize.UseVisualStyleBackColor = False
    '
    'txtAGMapUnitsWidth
    '
    Me.txtAGMapUnitsWidth.AcceptsReturn = True
    Me.txtAGMapUnitsWidth.BackColor = System.Drawing.SystemColors.Window
    Me.txtAGMapUnitsWidth.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtAGMapUnitsWidth.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtAGMapUnitsWidth.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtAGMapUnitsWidth.Location = New System.Drawing.Point(102, 141)
    Me.txtAGMapUnitsWidth.MaxLength = 0
    Me.txtAGMapUnitsWidth.Name = "txtAGMapUnitsWidth"
    Me.txtAGMapUnitsWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtAGMapUnitsWidth.Size = New System.Drawing.Size(80, 20)
    Me.txtAGMapUnitsWidth.TabIndex = 29
    Me.txtAGMapUnitsWidth.Text = "0"
    Me.txtAGMapUnitsWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'txtAGMapUnitsHeight
    '
    Me.txtAGMapUnitsHeight.AcceptsReturn = True
    Me.txtAGMapUnitsHeight.BackColor = System.Drawing.SystemColors.Window
    Me.txtAGMapUnitsHeight.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtAGMapUnitsHeight.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtAGMapUnitsHeight.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtAGMapUnitsHeight.Location = New System.Drawing.Point(237, 141)
    Me.txtAGMapUnitsHeight.MaxLength = 0
    Me.txtAGMapUnitsHeight.Name = "txtAGMapUnitsHeight"
    Me.txtAGMapUnitsHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtAGMapUnitsHeight.Size = New System.Drawing.Size(79, 20)
    Me.txtAGMapUnitsHeight.TabIndex = 28
    Me.txtAGMapUnitsHeight.Text = "0"
    Me.txtAGMapUnitsHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'txtAGPageUnitsScale
    '
    Me.txtAGPageUnitsScale.AcceptsReturn = True
    Me.txtAGPageUnitsScale.BackColor = System.Drawing.SystemColors.Window
    Me.txtAGPageUnitsScale.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtAGPageUnitsScale.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtAGPageUnitsScale.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtAGPageUnitsScale.Location = New System.Drawing.Point(237, 104)
    Me.txtAGPageUnitsScale.MaxLength = 0
    Me.txtAGPageUnitsScale.Name = "txtAGPageUnitsScale"
    Me.txtAGPageUnitsScale.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtAGPageUnitsScale.Size = New System.Drawing.Size(80, 20)
    Me.txtAGPageUnitsScale.TabIndex = 23
    Me.txtAGPageUnitsScale.Text = "0"
    Me.txtAGPageUnitsScale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'txtAGPageUnitsWidth
    '
    Me.txtAGPageUnitsWidth.AcceptsReturn = True
    Me.txtAGPageUnitsWidth.BackColor = System.Drawing.SystemColors.Window
    Me.txtAGPageUnitsWidth.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtAGPageUnitsWidth.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtAGPageUnitsWidth.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtAGPageUnitsWidth.Location = New System.Drawing.Point(102, 80)
    Me.txtAGPageUnitsWidth.MaxLength = 0
    Me.txtAGPageUnitsWidth.Name = "txtAGPageUnitsWidth"
    Me.txtAGPageUnitsWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtAGPageUnitsWidth.Size = New System.Drawing.Size(80, 20)
    Me.txtAGPageUnitsWidth.TabIndex = 21
    Me.txtAGPageUnitsWidth.Text = "0"
    Me.txtAGPageUnitsWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'txtAGPageUnitsHeight
    '
    Me.txtAGPageUnitsHeight.AcceptsReturn = True
    Me.txtAGPageUnitsHeight.BackColor = System.Drawing.SystemColors.Window
    Me.txtAGPageUnitsHeight.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtAGPageUnitsHeight.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtAGPageUnitsHeight.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtAGPageUnitsHeight.Location = New System.Drawing.Point(237, 80)
    Me.txtAGPageUnitsHeight.MaxLength = 0
    Me.txtAGPageUnitsHeight.Name = "txtAGPageUnitsHeight"
    Me.txtAGPageUnitsHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtAGPageUnitsHeight.Size = New System.Drawing.Size(79, 20)
    Me.txtAGPageUnitsHeight.TabIndex = 20
    Me.txtAGPageUnitsHeight.Text = "0"
    Me.txtAGPageUnitsHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'OptAGSizeAutomatic
    '
    Me.OptAGSizeAutomatic.BackColor = System.Drawing.Color.Transparent
    Me.OptAGSizeAutomatic.Cursor = System.Windows.Forms.Cursors.Default
    Me.OptAGSizeAutomatic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.OptAGSizeAutomatic.ForeColor = System.Drawing.SystemColors.ControlText
    Me.OptAGSizeAutomatic.Location = New System.Drawing.Point(24, 21)
    Me.OptAGSizeAutomatic.Name = "OptAGSizeAutomatic"
    Me.OptAGSizeAutomatic.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.OptAGSizeAutomatic.Size = New System.Drawing.Size(81, 17)
    Me.OptAGSizeAutomatic.TabIndex = 34
    Me.OptAGSizeAutomatic.TabStop = True
    Me.OptAGSizeAutomatic.Text = "Automatic"
    Me.OptAGSizeAutomatic.UseVisualStyleBackColor = False
    '
    'OptAGSizeMapUnits
    '
    Me.OptAGSizeMapUnits.BackColor = System.Drawing.Color.Transparent
    Me.OptAGSizeMapUnits.Cursor = System.Windows.Forms.Cursors.Default
    Me.OptAGSizeMapUnits.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.OptAGSizeMapUnits.ForeColor = System.Drawing.SystemColors.ControlText
    Me.OptAGSizeMapUnits.Location = New System.Drawing.Point(24, 120)
    Me.OptAGSizeMapUnits.Name = "OptAGSizeMapUnits"
    Me.OptAGSizeMapUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.OptAGSizeMapUnits.Size = New System.Drawing.Size(81, 17)
    Me.OptAGSizeMapUnits.TabIndex = 30
    Me.OptAGSizeMapUnits.TabStop = True
    Me.OptAGSizeMapUnits.Text = "Map Units"
    Me.OptAGSizeMapUnits.UseVisualStyleBackColor = False
    '
    'OptAGSizePageUnits
    '
    Me.OptAGSizePageUnits.BackColor = System.Drawing.Color.Transparent
    Me.OptAGSizePageUnits.Cursor = System.Windows.Forms.Cursors.Default
    Me.OptAGSizePageUnits.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.OptAGSizePageUnits.ForeColor = System.Drawing.SystemColors.ControlText
    Me.OptAGSizePageUnits.Location = New System.Drawing.Point(24, 62)
    Me.OptAGSizePageUnits.Name = "OptAGSizePageUnits"
    Me.OptAGSizePageUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.OptAGSizePageUnits.Size = New System.Drawing.Size(83, 17)
    Me.OptAGSizePageUnits.TabIndex = 22
    Me.OptAGSizePageUnits.TabStop = True
    Me.OptAGSizePageUnits.Text = "Page Units"
    Me.OptAGSizePageUnits.UseVisualStyleBackColor = False
    '
    'ChkAGSizeAutoMin
    '
    Me.ChkAGSizeAutoMin.BackColor = System.Drawing.Color.Transparent
    Me.ChkAGSizeAutoMin.Cursor = System.Windows.Forms.Cursors.Default
    Me.ChkAGSizeAutoMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ChkAGSizeAutoMin.ForeColor = System.Drawing.SystemColors.ControlText
    Me.ChkAGSizeAutoMin.Location = New System.Drawing.Point(448, 134)
    Me.ChkAGSizeAutoMin.Name = "ChkAGSizeAutoMin"
    Me.ChkAGSizeAutoMin.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ChkAGSizeAutoMin.Size = New System.Drawing.Size(116, 25)
    Me.ChkAGSizeAutoMin.TabIndex = 86
    Me.ChkAGSizeAutoMin.Text = "Auto-Minimize"
    Me.ChkAGSizeAutoMin.UseVisualStyleBackColor = False
    '
    'ButtonAGSizePreview
    '
    Me.ButtonAGSizePreview.BackColor = System.Drawing.Color.Transparent
    Me.ButtonAGSizePreview.Cursor = System.Windows.Forms.Cursors.Default
    Me.ButtonAGSizePreview.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ButtonAGSizePreview.ForeColor = System.Drawing.SystemColors.ControlText
    Me.ButtonAGSizePreview.Image = CType(resources.GetObject("ButtonAGSizePreview.Image"), System.Drawing.Image)
    Me.ButtonAGSizePreview.Location = New System.Drawing.Point(422, 135)
    Me.ButtonAGSizePreview.Name = "ButtonAGSizePreview"
    Me.ButtonAGSizePreview.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ButtonAGSizePreview.Size = New System.Drawing.Size(22, 22)
    Me.ButtonAGSizePreview.TabIndex = 84
    Me.ButtonAGSizePreview.UseVisualStyleBackColor = False
    '
    'Label28
    '
    Me.Label28.BackColor = System.Drawing.Color.Transparent
    Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label28.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label28.Location = New System.Drawing.Point(54, 42)
    Me.Label28.Name = "Label28"
    Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label28.Size = New System.Drawing.Size(49, 17)
    Me.Label28.TabIndex = 38
    Me.Label28.Text = "Rows :"
    Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'Label29
    '
    Me.Label29.BackColor = System.Drawing.Color.Transparent
    Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label29.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label29.Location = New System.Drawing.Point(183, 42)
    Me.Label29.Name = "Label29"
    Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label29.Size = New System.Drawing.Size(57, 17)
    Me.Label29.TabIndex = 37
    Me.Label29.Text = "Columns :"
    Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblAGMapUnits
    '
    Me.lblAGMapUnits.BackColor = System.Drawing.Color.Transparent
    Me.lblAGMapUnits.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblAGMapUnits.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblAGMapUnits.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblAGMapUnits.Location = New System.Drawing.Point(347, 143)
    Me.lblAGMapUnits.Name = "lblAGMapUnits"
    Me.lblAGMapUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblAGMapUnits.Size = New System.Drawing.Size(65, 35)
    Me.lblAGMapUnits.TabIndex = 33
    Me.lblAGMapUnits.Text = "esriUnits"
    '
    'Label26
    '
    Me.Label26.BackColor = System.Drawing.Color.Transparent
    Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label26.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label26.Location = New System.Drawing.Point(53, 143)
    Me.Label26.Name = "Label26"
    Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label26.Size = New System.Drawing.Size(49, 17)
    Me.Label26.TabIndex = 32
    Me.Label26.Text = "Width :"
    Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'Label27
    '
    Me.Label27.BackColor = System.Drawing.Color.Transparent
    Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label27.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label27.Location = New System.Drawing.Point(194, 143)
    Me.Label27.Name = "Label27"
    Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label27.Size = New System.Drawing.Size(44, 17)
    Me.Label27.TabIndex = 31
    Me.Label27.Text = "Height :"
    Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblAGPageUnits
    '
    Me.lblAGPageUnits.BackColor = System.Drawing.Color.Transparent
    Me.lblAGPageUnits.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblAGPageUnits.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblAGPageUnits.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblAGPageUnits.Location = New System.Drawing.Point(320, 83)
    Me.lblAGPageUnits.Name = "lblAGPageUnits"
    Me.lblAGPageUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblAGPageUnits.Size = New System.Drawing.Size(71, 17)
    Me.lblAGPageUnits.TabIndex = 27
    Me.lblAGPageUnits.Text = "esriUnits"
    '
    'lblAGPageUnitsScale
    '
    Me.lblAGPageUnitsScale.BackColor = System.Drawing.Color.Transparent
    Me.lblAGPageUnitsScale.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblAGPageUnitsScale.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblAGPageUnitsScale.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblAGPageUnitsScale.Location = New System.Drawing.Point(127, 104)
    Me.lblAGPageUnitsScale.Name = "lblAGPageUnitsScale"
    Me.lblAGPageUnitsScale.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblAGPageUnitsScale.Size = New System.Drawing.Size(111, 17)
    Me.lblAGPageUnitsScale.TabIndex = 26
    Me.lblAGPageUnitsScale.Text = "At a Scale of  1 :"
    Me.lblAGPageUnitsScale.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblAGPageUnitsWidth
    '
    Me.lblAGPageUnitsWidth.BackColor = System.Drawing.Color.Transparent
    Me.lblAGPageUnitsWidth.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblAGPageUnitsWidth.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblAGPageUnitsWidth.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblAGPageUnitsWidth.Location = New System.Drawing.Point(58, 84)
    Me.lblAGPageUnitsWidth.Name = "lblAGPageUnitsWidth"
    Me.lblAGPageUnitsWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblAGPageUnitsWidth.Size = New System.Drawing.Size(44, 17)
    Me.lblAGPageUnitsWidth.TabIndex = 25
    Me.lblAGPageUnitsWidth.Text = "Width :"
    Me.lblAGPageUnitsWidth.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblAGPageUnitsHeight
    '
    Me.lblAGPageUnitsHeight.BackColor = System.Drawing.Color.Transparent
    Me.lblAGPageUnitsHeight.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblAGPageUnitsHeight.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblAGPageUnitsHeight.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblAGPageUnitsHeight.Location = New System.Drawing.Point(196, 84)
    Me.lblAGPageUnitsHeight.Name = "lblAGPageUnitsHeight"
    Me.lblAGPageUnitsHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblAGPageUnitsHeight.Size = New System.Drawing.Size(43, 17)
    Me.lblAGPageUnitsHeight.TabIndex = 24
    Me.lblAGPageUnitsHeight.Text = "Height :"
    Me.lblAGPageUnitsHeight.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'PictureBox4
    '
    Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
    Me.PictureBox4.Location = New System.Drawing.Point(423, 6)
    Me.PictureBox4.Name = "PictureBox4"
    Me.PictureBox4.Size = New System.Drawing.Size(140, 124)
    Me.PictureBox4.TabIndex = 3
    Me.PictureBox4.TabStop = False
    '
    'Label16
    '
    Me.Label16.Location = New System.Drawing.Point(3, 3)
    Me.Label16.Name = "Label16"
    Me.Label16.Size = New System.Drawing.Size(296, 22)
    Me.Label16.TabIndex = 2
    Me.Label16.Text = "The grid size determines the dimensions of each grid cell."
    '
    'TabPage5
    '
    Me.TabPage5.Controls.Add(Me.optAGPageOrderUp)
    Me.TabPage5.Controls.Add(Me.optAGPageOrderAcross)
    Me.TabPage5.Controls.Add(Me.cmbAGPageOrder)
    Me.TabPage5.Controls.Add(Me.PictureBox5)
    Me.TabPage5.Controls.Add(Me.Label17)
    Me.TabPage5.Location = New System.Drawing.Point(4, 22)
    Me.TabPage5.Name = "TabPage5"
    Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage5.Size = New System.Drawing.Size(224, 63)
    Me.TabPage5.TabIndex = 4
    Me.TabPage5.Text = "Grid Order"
    Me.TabPage5.UseVisualStyleBackColor = True
    '
    'optAGPageOrderUp
    '
    Me.optAGPageOrderUp.BackColor = System.Drawing.Color.Transparent
    Me.optAGPageOrderUp.Cursor = System.Windows.Forms.Cursors.Default
    Me.optAGPageOrderUp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.optAGPageOrderUp.ForeColor = System.Drawing.SystemColors.ControlText
    Me.optAGPageOrderUp.Location = New System.Drawing.Point(33, 87)
    Me.optAGPageOrderUp.Name = "optAGPageOrderUp"
    Me.optAGPageOrderUp.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.optAGPageOrderUp.Size = New System.Drawing.Size(240, 17)
    Me.optAGPageOrderUp.TabIndex = 66
    Me.optAGPageOrderUp.TabStop = True
    Me.optAGPageOrderUp.Text = "Move up or down first and then across"
    Me.optAGPageOrderUp.UseVisualStyleBackColor = False
    '
    'optAGPageOrderAcross
    '
    Me.optAGPageOrderAcross.BackColor = System.Drawing.Color.Transparent
    Me.optAGPageOrderAcross.Cursor = System.Windows.Forms.Cursors.Default
    Me.optAGPageOrderAcross.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.optAGPageOrderAcross.ForeColor = System.Drawing.SystemColors.ControlText
    Me.optAGPageOrderAcross.Location = New System.Drawing.Point(33, 63)
    Me.optAGPageOrderAcross.Name = "optAGPageOrderAcross"
    Me.optAGPageOrderAcross.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.optAGPageOrderAcross.Size = New System.Drawing.Size(240, 17)
    Me.optAGPageOrderAcross.TabIndex = 65
    Me.optAGPageOrderAcross.TabStop = True
    Me.optAGPageOrderAcross.Text = "Move across first and then up or down"
    Me.optAGPageOrderAcross.UseVisualStyleBackColor = False
    '
    'cmbAGPageOrder
    '
    Me.cmbAGPageOrder.BackColor = System.Drawing.SystemColors.Window
    Me.cmbAGPageOrder.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmbAGPageOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbAGPageOrder.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmbAGPageOrder.ForeColor = System.Drawing.SystemColors.WindowText
    Me.cmbAGPageOrder.Location = New System.Drawing.Point(23, 35)
    Me.cmbAGPageOrder.Name = "cmbAGPageOrder"
    Me.cmbAGPageOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmbAGPageOrder.Size = New System.Drawing.Size(248, 22)
    Me.cmbAGPageOrder.TabIndex = 64
    '
    'PictureBox5
    '
    Me.PictureBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
    Me.PictureBox5.Location = New System.Drawing.Point(423, 6)
    Me.PictureBox5.Name = "PictureBox5"
    Me.PictureBox5.Size = New System.Drawing.Size(140, 124)
    Me.PictureBox5.TabIndex = 3
    Me.PictureBox5.TabStop = False
    '
    'Label17
    '
    Me.Label17.Location = New System.Drawing.Point(3, 3)
    Me.Label17.Name = "Label17"
    Me.Label17.Size = New System.Drawing.Size(444, 22)
    Me.Label17.TabIndex = 2
    Me.Label17.Text = "The grid order determines the order by which the cells are added to the Grid List." & _
        ""
    '
    'TabPage3
    '
    Me.TabPage3.Controls.Add(Me.lstAGRequiredDataLayers)
    Me.TabPage3.Controls.Add(Me.chkAGRemoveEmpties)
    Me.TabPage3.Controls.Add(Me.PictureBox3)
    Me.TabPage3.Controls.Add(Me.Label15)
    Me.TabPage3.Location = New System.Drawing.Point(4, 22)
    Me.TabPage3.Name = "TabPage3"
    Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage3.Size = New System.Drawing.Size(224, 63)
    Me.TabPage3.TabIndex = 2
    Me.TabPage3.Text = "Grid Limits"
    Me.TabPage3.UseVisualStyleBackColor = True
    '
    'lstAGRequiredDataLayers
    '
    Me.lstAGRequiredDataLayers.BackColor = System.Drawing.SystemColors.Window
    Me.lstAGRequiredDataLayers.CheckOnClick = True
    Me.lstAGRequiredDataLayers.Cursor = System.Windows.Forms.Cursors.Default
    Me.lstAGRequiredDataLayers.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lstAGRequiredDataLayers.ForeColor = System.Drawing.SystemColors.WindowText
    Me.lstAGRequiredDataLayers.Location = New System.Drawing.Point(40, 42)
    Me.lstAGRequiredDataLayers.Name = "lstAGRequiredDataLayers"
    Me.lstAGRequiredDataLayers.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lstAGRequiredDataLayers.Size = New System.Drawing.Size(231, 79)
    Me.lstAGRequiredDataLayers.TabIndex = 60
    '
    'chkAGRemoveEmpties
    '
    Me.chkAGRemoveEmpties.BackColor = System.Drawing.Color.Transparent
    Me.chkAGRemoveEmpties.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkAGRemoveEmpties.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkAGRemoveEmpties.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkAGRemoveEmpties.Location = New System.Drawing.Point(24, 24)
    Me.chkAGRemoveEmpties.Name = "chkAGRemoveEmpties"
    Me.chkAGRemoveEmpties.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkAGRemoveEmpties.Size = New System.Drawing.Size(251, 17)
    Me.chkAGRemoveEmpties.TabIndex = 61
    Me.chkAGRemoveEmpties.Text = "Only place grid if it overlaps data from:"
    Me.chkAGRemoveEmpties.UseVisualStyleBackColor = False
    '
    'PictureBox3
    '
    Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
    Me.PictureBox3.Location = New System.Drawing.Point(423, 6)
    Me.PictureBox3.Name = "PictureBox3"
    Me.PictureBox3.Size = New System.Drawing.Size(140, 124)
    Me.PictureBox3.TabIndex = 3
    Me.PictureBox3.TabStop = False
    '
    'Label15
    '
    Me.Label15.Location = New System.Drawing.Point(3, 3)
    Me.Label15.Name = "Label15"
    Me.Label15.Size = New System.Drawing.Size(439, 23)
    Me.Label15.TabIndex = 2
    Me.Label15.Text = "The Grid limit removes cells where there is no underlying data for the selected l" & _
        "ayers."
    '
    'TabPage6
    '
    Me.TabPage6.Controls.Add(Me.txtAGRowColumnSeperator)
    Me.TabPage6.Controls.Add(Me.Label43)
    Me.TabPage6.Controls.Add(Me.txtAGStartingColumnNumber)
    Me.TabPage6.Controls.Add(Me.txtAGStartingRowNumber)
    Me.TabPage6.Controls.Add(Me.Label40)
    Me.TabPage6.Controls.Add(Me.Label39)
    Me.TabPage6.Controls.Add(Me.Label38)
    Me.TabPage6.Controls.Add(Me.Panel6)
    Me.TabPage6.Controls.Add(Me.Panel1)
    Me.TabPage6.Controls.Add(Me.chkAGAddPageNames)
    Me.TabPage6.Controls.Add(Me.PictureBox6)
    Me.TabPage6.Controls.Add(Me.Label37)
    Me.TabPage6.Controls.Add(Me.lblAGExampleID)
    Me.TabPage6.Controls.Add(Me.optAGRowIDTypeNumber)
    Me.TabPage6.Controls.Add(Me.optAGRowIDTypeAlpha)
    Me.TabPage6.Controls.Add(Me.Label33)
    Me.TabPage6.Controls.Add(Me.Label35)
    Me.TabPage6.Controls.Add(Me.Image1)
    Me.TabPage6.Location = New System.Drawing.Point(4, 22)
    Me.TabPage6.Name = "TabPage6"
    Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage6.Size = New System.Drawing.Size(224, 63)
    Me.TabPage6.TabIndex = 5
    Me.TabPage6.Text = "Grid Names"
    Me.TabPage6.UseVisualStyleBackColor = True
    '
    'txtAGRowColumnSeperator
    '
    Me.txtAGRowColumnSeperator.Location = New System.Drawing.Point(367, 87)
    Me.txtAGRowColumnSeperator.Name = "txtAGRowColumnSeperator"
    Me.txtAGRowColumnSeperator.Size = New System.Drawing.Size(36, 20)
    Me.txtAGRowColumnSeperator.TabIndex = 101
    '
    'Label43
    '
    Me.Label43.BackColor = System.Drawing.Color.Transparent
    Me.Label43.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label43.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label43.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label43.Location = New System.Drawing.Point(228, 88)
    Me.Label43.Name = "Label43"
    Me.Label43.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label43.Size = New System.Drawing.Size(149, 17)
    Me.Label43.TabIndex = 102
    Me.Label43.Text = "Row-Column Seperator:"
    '
    'txtAGStartingColumnNumber
    '
    Me.txtAGStartingColumnNumber.Location = New System.Drawing.Point(367, 64)
    Me.txtAGStartingColumnNumber.Name = "txtAGStartingColumnNumber"
    Me.txtAGStartingColumnNumber.Size = New System.Drawing.Size(36, 20)
    Me.txtAGStartingColumnNumber.TabIndex = 100
    '
    'txtAGStartingRowNumber
    '
    Me.txtAGStartingRowNumber.Location = New System.Drawing.Point(261, 64)
    Me.txtAGStartingRowNumber.Name = "txtAGStartingRowNumber"
  End Sub
End Class

Option Strict Off
Option Explicit On

Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.ArcCatalogUI
Imports ESRI.ArcGIS.CatalogUI
Imports ESRI.ArcGIS.Catalog
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.DataSourcesGDB
Imports ESRI.ArcGIS.Display
Imports ESRI.ArcGIS.DataSourcesFile
Imports System.Collections.Generic

Imports ElveVex
Imports FENDEVEXSeriesLayouts
Imports FENDEVEXSeriesText
Imports EvnoLor
Imports FENDEVEXBookLayouts
Imports DormeNia
Imports FENDEVEXMapSeries
Imports FENDEVEXLocator
Imports FENDEVEXKey

Partial Public Class GridWizardWindow
    Inherits System.Windows.Forms.Form
#Region "Form Definition"
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GridWizardWindow))
        '
        'Label92
        '
        Me.Label92.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtEditOriginX
        '
        Me.txtEditOriginX.AcceptsReturn = True
        Me.txtEditOriginX.BackColor = System.Drawing.SystemColors.Window
        Me.txtEditOriginX.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEditOriginX.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEditOriginX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEditOriginX.Location = New System.Drawing.Point(39, 41)
        Me.txtEditOriginX.MaxLength = 0
        Me.txtEditOriginX.Name = "txtEditOriginX"
        Me.txtEditOriginX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEditOriginX.Size = New System.Drawing.Size(95, 20)
        Me.txtEditOriginX.TabIndex = 101
        Me.txtEditOriginX.Text = "0"
        Me.txtEditOriginX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEditOriginY
        '
        Me.txtEditOriginY.AcceptsReturn = True
        Me.txtEditOriginY.BackColor = System.Drawing.SystemColors.Window
        Me.txtEditOriginY.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEditOriginY.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEditOriginY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEditOriginY.Location = New System.Drawing.Point(39, 64)
        Me.txtEditOriginY.MaxLength = 0
        Me.txtEditOriginY.Name = "txtEditOriginY"
        Me.txtEditOriginY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEditOriginY.Size = New System.Drawing.Size(95, 20)
        Me.txtEditOriginY.TabIndex = 102
        Me.txtEditOriginY.Text = "0"
        Me.txtEditOriginY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEditWidth
        '
        Me.txtEditWidth.AcceptsReturn = True
        Me.txtEditWidth.BackColor = System.Drawing.SystemColors.Window
        Me.txtEditWidth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEditWidth.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEditWidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEditWidth.Location = New System.Drawing.Point(183, 43)
        Me.txtEditWidth.MaxLength = 0
        Me.txtEditWidth.Name = "txtEditWidth"
        Me.txtEditWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEditWidth.Size = New System.Drawing.Size(69, 20)
        Me.txtEditWidth.TabIndex = 103
        Me.txtEditWidth.Text = "0"
        Me.txtEditWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEditHeight
        '
        Me.txtEditHeight.AcceptsReturn = True
        Me.txtEditHeight.BackColor = System.Drawing.SystemColors.Window
        Me.txtEditHeight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEditHeight.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEditHeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEditHeight.Location = New System.Drawing.Point(183, 66)
        Me.txtEditHeight.MaxLength = 0
        Me.txtEditHeight.Name = "txtEditHeight"
        Me.txtEditHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEditHeight.Size = New System.Drawing.Size(69, 20)
        Me.txtEditHeight.TabIndex = 104
        Me.txtEditHeight.Text = "0"
        Me.txtEditHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkEditAutoMin
        '
        Me.chkEditAutoMin.BackColor = System.Drawing.Color.Transparent
        Me.chkEditAutoMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEditAutoMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEditAutoMin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEditAutoMin.Location = New System.Drawing.Point(449, 136)
        Me.chkEditAutoMin.Name = "chkEditAutoMin"
        Me.chkEditAutoMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEditAutoMin.Size = New System.Drawing.Size(116, 25)
        Me.chkEditAutoMin.TabIndex = 112
        Me.chkEditAutoMin.Text = "Auto-Minimize"
        Me.chkEditAutoMin.UseVisualStyleBackColor = False
        '
        'ButtonEditExtentRect
        '
        Me.ButtonEditExtentRect.AccessibleName = ""
        Me.ButtonEditExtentRect.BackColor = System.Drawing.Color.Transparent
        Me.ButtonEditExtentRect.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonEditExtentRect.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonEditExtentRect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonEditExtentRect.Image = CType(resources.GetObject("ButtonEditExtentRect.Image"), System.Drawing.Image)
        Me.ButtonEditExtentRect.Location = New System.Drawing.Point(256, 43)
        Me.ButtonEditExtentRect.Name = "ButtonEditExtentRect"
        Me.ButtonEditExtentRect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonEditExtentRect.Size = New System.Drawing.Size(22, 22)
        Me.ButtonEditExtentRect.TabIndex = 111
        Me.ButtonEditExtentRect.UseVisualStyleBackColor = False
        '
        'ButtonEditPreview
        '
        Me.ButtonEditPreview.BackColor = System.Drawing.Color.Transparent
        Me.ButtonEditPreview.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonEditPreview.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonEditPreview.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonEditPreview.Image = CType(resources.GetObject("ButtonEditPreview.Image"), System.Drawing.Image)
        Me.ButtonEditPreview.Location = New System.Drawing.Point(423, 137)
        Me.ButtonEditPreview.Name = "ButtonEditPreview"
        Me.ButtonEditPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonEditPreview.Size = New System.Drawing.Size(22, 22)
        Me.ButtonEditPreview.TabIndex = 110
        Me.ButtonEditPreview.UseVisualStyleBackColor = False
        '
        'Label93
        '
        Me.Label93.BackColor = System.Drawing.Color.Transparent
        Me.Label93.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label93.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label93.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label93.Location = New System.Drawing.Point(21, 24)
        Me.Label93.Name = "Label93"
        Me.Label93.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label93.Size = New System.Drawing.Size(215, 17)
        Me.Label93.TabIndex = 105
        Me.Label93.Text = "Origin (Lower Left Corner) and Size"
        '
        'Label94
        '
        Me.Label94.BackColor = System.Drawing.Color.Transparent
        Me.Label94.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label94.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label94.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label94.Location = New System.Drawing.Point(22, 41)
        Me.Label94.Name = "Label94"
        Me.Label94.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label94.Size = New System.Drawing.Size(18, 17)
        Me.Label94.TabIndex = 106
        Me.Label94.Text = "X:"
        Me.Label94.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label95
        '
        Me.Label95.BackColor = System.Drawing.Color.Transparent
        Me.Label95.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label95.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label95.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label95.Location = New System.Drawing.Point(22, 64)
        Me.Label95.Name = "Label95"
        Me.Label95.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label95.Size = New System.Drawing.Size(18, 17)
        Me.Label95.TabIndex = 107
        Me.Label95.Text = "Y:"
        Me.Label95.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label96
        '
        Me.Label96.BackColor = System.Drawing.Color.Transparent
        Me.Label96.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label96.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label96.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label96.Location = New System.Drawing.Point(144, 43)
        Me.Label96.Name = "Label96"
        Me.Label96.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label96.Size = New System.Drawing.Size(37, 17)
        Me.Label96.TabIndex = 108
        Me.Label96.Text = "Width:"
        Me.Label96.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label97
        '
        Me.Label97.BackColor = System.Drawing.Color.Transparent
        Me.Label97.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label97.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label97.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label97.Location = New System.Drawing.Point(141, 66)
        Me.Label97.Name = "Label97"
        Me.Label97.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label97.Size = New System.Drawing.Size(40, 17)
        Me.Label97.TabIndex = 109
        Me.Label97.Text = "Height:"
        Me.Label97.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PictureBox12
        '
        Me.PictureBox12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox12.Image = CType(resources.GetObject("PictureBox12.Image"), System.Drawing.Image)
        Me.PictureBox12.Location = New System.Drawing.Point(422, 8)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(140, 124)
        Me.PictureBox12.TabIndex = 100
        Me.PictureBox12.TabStop = False
        '
        'PanelGridTool
        '
        Me.PanelGridTool.BackColor = System.Drawing.SystemColors.Control
        Me.PanelGridTool.Controls.Add(Me.ButtonGridToolCancel)
        Me.PanelGridTool.Controls.Add(Me.btnGridToolBack)
        Me.PanelGridTool.Controls.Add(Me.btnGridToolNext)
        Me.PanelGridTool.Controls.Add(Me.btnGridToolFinish)
        Me.PanelGridTool.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelGridTool.Location = New System.Drawing.Point(0, 205)
        Me.PanelGridTool.Name = "PanelGridTool"
        Me.PanelGridTool.Size = New System.Drawing.Size(577, 36)
        Me.PanelGridTool.TabIndex = 0
        '
        'ButtonGridToolCancel
        '
        Me.ButtonGridToolCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonGridToolCancel.BackColor = System.Drawing.Color.Transparent
        Me.ButtonGridToolCancel.Location = New System.Drawing.Point(521, 6)
        Me.ButtonGridToolCancel.Name = "ButtonGridToolCancel"
        Me.ButtonGridToolCancel.Size = New System.Drawing.Size(50, 22)
        Me.ButtonGridToolCancel.TabIndex = 19
        Me.ButtonGridToolCancel.Text = "Cancel"
        Me.ButtonGridToolCancel.UseVisualStyleBackColor = False
        '
        'btnGridToolBack
        '
        Me.btnGridToolBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGridToolBack.BackColor = System.Drawing.Color.Transparent
        Me.btnGridToolBack.Location = New System.Drawing.Point(308, 6)
        Me.btnGridToolBack.Name = "btnGridToolBack"
        Me.btnGridToolBack.Size = New System.Drawing.Size(50, 22)
        Me.btnGridToolBack.TabIndex = 17
        Me.btnGridToolBack.Text = "< Back"
        Me.btnGridToolBack.UseVisualStyleBackColor = False
        '
        'btnGridToolNext
        '
        Me.btnGridToolNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGridToolNext.BackColor = System.Drawing.Color.Transparent
        Me.btnGridToolNext.Location = New System.Drawing.Point(361, 6)
        Me.btnGridToolNext.Name = "btnGridToolNext"
        Me.btnGridToolNext.Size = New System.Drawing.Size(50, 22)
        Me.btnGridToolNext.TabIndex = 15
        Me.btnGridToolNext.Text = "Next >"
        Me.btnGridToolNext.UseVisualStyleBackColor = False
        '
        'btnGridToolFinish
        '
        Me.btnGridToolFinish.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGridToolFinish.BackColor = System.Drawing.Color.Transparent
        Me.btnGridToolFinish.Location = New System.Drawing.Point(423, 6)
        Me.btnGridToolFinish.Name = "btnGridToolFinish"
        Me.btnGridToolFinish.Size = New System.Drawing.Size(94, 22)
        Me.btnGridToolFinish.TabIndex = 14
        Me.btnGridToolFinish.Text = "Add To Grid List"
        Me.btnGridToolFinish.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'GridWizardWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(581, 641)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.PanelOutput)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "GridWizardWindow"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Grid Wizard"
        Me.PanelOutput.ResumeLayout(False)
        Me.PanelDestination.ResumeLayout(False)
        Me.PanelDestination.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.DataGridViewGridList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelGridOrder.ResumeLayout(False)
        Me.PanelGridTools.ResumeLayout(False)
        Me.PanelGridTools.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAreaGrid.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMoveGridTool.ResumeLayout(False)
        Me.PanelMoveGridTool.PerformLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLayerGridTool.ResumeLayout(False)
        Me.PanelLayerGridTool.PerformLayout()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlLinearGrid.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        CType(Me.DataGridViewLGPointList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage12.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlSplitGridTool.ResumeLayout(False)
        Me.TabPage14.ResumeLayout(False)
        Me.TabPage14.PerformLayout()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage16.ResumeLayout(False)
        Me.TabPage16.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMergeGridTool.ResumeLayout(False)
        Me.PanelMergeGridTool.PerformLayout()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelManualGridTool.ResumeLayout(False)
        Me.PanelManualGridTool.PerformLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelEditGridTool.ResumeLayout(False)
        Me.PanelEditGridTool.PerformLayout()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelGridTool.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddIndexingField
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents optTypeGrid As System.Windows.Forms.RadioButton
	Public WithEvents optTypePageAndGrid As System.Windows.Forms.RadioButton
	Public WithEvents optTypePage As System.Windows.Forms.RadioButton
	Public WithEvents optTypePolygonLayer As System.Windows.Forms.RadioButton
	Public WithEvents optTypeLayer As System.Windows.Forms.RadioButton
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents txtFieldName As System.Windows.Forms.TextBox
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddIndexingField))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.optTypeGrid = New System.Windows.Forms.RadioButton
		Me.optTypePageAndGrid = New System.Windows.Forms.RadioButton
		Me.optTypePage = New System.Windows.Forms.RadioButton
		Me.optTypePolygonLayer = New System.Windows.Forms.RadioButton
		Me.optTypeLayer = New System.Windows.Forms.RadioButton
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.txtFieldName = New System.Windows.Forms.TextBox
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.optTypeGrid.BackColor = System.Drawing.Color.Transparent
		Me.optTypeGrid.Cursor = System.Windows.Forms.Cursors.Default
		Me.optTypeGrid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optTypeGrid.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optTypeGrid.Location = New System.Drawing.Point(32, 208)
		Me.optTypeGrid.Name = "optTypeGrid"
		Me.optTypeGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optTypeGrid.Size = New System.Drawing.Size(473, 17)
		Me.optTypeGrid.TabIndex = 8
		Me.optTypeGrid.TabStop = True
		Me.optTypeGrid.Text = "This column will be populated with the reference grid ID (A1, A2, B1, etc)"
		Me.optTypeGrid.UseVisualStyleBackColor = False
		Me.optTypePageAndGrid.BackColor = System.Drawing.Color.Transparent
		Me.optTypePageAndGrid.Cursor = System.Windows.Forms.Cursors.Default
		Me.optTypePageAndGrid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optTypePageAndGrid.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optTypePageAndGrid.Location = New System.Drawing.Point(32, 232)
		Me.optTypePageAndGrid.Name = "optTypePageAndGrid"
		Me.optTypePageAndGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optTypePageAndGrid.Size = New System.Drawing.Size(497, 17)
		Me.optTypePageAndGrid.TabIndex = 7
		Me.optTypePageAndGrid.TabStop = True
		Me.optTypePageAndGrid.Text = "This column will be populated with both the page number and reference grid ID"
		Me.optTypePageAndGrid.UseVisualStyleBackColor = False
		Me.optTypePage.BackColor = System.Drawing.Color.Transparent
		Me.optTypePage.Cursor = System.Windows.Forms.Cursors.Default
		Me.optTypePage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optTypePage.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optTypePage.Location = New System.Drawing.Point(32, 184)
		Me.optTypePage.Name = "optTypePage"
		Me.optTypePage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optTypePage.Size = New System.Drawing.Size(473, 17)
		Me.optTypePage.TabIndex = 6
		Me.optTypePage.TabStop = True
		Me.optTypePage.Text = "This column will be populated with the book or series page number"
		Me.optTypePage.UseVisualStyleBackColor = False
		Me.optTypePolygonLayer.BackColor = System.Drawing.Color.Transparent
		Me.optTypePolygonLayer.Cursor = System.Windows.Forms.Cursors.Default
		Me.optTypePolygonLayer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optTypePolygonLayer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optTypePolygonLayer.Location = New System.Drawing.Point(32, 288)
		Me.optTypePolygonLayer.Name = "optTypePolygonLayer"
		Me.optTypePolygonLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optTypePolygonLayer.Size = New System.Drawing.Size(489, 17)
		Me.optTypePolygonLayer.TabIndex = 5
		Me.optTypePolygonLayer.TabStop = True
		Me.optTypePolygonLayer.Text = "This column will be populated from the boundary polygon layer"
		Me.optTypePolygonLayer.UseVisualStyleBackColor = False
		Me.optTypeLayer.BackColor = System.Drawing.Color.Transparent
		Me.optTypeLayer.Cursor = System.Windows.Forms.Cursors.Default
		Me.optTypeLayer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optTypeLayer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optTypeLayer.Location = New System.Drawing.Point(32, 136)
		Me.optTypeLayer.Name = "optTypeLayer"
		Me.optTypeLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optTypeLayer.Size = New System.Drawing.Size(409, 17)
		Me.optTypeLayer.TabIndex = 4
		Me.optTypeLayer.TabStop = True
		Me.optTypeLayer.Text = "This column will be populated from the layer being indexed"
		Me.optTypeLayer.UseVisualStyleBackColor = False
		Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(456, 360)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(73, 24)
		Me.cmdCancel.TabIndex = 3
		Me.cmdCancel.Text = "Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = False
		Me.cmdOK.BackColor = System.Drawing.Color.Transparent
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(368, 360)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(73, 24)
		Me.cmdOK.TabIndex = 2
		Me.cmdOK.Text = "OK"
		Me.cmdOK.UseVisualStyleBackColor = False
		Me.txtFieldName.AcceptsReturn = True
		Me.txtFieldName.BackColor = System.Drawing.SystemColors.Window
		Me.txtFieldName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFieldName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFieldName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFieldName.Location = New System.Drawing.Point(104, 40)
		Me.txtFieldName.MaxLength = 0
		Me.txtFieldName.Name = "txtFieldName"
		Me.txtFieldName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFieldName.Size = New System.Drawing.Size(161, 21)
		Me.txtFieldName.TabIndex = 1
		Me.txtFieldName.Text = "Text1"
		Me.Label8.BackColor = System.Drawing.Color.Transparent
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(16, 256)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(508, 33)
		Me.Label8.TabIndex = 15
		Me.Label8.Text = "3) Information from the selected boundary polygon layer (available if you have s" & _
			"elected a polygon layer on the Indexing Boundaries tab)"
		Me.Label7.BackColor = System.Drawing.Color.Transparent
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(16, 160)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(513, 17)
		Me.Label7.TabIndex = 14
		Me.Label7.Text = "2) Information from map extent boundary (page number, reference grid, map series " & _
			"index layer, etc.)"
		Me.Label6.BackColor = System.Drawing.Color.Transparent
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(16, 112)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(401, 17)
		Me.Label6.TabIndex = 13
		Me.Label6.Text = "1) Information from the layer(s) being indexed"
		Me.Label5.BackColor = System.Drawing.Color.Transparent
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(16, 8)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(401, 17)
		Me.Label5.TabIndex = 12
		Me.Label5.Text = "Enter a name and select the information source for this column."
		Me.Label4.BackColor = System.Drawing.Color.Transparent
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(16, 88)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(329, 17)
		Me.Label4.TabIndex = 11
		Me.Label4.Text = "Select the information source for this column:"
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(104, 64)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(241, 17)
		Me.Label3.TabIndex = 10
		Me.Label3.Text = "(Up to 10 characters, no spaces)"
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(16, 320)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(505, 64)
		Me.Label2.TabIndex = 9
		Me.Label2.Text = resources.GetString("Label2.Text")
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(16, 40)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(89, 17)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Column Name:"
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(536, 393)
		Me.Controls.Add(Me.optTypeGrid)
		Me.Controls.Add(Me.optTypePageAndGrid)
		Me.Controls.Add(Me.optTypePage)
		Me.Controls.Add(Me.optTypePolygonLayer)
		Me.Controls.Add(Me.optTypeLayer)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.txtFieldName)
		Me.Controls.Add(Me.Label8)
		Me.Controls.Add(Me.Label7)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Location = New System.Drawing.Point(3, 19)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmCreateMultiLayerIndexField"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "New Index Database Column"
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class TOCWindow
	Inherits System.Windows.Forms.UserControl

	'UserControl overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		components = New System.ComponentModel.Container()
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
		Me.mnuPageLayouts = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuNewPageLayout = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuPageLayoutsSpace1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuPageLayoutsPaste = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuPageLayoutsSpace2 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuHideShowPages = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuPageLayoutsSpace3 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuShowToolbar = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuPageLayout = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuPageLayoutActivate = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuRenamePageLayout = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuMovePageLayout = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuMovePageLayoutUp = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuMovePageLayoutDown = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuMovePageLayoutTop = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuMovePageLayoutBottom = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuPageLayoutSpace = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuCopyPageLayout = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuPastePageLayout = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuRemovePageLayout = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeriesLayouts = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuNewSeriesTemplate = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeriesLayoutsSpace1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuSeriesLayoutsPaste = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeriesTemplate = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeriesTemplateActivate = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeriesTemplateRename = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeriesTemplateMove = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeriesTemplateMoveUp = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeriesTemplateMoveDown = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeriesTemplateMoveTop = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeriesTemplateMoveBottom = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeriesTemplateSpace = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuSeriesTemplateCopy = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeriesTemplatePaste = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeriesTemplateRemove = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeriesLayoutPage = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeriesLayoutPageSetDefault = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuBookLayouts = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuNewBookLayout = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuBookLayoutsSpace = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuBookLayout = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuNewSection = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuBookLayoutSpace1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuRenameBookLayout = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuBookLayoutMove = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuBookLayoutMoveUp = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuBookLayoutMoveDown = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuBookLayoutMoveTop = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuBookLayoutMoveBottom = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuBookLayoutSpace2 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuBookLayoutCopy = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuBookLayoutPaste = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuRemoveBookLayout = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuBookLayoutSpace3 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuBookLayoutProperties = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSection = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSectionNewTemplate = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSectionSpace1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuRenameSection = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSectionMove = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSectionMoveUp = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSectionMoveDown = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSectionMoveTop = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSectionMoveBottom = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSectionSpace2 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuSectionCopy = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSectionPaste = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuRemoveSection = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSectionSpace3 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuSectionProperties = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSectionSpace4 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuTemplate = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuActivateTemplate = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuRenameTemplate = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTemplateMove = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTemplateMoveUp = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTemplateMoveDown = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTemplateMoveTop = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTemplateMoveBottom = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTemplateSpace = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuTemplateCopy = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTemplatePaste = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuRemoveTemplate = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTemplateSpace2 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuTemplateProOnly = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTemplatePage = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTemplatePageSetDefault = New System.Windows.Forms.ToolStripMenuItem()
		Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
		Me.mnuTreeViewContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.tvwLayouts = New System.Windows.Forms.TreeView()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
		Me.tsbtnRefreshTOC = New System.Windows.Forms.ToolStripButton()
		Me.tsbtnRefreshLayout = New System.Windows.Forms.ToolStripButton()
		Me.tsbtnPreview = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
		Me.tsbtnOptions = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuBookLayoutsAdvancedProOnly = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuBookLayoutProOnly = New System.Windows.Forms.ToolStripMenuItem()
		Me.MainMenu1.SuspendLayout()
		Me.ToolStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'MainMenu1
		'
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPageLayouts, Me.mnuPageLayout, Me.mnuSeriesLayouts, Me.mnuSeriesTemplate, Me.mnuBookLayouts, Me.mnuBookLayout, Me.mnuSection, Me.mnuTemplate})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(250, 24)
		Me.MainMenu1.TabIndex = 0
		'
		'mnuPageLayouts
		'
		Me.mnuPageLayouts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewPageLayout, Me.mnuPageLayoutsSpace1, Me.mnuPageLayoutsPaste, Me.mnuPageLayoutsSpace2, Me.mnuHideShowPages, Me.mnuPageLayoutsSpace3, Me.mnuShowToolbar})
		Me.mnuPageLayouts.Name = "mnuPageLayouts"
		Me.mnuPageLayouts.Text = "Page Layouts"
		'
		'mnuNewPageLayout
		'
		Me.mnuNewPageLayout.Name = "mnuNewPageLayout"
		Me.mnuNewPageLayout.Text = "New Page Layout"
		'
		'mnuPageLayoutsSpace1
		'
		Me.mnuPageLayoutsSpace1.Name = "mnuPageLayoutsSpace1"
		'
		'mnuPageLayoutsPaste
		'
		Me.mnuPageLayoutsPaste.Name = "mnuPageLayoutsPaste"
		Me.mnuPageLayoutsPaste.Text = "Paste"
		'
		'mnuPageLayoutsSpace2
		'
		Me.mnuPageLayoutsSpace2.Name = "mnuPageLayoutsSpace2"
		'
		'mnuHideShowPages
		'
		Me.mnuHideShowPages.Name = "mnuHideShowPages"
		Me.mnuHideShowPages.Text = "Hide/Show Pages"
		'
		'mnuPageLayoutsSpace3
		'
		Me.mnuPageLayoutsSpace3.Name = "mnuPageLayoutsSpace3"
		'
		'mnuShowToolbar
		'
		Me.mnuShowToolbar.Name = "mnuShowToolbar"
		Me.mnuShowToolbar.Text = "Show Toolbar"
		'
		'mnuPageLayout
		'
		Me.mnuPageLayout.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPageLayoutActivate, Me.mnuRenamePageLayout, Me.mnuMovePageLayout, Me.mnuPageLayoutSpace, Me.mnuCopyPageLayout, Me.mnuPastePageLayout, Me.mnuRemovePageLayout})
		Me.mnuPageLayout.Name = "mnuPageLayout"
		Me.mnuPageLayout.Text = "Page Layout"
		'
		'mnuPageLayoutActivate
		'
		Me.mnuPageLayoutActivate.Name = "mnuPageLayoutActivate"
		Me.mnuPageLayoutActivate.Text = "Activate"
		'
		'mnuRenamePageLayout
		'
		Me.mnuRenamePageLayout.Name = "mnuRenamePageLayout"
		Me.mnuRenamePageLayout.Text = "Rename"
		'
		'mnuMovePageLayout
		'
		Me.mnuMovePageLayout.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMovePageLayoutUp, Me.mnuMovePageLayoutDown, Me.mnuMovePageLayoutTop, Me.mnuMovePageLayoutBottom})
		Me.mnuMovePageLayout.Name = "mnuMovePageLayout"
		Me.mnuMovePageLayout.Text = "Move"
		'
		'mnuMovePageLayoutUp
		'
		Me.mnuMovePageLayoutUp.Name = "mnuMovePageLayoutUp"
		Me.mnuMovePageLayoutUp.Text = "Up"
		'
		'mnuMovePageLayoutDown
		'
		Me.mnuMovePageLayoutDown.Name = "mnuMovePageLayoutDown"
		Me.mnuMovePageLayoutDown.Text = "Down"
		'
		'mnuMovePageLayoutTop
		'
		Me.mnuMovePageLayoutTop.Name = "mnuMovePageLayoutTop"
		Me.mnuMovePageLayoutTop.Text = "Top"
		'
		'mnuMovePageLayoutBottom
		'
		Me.mnuMovePageLayoutBottom.Name = "mnuMovePageLayoutBottom"
		Me.mnuMovePageLayoutBottom.Text = "Bottom"
		'
		'mnuPageLayoutSpace
		'
		Me.mnuPageLayoutSpace.Name = "mnuPageLayoutSpace"
		'
		'mnuCopyPageLayout
		'
		Me.mnuCopyPageLayout.Name = "mnuCopyPageLayout"
		Me.mnuCopyPageLayout.Text = "Copy"
		'
		'mnuPastePageLayout
		'
		Me.mnuPastePageLayout.Name = "mnuPastePageLayout"
		Me.mnuPastePageLayout.Text = "Paste"
		'
		'mnuRemovePageLayout
		'
		Me.mnuRemovePageLayout.Name = "mnuRemovePageLayout"
		Me.mnuRemovePageLayout.Text = "Remove"
		'
		'mnuSeriesLayouts
		'
		Me.mnuSeriesLayouts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewSeriesTemplate, Me.mnuSeriesLayoutsSpace1, Me.mnuSeriesLayoutsPaste})
		Me.mnuSeriesLayouts.Name = "mnuSeriesLayouts"
		Me.mnuSeriesLayouts.Text = "Series Layouts"
		'
		'mnuNewSeriesTemplate
		'
		Me.mnuNewSeriesTemplate.Name = "mnuNewSeriesTemplate"
		Me.mnuNewSeriesTemplate.Text = "New Series Template"
		'
		'mnuSeriesLayoutsSpace1
		'
		Me.mnuSeriesLayoutsSpace1.Name = "mnuSeriesLayoutsSpace1"
		'
		'mnuSeriesLayoutsPaste
		'
		Me.mnuSeriesLayoutsPaste.Name = "mnuSeriesLayoutsPaste"
		Me.mnuSeriesLayoutsPaste.Text = "Paste"
		'
		'mnuSeriesTemplate
		'
		Me.mnuSeriesTemplate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSeriesTemplateActivate, Me.mnuSeriesTemplateRename, Me.mnuSeriesTemplateMove, Me.mnuSeriesTemplateSpace, Me.mnuSeriesTemplateCopy, Me.mnuSeriesTemplatePaste, Me.mnuSeriesTemplateRemove, Me.mnuSeriesLayoutPage})
		Me.mnuSeriesTemplate.Name = "mnuSeriesTemplate"
		Me.mnuSeriesTemplate.Text = "Series Template"
		'
		'mnuSeriesTemplateActivate
		'
		Me.mnuSeriesTemplateActivate.Name = "mnuSeriesTemplateActivate"
		Me.mnuSeriesTemplateActivate.Text = "Activate"
		'
		'mnuSeriesTemplateRename
		'
		Me.mnuSeriesTemplateRename.Name = "mnuSeriesTemplateRename"
		Me.mnuSeriesTemplateRename.Text = "Rename"
		'
		'mnuSeriesTemplateMove
		'
		Me.mnuSeriesTemplateMove.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSeriesTemplateMoveUp, Me.mnuSeriesTemplateMoveDown, Me.mnuSeriesTemplateMoveTop, Me.mnuSeriesTemplateMoveBottom})
		Me.mnuSeriesTemplateMove.Name = "mnuSeriesTemplateMove"
		Me.mnuSeriesTemplateMove.Text = "Move"
		'
		'mnuSeriesTemplateMoveUp
		'
		Me.mnuSeriesTemplateMoveUp.Name = "mnuSeriesTemplateMoveUp"
		Me.mnuSeriesTemplateMoveUp.Text = "Up"
		'
		'mnuSeriesTemplateMoveDown
		'
		Me.mnuSeriesTemplateMoveDown.Name = "mnuSeriesTemplateMoveDown"
		Me.mnuSeriesTemplateMoveDown.Text = "Down"
		'
		'mnuSeriesTemplateMoveTop
		'
		Me.mnuSeriesTemplateMoveTop.Name = "mnuSeriesTemplateMoveTop"
		Me.mnuSeriesTemplateMoveTop.Text = "Top"
		'
		'mnuSeriesTemplateMoveBottom
		'
		Me.mnuSeriesTemplateMoveBottom.Name = "mnuSeriesTemplateMoveBottom"
		Me.mnuSeriesTemplateMoveBottom.Text = "Bottom"
		'
		'mnuSeriesTemplateSpace
		'
		Me.mnuSeriesTemplateSpace.Name = "mnuSeriesTemplateSpace"
		'
		'mnuSeriesTemplateCopy
		'
		Me.mnuSeriesTemplateCopy.Name = "mnuSeriesTemplateCopy"
		Me.mnuSeriesTemplateCopy.Text = "Copy"
		'
		'mnuSeriesTemplatePaste
		'
		Me.mnuSeriesTemplatePaste.Name = "mnuSeriesTemplatePaste"
		Me.mnuSeriesTemplatePaste.Text = "Paste"
		'
		'mnuSeriesTemplateRemove
		'
		Me.mnuSeriesTemplateRemove.Name = "mnuSeriesTemplateRemove"
		Me.mnuSeriesTemplateRemove.Text = "Remove"
		'
		'mnuSeriesLayoutPage
		'
		Me.mnuSeriesLayoutPage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSeriesLayoutPageSetDefault})
		Me.mnuSeriesLayoutPage.Name = "mnuSeriesLayoutPage"
		Me.mnuSeriesLayoutPage.Text = "Page"
		'
		'mnuSeriesLayoutPageSetDefault
		'
		Me.mnuSeriesLayoutPageSetDefault.Name = "mnuSeriesLayoutPageSetDefault"
		Me.mnuSeriesLayoutPageSetDefault.Text = "Set Default"
		'
		'mnuBookLayouts
		'
		Me.mnuBookLayouts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewBookLayout, Me.mnuBookLayoutsSpace, Me.mnuBookLayoutsAdvancedProOnly})
		Me.mnuBookLayouts.Name = "mnuBookLayouts"
		Me.mnuBookLayouts.Text = "Book Layouts"
		'
		'mnuNewBookLayout
		'
		Me.mnuNewBookLayout.Name = "mnuNewBookLayout"
		Me.mnuNewBookLayout.Text = "New Book Layout"
		'
		'mnuBookLayoutsSpace
		'
		Me.mnuBookLayoutsSpace.Name = "mnuBookLayoutsSpace"
		'
		'mnuBookLayoutsAdvancedProOnly
		'
		Me.mnuBookLayoutsAdvancedProOnly.Name = "mnuBookLayoutsAdvancedProOnly"
		Me.mnuBookLayoutsAdvancedProOnly.Text = "Advanced/Pro Only"
		'
		'mnuBookLayout
		'
		Me.mnuBookLayout.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewSection, Me.mnuBookLayoutSpace1, Me.mnuRenameBookLayout, Me.mnuBookLayoutMove, Me.mnuBookLayoutSpace2, Me.mnuBookLayoutCopy, Me.mnuBookLayoutPaste, Me.mnuRemoveBookLayout, Me.mnuBookLayoutSpace3, Me.mnuBookLayoutProperties, Me.mnuBookLayoutProOnly})
		Me.mnuBookLayout.Name = "mnuBookLayout"
		Me.mnuBookLayout.Text = "Book Layout"
		'
		'mnuNewSection
		'
		Me.mnuNewSection.Name = "mnuNewSection"
		Me.mnuNewSection.Text = "New Section"
		'
		'mnuBookLayoutSpace1
		'
		Me.mnuBookLayoutSpace1.Name = "mnuBookLayoutSpace1"
		'
		'mnuRenameBookLayout
		'
		Me.mnuRenameBookLayout.Name = "mnuRenameBookLayout"
		Me.mnuRenameBookLayout.Text = "Rename"
		'
		'mnuBookLayoutMove
		'
		Me.mnuBookLayoutMove.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBookLayoutMoveUp, Me.mnuBookLayoutMoveDown, Me.mnuBookLayoutMoveTop, Me.mnuBookLayoutMoveBottom})
		Me.mnuBookLayoutMove.Name = "mnuBookLayoutMove"
		Me.mnuBookLayoutMove.Text = "Move"
		'
		'mnuBookLayoutMoveUp
		'
		Me.mnuBookLayoutMoveUp.Name = "mnuBookLayoutMoveUp"
		Me.mnuBookLayoutMoveUp.Text = "Up"
		'
		'mnuBookLayoutMoveDown
		'
		Me.mnuBookLayoutMoveDown.Name = "mnuBookLayoutMoveDown"
		Me.mnuBookLayoutMoveDown.Text = "Down"
		'
		'mnuBookLayoutMoveTop
		'
		Me.mnuBookLayoutMoveTop.Name = "mnuBookLayoutMoveTop"
		Me.mnuBookLayoutMoveTop.Text = "Top"
		'
		'mnuBookLayoutMoveBottom
		'
		Me.mnuBookLayoutMoveBottom.Name = "mnuBookLayoutMoveBottom"
		Me.mnuBookLayoutMoveBottom.Text = "Bottom"
		'
		'mnuBookLayoutSpace2
		'
		Me.mnuBookLayoutSpace2.Name = "mnuBookLayoutSpace2"
		'
		'mnuBookLayoutCopy
		'
		Me.mnuBookLayoutCopy.Name = "mnuBookLayoutCopy"
		Me.mnuBookLayoutCopy.Text = "Copy"
		'
		'mnuBookLayoutPaste
		'
		Me.mnuBookLayoutPaste.Name = "mnuBookLayoutPaste"
		Me.mnuBookLayoutPaste.Text = "Paste"
		'
		'mnuRemoveBookLayout
		'
		Me.mnuRemoveBookLayout.Name = "mnuRemoveBookLayout"
		Me.mnuRemoveBookLayout.Text = "Remove"
		'
		'mnuBookLayoutSpace3
		'
		Me.mnuBookLayoutSpace3.Name = "mnuBookLayoutSpace3"
		'
		'mnuBookLayoutProperties
		'
		Me.mnuBookLayoutProperties.Name = "mnuBookLayoutProperties"
		Me.mnuBookLayoutProperties.Text = "Properties"
		'
		'mnuBookLayoutProOnly
		'
		Me.mnuBookLayoutProOnly.Name = "mnuBookLayoutProOnly"
		Me.mnuBookLayoutProOnly.Text = "Pro Only"
		'
		'mnuSection
		'
		Me.mnuSection.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSectionNewTemplate, Me.mnuSectionSpace1, Me.mnuRenameSection, Me.mnuSectionMove, Me.mnuSectionSpace2, Me.mnuSectionCopy, Me.mnuSectionPaste, Me.mnuRemoveSection, Me.mnuSectionSpace3, Me.mnuSectionProperties, Me.mnuSectionSpace4})
		Me.mnuSection.Name = "mnuSection"
		Me.mnuSection.Text = "Section"
		'
		'mnuSectionNewTemplate
		'
		Me.mnuSectionNewTemplate.Name = "mnuSectionNewTemplate"
		Me.mnuSectionNewTemplate.Text = "New Template"
		'
		'mnuSectionSpace1
		'
		Me.mnuSectionSpace1.Name = "mnuSectionSpace1"
		'
		'mnuRenameSection
		'
		Me.mnuRenameSection.Name = "mnuRenameSection"
		Me.mnuRenameSection.Text = "Rename"
		'
		'mnuSectionMove
		'
		Me.mnuSectionMove.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSectionMoveUp, Me.mnuSectionMoveDown, Me.mnuSectionMoveTop, Me.mnuSectionMoveBottom})
		Me.mnuSectionMove.Name = "mnuSectionMove"
		Me.mnuSectionMove.Text = "Move"
		'
		'mnuSectionMoveUp
		'
		Me.mnuSectionMoveUp.Name = "mnuSectionMoveUp"
		Me.mnuSectionMoveUp.Text = "Up"
		'
		'mnuSectionMoveDown
		'
		Me.mnuSectionMoveDown.Name = "mnuSectionMoveDown"
		Me.mnuSectionMoveDown.Text = "Down"
		'
		'mnuSectionMoveTop
		'
		Me.mnuSectionMoveTop.Name = "mnuSectionMoveTop"
		Me.mnuSectionMoveTop.Text = "Top"
		'
		'mnuSectionMoveBottom
		'
		Me.mnuSectionMoveBottom.Name = "mnuSectionMoveBottom"
		Me.mnuSectionMoveBottom.Text = "Bottom"
		'
		'mnuSectionSpace2
		'
		Me.mnuSectionSpace2.Name = "mnuSectionSpace2"
		'
		'mnuSectionCopy
		'
		Me.mnuSectionCopy.Name = "mnuSectionCopy"
		Me.mnuSectionCopy.Text = "Copy"
		'
		'mnuSectionPaste
		'
		Me.mnuSectionPaste.Name = "mnuSectionPaste"
		Me.mnuSectionPaste.Text = "Paste"
		'
		'mnuRemoveSection
		'
		Me.mnuRemoveSection.Name = "mnuRemoveSection"
		Me.mnuRemoveSection.Text = "Remove"
		'
		'mnuSectionSpace3
		'
		Me.mnuSectionSpace3.Name = "mnuSectionSpace3"
		'
		'mnuSectionProperties
		'
		Me.mnuSectionProperties.Name = "mnuSectionProperties"
		Me.mnuSectionProperties.Text = "Properties"
		'
		'mnuSectionSpace4
		'
		Me.mnuSectionSpace4.Name = "mnuSectionSpace4"
		'
		'mnuTemplate
		'
		Me.mnuTemplate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuActivateTemplate, Me.mnuRenameTemplate, Me.mnuTemplateMove, Me.mnuTemplateSpace, Me.mnuTemplateCopy, Me.mnuTemplatePaste, Me.mnuRemoveTemplate, Me.mnuTemplateSpace2, Me.mnuTemplateProOnly, Me.mnuTemplatePage})
		Me.mnuTemplate.Name = "mnuTemplate"
		Me.mnuTemplate.Text = "Template"
		'
		'mnuActivateTemplate
		'
		Me.mnuActivateTemplate.Name = "mnuActivateTemplate"
		Me.mnuActivateTemplate.Text = "Activate"
		'
		'mnuRenameTemplate
		'
		Me.mnuRenameTemplate.Name = "mnuRenameTemplate"
		Me.mnuRenameTemplate.Text = "Rename"
		'
		'mnuTemplateMove
		'
		Me.mnuTemplateMove.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTemplateMoveUp, Me.mnuTemplateMoveDown, Me.mnuTemplateMoveTop, Me.mnuTemplateMoveBottom})
		Me.mnuTemplateMove.Name = "mnuTemplateMove"
		Me.mnuTemplateMove.Text = "Move"
		'
		'mnuTemplateMoveUp
		'
		Me.mnuTemplateMoveUp.Name = "mnuTemplateMoveUp"
		Me.mnuTemplateMoveUp.Text = "Up"
		'
		'mnuTemplateMoveDown
		'
		Me.mnuTemplateMoveDown.Name = "mnuTemplateMoveDown"
		Me.mnuTemplateMoveDown.Text = "Down"
		'
		'mnuTemplateMoveTop
		'
		Me.mnuTemplateMoveTop.Name = "mnuTemplateMoveTop"
		Me.mnuTemplateMoveTop.Text = "Top"
		'
		'mnuTemplateMoveBottom
		'
		Me.mnuTemplateMoveBottom.Name = "mnuTemplateMoveBottom"
		Me.mnuTemplateMoveBottom.Text = "Bottom"
		'
		'mnuTemplateSpace
		'
		Me.mnuTemplateSpace.Name = "mnuTemplateSpace"
		'
		'mnuTemplateCopy
		'
		Me.mnuTemplateCopy.Name = "mnuTemplateCopy"
		Me.mnuTemplateCopy.Text = "Copy"
		'
		'mnuTemplatePaste
		'
		Me.mnuTemplatePaste.Name = "mnuTemplatePaste"
		Me.mnuTemplatePaste.Text = "Paste"
		'
		'mnuRemoveTemplate
		'
		Me.mnuRemoveTemplate.Name = "mnuRemoveTemplate"
		Me.mnuRemoveTemplate.Text = "Remove"
		'
		'mnuTemplateSpace2
		'
		Me.mnuTemplateSpace2.Name = "mnuTemplateSpace2"
		'
		'mnuTemplateProOnly
		'
		Me.mnuTemplateProOnly.Name = "mnuTemplateProOnly"
		Me.mnuTemplateProOnly.Text = "Pro Only"
		'
		'mnuTemplatePage
		'
		Me.mnuTemplatePage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTemplatePageSetDefault})
		Me.mnuTemplatePage.Name = "mnuTemplatePage"
		Me.mnuTemplatePage.Text = "Page"
		'
		'mnuTemplatePageSetDefault
		'
		Me.mnuTemplatePageSetDefault.Name = "mnuTemplatePageSetDefault"
		Me.mnuTemplatePageSetDefault.Text = "Set Default"
		'
		'ImageList1
		'
		Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
		Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
		Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
		'
		'mnuTreeViewContextMenu
		'
		Me.mnuTreeViewContextMenu.Name = "mnuTreeViewContextMenu"
		Me.mnuTreeViewContextMenu.Size = New System.Drawing.Size(61, 4)
		'
		'tvwLayouts
		'
		Me.tvwLayouts.ContextMenuStrip = Me.mnuTreeViewContextMenu
		Me.tvwLayouts.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tvwLayouts.HideSelection = False
		Me.tvwLayouts.ImageIndex = 0
		Me.tvwLayouts.ImageList = Me.ImageList1
		Me.tvwLayouts.Location = New System.Drawing.Point(0, 49)
		Me.tvwLayouts.Name = "tvwLayouts"
		Me.tvwLayouts.SelectedImageIndex = 0
		Me.tvwLayouts.Size = New System.Drawing.Size(250, 351)
		Me.tvwLayouts.TabIndex = 2
		'
		'ToolStrip1
		'
		Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtnRefreshTOC, Me.tsbtnRefreshLayout, Me.ToolStripSeparator1, Me.tsbtnPreview, Me.ToolStripSeparator2, Me.tsbtnOptions, Me.ToolStripSeparator3})
		Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
		Me.ToolStrip1.Name = "ToolStrip1"
		Me.ToolStrip1.Size = New System.Drawing.Size(250, 25)
		Me.ToolStrip1.TabIndex = 1
		'
		'tsbtnRefreshTOC
		'
		Me.tsbtnRefreshTOC.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbtnRefreshTOC.Name = "tsbtnRefreshTOC"
		Me.tsbtnRefreshTOC.Text = "Refresh TOC"
		'
		'tsbtnRefreshLayout
		'
		Me.tsbtnRefreshLayout.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbtnRefreshLayout.Name = "tsbtnRefreshLayout"
		Me.tsbtnRefreshLayout.Text = "Refresh Layout"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		'
		'tsbtnPreview
		'
		Me.tsbtnPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbtnPreview.Name = "tsbtnPreview"
		Me.tsbtnPreview.Text = "Preview"
		'
		'ToolStripSeparator2
		'
		Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
		'
		'tsbtnOptions
		'
		Me.tsbtnOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbtnOptions.Name = "tsbtnOptions"
		Me.tsbtnOptions.Text = "Options"
		'
		'ToolStripSeparator3
		'
		Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
		'
		'TOCWindow
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.tvwLayouts)
		Me.Controls.Add(Me.ToolStrip1)
		Me.Controls.Add(Me.MainMenu1)
		Me.Name = "TOCWindow"
		Me.Size = New System.Drawing.Size(250, 400)
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.ToolStrip1.ResumeLayout(False)
		Me.ToolStrip1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub

	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip   ' MenuStrip object.
	Public WithEvents mnuPageLayouts As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuNewPageLayout As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPageLayoutsSpace1 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuPageLayoutsPaste As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPageLayoutsSpace2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuHideShowPages As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPageLayoutsSpace3 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuShowToolbar As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPageLayout As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPageLayoutActivate As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuRenamePageLayout As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuMovePageLayout As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuMovePageLayoutUp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuMovePageLayoutDown As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuMovePageLayoutTop As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuMovePageLayoutBottom As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPageLayoutSpace As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuCopyPageLayout As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPastePageLayout As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuRemovePageLayout As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeriesLayouts As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuNewSeriesTemplate As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeriesLayoutsSpace1 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuSeriesLayoutsPaste As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeriesTemplate As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeriesTemplateActivate As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeriesTemplateRename As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeriesTemplateMove As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeriesTemplateMoveUp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeriesTemplateMoveDown As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeriesTemplateMoveTop As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeriesTemplateMoveBottom As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeriesTemplateSpace As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuSeriesTemplateCopy As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeriesTemplatePaste As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeriesTemplateRemove As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeriesLayoutPage As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeriesLayoutPageSetDefault As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuBookLayouts As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuNewBookLayout As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuBookLayoutsSpace As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuBookLayout As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuNewSection As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuBookLayoutSpace1 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuRenameBookLayout As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuBookLayoutMove As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuBookLayoutMoveUp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuBookLayoutMoveDown As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuBookLayoutMoveTop As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuBookLayoutMoveBottom As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuBookLayoutSpace2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuBookLayoutCopy As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuBookLayoutPaste As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuRemoveBookLayout As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuBookLayoutSpace3 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuBookLayoutProperties As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSection As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSectionNewTemplate As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSectionSpace1 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuRenameSection As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSectionMove As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSectionMoveUp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSectionMoveDown As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSectionMoveTop As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSectionMoveBottom As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSectionSpace2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuSectionCopy As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSectionPaste As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuRemoveSection As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSectionSpace3 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuSectionProperties As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSectionSpace4 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuTemplate As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuActivateTemplate As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuRenameTemplate As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuTemplateMove As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuTemplateMoveUp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuTemplateMoveDown As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuTemplateMoveTop As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuTemplateMoveBottom As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuTemplateSpace As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuTemplateCopy As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuTemplatePaste As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuRemoveTemplate As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuTemplateSpace2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuTemplateProOnly As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuTemplatePage As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuTemplatePageSetDefault As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents ImageList1 As System.Windows.Forms.ImageList
	Friend WithEvents mnuTreeViewContextMenu As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents tvwLayouts As System.Windows.Forms.TreeView
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
	Friend WithEvents tsbtnRefreshTOC As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbtnRefreshLayout As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbtnPreview As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents tsbtnOptions As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuBookLayoutsAdvancedProOnly As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuBookLayoutProOnly As System.Windows.Forms.ToolStripMenuItem
End Class

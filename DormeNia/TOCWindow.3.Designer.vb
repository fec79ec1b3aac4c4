Imports System.Runtime.InteropServices
Imports ESRI.ArcGIS.Framework

Partial Class TOCWindow
    Inherits System.Windows.Forms.UserControl
    Implements IDockableWindowDef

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

Partial Class TOCWindow
    Inherits System.Windows.Forms.UserControl
    Implements ESRI.ArcGIS.Framework.IDockableWindowDef

    Public WithEvents mnuBookLayoutMoveDown As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuBookLayoutMoveTop As System.Windows.Forms.ToolStripMenuItem
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Runtime.InteropServices.ProgId("DormeNia.TOCWindow")> _
<Global.System.Runtime.InteropServices.ClassInterface(Global.System.Runtime.InteropServices.ClassInterfaceType.None)> _
<Global.Microsoft.VisualBasic.ComClass("F5B05993-4898-461E-BD8C-DC3A3B13E47C", "2B928374-2ED8-4843-8980-8BD02CCE0ACD", "C0917A74-02D3-4F17-BC2D-2887027FE28D")> _
<Global.System.Runtime.InteropServices.Guid("F5B05993-4898-461E-BD8C-DC3A3B13E47C")> _
Partial Class TOCWindow
    Inherits System.Windows.Forms.UserControl
    Implements ESRI.ArcGIS.Framework.IDockableWindowDef

    Public WithEvents mnuBookLayoutMoveDown As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuBookLayoutMoveTop As System.Windows.Forms.ToolStripMenuItem
End Class

Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.Carto
Imports System.Runtime.InteropServices

Imports System.Drawing.Printing

<ComClass("F5B05993-4898-461E-BD8C-DC3A3B13E47C", "2B928374-2ED8-4843-8980-8BD02CCE0ACD", "C0917A74-02D3-4F17-BC2D-2887027FE28D"), ProgId("DormeNia.TOCWindow")> Partial Public Class TOCWindow
    Inherits System.Windows.Forms.UserControl
    Implements IDockableWindowDef

End Class

Imports Microsoft.Win32 'to work with the registry
Imports System.Windows.Forms.Form
Imports LorvoNia.ClassTool
Imports LorvoNia.DocumentExtension

Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.DataSourcesGDB
Imports ESRI.ArcGIS.Geometry

Imports FENDEVEXMapSeries.MapSeriesClass

<ComClass("72476E99-62F7-4BD4-A0A3-81B1F5898CAC", "F4881F89-3E08-45CB-A9F8-CBA6F937463C", "A1F19FE1-6E72-47E6-83C6-3E8499B176E7")> _
<System.Runtime.InteropServices.ProgId("LorvoNia.PageIndexPropertyPage")> _
Partial Public Class PageIndexPropertyPage
    Implements IComPropertyPage

End Class

Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Framework       ' To get at property pages interface.
Imports ESRI.ArcGIS.CatalogUI
Imports ESRI.ArcGIS.Catalog
Imports ESRI.ArcGIS.DataSourcesFile
Imports System.Windows.Forms

Imports System.Runtime.InteropServices

<ComClass("5845713D-C629-4FCA-A45C-78FED89BB1D4", "B0696CB5-D2B7-415D-9F61-572125DAD523", "D7A71B79-A02D-4C0C-A182-C86B07094EBA"), _
  ProgId("EvnoLor.SeriesIndexPropertyPage")> _
Partial Public Class SeriesIndexPropertyPage
    Inherits System.Windows.Forms.UserControl
    Implements IComPropertyPage

End Class

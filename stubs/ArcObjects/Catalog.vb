' Stand-in for ArcObjects (ESRI.ArcGIS.Catalog, ESRI.ArcGIS.CatalogUI): ArcMap's object library cannot be had here.
' Only the types and members that the add-in calls, doing their work for real.
Namespace ESRI.ArcGIS.Catalog
    Public Interface IGxObject
        ReadOnly Property Category As String
        ReadOnly Property FullName As String
    End Interface
    Public Interface IGxObjectFilter
    End Interface
    Public Interface IGxObjectFilterCollection
        Sub AddFilter(ByVal filter As IGxObjectFilter, ByVal DefaultFilter As Boolean)
    End Interface
    Public Class GxFilterShapefiles
    End Class
    Public Class GxFilterPGDBFeatureClasses
    End Class
    Public Class GxFilterFGDBFeatureClasses
    End Class
    Public Class GxFilterdBASEFiles
    End Class
End Namespace

Namespace ESRI.ArcGIS.CatalogUI
    Public Interface IGxDialog
        Property Title As String
        Property ButtonCaption As String
        Property Name As String
        Property AllowMultiSelect As Boolean
        Property ObjectFilter As ESRI.ArcGIS.Catalog.IGxObjectFilter
        Function DoModalSave(ByVal parentWindow As Integer) As Boolean
        ReadOnly Property FinalLocation As ESRI.ArcGIS.Catalog.IGxObject
        ReadOnly Property ReplacingObject As Boolean
    End Interface
    Public Class GxDialog
    End Class
    Public Class GxDialogClass
    End Class
End Namespace

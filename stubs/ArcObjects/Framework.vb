' Stand-in for ArcObjects (ESRI.ArcGIS.Framework, ESRI.ArcGIS.ArcMapUI, ESRI.ArcGIS.SystemUI, ESRI.ArcGIS.ArcCatalogUI, stdole): ArcMap's object library cannot be had here.
' Only the types and members that the add-in calls, doing their work for real.
Namespace ESRI.ArcGIS.Framework
    Public Interface ICommandItem
        Sub Execute()
    End Interface
    Public Interface ICommandBar
        Function Add(ByVal ID As ESRI.ArcGIS.esriSystem.UID, Optional ByRef index As Object = Nothing) As ICommandItem
    End Interface
    Public Interface ICommandBars
        Function Find(ByVal identifier As Object, Optional ByVal noRecurse As Boolean = False, Optional ByVal noCreate As Boolean = False) As ICommandItem
    End Interface
    Public Interface IDocument
        ReadOnly Property CommandBars As ICommandBars
    End Interface
    Public Interface IApplication
        ReadOnly Property Document As IDocument
        ReadOnly Property hWnd As Integer
        Property CurrentTool As ICommandItem
    End Interface
    Public Interface IDockableWindowDef
        ReadOnly Property Caption As String
        ReadOnly Property ChildHWND As Integer
        ReadOnly Property Name As String
        ReadOnly Property UserData As Object
        Sub OnCreate(ByVal hook As Object)
        Sub OnDestroy()
    End Interface
    Public Interface IComPropertyPage
    End Interface
    Public Interface IMouseCursor
        Sub SetCursor(ByVal cursorID As Object)
    End Interface
    Public Class MouseCursor
    End Class
    Public Class MouseCursorClass
    End Class
End Namespace

Namespace ESRI.ArcGIS.ArcMapUI
    Public Interface IMxDocument
        Property ActiveView As ESRI.ArcGIS.Carto.IActiveView
        ReadOnly Property FocusMap As ESRI.ArcGIS.Carto.IMap
        ReadOnly Property PageLayout As ESRI.ArcGIS.Carto.IPageLayout
        ReadOnly Property Maps As ESRI.ArcGIS.Carto.IMaps
        Sub UpdateContents()
    End Interface
    Public Interface IMxApplication
    End Interface
    Public Delegate Sub IDocumentEvents_NewDocumentEventHandler()
    Public Delegate Sub IDocumentEvents_OpenDocumentEventHandler()
    ' The document's events, as ArcMap raises them.
    Public Interface IDocumentEvents_Event
        Event NewDocument As IDocumentEvents_NewDocumentEventHandler
        Event OpenDocument As IDocumentEvents_OpenDocumentEventHandler
    End Interface
    Public Interface IMxApplication2
        Property PauseDrawing As Boolean
    End Interface
    Public Interface ITableWindow2
        Property StandaloneTable As ESRI.ArcGIS.Carto.IStandaloneTable
        Property TableSelectionAction As ESRI.ArcGIS.GeoDatabaseUI.esriTableSelectionActions
        Property ShowSelected As Boolean
        Property ShowAliasNamesInColumnHeadings As Boolean
        Property Application As ESRI.ArcGIS.Framework.IApplication
        ReadOnly Property IsVisible As Boolean
        Sub Show(ByVal Show As Boolean)
    End Interface
    Public Class TableWindow
    End Class
    Public Interface ISpatialJoin
        WriteOnly Property LeftOuterJoin As Boolean
        WriteOnly Property SourceTable As ESRI.ArcGIS.Geodatabase.ITable
        WriteOnly Property JoinTable As ESRI.ArcGIS.Geodatabase.ITable
        Function JoinWithin(ByVal pOutputName As ESRI.ArcGIS.esriSystem.IName) As ESRI.ArcGIS.Geodatabase.IFeatureClass
    End Interface
    Public Class SpatialJoin
    End Class
End Namespace

Namespace ESRI.ArcGIS.SystemUI
    Friend Class _placeholder
    End Class
End Namespace

Namespace ESRI.ArcGIS.ArcCatalogUI
    Friend Class _placeholder
    End Class
End Namespace

Namespace stdole
    Friend Class _placeholder
    End Class
End Namespace

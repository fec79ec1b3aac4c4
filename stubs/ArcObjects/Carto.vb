' Stand-in for ArcObjects (ESRI.ArcGIS.Carto): ArcMap's object library cannot be had here.
' Only the types and members that the add-in calls, doing their work for real.
Namespace ESRI.ArcGIS.Carto
    Public Enum esriViewDrawPhase
        esriViewNone = 0
        esriViewBackground = 1
        esriViewGeography = 2
        esriViewGeoSelection = 4
        esriViewGraphics = 8
        esriViewGraphicSelection = 16
        esriViewForeground = 32
    End Enum
    Public Enum esriSelectionResultEnum
        esriSelectionResultNew = 0
        esriSelectionResultAdd = 1
        esriSelectionResultSubtract = 2
        esriSelectionResultAnd = 3
        esriSelectionResultXOR = 4
    End Enum
    Public Interface ILayer
        Property Name As String
        ReadOnly Property Valid As Boolean
        Property Visible As Boolean
    End Interface
    Public Interface IFeatureLayer
        Inherits ILayer
        Property FeatureClass As ESRI.ArcGIS.Geodatabase.IFeatureClass
        Property DisplayField As String
        Function Search(ByVal QueryFilter As ESRI.ArcGIS.Geodatabase.IQueryFilter, ByVal Recycling As Boolean) As ESRI.ArcGIS.Geodatabase.IFeatureCursor
    End Interface
    Public Class FeatureLayer
    End Class
    Public Interface ICompositeLayer
        ReadOnly Property Count As Integer
        ReadOnly Property Layer(ByVal Index As Integer) As ILayer
    End Interface
    Public Interface IDisplayTable
        ReadOnly Property DisplayTable As ESRI.ArcGIS.Geodatabase.ITable
    End Interface
    Public Interface IFeatureSelection
        Property SelectionSet As ESRI.ArcGIS.Geodatabase.ISelectionSet
        Sub SelectFeatures(ByVal filter As ESRI.ArcGIS.Geodatabase.IQueryFilter, ByVal Method As esriSelectionResultEnum, ByVal justOne As Boolean)
    End Interface
    Public Interface IFeatureLayerDefinition
        Property DefinitionExpression As String
        ReadOnly Property DefinitionSelectionSet As ESRI.ArcGIS.Geodatabase.ISelectionSet
    End Interface
    Public Interface IFDOGraphicsLayer
    End Interface
    Public Interface IAnnotationLayer
    End Interface
    Public Interface IDimensionLayer
    End Interface
    Public Interface IElement
        Property Geometry As ESRI.ArcGIS.Geometry.IGeometry
        Sub QueryOutline(ByVal Display As ESRI.ArcGIS.Display.IDisplay, ByVal outline As ESRI.ArcGIS.Geometry.IPolygon)
    End Interface
    Public Interface IEnumElement
        Sub Reset()
        Function [Next]() As IElement
    End Interface
    Public Interface ITextElement
        Property Text As String
    End Interface
    Public Interface IGraphicsContainer
        Function LocateElementsByEnvelope(ByVal Envelope As ESRI.ArcGIS.Geometry.IEnvelope) As IEnumElement
    End Interface
    Public Interface IGraphicsContainerSelect
        ReadOnly Property ElementSelectionCount As Integer
        ReadOnly Property SelectedElement(ByVal Index As Integer) As IElement
    End Interface
    Public Interface ICoverageAnnotationLayer2
        Function GenerateGraphics(ByVal box As ESRI.ArcGIS.Geometry.IEnvelope, ByVal Display As ESRI.ArcGIS.Display.IDisplay, ByVal useGroupSymbolElement As Boolean) As IEnumElement
    End Interface
    Public Interface IMap
        Property Name As String
        ReadOnly Property LayerCount As Integer
        ReadOnly Property Layer(ByVal Index As Integer) As ILayer
        Property SpatialReference As ESRI.ArcGIS.Geometry.ISpatialReference
        Property MapUnits As ESRI.ArcGIS.esriSystem.esriUnits
        Property MapScale As Double
        Sub AddLayer(ByVal Layer As ILayer)
    End Interface
    Public Interface IMaps
        ReadOnly Property Count As Integer
        ReadOnly Property Item(ByVal Index As Integer) As IMap
    End Interface
    Public Interface IActiveView
        ReadOnly Property ScreenDisplay As ESRI.ArcGIS.Display.IScreenDisplay
        Property Extent As ESRI.ArcGIS.Geometry.IEnvelope
        Property FullExtent As ESRI.ArcGIS.Geometry.IEnvelope
        Property FocusMap As IMap
        Sub PartialRefresh(ByVal phase As esriViewDrawPhase, ByVal Data As Object, ByVal Envelope As ESRI.ArcGIS.Geometry.IEnvelope)
        Sub Refresh()
    End Interface
    Public Interface IMapFrame
        Property Map As IMap
        ReadOnly Property MapBounds As ESRI.ArcGIS.Geometry.IEnvelope
    End Interface
    Public Interface IPage
        Property Units As ESRI.ArcGIS.esriSystem.esriUnits
        Sub QuerySize(ByRef Width As Double, ByRef Height As Double)
    End Interface
    Public Interface IPageLayout
        ReadOnly Property Page As IPage
    End Interface
    Public Interface IMapGrid
        Property Visible As Boolean
    End Interface
    Public Interface IIndexGrid
        Inherits IMapGrid
        Property RowCount As Integer
        Property ColumnCount As Integer
        Property XLabel(ByVal Index As Integer) As String
        Property YLabel(ByVal Index As Integer) As String
        Sub QueryCellExtent(ByVal Row As Integer, ByVal Column As Integer, ByVal pMapFrame As IMapFrame, ByVal Extent As ESRI.ArcGIS.Geometry.IEnvelope)
    End Interface
    Public Interface IMapGrids
        ReadOnly Property MapGridCount As Integer
        ReadOnly Property MapGrid(ByVal Index As Integer) As IMapGrid
    End Interface
    Public Interface IStandaloneTable
        Property Table As ESRI.ArcGIS.Geodatabase.ITable
        Property Name As String
    End Interface
    Public Class StandaloneTable
    End Class
    Public Interface IStandaloneTableCollection
        ReadOnly Property StandaloneTableCount As Integer
        ReadOnly Property StandaloneTable(ByVal Index As Integer) As IStandaloneTable
        Sub AddStandaloneTable(ByVal table As IStandaloneTable)
    End Interface
    Public Interface IBasicGeoprocessor
        Function Clip(ByVal InputTable As ESRI.ArcGIS.Geodatabase.ITable, ByVal useSelectedInput As Boolean, ByVal clipTable As ESRI.ArcGIS.Geodatabase.ITable, ByVal useSelectedClip As Boolean, ByVal Tol As Double, ByVal outputName As ESRI.ArcGIS.Geodatabase.IFeatureClassName) As ESRI.ArcGIS.Geodatabase.IFeatureClass
        Function Intersect(ByVal InputTable As ESRI.ArcGIS.Geodatabase.ITable, ByVal useSelectedInput As Boolean, ByVal overlayTable As ESRI.ArcGIS.Geodatabase.ITable, ByVal useSelectedOverlay As Boolean, ByVal Tol As Double, ByVal outputName As ESRI.ArcGIS.Geodatabase.IFeatureClassName) As ESRI.ArcGIS.Geodatabase.IFeatureClass
    End Interface
    Public Class BasicGeoprocessor
    End Class
End Namespace

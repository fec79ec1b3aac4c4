' Stand-in for ArcObjects (ESRI.ArcGIS.Carto): ArcMap's object library cannot be had here.
' Only the types and members that the add-in calls, doing their work for real: maps of feature
' layers over the stand-in's feature classes (selections, definition queries), an annotation
' layer of text elements, a page layout with one map frame and its reference grid, standalone
' tables, and the views and displays that tie page units, map units and the screen together.
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Display
Imports NtsGeometries = NetTopologySuite.Geometries

Namespace ESRI.ArcGIS.Carto
    Public Enum esriViewDrawPhase
        esriViewForeground = 32
    End Enum
    Public Enum esriSelectionResultEnum
        esriSelectionResultNew = 0
        esriSelectionResultAnd = 3
    End Enum
    Public Interface ILayer
        Property Name As String
        ReadOnly Property Valid As Boolean
        Property Visible As Boolean
    End Interface
    Public Interface IFeatureLayer
        Inherits ILayer
        Property FeatureClass As IFeatureClass
        Property DisplayField As String
        Function Search(ByVal QueryFilter As IQueryFilter, ByVal Recycling As Boolean) As IFeatureCursor
    End Interface
    Public Interface ICompositeLayer
        ReadOnly Property Count As Integer
        ReadOnly Property Layer(ByVal Index As Integer) As ILayer
    End Interface
    Public Interface IDisplayTable
        ReadOnly Property DisplayTable As ITable
    End Interface
    Public Interface IFeatureSelection
        Property SelectionSet As ISelectionSet
        Sub SelectFeatures(ByVal filter As IQueryFilter, ByVal Method As esriSelectionResultEnum, ByVal justOne As Boolean)
    End Interface
    Public Interface IFeatureLayerDefinition
        Property DefinitionExpression As String
        ReadOnly Property DefinitionSelectionSet As ISelectionSet
    End Interface
    Public Interface IFDOGraphicsLayer
    End Interface
    Public Interface IAnnotationLayer
    End Interface
    Public Interface IDimensionLayer
    End Interface
    Public Interface IElement
        Property Geometry As IGeometry
        Sub QueryOutline(ByVal Display As IDisplay, ByVal outline As IPolygon)
    End Interface
    Public Interface IEnumElement
        Sub Reset()
        Function [Next]() As IElement
    End Interface
    Public Interface ITextElement
        Property Text As String
    End Interface
    Public Interface IGraphicsContainer
        Function LocateElementsByEnvelope(ByVal Envelope As IEnvelope) As IEnumElement
        Sub Reset()
        Function [Next]() As IElement
    End Interface
    Public Interface IGraphicsContainerSelect
        ReadOnly Property ElementSelectionCount As Integer
        ReadOnly Property SelectedElement(ByVal Index As Integer) As IElement
    End Interface
    Public Interface ICoverageAnnotationLayer2
        Function GenerateGraphics(ByVal box As IEnvelope, ByVal Display As IDisplay, ByVal useGroupSymbolElement As Boolean) As IEnumElement
    End Interface
    Public Interface IMap
        Property Name As String
        ReadOnly Property LayerCount As Integer
        ReadOnly Property Layer(ByVal Index As Integer) As ILayer
        Property SpatialReference As ISpatialReference
        Property MapUnits As esriUnits
        Property MapScale As Double
        Sub AddLayer(ByVal Layer As ILayer)
    End Interface
    Public Interface IMaps
        ReadOnly Property Count As Integer
        ReadOnly Property Item(ByVal Index As Integer) As IMap
    End Interface
    Public Interface IActiveView
        ReadOnly Property ScreenDisplay As IScreenDisplay
        Property Extent As IEnvelope
        Property FullExtent As IEnvelope
        Property FocusMap As IMap
        Sub PartialRefresh(ByVal phase As esriViewDrawPhase, ByVal Data As Object, ByVal Envelope As IEnvelope)
        Sub Refresh()
    End Interface
    Public Interface IMapFrame
        Property Map As IMap
        ReadOnly Property MapBounds As IEnvelope
    End Interface
    Public Interface IPage
        Property Units As esriUnits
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
        Sub QueryCellExtent(ByVal Row As Integer, ByVal Column As Integer, ByVal pMapFrame As IMapFrame, ByVal Extent As IEnvelope)
    End Interface
    Public Interface IMapGrids
        ReadOnly Property MapGridCount As Integer
        ReadOnly Property MapGrid(ByVal Index As Integer) As IMapGrid
    End Interface
    Public Interface IStandaloneTable
        Property Table As ITable
        Property Name As String
    End Interface
    Public Interface IStandaloneTableCollection
        ReadOnly Property StandaloneTableCount As Integer
        ReadOnly Property StandaloneTable(ByVal Index As Integer) As IStandaloneTable
        Sub AddStandaloneTable(ByVal table As IStandaloneTable)
    End Interface
    Public Interface IBasicGeoprocessor
        Function Clip(ByVal InputTable As ITable, ByVal useSelectedInput As Boolean, ByVal clipTable As ITable, ByVal useSelectedClip As Boolean, ByVal Tol As Double, ByVal outputName As IFeatureClassName) As IFeatureClass
        Function Intersect(ByVal InputTable As ITable, ByVal useSelectedInput As Boolean, ByVal overlayTable As ITable, ByVal useSelectedOverlay As Boolean, ByVal Tol As Double, ByVal outputName As IFeatureClassName) As IFeatureClass
    End Interface

#Region "Rows, cursors and selection sets"
    ''' <summary>Shared helpers over the stand-in's tables.</summary>
    Friend Module Rows
        ''' <summary>The rows of a table that meet a filter (all rows for Nothing).</summary>
        Friend Function Search(ByVal table As ITable, ByVal filter As IQueryFilter) As List(Of IRow)
            Dim list As New List(Of IRow)
            If table Is Nothing Then Return list
            Dim fc As IFeatureClass = TryCast(table, IFeatureClass)
            If fc IsNot Nothing Then
                Dim fcur As IFeatureCursor = fc.Search(filter, False)
                Dim f As IFeature = fcur.NextFeature()
                Do Until f Is Nothing
                    list.Add(f)
                    f = fcur.NextFeature()
                Loop
            Else
                Dim cur As ICursor = table.Search(filter, False)
                Dim r As IRow = cur.NextRow()
                Do Until r Is Nothing
                    list.Add(r)
                    r = cur.NextRow()
                Loop
            End If
            Return list
        End Function
        Friend Function OIDs(ByVal table As ITable, ByVal filter As IQueryFilter) As List(Of Integer)
            Return Search(table, filter).Select(Function(r) r.OID).ToList()
        End Function
        Friend Function WhereFilter(ByVal expression As String) As IQueryFilter
            Dim qf As IQueryFilter = New QueryFilter
            qf.WhereClause = expression
            Return qf
        End Function
    End Module

    ''' <summary>A set of row ids of one table.</summary>
    Friend Class LayerSelectionSet
        Implements ISelectionSet
        Friend ReadOnly Table As ITable
        Friend ReadOnly IDs As New List(Of Integer)
        Friend Sub New(ByVal table As ITable, ByVal ids As IEnumerable(Of Integer))
            Me.Table = table
            If ids IsNot Nothing Then Me.IDs.AddRange(ids.Distinct())
        End Sub
        Public ReadOnly Property Count As Integer Implements ISelectionSet.Count
            Get
                Return IDs.Count
            End Get
        End Property
        Public Sub Search(ByVal QueryFilter As IQueryFilter, ByVal Recycling As Boolean, ByRef Cursor As ICursor) Implements ISelectionSet.Search
            Dim wanted As New HashSet(Of Integer)(IDs)
            Cursor = New RowCursor(Rows.Search(Table, QueryFilter).Where(Function(r) wanted.Contains(r.OID)).ToList())
        End Sub
    End Class
#End Region

#Region "Layers"
    ''' <summary>
    ''' A layer of a feature class: it draws the features, keeps a selection and a definition
    ''' query, and serves as the feature class's table (ITable, IGeoDataset) as ArcMap's does.
    ''' </summary>
    Public Class FeatureLayer
        Implements IFeatureLayer, IFeatureSelection, IFeatureLayerDefinition, IDisplayTable, IGeoDataset, ITable, IClone
        Private m_featureClass As IFeatureClass
        Private m_name As String = ""
        Private m_displayField As String
        Private m_definition As String = ""
        Private m_selection As ISelectionSet
        Friend Symbol As ISymbol

        Public Property Name As String Implements ILayer.Name
            Get
                Return m_name
            End Get
            Set(ByVal value As String)
                m_name = value
            End Set
        End Property
        Public ReadOnly Property Valid As Boolean Implements ILayer.Valid
            Get
                Return m_featureClass IsNot Nothing
            End Get
        End Property
        Public Property Visible As Boolean = True Implements ILayer.Visible

        Public Property FeatureClass As IFeatureClass Implements IFeatureLayer.FeatureClass
            Get
                Return m_featureClass
            End Get
            Set(ByVal value As IFeatureClass)
                m_featureClass = value
                m_selection = Nothing
                If value IsNot Nothing AndAlso String.IsNullOrEmpty(m_name) Then m_name = value.AliasName
            End Set
        End Property
        ''' <summary>The field that names features: the one set, else the first text field.</summary>
        Public Property DisplayField As String Implements IFeatureLayer.DisplayField
            Get
                If Not String.IsNullOrEmpty(m_displayField) OrElse m_featureClass Is Nothing Then Return m_displayField
                Dim flds As IFields = m_featureClass.Fields
                For i As Integer = 0 To flds.FieldCount - 1
                    If flds.Field(i).Type = esriFieldType.esriFieldTypeString Then Return flds.Field(i).Name
                Next
                Return m_featureClass.OIDFieldName
            End Get
            Set(ByVal value As String)
                m_displayField = value
            End Set
        End Property
        ''' <summary>The features that meet the filter and the definition query.</summary>
        Public Function Search(ByVal QueryFilter As IQueryFilter, ByVal Recycling As Boolean) As IFeatureCursor Implements IFeatureLayer.Search
            If String.IsNullOrEmpty(m_definition) Then Return m_featureClass.Search(QueryFilter, Recycling)
            Return New RowCursor(InDefinition(Rows.Search(m_featureClass, QueryFilter)))
        End Function
        Private Function InDefinition(ByVal found As List(Of IRow)) As List(Of IRow)
            If String.IsNullOrEmpty(m_definition) Then Return found
            Dim allowed As New HashSet(Of Integer)(Rows.OIDs(m_featureClass, WhereFilter(m_definition)))
            Return found.Where(Function(r) allowed.Contains(r.OID)).ToList()
        End Function

        Public Property SelectionSet As ISelectionSet Implements IFeatureSelection.SelectionSet
            Get
                If m_selection Is Nothing Then m_selection = New LayerSelectionSet(m_featureClass, Nothing)
                Return m_selection
            End Get
            Set(ByVal value As ISelectionSet)
                m_selection = value
            End Set
        End Property
        Public Sub SelectFeatures(ByVal filter As IQueryFilter, ByVal Method As esriSelectionResultEnum, ByVal justOne As Boolean) Implements IFeatureSelection.SelectFeatures
            Dim hits As List(Of Integer) = InDefinition(Rows.Search(m_featureClass, filter)).Select(Function(hit) hit.OID).ToList()
            If justOne AndAlso hits.Count > 1 Then hits = hits.Take(1).ToList()
            Dim current As New List(Of Integer)
            Dim cur As ICursor = Nothing
            SelectionSet.Search(Nothing, False, cur)
            Dim r As IRow = cur.NextRow()
            Do Until r Is Nothing
                current.Add(r.OID)
                r = cur.NextRow()
            Loop
            Dim result As IEnumerable(Of Integer)
            ' Only the And method combines the hits with the current selection; any other method
            ' value, including the add, subtract and xor values ArcObjects defines, replaces the
            ' selection the way New does, whereas ArcObjects adds, subtracts or xors for those
            ' values.
            Select Case Method
                Case esriSelectionResultEnum.esriSelectionResultAnd : result = current.Intersect(hits)
                Case Else : result = hits
            End Select
            m_selection = New LayerSelectionSet(m_featureClass, result)
        End Sub

        Public Property DefinitionExpression As String Implements IFeatureLayerDefinition.DefinitionExpression
            Get
                Return m_definition
            End Get
            Set(ByVal value As String)
                m_definition = If(value, "")
            End Set
        End Property
        ''' <summary>The features that meet the definition query; Nothing when there is none.</summary>
        Public ReadOnly Property DefinitionSelectionSet As ISelectionSet Implements IFeatureLayerDefinition.DefinitionSelectionSet
            Get
                If String.IsNullOrEmpty(m_definition) Then Return Nothing
                Return New LayerSelectionSet(m_featureClass, Rows.OIDs(m_featureClass, WhereFilter(m_definition)))
            End Get
        End Property
        Public ReadOnly Property DisplayTable As ITable Implements IDisplayTable.DisplayTable
            Get
                Return m_featureClass
            End Get
        End Property
        Public ReadOnly Property SpatialReference As ISpatialReference Implements IGeoDataset.SpatialReference
            Get
                Return CType(m_featureClass, IGeoDataset).SpatialReference
            End Get
        End Property

        ' The layer as its feature class's table.
        Private ReadOnly Property Table As ITable
            Get
                Return m_featureClass
            End Get
        End Property
        Public ReadOnly Property Fields As IFields Implements IClass.Fields
            Get
                Return Table.Fields
            End Get
        End Property
        Public Function FindField(ByVal Name As String) As Integer Implements IClass.FindField
            Return Table.FindField(Name)
        End Function
        Public ReadOnly Property OIDFieldName As String Implements IClass.OIDFieldName
            Get
                Return Table.OIDFieldName
            End Get
        End Property
        Public Function Insert(ByVal useBuffering As Boolean) As ICursor Implements ITable.Insert
            Return Table.Insert(useBuffering)
        End Function
        Public Function CreateRowBuffer() As IRowBuffer Implements ITable.CreateRowBuffer
            Return Table.CreateRowBuffer()
        End Function
        Private Function SearchTable(ByVal QueryFilter As IQueryFilter, ByVal Recycling As Boolean) As ICursor Implements ITable.Search
            Return New RowCursor(InDefinition(Rows.Search(m_featureClass, QueryFilter)))
        End Function
        Public Function GetRow(ByVal OID As Integer) As IRow Implements ITable.GetRow
            Return Table.GetRow(OID)
        End Function
        Public Function RowCount(ByVal QueryFilter As IQueryFilter) As Integer Implements ITable.RowCount
            Return InDefinition(Rows.Search(m_featureClass, QueryFilter)).Count
        End Function

        ''' <summary>A copy of the layer with its own selection (as ObjectCopy gives).</summary>
        Public Function Clone() As IClone Implements IClone.Clone
            Dim copy As FeatureLayer = NewCopy()
            copy.m_featureClass = m_featureClass
            copy.m_name = m_name
            copy.m_displayField = m_displayField
            copy.m_definition = m_definition
            copy.Visible = Visible
            copy.Symbol = Symbol
            Dim sel As LayerSelectionSet = TryCast(m_selection, LayerSelectionSet)
            If sel IsNot Nothing Then copy.m_selection = New LayerSelectionSet(sel.Table, sel.IDs)
            Return copy
        End Function
        Protected Overridable Function NewCopy() As FeatureLayer
            Return New FeatureLayer
        End Function
        ''' <summary>
        ''' IsEqual here is true only when other is this very object, so a copy made by Clone never
        ''' counts as equal to its source; ArcObjects' IClone.IsEqual compares the two objects'
        ''' properties instead.
        ''' </summary>
        Public Function IsEqual(ByVal other As IClone) As Boolean Implements IClone.IsEqual
            Return other Is Me
        End Function

        ''' <summary>The symbol the layer draws with: its own, or one for its shape type.</summary>
        Friend Function DrawSymbol(ByVal index As Integer) As ISymbol
            If Symbol IsNot Nothing Then Return Symbol
            Dim palette As Color() = {Color.FromArgb(190, 215, 160), Color.FromArgb(245, 210, 150), Color.FromArgb(170, 200, 230), Color.FromArgb(230, 180, 190)}
            Dim c As Color = palette(index Mod palette.Length)
            Select Case m_featureClass.ShapeType
                Case esriGeometryType.esriGeometryPoint, esriGeometryType.esriGeometryMultipoint
                    Dim m As New SimpleMarkerSymbol
                    m.Color = Rgb(200, 40, 40)
                    m.Size = 7
                    Symbol = m
                Case esriGeometryType.esriGeometryPolyline
                    Dim l As New SimpleLineSymbol
                    l.Color = Rgb(120, 80, 40)
                    l.Width = 2
                    Symbol = l
                Case Else
                    Dim f As New SimpleFillSymbol
                    f.Color = Rgb(c.R, c.G, c.B)
                    f.Outline.Color = Rgb(90, 90, 90)
                    Symbol = f
            End Select
            Return Symbol
        End Function
        Friend Shared Function Rgb(ByVal r As Integer, ByVal g As Integer, ByVal b As Integer) As IColor
            Dim c As IRgbColor = New RgbColor
            c.Red = r : c.Green = g : c.Blue = b
            Return c
        End Function

        ''' <summary>Draws the features (within the definition query), then the selection.</summary>
        Friend Overridable Sub Draw(ByVal g As Graphics, ByVal t As DisplayTransformation, ByVal index As Integer)
            Dim sym As ISymbol = DrawSymbol(index)
            Dim cur As IFeatureCursor = Search(Nothing, False)
            Dim f As IFeature = cur.NextFeature()
            Do Until f Is Nothing
                Painter.Draw(g, t, f.Shape, sym)
                f = cur.NextFeature()
            Loop
            If SelectionSet.Count = 0 Then Return
            Dim selSym As ISymbol
            If TypeOf sym Is IMarkerSymbol Then
                Dim m As New SimpleMarkerSymbol
                m.Color = Rgb(0, 255, 255) : m.Size = 9
                selSym = m
            Else
                Dim l As New SimpleLineSymbol
                l.Color = Rgb(0, 255, 255) : l.Width = 2
                selSym = l
            End If
            Dim sc As ICursor = Nothing
            SelectionSet.Search(Nothing, False, sc)
            Dim r As IFeature = TryCast(sc.NextRow(), IFeature)
            Do Until r Is Nothing
                Painter.Draw(g, t, r.Shape, selSym)
                r = TryCast(sc.NextRow(), IFeature)
            Loop
        End Sub
    End Class

    ''' <summary>A text element: a text placed on a geometry.</summary>
    Public Class TextElement
        Implements IElement, ITextElement
        Public Property Geometry As IGeometry Implements IElement.Geometry
        Public Property Text As String = "" Implements ITextElement.Text
        ''' <summary>
        ''' The display argument is ignored and the outline is just the envelope of the element's
        ''' geometry; in ArcObjects a text element's outline comes from its drawn text and symbol on
        ''' the given display.
        ''' </summary>
        Public Sub QueryOutline(ByVal Display As IDisplay, ByVal outline As IPolygon) Implements IElement.QueryOutline
            If Geometry IsNot Nothing Then CType(outline, ISegmentCollection).SetRectangle(Geometry.Envelope)
        End Sub
    End Class

    Friend Module Envelopes
        Friend Function Make(ByVal xmin As Double, ByVal ymin As Double, ByVal xmax As Double, ByVal ymax As Double, Optional ByVal sr As ISpatialReference = Nothing) As IEnvelope
            Dim e As IEnvelope = New EnvelopeClass
            e.PutCoords(xmin, ymin, xmax, ymax)
            If sr IsNot Nothing Then e.SpatialReference = sr
            Return e
        End Function
        Friend Function Intersects(ByVal geometry As IGeometry, ByVal box As IEnvelope) As Boolean
            If geometry Is Nothing OrElse geometry.IsEmpty Then Return False
            If box Is Nothing OrElse box.IsEmpty Then Return True
            Dim e As IEnvelope = geometry.Envelope
            Return e.XMin <= box.XMax AndAlso e.XMax >= box.XMin AndAlso e.YMin <= box.YMax AndAlso e.YMax >= box.YMin
        End Function
    End Module

    ''' <summary>
    ''' An annotation layer over a feature class of text boxes (polygons with a TEXTSTRING field):
    ''' each feature is a text element, found in the layer's graphics by envelope.
    ''' </summary>
    Public Class AnnotationLayer
        Inherits FeatureLayer
        Implements IAnnotationLayer, IFDOGraphicsLayer, IGraphicsContainer
        Friend Const TextField As String = "TEXTSTRING"

        Public Function LocateElementsByEnvelope(ByVal Envelope As IEnvelope) As IEnumElement Implements IGraphicsContainer.LocateElementsByEnvelope
            Return New RowCursor(Elements().Where(Function(el) Intersects(el.Geometry, Envelope)))
        End Function
        Private m_next As IEnumElement
        Public Sub Reset() Implements IGraphicsContainer.Reset
            m_next = New RowCursor(Elements())
        End Sub
        Public Function [Next]() As IElement Implements IGraphicsContainer.Next
            Return m_next.Next
        End Function
        Private Function Elements() As List(Of IElement)
            Dim list As New List(Of IElement)
            Dim fieldIndex As Integer = FeatureClass.FindField(TextField)
            Dim cur As IFeatureCursor = Search(Nothing, False)
            Dim f As IFeature = cur.NextFeature()
            Do Until f Is Nothing
                Dim el As New TextElement
                el.Geometry = f.ShapeCopy
                If fieldIndex >= 0 Then el.Text = CStr(If(f.Value(fieldIndex), ""))
                list.Add(el)
                f = cur.NextFeature()
            Loop
            Return list
        End Function
        Protected Overrides Function NewCopy() As FeatureLayer
            Return New AnnotationLayer
        End Function
        Friend Overrides Sub Draw(ByVal g As Graphics, ByVal t As DisplayTransformation, ByVal index As Integer)
            Using font As New Font(FontFamily.GenericSansSerif, 9, FontStyle.Italic), brush As New SolidBrush(Color.FromArgb(40, 40, 140))
                For Each el As IElement In Elements()
                    Dim e As IEnvelope = el.Geometry.Envelope
                    Dim a As PointF = t.ToDevice(e.XMin, e.YMax), b As PointF = t.ToDevice(e.XMax, e.YMin)
                    g.DrawString(CType(el, ITextElement).Text, font, brush, New RectangleF(a.X, a.Y, Math.Max(b.X - a.X, 60), Math.Max(b.Y - a.Y, 14)))
                Next
            End Using
        End Sub
    End Class
#End Region

#Region "Maps, page layout, frame and grid"
    ''' <summary>
    ''' A map (data frame): its layers, standalone tables and graphics, its extent and the screen
    ''' display it draws on. Its extent always has the shape of its frame on the page, so that page
    ''' and map units convert through the frame exactly.
    ''' </summary>
    Public Class Map
        Implements IMap, IActiveView, IGraphicsContainer, IGraphicsContainerSelect, IStandaloneTableCollection
        Private ReadOnly m_layers As New List(Of ILayer)
        Private ReadOnly m_tables As New List(Of IStandaloneTable)
        Friend ReadOnly Elements As New List(Of IElement)
        Friend ReadOnly SelectedElements As New List(Of IElement)
        Private ReadOnly m_display As New ESRI.ArcGIS.Display.ScreenDisplay
        Private m_sr As ISpatialReference
        Private m_units As esriUnits = esriUnits.esriUnknownUnits
        Private m_extent As IEnvelope
        ''' <summary>The frame that shows the map on the page, if any.</summary>
        Friend Frame As MapFrame
        ''' <summary>Set while drawing is paused (IMxApplication2.PauseDrawing).</summary>
        Friend Paused As Boolean

        Public Property Name As String = "Layers" Implements IMap.Name
        Public ReadOnly Property LayerCount As Integer Implements IMap.LayerCount
            Get
                Return m_layers.Count
            End Get
        End Property
        Public ReadOnly Property Layer(ByVal Index As Integer) As ILayer Implements IMap.Layer
            Get
                Return m_layers(Index)
            End Get
        End Property
        ''' <summary>Adds the layer on top; the first layer gives the map its spatial reference and extent.</summary>
        Public Sub AddLayer(ByVal Layer As ILayer) Implements IMap.AddLayer
            m_layers.Insert(0, Layer)
            Dim geo As IGeoDataset = TryCast(Layer, IGeoDataset)
            If m_sr Is Nothing AndAlso geo IsNot Nothing Then SpatialReference = geo.SpatialReference
            If m_extent Is Nothing OrElse m_extent.IsEmpty Then
                Dim full As IEnvelope = FullExtent
                If full IsNot Nothing Then
                    full.Expand(1.05, 1.05, True)
                    Extent = full
                End If
            End If
            Refresh()
        End Sub
        Friend Sub ClearLayers()
            m_layers.Clear()
            m_tables.Clear()
            Elements.Clear()
            SelectedElements.Clear()
            m_extent = Nothing
        End Sub
        Public Property SpatialReference As ISpatialReference Implements IMap.SpatialReference
            Get
                Return m_sr
            End Get
            Set(ByVal value As ISpatialReference)
                m_sr = value
            End Set
        End Property
        ''' <summary>The units of the spatial reference (metres for a metric projection).</summary>
        Public Property MapUnits As esriUnits Implements IMap.MapUnits
            Get
                If m_units <> esriUnits.esriUnknownUnits Then Return m_units
                If TypeOf m_sr Is IGeographicCoordinateSystem Then Return esriUnits.esriDecimalDegrees
                Dim pcs As IProjectedCoordinateSystem = TryCast(m_sr, IProjectedCoordinateSystem)
                If pcs IsNot Nothing AndAlso pcs.CoordinateUnit IsNot Nothing AndAlso Math.Abs(pcs.CoordinateUnit.MetersPerUnit - 0.3048) < 0.0001 Then Return esriUnits.esriFeet
                If pcs IsNot Nothing Then Return esriUnits.esriMeters
                Return esriUnits.esriUnknownUnits
            End Get
            Set(ByVal value As esriUnits)
                m_units = value
            End Set
        End Property
        ''' <summary>Map width over the frame's width on the page, both in metres.</summary>
        Public Property MapScale As Double Implements IMap.MapScale
            Get
                If Frame Is Nothing OrElse m_extent Is Nothing Then Return 0
                Dim uc As IUnitConverter = New UnitConverter
                Dim mapMetres As Double = uc.ConvertUnits(m_extent.Width, MapUnits, esriUnits.esriMeters)
                Dim pageMetres As Double = uc.ConvertUnits(Frame.PageRect.Width, Frame.Layout.PageUnits, esriUnits.esriMeters)
                Return mapMetres / pageMetres
            End Get
            Set(ByVal value As Double)
                Dim old As Double = MapScale
                If old <= 0 OrElse value <= 0 Then Return
                Dim e As IEnvelope = Extent
                e.Expand(value / old, value / old, True)
                Extent = e
            End Set
        End Property

        Public ReadOnly Property ScreenDisplay As IScreenDisplay Implements IActiveView.ScreenDisplay
            Get
                Dim t As DisplayTransformation = m_display.Transformation
                If m_extent IsNot Nothing Then
                    t.XMin = m_extent.XMin : t.YMin = m_extent.YMin : t.XMax = m_extent.XMax : t.YMax = m_extent.YMax
                End If
                t.m_Units = MapUnits
                Return m_display
            End Get
        End Property
        Friend ReadOnly Property Display As ESRI.ArcGIS.Display.ScreenDisplay
            Get
                Return CType(ScreenDisplay, ESRI.ArcGIS.Display.ScreenDisplay)
            End Get
        End Property
        ''' <summary>The extent shown; a new extent is widened to the shape of the frame on the page.</summary>
        Public Property Extent As IEnvelope Implements IActiveView.Extent
            Get
                If m_extent Is Nothing Then Return Nothing
                Return Envelopes.Make(m_extent.XMin, m_extent.YMin, m_extent.XMax, m_extent.YMax, m_sr)
            End Get
            Set(ByVal value As IEnvelope)
                If value Is Nothing OrElse value.IsEmpty Then Return
                Dim w As Double = value.Width, h As Double = value.Height
                Dim cx As Double = (value.XMin + value.XMax) / 2, cy As Double = (value.YMin + value.YMax) / 2
                If Frame IsNot Nothing AndAlso w > 0 AndAlso h > 0 Then
                    Dim aspect As Double = Frame.PageRect.Width / Frame.PageRect.Height
                    If w / h < aspect Then w = h * aspect Else h = w / aspect
                End If
                m_extent = Envelopes.Make(cx - w / 2, cy - h / 2, cx + w / 2, cy + h / 2, m_sr)
                Refresh()
            End Set
        End Property
        ''' <summary>The extent of all layers' features.</summary>
        Public Property FullExtent As IEnvelope Implements IActiveView.FullExtent
            Get
                Dim all As New NtsGeometries.Envelope()
                For Each l As ILayer In m_layers
                    Dim fl As IFeatureLayer = TryCast(l, IFeatureLayer)
                    If fl Is Nothing OrElse Not fl.Valid Then Continue For
                    Dim cur As IFeatureCursor = fl.FeatureClass.Search(Nothing, False)
                    Dim f As IFeature = cur.NextFeature()
                    Do Until f Is Nothing
                        Dim g As NtsGeometries.Geometry = Painter.ToNtsGeometry(f.Shape)
                        If g IsNot Nothing Then all.ExpandToInclude(g.EnvelopeInternal)
                        f = cur.NextFeature()
                    Loop
                Next
                If all.IsNull Then Return Nothing
                Return Envelopes.Make(all.MinX, all.MinY, all.MaxX, all.MaxY, m_sr)
            End Get
            Set(ByVal value As IEnvelope)
                Extent = value
            End Set
        End Property
        Public Property FocusMap As IMap Implements IActiveView.FocusMap
            Get
                Return Me
            End Get
            Set(ByVal value As IMap)
            End Set
        End Property
        ''' <summary>
        ''' The phase, data and envelope are ignored and the whole display is invalidated, just as
        ''' Refresh does; in ArcObjects PartialRefresh redraws only the given phase within the given
        ''' envelope.
        ''' </summary>
        Public Sub PartialRefresh(ByVal phase As esriViewDrawPhase, ByVal Data As Object, ByVal Envelope As IEnvelope) Implements IActiveView.PartialRefresh
            m_display.Invalidate()
        End Sub
        Public Sub Refresh() Implements IActiveView.Refresh
            m_display.Invalidate()
        End Sub

        Public Function LocateElementsByEnvelope(ByVal Envelope As IEnvelope) As IEnumElement Implements IGraphicsContainer.LocateElementsByEnvelope
            Return New RowCursor(Elements.Where(Function(el) Intersects(el.Geometry, Envelope)))
        End Function
        Private m_next As IEnumElement
        Public Sub Reset() Implements IGraphicsContainer.Reset
            m_next = New RowCursor(Elements)
        End Sub
        Public Function [Next]() As IElement Implements IGraphicsContainer.Next
            Return m_next.Next
        End Function
        Public ReadOnly Property ElementSelectionCount As Integer Implements IGraphicsContainerSelect.ElementSelectionCount
            Get
                Return SelectedElements.Count
            End Get
        End Property
        Public ReadOnly Property SelectedElement(ByVal Index As Integer) As IElement Implements IGraphicsContainerSelect.SelectedElement
            Get
                Return SelectedElements(Index)
            End Get
        End Property

        Public ReadOnly Property StandaloneTableCount As Integer Implements IStandaloneTableCollection.StandaloneTableCount
            Get
                Return m_tables.Count
            End Get
        End Property
        Public ReadOnly Property StandaloneTable(ByVal Index As Integer) As IStandaloneTable Implements IStandaloneTableCollection.StandaloneTable
            Get
                Return m_tables(Index)
            End Get
        End Property
        Public Sub AddStandaloneTable(ByVal table As IStandaloneTable) Implements IStandaloneTableCollection.AddStandaloneTable
            m_tables.Add(table)
        End Sub

        ''' <summary>Draws the visible layers, bottom first, and the map's graphics.</summary>
        Friend Sub Draw(ByVal g As Graphics)
            If Paused OrElse m_extent Is Nothing Then Return
            Dim t As DisplayTransformation = Display.Transformation
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            For i As Integer = m_layers.Count - 1 To 0 Step -1
                Dim fl As FeatureLayer = TryCast(m_layers(i), FeatureLayer)
                If fl IsNot Nothing AndAlso fl.Valid AndAlso fl.Visible Then fl.Draw(g, t, i)
            Next
            Dim sym As New SimpleLineSymbol
            sym.Color = FeatureLayer.Rgb(255, 0, 0)
            For Each el As IElement In Elements
                Painter.Draw(g, t, el.Geometry, sym)
            Next
        End Sub
    End Class

    Public Class Maps
        Implements IMaps
        Friend ReadOnly List As New List(Of IMap)
        Public ReadOnly Property Count As Integer Implements IMaps.Count
            Get
                Return List.Count
            End Get
        End Property
        Public ReadOnly Property Item(ByVal Index As Integer) As IMap Implements IMaps.Item
            Get
                Return List(Index)
            End Get
        End Property
    End Class

    ''' <summary>The page: its size in page units.</summary>
    Public Class Page
        Implements IPage
        Friend Width As Double = 11, Height As Double = 8.5
        Public Property Units As esriUnits = esriUnits.esriInches Implements IPage.Units
        Public Sub QuerySize(ByRef Width As Double, ByRef Height As Double) Implements IPage.QuerySize
            Width = Me.Width
            Height = Me.Height
        End Sub
    End Class

    ''' <summary>
    ''' A rectangle on the page (page units) that shows a map: the map frame element, with its
    ''' map grids.
    ''' </summary>
    Public Class MapFrame
        Implements IMapFrame, IElement, IMapGrids
        Friend Layout As PageLayout
        Friend PageRect As IEnvelope
        Friend ReadOnly Grids As New List(Of IMapGrid)
        Private m_map As ESRI.ArcGIS.Carto.Map

        Public Property Map As IMap Implements IMapFrame.Map
            Get
                Return m_map
            End Get
            Set(ByVal value As IMap)
                If m_map IsNot Nothing Then m_map.Frame = Nothing
                m_map = CType(value, ESRI.ArcGIS.Carto.Map)
                If m_map IsNot Nothing Then
                    m_map.Frame = Me
                    Dim e As IEnvelope = m_map.Extent
                    If e IsNot Nothing Then m_map.Extent = e
                End If
            End Set
        End Property
        ''' <summary>The map extent the frame shows, in map units.</summary>
        Public ReadOnly Property MapBounds As IEnvelope Implements IMapFrame.MapBounds
            Get
                Return m_map.Extent
            End Get
        End Property
        ''' <summary>The frame's rectangle on the page.</summary>
        Public Property Geometry As IGeometry Implements IElement.Geometry
            Get
                Dim poly As IPolygon = New Polygon
                CType(poly, ISegmentCollection).SetRectangle(PageRect)
                Return poly
            End Get
            Set(ByVal value As IGeometry)
                Dim e As IEnvelope = value.Envelope
                PageRect = Envelopes.Make(e.XMin, e.YMin, e.XMax, e.YMax)
                Map = m_map
            End Set
        End Property
        Public Sub QueryOutline(ByVal Display As IDisplay, ByVal outline As IPolygon) Implements IElement.QueryOutline
            CType(outline, ISegmentCollection).SetRectangle(PageRect)
        End Sub
        Public ReadOnly Property MapGridCount As Integer Implements IMapGrids.MapGridCount
            Get
                Return Grids.Count
            End Get
        End Property
        Public ReadOnly Property MapGrid(ByVal Index As Integer) As IMapGrid Implements IMapGrids.MapGrid
            Get
                Return Grids(Index)
            End Get
        End Property
    End Class

    ''' <summary>A reference grid over a map frame: lettered columns, numbered rows, row 0 at the top.</summary>
    Public Class IndexGrid
        Implements IIndexGrid
        Private m_x As New List(Of String)
        Private m_y As New List(Of String)
        Public Property Visible As Boolean = True Implements IMapGrid.Visible
        Public Property RowCount As Integer Implements IIndexGrid.RowCount
            Get
                Return m_y.Count
            End Get
            Set(ByVal value As Integer)
                m_y = Enumerable.Range(0, value).Select(Function(i) If(i < m_y.Count, m_y(i), CStr(i + 1))).ToList()
            End Set
        End Property
        Public Property ColumnCount As Integer Implements IIndexGrid.ColumnCount
            Get
                Return m_x.Count
            End Get
            Set(ByVal value As Integer)
                m_x = Enumerable.Range(0, value).Select(Function(i) If(i < m_x.Count, m_x(i), ChrW(AscW("A"c) + i Mod 26).ToString())).ToList()
            End Set
        End Property
        Public Property XLabel(ByVal Index As Integer) As String Implements IIndexGrid.XLabel
            Get
                Return m_x(Index)
            End Get
            Set(ByVal value As String)
                m_x(Index) = value
            End Set
        End Property
        Public Property YLabel(ByVal Index As Integer) As String Implements IIndexGrid.YLabel
            Get
                Return m_y(Index)
            End Get
            Set(ByVal value As String)
                m_y(Index) = value
            End Set
        End Property
        ''' <summary>The cell's rectangle on the page (page units), put into Extent.</summary>
        Public Sub QueryCellExtent(ByVal Row As Integer, ByVal Column As Integer, ByVal pMapFrame As IMapFrame, ByVal Extent As IEnvelope) Implements IIndexGrid.QueryCellExtent
            Dim frame As IEnvelope = CType(pMapFrame, IElement).Geometry.Envelope
            Dim w As Double = frame.Width / ColumnCount, h As Double = frame.Height / RowCount
            Extent.PutCoords(frame.XMin + Column * w, frame.YMax - (Row + 1) * h, frame.XMin + (Column + 1) * w, frame.YMax - Row * h)
        End Sub
    End Class

    ''' <summary>
    ''' The page layout: a page with one map frame. Its screen display puts the frame's page
    ''' rectangle where the frame's map puts its extent.
    ''' </summary>
    Public Class PageLayout
        Implements IPageLayout, IActiveView, IGraphicsContainer
        Private ReadOnly m_page As New ESRI.ArcGIS.Carto.Page
        Friend ReadOnly Frame As New MapFrame
        Private ReadOnly m_display As New ESRI.ArcGIS.Display.ScreenDisplay

        Public Sub New(ByVal map As ESRI.ArcGIS.Carto.Map)
            Frame.Layout = Me
            Frame.PageRect = Envelopes.Make(0.5, 0.5, m_page.Width - 0.5, m_page.Height - 1)
            Frame.Map = map
        End Sub
        Friend ReadOnly Property PageUnits As esriUnits
            Get
                Return m_page.Units
            End Get
        End Property
        Public ReadOnly Property Page As IPage Implements IPageLayout.Page
            Get
                Return m_page
            End Get
        End Property
        Public ReadOnly Property ScreenDisplay As IScreenDisplay Implements IActiveView.ScreenDisplay
            Get
                Dim t As DisplayTransformation = m_display.Transformation
                Dim r As IEnvelope = Frame.PageRect
                t.XMin = r.XMin : t.YMin = r.YMin : t.XMax = r.XMax : t.YMax = r.YMax
                t.m_Units = m_page.Units
                Dim mapDisplay As ESRI.ArcGIS.Display.ScreenDisplay = CType(Frame.Map, ESRI.ArcGIS.Carto.Map).Display
                m_display.Control = mapDisplay.Control
                Return m_display
            End Get
        End Property
        ''' <summary>
        ''' In this stub the layout's Extent always reads as the whole page and a value that is set
        ''' is dropped, so zooming the layout changes nothing; in ArcObjects setting the page
        ''' layout's Extent zooms the layout view.
        ''' </summary>
        Public Property Extent As IEnvelope Implements IActiveView.Extent
            Get
                Return Envelopes.Make(0, 0, m_page.Width, m_page.Height)
            End Get
            Set(ByVal value As IEnvelope)
            End Set
        End Property
        ''' <summary>
        ''' As with Extent, FullExtent always reads as the whole page and a value that is set is
        ''' dropped.
        ''' </summary>
        Public Property FullExtent As IEnvelope Implements IActiveView.FullExtent
            Get
                Return Extent
            End Get
            Set(ByVal value As IEnvelope)
            End Set
        End Property
        Public Property FocusMap As IMap Implements IActiveView.FocusMap
            Get
                Return Frame.Map
            End Get
            Set(ByVal value As IMap)
                Frame.Map = value
            End Set
        End Property
        Public Sub PartialRefresh(ByVal phase As esriViewDrawPhase, ByVal Data As Object, ByVal Envelope As IEnvelope) Implements IActiveView.PartialRefresh
            CType(Frame.Map, IActiveView).PartialRefresh(phase, Data, Envelope)
        End Sub
        Public Sub Refresh() Implements IActiveView.Refresh
            CType(Frame.Map, IActiveView).Refresh()
        End Sub
        Public Function LocateElementsByEnvelope(ByVal Envelope As IEnvelope) As IEnumElement Implements IGraphicsContainer.LocateElementsByEnvelope
            Return New RowCursor(New IElement() {Frame}.Where(Function(el) Intersects(el.Geometry, Envelope)))
        End Function
        Private m_next As IEnumElement
        Public Sub Reset() Implements IGraphicsContainer.Reset
            m_next = New RowCursor(New IElement() {Frame})
        End Sub
        Public Function [Next]() As IElement Implements IGraphicsContainer.Next
            Return m_next.Next
        End Function
    End Class

    Public Class StandaloneTable
        Implements IStandaloneTable
        Private m_table As ITable
        Private m_name As String = ""
        Public Property Table As ITable Implements IStandaloneTable.Table
            Get
                Return m_table
            End Get
            Set(ByVal value As ITable)
                m_table = value
                Dim ds As IDataset = TryCast(value, IDataset)
                If ds IsNot Nothing AndAlso String.IsNullOrEmpty(m_name) Then m_name = ds.Name
            End Set
        End Property
        Public Property Name As String Implements IStandaloneTable.Name
            Get
                Return m_name
            End Get
            Set(ByVal value As String)
                m_name = value
            End Set
        End Property
    End Class
#End Region

#Region "Overlay"
    ''' <summary>Feature overlays written to a new feature class in the output name's workspace.</summary>
    Friend Module Overlay
        ''' <summary>The feature class behind a layer or the table itself.</summary>
        Friend Function FeatureClassOf(ByVal table As ITable) As IFeatureClass
            If TypeOf table Is IFeatureLayer Then Return DirectCast(table, IFeatureLayer).FeatureClass
            Return CType(table, IFeatureClass)
        End Function
        ''' <summary>The selected features of a layer when asked for and there are some, else all it shows.</summary>
        Friend Function Features(ByVal table As ITable, ByVal useSelected As Boolean) As List(Of IFeature)
            Dim sel As IFeatureSelection = TryCast(table, IFeatureSelection)
            Dim found As List(Of IRow)
            If useSelected AndAlso sel IsNot Nothing AndAlso sel.SelectionSet.Count > 0 Then
                Dim cur As ICursor = Nothing
                sel.SelectionSet.Search(Nothing, False, cur)
                found = New List(Of IRow)
                Dim r As IRow = cur.NextRow()
                Do Until r Is Nothing
                    found.Add(r)
                    r = cur.NextRow()
                Loop
            Else
                found = Rows.Search(table, Nothing)
            End If
            Return found.OfType(Of IFeature)().ToList()
        End Function

        ''' <summary>
        ''' A new feature class named by outputName: an OID, the shape, then the attribute fields of
        ''' the sources (a repeated name gets "_1"). map(k)(i) is the output index of source k's field i.
        ''' </summary>
        Friend Function CreateOutput(ByVal outputName As IFeatureClassName, ByVal shapeType As esriGeometryType, ByVal sr As ISpatialReference, ByVal sources As IFields(), ByRef map As Integer()()) As IFeatureClass
            Dim fields As New Fields
            fields.AddField(New Field With {.Name = "OBJECTID", .Type = esriFieldType.esriFieldTypeOID})
            Dim shape As New Field With {.Name = If(outputName.ShapeFieldName, "Shape"), .Type = esriFieldType.esriFieldTypeGeometry}
            shape.GeometryDef = New GeometryDef With {.GeometryType = shapeType, .SpatialReference = sr}
            fields.AddField(shape)
            ReDim map(sources.Length - 1)
            For k As Integer = 0 To sources.Length - 1
                ReDim map(k)(sources(k).FieldCount - 1)
                For i As Integer = 0 To sources(k).FieldCount - 1
                    Dim f As IField = sources(k).Field(i)
                    map(k)(i) = -1
                    If f.Type = esriFieldType.esriFieldTypeOID OrElse f.Type = esriFieldType.esriFieldTypeGeometry Then Continue For
                    Dim name As String = f.Name
                    If fields.FindField(name) >= 0 Then name &= "_1"
                    fields.AddField(New Field With {.Name = name, .Type = f.Type, .Length = f.Length})
                    map(k)(i) = fields.FieldCount - 1
                Next
            Next
            Dim dsName As IDatasetName = CType(outputName, IDatasetName)
            Dim ws As IFeatureWorkspace = CType(CType(dsName.WorkspaceName, WorkspaceName).Open(), IFeatureWorkspace)
            Return ws.CreateFeatureClass(dsName.Name, fields, Nothing, Nothing, outputName.FeatureType, shape.Name, "")
        End Function

        ''' <summary>The part of an overlay result with the dimension of the output shape type, or Nothing.</summary>
        Friend Function OfShapeType(ByVal g As NtsGeometries.Geometry, ByVal shapeType As esriGeometryType) As NtsGeometries.Geometry
            If g Is Nothing OrElse g.IsEmpty Then Return Nothing
            Dim parts As New List(Of NtsGeometries.Geometry)
            For i As Integer = 0 To g.NumGeometries - 1
                Dim part As NtsGeometries.Geometry = g.GetGeometryN(i)
                If part.IsEmpty Then Continue For
                Select Case shapeType
                    Case esriGeometryType.esriGeometryPolygon : If TypeOf part Is NtsGeometries.Polygon Then parts.Add(part)
                    Case esriGeometryType.esriGeometryPolyline : If TypeOf part Is NtsGeometries.LineString Then parts.Add(part)
                    Case Else : If TypeOf part Is NtsGeometries.Point Then parts.Add(part)
                End Select
            Next
            If parts.Count = 0 Then Return Nothing
            If parts.Count = 1 OrElse shapeType = esriGeometryType.esriGeometryPoint Then Return parts(0)
            Return g.Factory.BuildGeometry(parts)
        End Function

        ''' <summary>Inserts a feature with the shape and the values of source rows, placed through map.</summary>
        Friend Sub Insert(ByVal cursor As IFeatureCursor, ByVal fc As IFeatureClass, ByVal shape As NtsGeometries.Geometry, ByVal sr As ISpatialReference, ByVal map As Integer()(), ByVal ParamArray sources As IRow())
            Dim buffer As IFeatureBuffer = fc.CreateFeatureBuffer()
            buffer.Shape = NtsBridge.FromNts(shape, sr)
            For k As Integer = 0 To sources.Length - 1
                For i As Integer = 0 To map(k).Length - 1
                    If map(k)(i) >= 0 Then buffer.Value(map(k)(i)) = sources(k).Value(i)
                Next
            Next
            cursor.InsertFeature(buffer)
        End Sub
    End Module

    ''' <summary>Clip and Intersect of features (the selected ones where asked), through NetTopologySuite.</summary>
    Public Class BasicGeoprocessor
        Implements IBasicGeoprocessor
        ''' <summary>The input features cut to the clip polygons, with the input attributes.</summary>
        Public Function Clip(ByVal InputTable As ITable, ByVal useSelectedInput As Boolean, ByVal clipTable As ITable, ByVal useSelectedClip As Boolean, ByVal Tol As Double, ByVal outputName As IFeatureClassName) As IFeatureClass Implements IBasicGeoprocessor.Clip
            ' Tol is never read by Clip or by Intersect in this stub; in ArcObjects it is the
            ' tolerance the overlay uses.
            Dim inputClass As IFeatureClass = FeatureClassOf(InputTable)
            Dim sr As ISpatialReference = CType(inputClass, IGeoDataset).SpatialReference
            Dim clipShapes As List(Of NtsGeometries.Geometry) = Features(clipTable, useSelectedClip).Select(Function(f) Painter.ToNtsGeometry(f.Shape)).Where(Function(g) g IsNot Nothing).ToList()
            Dim clipArea As NtsGeometries.Geometry = If(clipShapes.Count = 0, Nothing, NetTopologySuite.Operation.Union.UnaryUnionOp.Union(clipShapes))
            Dim map As Integer()() = Nothing
            Dim output As IFeatureClass = CreateOutput(outputName, inputClass.ShapeType, sr, {inputClass.Fields}, map)
            Dim cursor As IFeatureCursor = output.Insert(True)
            If clipArea IsNot Nothing Then
                For Each f As IFeature In Features(InputTable, useSelectedInput)
                    Dim g As NtsGeometries.Geometry = Painter.ToNtsGeometry(f.Shape)
                    If g Is Nothing OrElse Not g.Intersects(clipArea) Then Continue For
                    Dim part As NtsGeometries.Geometry = OfShapeType(g.Intersection(clipArea), inputClass.ShapeType)
                    If part IsNot Nothing Then Insert(cursor, output, part, sr, map, f)
                Next
            End If
            cursor.Flush()
            Return output
        End Function
        ''' <summary>Every overlap of an input and an overlay feature, with the attributes of both.</summary>
        Public Function Intersect(ByVal InputTable As ITable, ByVal useSelectedInput As Boolean, ByVal overlayTable As ITable, ByVal useSelectedOverlay As Boolean, ByVal Tol As Double, ByVal outputName As IFeatureClassName) As IFeatureClass Implements IBasicGeoprocessor.Intersect
            Dim inputClass As IFeatureClass = FeatureClassOf(InputTable), overlayClass As IFeatureClass = FeatureClassOf(overlayTable)
            Dim sr As ISpatialReference = CType(inputClass, IGeoDataset).SpatialReference
            Dim map As Integer()() = Nothing
            Dim output As IFeatureClass = CreateOutput(outputName, inputClass.ShapeType, sr, {inputClass.Fields, overlayClass.Fields}, map)
            Dim cursor As IFeatureCursor = output.Insert(True)
            Dim overlays As List(Of IFeature) = Features(overlayTable, useSelectedOverlay)
            For Each f As IFeature In Features(InputTable, useSelectedInput)
                Dim g As NtsGeometries.Geometry = Painter.ToNtsGeometry(f.Shape)
                If g Is Nothing Then Continue For
                For Each o As IFeature In overlays
                    Dim og As NtsGeometries.Geometry = Painter.ToNtsGeometry(o.Shape)
                    If og Is Nothing OrElse Not g.Intersects(og) Then Continue For
                    Dim part As NtsGeometries.Geometry = OfShapeType(g.Intersection(og), inputClass.ShapeType)
                    If part IsNot Nothing Then Insert(cursor, output, part, sr, map, f, o)
                Next
            Next
            cursor.Flush()
            Return output
        End Function
    End Class
#End Region
End Namespace

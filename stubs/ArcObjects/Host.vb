' Stand-in for ArcMap, the host application the add-in runs in (ArcMap cannot be had here): the
' application object with its document, its command bars and current tool, the sample map read
' from the SampleData folder beside this assembly through the stand-in's shapefile workspace, and
' the map view control on which the map is drawn and the current tool gets the mouse.
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Geodatabase

Namespace ArcMapStandIn
    ''' <summary>The ArcMap application: its document, window and current tool.</summary>
    Public Class MxApplication
        Implements IApplication, IMxApplication, IMxApplication2
        Private ReadOnly m_document As MxDocument
        Private m_currentTool As ICommandItem
        Private m_pause As Boolean
        Friend View As MapView

        ''' <summary>A new application with an empty document; it becomes the running one (AppRef).</summary>
        Public Sub New()
            m_document = New MxDocument(Me)
            AppRef.Running = Me
        End Sub

        ''' <summary>An application with the sample map opened (OpenDocument raised).</summary>
        Public Shared Function Open() As MxApplication
            Dim app As New MxApplication
            app.OpenDocument()
            Return app
        End Function

        ''' <summary>The SampleData folder beside this assembly (where it was loaded from, even when run from a shadow copy).</summary>
        Public Shared ReadOnly Property SampleDataFolder As String
            Get
                Dim assemblyPath As String = New Uri(GetType(MxApplication).Assembly.CodeBase).LocalPath
                Return IO.Path.Combine(IO.Path.GetDirectoryName(assemblyPath), "SampleData")
            End Get
        End Property

        ''' <summary>Opens the sample map into the document and raises OpenDocument.</summary>
        Public Sub OpenDocument()
            m_document.Load(SampleDataFolder)
            m_document.RaiseOpen()
        End Sub
        ''' <summary>Empties the document (a new, empty map) and raises NewDocument.</summary>
        Public Sub NewDocument()
            m_document.Clear()
            m_document.RaiseNew()
        End Sub

        Public ReadOnly Property Document As IDocument Implements IApplication.Document
            Get
                Return m_document
            End Get
        End Property
        ''' <summary>The window of the map view's form, or 0 before one is shown.</summary>
        Public ReadOnly Property hWnd As Integer Implements IApplication.hWnd
            Get
                Dim form As Form = If(View IsNot Nothing, View.FindForm(), Nothing)
                If form Is Nothing OrElse Not form.IsHandleCreated Then Return 0
                Return form.Handle.ToInt32
            End Get
        End Property
        Public Property CurrentTool As ICommandItem Implements IApplication.CurrentTool
            Get
                Return m_currentTool
            End Get
            Set(ByVal value As ICommandItem)
                m_currentTool = value
            End Set
        End Property
        ''' <summary>While True the map view draws no layers; set back to False it redraws.</summary>
        Public Property PauseDrawing As Boolean Implements IMxApplication2.PauseDrawing
            Get
                Return m_pause
            End Get
            Set(ByVal value As Boolean)
                m_pause = value
                m_document.Map.Paused = value
                If Not value Then m_document.Map.Refresh()
            End Set
        End Property

        ''' <summary>Puts a command created by the host among the command bars, found by its ProgID or class id.</summary>
        Public Function AddCommand(ByVal command As Object) As CommandItem
            Dim item As New CommandItem(Me, command)
            m_document.Bars.Items.Add(item)
            Return item
        End Function

        ''' <summary>The map view control: the map is drawn on it and the current tool gets its mouse.</summary>
        Public Function CreateMapView() As Control
            View = New MapView(Me)
            m_document.Map.Display.Control = View
            Return View
        End Function
    End Class

    ''' <summary>The ArcMap document: one map, shown in the one map frame of the page layout.</summary>
    Public Class MxDocument
        Implements IMxDocument, IDocument, IDocumentEvents_Event
        Friend ReadOnly Map As ESRI.ArcGIS.Carto.Map
        Private ReadOnly m_layout As PageLayout
        Private ReadOnly m_maps As New Maps
        Private m_activeView As IActiveView
        Friend ReadOnly Bars As New CommandBars
        ''' <summary>ArcMap's context menu of feature layers in the table of contents.</summary>
        Public ReadOnly FeatureLayerContextMenu As CommandBar

        Public Event NewDocument As IDocumentEvents_NewDocumentEventHandler Implements IDocumentEvents_Event.NewDocument
        Public Event OpenDocument As IDocumentEvents_OpenDocumentEventHandler Implements IDocumentEvents_Event.OpenDocument

        Friend Sub New(ByVal app As MxApplication)
            Map = New ESRI.ArcGIS.Carto.Map
            m_maps.List.Add(Map)
            m_layout = New PageLayout(Map)
            Dim grid As New IndexGrid With {.ColumnCount = 4, .RowCount = 3}
            m_layout.Frame.Grids.Add(grid)
            m_activeView = Map
            FeatureLayerContextMenu = New CommandBar(app, "esriArcMapUI.FeatureLayerContextMenu")
            Bars.Items.Add(FeatureLayerContextMenu)
            Bars.Items.Add(New SelectElementsItem(app))
        End Sub

        ''' <summary>Reads the sample layers: districts, roads, towns and the towns' annotation.</summary>
        Friend Sub Load(ByVal folder As String)
            Clear()
            Dim workspace As IFeatureWorkspace = CType(New ESRI.ArcGIS.DataSourcesFile.ShapefileWorkspaceFactory().OpenFromFile(folder, 0), IFeatureWorkspace)
            For Each entry As String() In {New String() {"Districts", "Districts"}, New String() {"Roads", "Roads"}, New String() {"Towns", "Towns"}, New String() {"TownLabels", "Town Labels"}}
                Dim layer As FeatureLayer = If(entry(0) = "TownLabels", New AnnotationLayer, New FeatureLayer)
                layer.FeatureClass = workspace.OpenFeatureClass(entry(0))
                layer.Name = entry(1)
                Map.AddLayer(layer)
            Next
        End Sub
        Friend Sub Clear()
            Map.ClearLayers()
            m_activeView = Map
            Map.Refresh()
        End Sub
        Friend Sub RaiseOpen()
            RaiseEvent OpenDocument()
        End Sub
        Friend Sub RaiseNew()
            RaiseEvent NewDocument()
        End Sub

        Public Property ActiveView As IActiveView Implements IMxDocument.ActiveView
            Get
                Return m_activeView
            End Get
            Set(ByVal value As IActiveView)
                m_activeView = value
                Map.Refresh()
            End Set
        End Property
        Public ReadOnly Property FocusMap As IMap Implements IMxDocument.FocusMap
            Get
                Return Map
            End Get
        End Property
        Public ReadOnly Property PageLayout As IPageLayout Implements IMxDocument.PageLayout
            Get
                Return m_layout
            End Get
        End Property
        Public ReadOnly Property Maps As IMaps Implements IMxDocument.Maps
            Get
                Return m_maps
            End Get
        End Property
        ''' <summary>Shows the document's new contents: the map view redraws.</summary>
        Public Sub UpdateContents() Implements IMxDocument.UpdateContents
            Map.Refresh()
        End Sub
        Public ReadOnly Property CommandBars As ICommandBars Implements IDocument.CommandBars
            Get
                Return Bars
            End Get
        End Property
    End Class

    ''' <summary>ArcMap's own Select Elements tool (the arrow): chosen, it becomes the current tool.</summary>
    Friend Class SelectElementsItem
        Inherits CommandItem
        Friend Sub New(ByVal app As IApplication)
            MyBase.New(app, Nothing, "esriArcMapUI.SelectTool", "{C22579D1-BC17-11D0-8667-0000F8751720}")
        End Sub
        Public Overrides Sub Execute()
            Application.CurrentTool = Me
        End Sub
    End Class

    ''' <summary>
    ''' The map view: draws the focus map and hands the mouse (button, shift, x, y) to the current
    ''' tool, except while a rubber band is being tracked.
    ''' </summary>
    Public Class MapView
        Inherits Control
        Private ReadOnly m_app As MxApplication

        Friend Sub New(ByVal app As MxApplication)
            m_app = app
            DoubleBuffered = True
            ResizeRedraw = True
            BackColor = Color.White
        End Sub
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            CType(m_app.Document, MxDocument).Map.Draw(e.Graphics)
        End Sub
        Private Function Tool() As ESRI.ArcGIS.ADF.BaseClasses.BaseTool
            Dim item As CommandItem = TryCast(m_app.CurrentTool, CommandItem)
            If item Is Nothing OrElse ESRI.ArcGIS.Display.RubberTracker.Tracking Then Return Nothing
            Return TryCast(item.Command, ESRI.ArcGIS.ADF.BaseClasses.BaseTool)
        End Function
        Private Shared Function ButtonOf(ByVal b As MouseButtons) As Integer
            Return If((b And MouseButtons.Left) <> 0, 1, 0) Or If((b And MouseButtons.Right) <> 0, 2, 0) Or If((b And MouseButtons.Middle) <> 0, 4, 0)
        End Function
        Private Shared Function ShiftOf() As Integer
            Dim k As Keys = ModifierKeys
            Return If((k And Keys.Shift) <> 0, 1, 0) Or If((k And Keys.Control) <> 0, 2, 0) Or If((k And Keys.Alt) <> 0, 4, 0)
        End Function
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim t = Tool()
            If t IsNot Nothing Then t.OnMouseDown(ButtonOf(e.Button), ShiftOf(), e.X, e.Y)
        End Sub
        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim t = Tool()
            If t IsNot Nothing Then t.OnMouseMove(ButtonOf(e.Button), ShiftOf(), e.X, e.Y)
        End Sub
        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim t = Tool()
            If t IsNot Nothing Then t.OnMouseUp(ButtonOf(e.Button), ShiftOf(), e.X, e.Y)
        End Sub
    End Class
    ''' <summary>ArcMap's property sheet: shows each property page, as the control that it is, on a tab of its own.</summary>
    Public Class PropertySheet
        Inherits Form
        Public ReadOnly Tabs As New TabControl With {.Dock = DockStyle.Fill}
        Public Sub New(ByVal title As String, ByVal pages As IEnumerable(Of IComPropertyPage))
            Text = title
            Width = 520
            Height = 440
            StartPosition = FormStartPosition.CenterParent
            For Each page As Control In pages
                Dim tab As New TabPage(page.GetType().Name)
                page.Dock = DockStyle.Fill
                tab.Controls.Add(page)
                Tabs.TabPages.Add(tab)
            Next
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
            Controls.Add(Tabs)
            Controls.Add(ok)
            AcceptButton = ok
        End Sub
    End Class
End Namespace

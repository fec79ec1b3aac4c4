' Stand-in for ArcObjects (ESRI.ArcGIS.Framework, ESRI.ArcGIS.ArcMapUI): ArcMap's object library cannot be had here.
' Only the types and members that the add-in calls, doing their work for real: commands found by
' UID or ProgID among the application's command bars, the mouse cursor, and the table window.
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
    ' Empty on purpose: the add-in's property pages implement none of its members.
    Public Interface IComPropertyPage
    End Interface
    Public Interface IMouseCursor
        Sub SetCursor(ByVal cursorID As Object)
    End Interface
    ''' <summary>Sets the mouse cursor: 2 the hourglass, 3 the arrow with hourglass, else the arrow.</summary>
    Public Class MouseCursor
        Implements IMouseCursor
        Public Sub SetCursor(ByVal cursorID As Object) Implements IMouseCursor.SetCursor
            Select Case CInt(cursorID)
                Case 2 : System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Case 3 : System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.AppStarting
                Case Else : System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            End Select
        End Sub
    End Class
    Public Class MouseCursorClass
        Inherits MouseCursor
    End Class

    ''' <summary>
    ''' A command of the application (a BaseCommand or a BaseTool): Execute makes a tool the
    ''' current tool and clicks the command. It is found by its ProgID or its class id.
    ''' </summary>
    Public Class CommandItem
        Implements ICommandItem
        Friend ReadOnly Application As IApplication
        Public ReadOnly Property Command As Object
        Friend ReadOnly Keys As New List(Of String)
        Public Sub New(ByVal application As IApplication, ByVal command As Object, ParamArray keys As String())
            Me.Application = application
            Me.Command = command
            Me.Keys.AddRange(keys)
            If command Is Nothing Then Return
            Dim t As Type = command.GetType()
            Dim progId = CType(Attribute.GetCustomAttribute(t, GetType(System.Runtime.InteropServices.ProgIdAttribute)), System.Runtime.InteropServices.ProgIdAttribute)
            Me.Keys.Add(If(progId IsNot Nothing, progId.Value, t.FullName))
            Dim classId As Reflection.FieldInfo = t.GetField("ClassId")
            If classId IsNot Nothing Then Me.Keys.Add("{" & CStr(classId.GetValue(Nothing)) & "}")
            Me.Keys.Add(t.GUID.ToString("B"))
        End Sub
        Public Overridable Sub Execute() Implements ICommandItem.Execute
            If TypeOf Command Is ESRI.ArcGIS.ADF.BaseClasses.BaseTool Then Application.CurrentTool = Me
            Dim cmd As ESRI.ArcGIS.ADF.BaseClasses.BaseCommand = TryCast(Command, ESRI.ArcGIS.ADF.BaseClasses.BaseCommand)
            If cmd IsNot Nothing Then cmd.OnClick()
        End Sub
    End Class

    ''' <summary>A menu found among the command bars (such as a context menu): it keeps what is added to it.</summary>
    Public Class CommandBar
        Inherits CommandItem
        Implements ICommandBar
        Public ReadOnly Items As New List(Of String)
        Public Sub New(ByVal application As IApplication, ByVal name As String)
            MyBase.New(application, Nothing, name)
        End Sub
        ''' <summary>
        ''' The bar only records the UID value, and the item returned holds no command, so its
        ''' Execute does nothing, unlike ArcMap, where the added item runs the command it names.
        ''' </summary>
        Public Function Add(ByVal ID As ESRI.ArcGIS.esriSystem.UID, Optional ByRef index As Object = Nothing) As ICommandItem Implements ICommandBar.Add
            Dim position As Integer = Items.Count
            If index IsNot Nothing AndAlso Not TypeOf index Is Reflection.Missing Then position = Math.Min(CInt(index), Items.Count)
            Items.Insert(position, CStr(ID.Value))
            Return New CommandItem(Application, Nothing, CStr(ID.Value))
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
        Public Overrides Sub Execute()
        End Sub
    End Class

    ''' <summary>The application's commands and menus, found by UID value or ProgID.</summary>
    Public Class CommandBars
        Implements ICommandBars
        Public ReadOnly Items As New List(Of CommandItem)
        ''' <summary>
        ''' noRecurse and noCreate are not read: the key is matched, ignoring case, only against
        ''' items already in Items, and Nothing comes back when none matches, while ArcMap searches
        ''' into menus unless noRecurse is True.
        ''' </summary>
        Public Function Find(ByVal identifier As Object, Optional ByVal noRecurse As Boolean = False, Optional ByVal noCreate As Boolean = False) As ICommandItem Implements ICommandBars.Find
            Dim key As String
            If TypeOf identifier Is ESRI.ArcGIS.esriSystem.IUID Then key = CStr(DirectCast(identifier, ESRI.ArcGIS.esriSystem.IUID).Value) Else key = CStr(identifier)
            Return Items.FirstOrDefault(Function(item) item.Keys.Any(Function(k) String.Equals(k, key, StringComparison.OrdinalIgnoreCase)))
        End Function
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
    ''' <summary>The attribute table window: a plain form listing the standalone table's rows.</summary>
    Public Class TableWindow
        Implements ITableWindow2
        Private m_form As System.Windows.Forms.Form
        Public Property StandaloneTable As ESRI.ArcGIS.Carto.IStandaloneTable Implements ITableWindow2.StandaloneTable
        Public Property TableSelectionAction As ESRI.ArcGIS.GeoDatabaseUI.esriTableSelectionActions Implements ITableWindow2.TableSelectionAction
        Public Property ShowSelected As Boolean Implements ITableWindow2.ShowSelected
        Public Property ShowAliasNamesInColumnHeadings As Boolean Implements ITableWindow2.ShowAliasNamesInColumnHeadings
        Public Property Application As ESRI.ArcGIS.Framework.IApplication Implements ITableWindow2.Application
        Public ReadOnly Property IsVisible As Boolean Implements ITableWindow2.IsVisible
            Get
                Return m_form IsNot Nothing AndAlso Not m_form.IsDisposed AndAlso m_form.Visible
            End Get
        End Property
        ''' <summary>
        ''' Each call with True builds a new read-only form from the rows as they stand at that
        ''' moment, headed by field names; ShowSelected, TableSelectionAction and
        ''' ShowAliasNamesInColumnHeadings are not read here, while ArcMap's table window honours
        ''' them.
        ''' </summary>
        Public Sub Show(ByVal Show As Boolean) Implements ITableWindow2.Show
            If Not Show Then
                If m_form IsNot Nothing Then m_form.Close()
                Return
            End If
            Dim table As ESRI.ArcGIS.Geodatabase.ITable = StandaloneTable.Table
            Dim data As New System.Data.DataTable(StandaloneTable.Name)
            Dim fields As ESRI.ArcGIS.Geodatabase.IFields = table.Fields
            For i As Integer = 0 To fields.FieldCount - 1
                data.Columns.Add(fields.Field(i).Name, GetType(Object))
            Next
            Dim cursor As ESRI.ArcGIS.Geodatabase.ICursor = table.Search(Nothing, False)
            Dim row As ESRI.ArcGIS.Geodatabase.IRow = cursor.NextRow()
            Do Until row Is Nothing
                Dim values(fields.FieldCount - 1) As Object
                For i As Integer = 0 To fields.FieldCount - 1
                    values(i) = row.Value(i)
                Next
                data.Rows.Add(values)
                row = cursor.NextRow()
            Loop
            m_form = New System.Windows.Forms.Form With {.Text = "Table - " & StandaloneTable.Name, .Width = 640, .Height = 400}
            m_form.Controls.Add(New System.Windows.Forms.DataGridView With {.Dock = System.Windows.Forms.DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .DataSource = data})
            m_form.Show()
        End Sub
    End Class
    Public Interface ISpatialJoin
        WriteOnly Property LeftOuterJoin As Boolean
        WriteOnly Property SourceTable As ESRI.ArcGIS.Geodatabase.ITable
        WriteOnly Property JoinTable As ESRI.ArcGIS.Geodatabase.ITable
        Function JoinWithin(ByVal pOutputName As ESRI.ArcGIS.esriSystem.IName) As ESRI.ArcGIS.Geodatabase.IFeatureClass
    End Interface
    ''' <summary>Joins to each source feature the attributes of the first join feature it lies within.</summary>
    Public Class SpatialJoin
        Implements ISpatialJoin
        Private m_outer As Boolean, m_source As ESRI.ArcGIS.Geodatabase.ITable, m_join As ESRI.ArcGIS.Geodatabase.ITable
        Public WriteOnly Property LeftOuterJoin As Boolean Implements ISpatialJoin.LeftOuterJoin
            Set(ByVal value As Boolean)
                m_outer = value
            End Set
        End Property
        Public WriteOnly Property SourceTable As ESRI.ArcGIS.Geodatabase.ITable Implements ISpatialJoin.SourceTable
            Set(ByVal value As ESRI.ArcGIS.Geodatabase.ITable)
                m_source = value
            End Set
        End Property
        Public WriteOnly Property JoinTable As ESRI.ArcGIS.Geodatabase.ITable Implements ISpatialJoin.JoinTable
            Set(ByVal value As ESRI.ArcGIS.Geodatabase.ITable)
                m_join = value
            End Set
        End Property
        ''' <summary>The joined features, written to the feature class named by pOutputName; unmatched ones only for an outer join.</summary>
        Public Function JoinWithin(ByVal pOutputName As ESRI.ArcGIS.esriSystem.IName) As ESRI.ArcGIS.Geodatabase.IFeatureClass Implements ISpatialJoin.JoinWithin
            Dim sourceClass = ESRI.ArcGIS.Carto.Overlay.FeatureClassOf(m_source), joinClass = ESRI.ArcGIS.Carto.Overlay.FeatureClassOf(m_join)
            Dim sr = CType(sourceClass, ESRI.ArcGIS.Geodatabase.IGeoDataset).SpatialReference
            Dim map As Integer()() = Nothing
            Dim output = ESRI.ArcGIS.Carto.Overlay.CreateOutput(CType(pOutputName, ESRI.ArcGIS.Geodatabase.IFeatureClassName), sourceClass.ShapeType, sr, {sourceClass.Fields, joinClass.Fields}, map)
            Dim cursor = output.Insert(True)
            Dim joins = ESRI.ArcGIS.Carto.Overlay.Features(m_join, False)
            For Each f In ESRI.ArcGIS.Carto.Overlay.Features(m_source, False)
                Dim g = ESRI.ArcGIS.Display.Painter.ToNtsGeometry(f.Shape)
                If g Is Nothing Then Continue For
                Dim match = joins.FirstOrDefault(Function(j)
                                                     Dim jg = ESRI.ArcGIS.Display.Painter.ToNtsGeometry(j.Shape)
                                                     Return jg IsNot Nothing AndAlso jg.Covers(g)
                                                 End Function)
                If match IsNot Nothing Then
                    ESRI.ArcGIS.Carto.Overlay.Insert(cursor, output, g, sr, map, f, match)
                ElseIf m_outer Then
                    ESRI.ArcGIS.Carto.Overlay.Insert(cursor, output, g, sr, {map(0)}, f)
                End If
            Next
            cursor.Flush()
            Return output
        End Function
    End Class
End Namespace

' ---- Added for DormeNia.DormeNiaManager (small parts): ArcObjects' AppRef, the application the add-in runs in. ----
Namespace ESRI.ArcGIS.Framework
    ''' <summary>The application the add-in runs in: the host sets Running to the application it creates.</summary>
    Public Class AppRef
        Implements IApplication
        ''' <summary>
        ''' Every member forwards to this shared field, so none works until the host has set it,
        ''' while ArcMap's AppRef reaches the running application by itself.
        ''' </summary>
        Public Shared Running As IApplication
        Public ReadOnly Property Document As IDocument Implements IApplication.Document
            Get
                Return Running.Document
            End Get
        End Property
        Public ReadOnly Property hWnd As Integer Implements IApplication.hWnd
            Get
                Return Running.hWnd
            End Get
        End Property
        Public Property CurrentTool As ICommandItem Implements IApplication.CurrentTool
            Get
                Return Running.CurrentTool
            End Get
            Set(ByVal value As ICommandItem)
                Running.CurrentTool = value
            End Set
        End Property
    End Class
End Namespace

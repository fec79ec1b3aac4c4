Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.DataSourcesGDB
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Geometry
Imports ZalnoTix

''' <summary>
''' The Grid Wizard on the stand-in ArcMap's sample map (UTM metres, 500000-512000 by 5500000-5512000), opened as its
''' command opens it, behind the licence: the test creates the window and sets ArcGISApplication. Dialogs are answered
''' from a timer. The class runs alone, so that no other class's timer answers its dialogs, nor its timer theirs.
''' </summary>
<Collection("Grid Wizard")>
Public Class GridWizardTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance of the class for each test, so every test gets its own empty
    ''' folder under a fresh GUID name. Saved grid lists, shapefiles and geodatabases from one test
    ''' never meet another's.
    ''' </summary>
    Private ReadOnly m_folder As String = Path.Combine(Path.GetTempPath(), "GridWizardTests_" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Every form a test opens, whether a wizard window or a map-view host, is collected here.
    ''' Dispose then hands them to CleanUp together with the folder.
    ''' </summary>
    Private ReadOnly m_forms As New List(Of Form)

    Public Sub New()
        Directory.CreateDirectory(m_folder)
    End Sub

    ''' <summary>
    ''' xUnit calls Dispose after each test, even a failed one, so windows and files do not outlive
    ''' the test that made them.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CleanUp(m_forms, m_folder)
    End Sub

#Region "Helpers"
    ''' <summary>The window as GridWizardCommand.OnClick makes it, on the stand-in ArcMap with the sample map.</summary>
    Private Function OpenWizard(Optional ByVal app As ESRI.ArcGIS.Framework.IApplication = Nothing) As GridWizardWindow
        ' Width and height match the size the command gives the window, so the designer layout and
        ' docking are as in ArcMap.
        Dim w As New GridWizardWindow
        w.Width = 587
        w.Height = 600
        ' Without an argument the window gets a new application with the sample map open. Passing
        ' one lets a second window work on the same document and see layers a first window added.
        w.ArcGISApplication = If(app, ArcMapStandIn.MxApplication.Open())
        ' Show raises Load, and DoEvents lets the Load code and layout run before the test reads
        ' any control's state.
        w.Show()
        Application.DoEvents()
        m_forms.Add(w)
        Return w
    End Function

    Private Shared Function Btn(ByVal w As Form, ByVal name As String) As Button
        Return Ctl(Of Button)(w, name)
    End Function

    Private Shared Function List(ByVal w As Form) As DataGridView
        Return Ctl(Of DataGridView)(w, "DataGridViewGridList")
    End Function

    Private Shared Function Doc(ByVal w As GridWizardWindow) As IMxDocument
        Return AppOf(w).Document
    End Function

    Private Shared Sub AddRows(ByVal w As GridWizardWindow, ByVal ParamArray names As String())
        Dim i As Integer = 0
        For Each n In names
            ' Row i gets its name, origin X 501000 + 2000·i, origin Y 5501000, width 2000, height
            ' 1500, scale 10000 and rotation 0. The rows therefore lie side by side without gaps:
            ' the first spans 501000–503000, the second 503000–505000 and the third 505000–507000,
            ' all from 5501000 to 5502500.
            List(w).Rows.Add(n, 501000 + 2000 * i, 5501000, 2000, 1500, 10000, 0)
            i += 1
        Next
        ' Adding rows raises the grid's events; DoEvents lets their handlers update the count
        ' label and the buttons before the assertions.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Names come from column 0 in list order. A row with no name gives Nothing here.
    ''' </summary>
    Private Shared Function Names(ByVal w As GridWizardWindow) As String()
        Return List(w).Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)).ToArray()
    End Function

    Private Shared Sub SelectRows(ByVal w As GridWizardWindow, ByVal ParamArray indexes As Integer())
        List(w).ClearSelection()
        For Each i In indexes
            List(w).Rows(i).Selected = True
        Next
        Application.DoEvents()
    End Sub

    Private Shared Function SelectedNames(ByVal w As GridWizardWindow) As String()
        ' Names are sorted so the comparison does not depend on the order in which DataGridView
        ' returns its selected rows.
        Return List(w).SelectedRows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)).OrderBy(Function(s) s).ToArray()
    End Function

    Private Shared Function Pt(ByVal x As Double, ByVal y As Double) As IPoint
        Dim p As IPoint = New ESRI.ArcGIS.Geometry.Point
        p.PutCoords(x, y)
        Return p
    End Function

    Private Shared Function Env(ByVal xmin As Double, ByVal ymin As Double, ByVal xmax As Double, ByVal ymax As Double) As IEnvelope
        Dim e As IEnvelope = New Envelope
        e.PutCoords(xmin, ymin, xmax, ymax)
        Return e
    End Function

    ''' <summary>The features of a feature class: (PageNumber, Name, Scale, Rotation, shape envelope).</summary>
    Private Shared Function Features(ByVal fc As IFeatureClass) As List(Of Tuple(Of Integer, String, Double, Double, IEnvelope))
        Dim list As New List(Of Tuple(Of Integer, String, Double, Double, IEnvelope))
        ' The search has no filter, so it reads every feature. It uses a non-recycling cursor, so
        ' each feature keeps its own shape and the envelopes collected stay valid after the cursor
        ' moves on.
        Dim cursor As IFeatureCursor = fc.Search(Nothing, False)
        Dim f As IFeature = cursor.NextFeature()
        While f IsNot Nothing
            ' Fields are looked up by name, so the helper serves shapefiles and geodatabase
            ' classes alike, provided the wizard wrote PageNumber, Name, Scale and Rotation.
            list.Add(Tuple.Create(CInt(f.Value(fc.FindField("PageNumber"))), CStr(f.Value(fc.FindField("Name"))), CDbl(f.Value(fc.FindField("Scale"))), CDbl(f.Value(fc.FindField("Rotation"))), f.Shape.Envelope))
            f = cursor.NextFeature()
        End While
        Return list
    End Function
    ''' <summary>Hands a drawn shape to the window as the map tool does: ToolGeometry, then UpdateToolResults.</summary>
    Private Shared Sub Draw(ByVal w As GridWizardWindow, ByVal shape As IGeometry, Optional ByVal shift As Boolean = False)
        ' The shape must be in place before UpdateToolResults, which reads it. shift True is what
        ' makes Select On Map toggle rows (see the second box in the select test).
        w.ToolGeometry = shape
        w.UpdateToolResults(shift)
        Application.DoEvents()
    End Sub

    Private Shared Function Line(ByVal ParamArray xy As Double()) As IPolyline
        Dim pc As IPointCollection = New Polyline
        ' Arguments are read as x, y pairs, so Line(500000, 5506000, 510000, 5506000) is a
        ' two-vertex horizontal line. An odd count would index past the array.
        For i = 0 To xy.Length - 1 Step 2
            pc.AddPoint(Pt(xy(i), xy(i + 1)))
        Next
        Return CType(pc, IPolyline)
    End Function

    Private Shared Function Txt(ByVal w As Form, ByVal name As String) As TextBox
        Return Ctl(Of TextBox)(w, name)
    End Function

    Private Shared Function Opt(ByVal w As Form, ByVal name As String) As RadioButton
        Return Ctl(Of RadioButton)(w, name)
    End Function

    Private Shared Function Chk(ByVal w As Form, ByVal name As String) As CheckBox
        Return Ctl(Of CheckBox)(w, name)
    End Function

    ''' <summary>The stand-in ArcMap's map view, shown in a form of its own at the screen's top left.</summary>
    Private Function ShowMapView(ByVal w As GridWizardWindow) As Control
        Dim app As ArcMapStandIn.MxApplication = CType(AppOf(w), ArcMapStandIn.MxApplication)
        ' The view gets a 400 by 400 client area at the screen's top left.
        Dim host As New Form With {.ClientSize = New Size(400, 400), .StartPosition = FormStartPosition.Manual, .Location = New System.Drawing.Point(0, 0)}
        ' CreateMapView also makes the view the focus map's display control, so the map's display
        ' transformation now maps to this control's pixels.
        Dim view = app.CreateMapView()
        view.Dock = DockStyle.Fill
        host.Controls.Add(view)
        m_forms.Add(host)
        host.Show()
        ' The wizard moves to x = 600, beside the view and not over it, because ColourAt reads
        ' real screen pixels and any window on top would be read instead.
        w.Location = New System.Drawing.Point(600, 0)
        Application.DoEvents()
        Return view
    End Function

    ''' <summary>The colour on screen at a map point of the view.</summary>
    Private Shared Function ColourAt(ByVal w As GridWizardWindow, ByVal view As Control, ByVal x As Double, ByVal y As Double) As Integer
        Dim d As New ESRI.ArcGIS.Display.tagRECT
        ' A zero-size envelope at the map point turns into a device rectangle whose left and top
        ' are the pixel of that point inside the view.
        CType(Doc(w).FocusMap, IActiveView).ScreenDisplay.DisplayTransformation.TransformRect(Env(x, y, x, y), d, ESRI.ArcGIS.Display.esriDisplayTransformationEnum.esriTransformPosition + ESRI.ArcGIS.Display.esriDisplayTransformationEnum.esriTransformToDevice)
        Dim p = view.PointToScreen(New System.Drawing.Point(d.left, d.top))
        Using bmp As New Bitmap(1, 1)
            Using g = Graphics.FromImage(bmp)
                ' One pixel is copied from the screen at that position. The view must therefore be
                ' shown, painted and uncovered when this runs.
                g.CopyFromScreen(p.X, p.Y, 0, 0, New Size(1, 1))
            End Using
            ' The result is compared with Color.ToArgb values, so the alpha must be 255 for a
            ' match.
            Return bmp.GetPixel(0, 0).ToArgb()
        End Using
    End Function

    Private Shared Sub Finish(ByVal w As Form)
        ' The Finish button of the open tool panel applies the tool's settings to the grid list;
        ' DoEvents lets the list and panel update.
        Btn(w, "btnGridToolFinish").PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>The rows as "name x y width height", coordinates rounded to whole units.</summary>
    Private Shared Function Rows(ByVal w As GridWizardWindow) As String()
        ' Rounding makes values such as 5501499.9999 from floating arithmetic compare as 5501500.
        ' Scale and rotation are left out, and tests that need them read the cells directly.
        Return List(w).Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Format("{0} {1} {2} {3} {4}", r.Cells(0).Value, Math.Round(CDbl(r.Cells(1).Value)), Math.Round(CDbl(r.Cells(2).Value)), Math.Round(CDbl(r.Cells(3).Value)), Math.Round(CDbl(r.Cells(4).Value)))).ToArray()
    End Function
#End Region

#Region "Issue 7: the window, its grid list and Create Grid"
    <Fact>
    Public Sub OpensInTheStateItsLoadSets()
        Dim w = OpenWizard()
        Assert.True(Ctl(Of SplitContainer)(w, "SplitContainer1").Panel2Collapsed)
        Assert.False(Ctl(Of TabControl)(w, "TabControlAreaGrid").Visible)
        Assert.False(Ctl(Of Panel)(w, "PanelManualGridTool").Visible)
        Assert.False(Ctl(Of Panel)(w, "PanelEditGridTool").Visible)
        Assert.False(Ctl(Of Panel)(w, "PanelMergeGridTool").Visible)
        Assert.False(Ctl(Of ProgressBar)(w, "ProgressBarGridWizard").Visible)
        Assert.False(Btn(w, "OK_Button").Enabled)
        Assert.False(Btn(w, "ButtonSaveSettings").Enabled)
        Assert.False(Btn(w, "ButtonEditSelected").Enabled)
        Assert.Equal("- Use grid tools to add to list", Ctl(Of Label)(w, "lblGridCount").Text)
        ' The designer parts place every control: the Single Grid, Edit and Merge panels and the Split names tab.
        Assert.Same(Ctl(Of Panel)(w, "PanelManualGridTool"), Ctl(Of TextBox)(w, "txtManualOriginX").Parent)
        Assert.Same(Ctl(Of Panel)(w, "PanelEditGridTool"), Ctl(Of TextBox)(w, "txtEditName").Parent)
        Assert.Same(Ctl(Of Panel)(w, "PanelMergeGridTool"), Ctl(Of TextBox)(w, "txtMergeName").Parent)
        Assert.Same(Ctl(Of TabPage)(w, "TabPage16"), Ctl(Of Panel)(w, "Panel8").Parent)
        Assert.Equal("Grid Names", Ctl(Of TabPage)(w, "TabPage16").Text)
    End Sub

    <Fact>
    Public Sub TheListCountsItsRowsAndTheSelectionEnablesTheButtons()
        Dim w = OpenWizard()
        AddRows(w, "A1", "A2", "A3")
        SelectRows(w, 1)
        ' One row of three selected gives the count in brackets before the fixed hint text.
        Assert.Equal("(1 of 3 grids selected) - Use grid tools to add to list", Ctl(Of Label)(w, "lblGridCount").Text)
        Assert.True(Btn(w, "OK_Button").Enabled)
        Assert.True(Btn(w, "ButtonSaveSettings").Enabled)
        Assert.True(Btn(w, "ButtonEditSelected").Enabled)
        Assert.True(Btn(w, "ButtonSplitSelected").Enabled)
        ' Merge needs at least two selected rows and Edit exactly one, as the two selections here
        ' show. Delete works with either.
        Assert.False(Btn(w, "ButtonMergeSelected").Enabled)
        SelectRows(w, 0, 2)
        Assert.True(Btn(w, "ButtonMergeSelected").Enabled)
        Assert.False(Btn(w, "ButtonEditSelected").Enabled)
        Assert.True(Btn(w, "ButtonDeleteSelected").Enabled)
    End Sub

    <Fact>
    Public Sub TheOrderButtonsMoveTheSelectedRows()
        Dim w = OpenWizard()
        AddRows(w, "A", "B", "C", "D")
        SelectRows(w, 2)
        ' Trace: A B C D with C selected. To Top gives C A B D, Down One gives A C B D, To Bottom
        ' gives A B D C and Up One gives A B C D. C stays selected throughout.
        Btn(w, "ButtonToTop").PerformClick()
        Assert.Equal({"C", "A", "B", "D"}, Names(w))
        Assert.Equal({"C"}, SelectedNames(w))
        Btn(w, "ButtonDownOne").PerformClick()
        Assert.Equal({"A", "C", "B", "D"}, Names(w))
        Btn(w, "ButtonToBottom").PerformClick()
        Assert.Equal({"A", "B", "D", "C"}, Names(w))
        Btn(w, "ButtonUpOne").PerformClick()
        Assert.Equal({"A", "B", "C", "D"}, Names(w))
        Assert.Equal({"C"}, SelectedNames(w))
    End Sub

    <Fact>
    Public Sub DeleteSelectedAndDeleteAllRemoveRowsWhenConfirmed()
        Dim w = OpenWizard()
        AddRows(w, "A", "B", "C")
        SelectRows(w, 0, 2)
        ' The confirmation box is answered Yes from the timer for as long as the Using block
        ' lasts. The No answer below shows that nothing is deleted unless confirmed.
        Using Answer(Press("Yes"))
            Btn(w, "ButtonDeleteSelected").PerformClick()
        End Using
        Assert.Equal({"B"}, Names(w))
        Using Answer(Press("No"))
            Btn(w, "ButtonClearGridList").PerformClick()
        End Using
        Assert.Equal(1, List(w).Rows.Count)
        Using Answer(Press("Yes"))
            Btn(w, "ButtonClearGridList").PerformClick()
        End Using
        Assert.Equal(0, List(w).Rows.Count)
        Assert.False(Btn(w, "OK_Button").Enabled)
    End Sub

    ''' <summary>The previews draw the rows on the map view: red for all, cyan for the selected.</summary>
    <Fact>
    Public Sub ThePreviewsDrawTheGridsOnTheMapView()
        Dim w = OpenWizard()
        Dim view = ShowMapView(w)
        ' Both colours are full intensity with alpha 255, the form in which ColourAt reports
        ' pixels.
        Dim red = Color.FromArgb(255, 0, 0).ToArgb(), cyan = Color.FromArgb(0, 255, 255).ToArgb()
        ' Two cells across the middle of the map; the east one selected.
        List(w).Rows.Add("West", 502000, 5504000, 4000, 4000, 0, 0)
        List(w).Rows.Add("East", 506000, 5504000, 4000, 4000, 0, 0)
        SelectRows(w, 1)
        ' The west edge of West and the east edge of East.
        Btn(w, "ButtonPreviewGridList").PerformClick()
        Assert.Equal(red, ColourAt(w, view, 502000, 5506000))
        Assert.Equal(cyan, ColourAt(w, view, 510000, 5506000))
        ' Refresh repaints only the map, wiping the last preview, so the next check sees only what
        ' the next preview draws.
        view.Refresh()
        Btn(w, "ButtonPreviewSelected").PerformClick()
        Assert.Equal(cyan, ColourAt(w, view, 510000, 5506000))
        ' After Preview Selected only East is drawn, so West's edge is no longer red.
        Assert.NotEqual(red, ColourAt(w, view, 502000, 5506000))
        view.Refresh()
        ' A double-click on the list draws the selected rows too.
        Raise(List(w), "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
        Assert.Equal(cyan, ColourAt(w, view, 510000, 5506000))
    End Sub

    <Fact>
    Public Sub SaveListWritesTheSettingsFileAndLoadListAppendsItsRows()
        Dim w = OpenWizard()
        AddRows(w, "A1", "A2")
        Dim file = Path.Combine(m_folder, "grids.ini")
        ' The save dialog gets the file name and the confirmation after saving gets OK.
        Using Answer(FileName(file), Press("OK"))
            Btn(w, "ButtonSaveSettings").PerformClick()
        End Using
        Dim lines = IO.File.ReadAllText(file).Split({vbCrLf}, StringSplitOptions.None)
        ' The file is split on CR LF. Its first four lines name the application, the dialog and
        ' its version, and the fifth is blank.
        Assert.Equal({"[GENERAL]", "APPLICATION=SelriNex Layout Manager", "DIALOG=Grid Wizard", "DIALOG_VERSION=1", ""}, lines.Take(5).ToArray())
        ' The second grid's line joins its seven columns with "$$" in column order. A2 is row i =
        ' 1 of AddRows, hence x 503000.
        Assert.Equal("A2$$503000$$5501000$$2000$$1500$$10000$$0", lines(8))

        ' Only the open dialog is answered, so loading a valid file of this dialog shows no
        ' message box.
        Using Answer(FileName(file))
            Btn(w, "ButtonLoadSettings").PerformClick()
        End Using
        ' Loading appends to the list rather than replacing it. Row 3 is the loaded A2 and keeps
        ' its x of 503000.
        Assert.Equal({"A1", "A2", "A1", "A2"}, Names(w))
        Assert.Equal(503000.0, CDbl(List(w).Rows(3).Cells(1).Value))
    End Sub

    <Fact>
    Public Sub LoadListRefusesAFileOfAnotherDialog()
        Dim w = OpenWizard()
        Dim file = Path.Combine(m_folder, "other.ini")
        ' The file is well formed but names another dialog, so it must be refused even though its
        ' grid line would parse.
        IO.File.WriteAllText(file, "[GENERAL]" & vbCrLf & "APPLICATION=SelriNex Layout Manager" & vbCrLf & "DIALOG=Multi-Layout/Multi-Layer Indexing Wizard" & vbCrLf & "DIALOG_VERSION=1" & vbCrLf & vbCrLf & "A$$1$$2$$3$$4$$5$$6" & vbCrLf)
        Dim seen As New List(Of String)
        ' Besides pressing OK, the answer records the text of the box it closes in seen.
        Using Answer(FileName(file), Press("OK", seen))
            Btn(w, "ButtonLoadSettings").PerformClick()
        End Using
        Assert.Equal("File not Valid!", seen.Single())
        Assert.Equal(0, List(w).Rows.Count)
    End Sub

    <Fact>
    Public Sub CreateGridWritesAShapefileInListOrderAndAddsItAsALayer()
        Dim w = OpenWizard()
        ' The rows are out of name order on purpose: page numbers must follow list order, making
        ' B2 page 1, A1 page 2 and C3 page 3.
        List(w).Rows.Add("B2", 502000, 5503000, 2000, 1000, 25000, 0)
        List(w).Rows.Add("A1", 500000, 5500000, 1000, 2000, 10000, 30)
        List(w).Rows.Add("C3", 510000, 5510000, 500, 500, 5000, -90)
        Dim layers = Doc(w).FocusMap.LayerCount
        ' The save dialog gets the shapefile path. The question after saving is answered Yes, and
        ' the layer count check below shows the new class was added to the map.
        Using Answer(FileName(Path.Combine(m_folder, "Grids.shp")), Press("Yes"))
            Btn(w, "OK_Button").PerformClick()
        End Using
        Assert.True(w.IsDisposed OrElse Not w.Visible)

        Dim fc = CType(New ShapefileWorkspaceFactory().OpenFromFile(m_folder, 0), IFeatureWorkspace).OpenFeatureClass("Grids")
        Dim rows = Features(fc).OrderBy(Function(t) t.Item1).ToList()
        Assert.Equal({1, 2, 3}, rows.Select(Function(t) t.Item1).ToArray())
        Assert.Equal({"B2", "A1", "C3"}, rows.Select(Function(t) t.Item2).ToArray())
        Assert.Equal({25000.0, 10000.0, 5000.0}, rows.Select(Function(t) t.Item3).ToArray())
        ' Rotation is stored the other way round: 30 becomes 330 and -90 becomes 270.
        Assert.Equal({0.0, 330.0, 270.0}, rows.Select(Function(t) t.Item4).ToArray())
        ' B2 has origin 502000, 5503000, height 1000 and rotation 0, so its envelope runs from
        ' XMin 502000 up to YMax 5504000.
        Assert.Equal(502000, rows(0).Item5.XMin, 3)
        Assert.Equal(5504000, rows(0).Item5.YMax, 3)

        Assert.Equal(layers + 1, Doc(w).FocusMap.LayerCount)
        ' The layer takes the shapefile's name, Grids, and the features read through it must be
        ' the three just written.
        Dim added = General_Functions.FindFeatureLayer("Grids", Doc(w).FocusMap)
        Assert.Equal(3, Features(added.FeatureClass).Count)
    End Sub

    <Fact>
    Public Sub CreateGridWritesAFileGeodatabaseFeatureClass()
        Dim w = OpenWizard()
        AddRows(w, "A1", "A2")
        Dim gdb = Path.Combine(m_folder, "Maps.gdb")
        ' The geodatabase folder exists before saving, and the file name given to the dialog lies
        ' inside it, naming the feature class Pages.
        Directory.CreateDirectory(gdb)
        ' The dialog offers the file geodatabase among the types it saves.
        Dim types As New List(Of String)
        Using Answer(Sub(f)
                         ' Every item of every combo box in the save dialog is gathered, which
                         ' takes in its list of save types. Then the file name is filled in by the
                         ' FileName answer.
                         types.AddRange(AllControls(f).OfType(Of ComboBox)().SelectMany(Function(c) c.Items.Cast(Of Object)()).Select(Function(i) i.ToString()))
                         FileName(Path.Combine(gdb, "Pages"))(f)
                     End Sub, Press("No"))
            Btn(w, "OK_Button").PerformClick()
        End Using
        Assert.Contains("File geodatabase feature class (in *.gdb)", types)
        Dim fc = CType(New FileGDBWorkspaceFactory().OpenFromFile(gdb, 0), IFeatureWorkspace).OpenFeatureClass("Pages")
        Assert.Equal({"A1", "A2"}, Features(fc).OrderBy(Function(t) t.Item1).Select(Function(t) t.Item2).ToArray())
    End Sub

    <Fact>
    Public Sub CancelClosesTheWindow()
        Dim w = OpenWizard()
        Btn(w, "Cancel_Button").PerformClick()
        Assert.True(w.IsDisposed OrElse Not w.Visible)
    End Sub
#End Region

#Region "Issue 8: the eight grid tools and the map tool"
    <Fact>
    Public Sub GridAnAreaCutsADrawnExtentIntoRowsAndColumnsNamedFromTheUpperLeft()
        Dim w = OpenWizard()
        ' Grid an Area shows its tab control in place of the collapsed tool panel checked at
        ' opening.
        Click(w, "ButtonGridArea")
        Assert.True(Ctl(Of TabControl)(w, "TabControlAreaGrid").Visible)
        Click(w, "ButtonAGExtentRect")
        ' m_ActiveMouseTool is Shared, so it is state common to every window in the process. This
        ' is one reason the class runs apart from others.
        Assert.Equal("AreaGrid Extent", GridWizardWindow.m_ActiveMouseTool)
        Draw(w, Env(500000, 5500000, 506000, 5504000))
        ' Once a shape is handed over, the mouse tool goes back to "Nothing", so a second press on
        ' the map does nothing.
        Assert.Equal("Nothing", GridWizardWindow.m_ActiveMouseTool)
        ' The drawn extent fills the coordinate boxes; its east edge gives the end X.
        Assert.Equal(506000.0, CDbl(Txt(w, "txtAGEndCoordX").Text))
        Txt(w, "txtAGSizeRows").Text = "2"
        Txt(w, "txtAGSizeColumns").Text = "3"
        Assert.True(Opt(w, "OptAGSizeAutomatic").Checked)
        Finish(w)
        ' 6000 by 4000 cut into 2 rows and 3 columns gives 2000 by 2000 cells. Rows are lettered
        ' from the top, so A is the upper row at y 5502000, and columns are numbered from the
        ' left. The list runs row by row.
        Assert.Equal({"A1 500000 5502000 2000 2000", "A2 502000 5502000 2000 2000", "A3 504000 5502000 2000 2000",
                      "B1 500000 5500000 2000 2000", "B2 502000 5500000 2000 2000", "B3 504000 5500000 2000 2000"}, Rows(w))
        ' Finish closes the tool panel again once the rows are added.
        Assert.True(Ctl(Of SplitContainer)(w, "SplitContainer1").Panel2Collapsed)
    End Sub

    <Fact>
    Public Sub GridAnAreaInMapUnitsGoesUpColumnsFromTheLowerLeftWithRowAndColumnNames()
        Dim w = OpenWizard()
        Click(w, "ButtonGridArea")
        Click(w, "ButtonAGExtentRect")
        Draw(w, Env(500000, 5500000, 504000, 5503000))
        Txt(w, "txtAGMapUnitsWidth").Text = "2000"
        Txt(w, "txtAGMapUnitsHeight").Text = "1500"
        Assert.True(Opt(w, "OptAGSizeMapUnits").Checked)
        Ctl(Of ComboBox)(w, "cmbAGPageOrder").Text = "Lower Left to Upper Right"
        Opt(w, "optAGPageOrderUp").Checked = True
        Opt(w, "optAGRowIDTypeNumber").Checked = True
        Opt(w, "optAGColIDTypeAlpha").Checked = True
        Txt(w, "txtAGRowColumnSeperator").Text = "-"
        Assert.Equal("3-C", Ctl(Of Label)(w, "lblAGExampleID").Text)
        Finish(w)
        ' A 4000 by 3000 extent in 2000 by 1500 cells gives 2 columns and 2 rows. Going up columns
        ' from the lower left, numbered rows and lettered columns joined by "-", the order is 1-A,
        ' 2-A, 1-B, 2-B, with origins stepping 1500 in y and then 2000 in x.
        Assert.Equal({"1-A 500000 5500000 2000 1500", "2-A 500000 5501500 2000 1500", "1-B 502000 5500000 2000 1500", "2-B 502000 5501500 2000 1500"}, Rows(w))
    End Sub

    <Fact>
    Public Sub GridAnAreaInPageUnitsSizesCellsByTheScale()
        Dim w = OpenWizard()
        Click(w, "ButtonGridArea")
        Click(w, "ButtonAGFullExtent")
        Dim full = CType(Doc(w).FocusMap, IActiveView).FullExtent
        ' Full Extent fills the end Y with the map's full extent YMax, rounded to two decimals.
        Assert.Equal(Math.Round(full.YMax, 2), CDbl(Txt(w, "txtAGEndCoordY").Text))
        Click(w, "ButtonAGExtentRect")
        Draw(w, Env(500000, 5500000, 512000, 5512000))
        ' 0.5 by 0.25 page units at 1:20000 (the page is in inches: 0.0254 m each).
        Txt(w, "txtAGPageUnitsWidth").Text = "5"
        Txt(w, "txtAGPageUnitsHeight").Text = "2.5"
        Txt(w, "txtAGPageUnitsScale").Text = "20000"
        Assert.True(Opt(w, "OptAGSizePageUnits").Checked)
        Finish(w)
        Dim r = List(w).Rows(0)
        ' 5 page inches × 0.0254 m × 20000 = 2540 m wide; 2.5 × 0.0254 × 20000 = 1270 m high. The
        ' scale typed in is stored in each row's scale column.
        Assert.Equal(2540.0, CDbl(r.Cells(3).Value), 2)
        Assert.Equal(1270.0, CDbl(r.Cells(4).Value), 2)
        Assert.Equal(20000.0, CDbl(r.Cells(5).Value), 2)
        ' 12000 / 2540 and 12000 / 1270 rounded up: 5 columns and 10 rows.
        Assert.Equal(50, List(w).Rows.Count)
    End Sub

    <Fact>
    Public Sub GridAnAreaCanKeepOnlyCellsOverCheckedLayers()
        Dim w = OpenWizard()
        Click(w, "ButtonGridArea")
        Click(w, "ButtonAGExtentRect")
        Draw(w, Env(500000, 5500000, 512000, 5512000))
        Txt(w, "txtAGSizeRows").Text = "3"
        Txt(w, "txtAGSizeColumns").Text = "3"
        Dim layers = Ctl(Of CheckedListBox)(w, "lstAGRequiredDataLayers")
        ' The checkbox list shows the map's layers by name. Only Towns is required, so with Remove
        ' Empties a 4000 by 4000 cell survives only if a town lies in it.
        layers.SetItemChecked(layers.Items.IndexOf("Towns"), True)
        Chk(w, "chkAGRemoveEmpties").Checked = True
        Finish(w)
        ' Of the nine cells A1 to C3, the three without a sample town are dropped, and list order
        ' is kept.
        Assert.Equal({"A1", "A3", "B1", "B2", "C1", "C3"}, Names(w))
    End Sub

    <Fact>
    Public Sub BackAndNextStepThroughTheAreaTabs()
        Dim w = OpenWizard()
        Click(w, "ButtonGridArea")
        Dim tabs = Ctl(Of TabControl)(w, "TabControlAreaGrid")
        Assert.False(Btn(w, "btnGridToolBack").Enabled)
        ' TabCount − 1 presses of Next reach the last tab, where Next is disabled, just as Back is
        ' on the first.
        For i = 1 To tabs.TabCount - 1
            Click(w, "btnGridToolNext")
        Next
        Assert.Equal(tabs.TabCount - 1, tabs.SelectedIndex)
        Assert.False(Btn(w, "btnGridToolNext").Enabled)
        Click(w, "btnGridToolBack")
        Assert.Equal(tabs.TabCount - 2, tabs.SelectedIndex)
        ' Cancel closes the tool with no rows added, whatever tab it is on.
        Click(w, "ButtonGridToolCancel")
        Assert.True(Ctl(Of SplitContainer)(w, "SplitContainer1").Panel2Collapsed)
        Assert.Equal(0, List(w).Rows.Count)
    End Sub

    <Fact>
    Public Sub FollowALineLaysStraightCellsAlongAHorizontalPathToItsEnd()
        Dim w = OpenWizard()
        Click(w, "ButtonGridLine")
        Click(w, "ButtonLGDrawLine")
        Draw(w, Line(500000, 5506000, 510000, 5506000))
        ' The two drawn vertices fill rows 0 and 1 of the point list, and a Break row closes the
        ' path.
        Assert.Equal("Break", CStr(Ctl(Of DataGridView)(w, "DataGridViewLGPointList").Rows(2).Cells(0).Value))
        Txt(w, "txtLGMapUnitsWidth").Text = "2000"
        Txt(w, "txtLGMapUnitsHeight").Text = "1000"
        Chk(w, "chkLGRotatePages").Checked = False
        Finish(w)
        ' With rotation off, 2000 by 1000 cells are centred on the line: y 5506000 − 500 =
        ' 5505500. The first cell is centred on the start, x 500000 − 1000 = 499000. The walk goes
        ' on until a cell reaches the end, so six cells cover 499000–511000 for a line of 10000.
        ' Names are "Path", the path number and the cell number.
        Assert.Equal({"Path 1-1 499000 5505500 2000 1000", "Path 1-2 501000 5505500 2000 1000", "Path 1-3 503000 5505500 2000 1000",
                      "Path 1-4 505000 5505500 2000 1000", "Path 1-5 507000 5505500 2000 1000", "Path 1-6 509000 5505500 2000 1000"}, Rows(w))
    End Sub

    <Fact>
    Public Sub FollowALineTurnsCellsAlongADrawnPath()
        Dim w = OpenWizard()
        Click(w, "ButtonGridLine")
        Click(w, "ButtonLGDrawLine")
        ' 6000 up the map, then 4000 east.
        Draw(w, Line(502000, 5500000, 502000, 5506000, 506000, 5506000))
        Txt(w, "txtLGMapUnitsWidth").Text = "2000"
        Txt(w, "txtLGMapUnitsHeight").Text = "1000"
        ' Edge Start puts each cell's origin on the line instead of centring the cell on it along
        ' its length.
        Opt(w, "optLGEdgeStart").Checked = True
        Finish(w)
        Dim rows = List(w).Rows.Cast(Of DataGridViewRow)().ToList()
        Assert.Equal(5, rows.Count)
        Assert.Equal("Path 1-1", CStr(rows(0).Cells(0).Value))
        ' The first cells run north (90 degrees), centred on the line, the last ones east.
        Assert.Equal(90.0, CDbl(rows(0).Cells(6).Value), 1)
        ' Turned 90 degrees, the first cell's origin is at x 502500 with its height reaching back
        ' to 501500, so the line at 502000 runs down its middle. 6000 north at 2000 per cell makes
        ' three cells, and 4000 east makes two more, five in all.
        Assert.Equal(502500.0, CDbl(rows(0).Cells(1).Value), 1)
        Assert.Equal(5500000.0, CDbl(rows(0).Cells(2).Value), 1)
        Assert.Equal(0.0, CDbl(rows(4).Cells(6).Value), 1)
        Assert.All(rows, Sub(r) Assert.Equal(2000.0, CDbl(r.Cells(3).Value), 1))
    End Sub

    <Fact>
    Public Sub FollowALineImportsTheVerticesOfALineLayer()
        Dim w = OpenWizard()
        Click(w, "ButtonGridLine")
        Ctl(Of ComboBox)(w, "cmbLGLayer").Text = "Roads"
        Chk(w, "chkLGReverseFeatures").Checked = False
        Click(w, "ButtonLGImport")
        Dim points = Ctl(Of DataGridView)(w, "DataGridViewLGPointList").Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value) & " " & CStr(r.Cells(1).Value)).ToList()
        ' Four roads, each ending with a Break named after it, 5 + 5 + 3 + 3 vertices.
        Assert.Equal(4, points.Where(Function(p) p.StartsWith("Break ")).Count())
        ' 16 vertices and 4 Break rows make 20.
        Assert.Equal(20, points.Count)
        Assert.Contains("Break Main Road", points)

        ' Again over the old path, merged into one path and reversed: Lake Road (first by name) now starts at its end.
        Ctl(Of ComboBox)(w, "cmbLGNewLineOption").Text = "Overwrite existing line"
        Chk(w, "chkLGMergeFeatures").Checked = True
        Chk(w, "chkLGReverseFeatures").Checked = True
        Click(w, "ButtonLGImport")
        Dim merged = Ctl(Of DataGridView)(w, "DataGridViewLGPointList").Rows.Cast(Of DataGridViewRow)().ToList()
        ' Merged into one path, the 16 vertices end with a single Break, 17 rows.
        Assert.Equal(17, merged.Count)
        Assert.Equal(510800.0, CDbl(merged(0).Cells(0).Value))
        Assert.Equal("Break", CStr(merged(16).Cells(0).Value))
    End Sub

    ''' <summary>A line graphic of the map, as drawn on it and selected.</summary>
    Private Class LineGraphic
        Implements IElement
        Public Property Geometry As IGeometry Implements IElement.Geometry
        Public Sub QueryOutline(ByVal Display As ESRI.ArcGIS.Display.IDisplay, ByVal outline As IPolygon) Implements IElement.QueryOutline
        End Sub
    End Class

    <Fact>
    Public Sub FollowALineImportsASelectedGraphicAsOnePath()
        Dim w = OpenWizard()
        Dim map = CType(Doc(w).FocusMap, ESRI.ArcGIS.Carto.Map)
        ' The map's selected graphics are kept in a private list, reached by reflection, so a
        ' graphic can be selected without drawing it in a view.
        Dim selected = CType(GetType(ESRI.ArcGIS.Carto.Map).GetField("SelectedElements", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(map), List(Of IElement))
        selected.Add(New LineGraphic With {.Geometry = Line(501000, 5501000, 505000, 5502000, 509000, 5501000)})
        Click(w, "ButtonGridLine")
        ' Merging is for layer features; a graphic still closes its path.
        Chk(w, "chkLGMergeFeatures").Checked = True
        Click(w, "ButtonLGGraphicImport")
        Dim points = Ctl(Of DataGridView)(w, "DataGridViewLGPointList").Rows.Cast(Of DataGridViewRow)().ToList()
        ' Three vertices and the closing Break make four rows, with the middle vertex at x 505000
        ' in row 1.
        Assert.Equal(4, points.Count)
        Assert.Equal(505000.0, CDbl(points(1).Cells(0).Value))
        Assert.Equal("Break", CStr(points(3).Cells(0).Value))
    End Sub

    <Fact>
    Public Sub LayerToGridMakesOneCellPerFeatureNamedBySortValue()
        Dim w = OpenWizard()
        Click(w, "ButtonGridLayer")
        Ctl(Of ComboBox)(w, "cmbLayerFeatureLayer").Text = "Districts"
        Ctl(Of ComboBox)(w, "cmbLayerSort").Text = "NAME"
        Finish(w)
        ' One cell per district, nine in all, each the district's 4000 by 4000 envelope. Rows are
        ' sorted by NAME, Central first and Westbrook last.
        Assert.Equal(9, List(w).Rows.Count)
        Assert.Equal("Central 504000 5504000 4000 4000", Rows(w)(0))
        Assert.Equal("Westbrook 500000 5504000 4000 4000", Rows(w)(8))
    End Sub

    <Fact>
    Public Sub LayerToGridMergedBySortValueMakesOneCellPerValueOverItsFeatures()
        Dim w = OpenWizard()
        Click(w, "ButtonGridLayer")
        Ctl(Of ComboBox)(w, "cmbLayerFeatureLayer").Text = "Districts"
        Ctl(Of ComboBox)(w, "cmbLayerSort").Text = "REGION"
        Chk(w, "chkLayerMerge").Checked = True
        Finish(w)
        ' Each region is a row of three districts.
        Assert.Equal({"Centre 500000 5504000 12000 4000", "North 500000 5508000 12000 4000", "South 500000 5500000 12000 4000"}, Rows(w))
    End Sub

    <Fact>
    Public Sub LayerToGridExpandsPointExtents()
        Dim w = OpenWizard()
        Click(w, "ButtonGridLayer")
        Ctl(Of ComboBox)(w, "cmbLayerFeatureLayer").Text = "Towns"
        Ctl(Of ComboBox)(w, "cmbLayerSort").Text = "NAME"
        Txt(w, "txtLayerExpand").Text = "500"
        Finish(w)
        ' A point has an empty envelope; expanding it 500 on every side gives a 1000 by 1000 cell.
        ' Its origin is the point minus 500, so Ashby's cell starts at 501500, 5509500.
        Assert.Equal("Ashby 501500 5509500 1000 1000", Rows(w)(0))
        Assert.Equal(6, List(w).Rows.Count)
    End Sub

    <Fact>
    Public Sub SingleGridAddsADrawnRectangleAfterTheCurrentRow()
        Dim w = OpenWizard()
        AddRows(w, "A", "B")
        ' The selected row is the current row, and the new grid goes in after it.
        SelectRows(w, 0)
        Click(w, "ButtonManualGrid")
        Assert.True(Ctl(Of Panel)(w, "PanelManualGridTool").Visible)
        Click(w, "ButtonManualExtentRect")
        Draw(w, Env(503000, 5505000, 504500, 5506000))
        Txt(w, "txtManualName").Text = "New"
        Finish(w)
        Assert.Equal({"A", "New", "B"}, Names(w))
        ' The drawn box 503000–504500 by 5505000–5506000 gives width 1500 and height 1000.
        Assert.Equal("New 503000 5505000 1500 1000", Rows(w)(1))
    End Sub

    <Fact>
    Public Sub EditWritesTheChangedValuesBackToTheSelectedRow()
        Dim w = OpenWizard()
        AddRows(w, "A", "B")
        SelectRows(w, 1)
        Click(w, "ButtonEditSelected")
        ' Opening Edit fills its boxes from the selected row.
        Assert.Equal("B", Txt(w, "txtEditName").Text)
        Click(w, "ButtonEditExtentRect")
        Draw(w, Env(507000, 5507000, 508000, 5509000))
        Txt(w, "txtEditName").Text = "B2"
        Txt(w, "txtEditRotation").Text = "15"
        Finish(w)
        ' Only the selected row changes: B takes the drawn extent, 1000 by 2000, with the new name
        ' and rotation, and A is untouched.
        Assert.Equal({"A 501000 5501000 2000 1500", "B2 507000 5507000 1000 2000"}, Rows(w))
        Assert.Equal(15.0, CDbl(List(w).Rows(1).Cells(6).Value))
    End Sub

    <Fact>
    Public Sub SplitReplacesTheSelectedRowByNamedSubCells()
        Dim w = OpenWizard()
        AddRows(w, "A", "B")
        SelectRows(w, 0)
        Click(w, "ButtonSplitSelected")
        Finish(w)
        ' With the defaults, A (2000 by 1500) is cut into 2 by 2 cells of 1000 by 750. Rows are
        ' lettered from the top, and names are A's own name plus "_". The sub-cells take A's place
        ' before B.
        Assert.Equal({"A_A1 501000 5501750 1000 750", "A_A2 502000 5501750 1000 750", "A_B1 501000 5501000 1000 750", "A_B2 502000 5501000 1000 750", "B 503000 5501000 2000 1500"}, Rows(w))
    End Sub

    <Fact>
    Public Sub MergeReplacesTheSelectedRowsByTheirCommonExtent()
        Dim w = OpenWizard()
        AddRows(w, "A", "B", "C")
        SelectRows(w, 0, 1)
        Click(w, "ButtonMergeSelected")
        Txt(w, "txtMergeName").Text = "AB"
        Finish(w)
        ' A (501000–503000) and B (503000–505000) merge into one 4000 by 1500 grid where they
        ' stood, with C after it.
        Assert.Equal({"AB 501000 5501000 4000 1500", "C 505000 5501000 2000 1500"}, Rows(w))
    End Sub

    <Fact>
    Public Sub MoveShiftsTheSelectedRowsByADrawnLine()
        Dim w = OpenWizard()
        AddRows(w, "A", "B")
        SelectRows(w, 1)
        Click(w, "ButtonMoveSelected")
        Click(w, "ButtonMoveDistanceLine")
        Draw(w, Line(503000, 5501000, 503500, 5500000))
        ' The line runs from 503000, 5501000 to 503500, 5500000, a shift of +500 in x and −1000 in
        ' y; the horizontal box shows the 500.
        Assert.Equal(500.0, CDbl(Txt(w, "txtMoveHorizonatal").Text))
        Finish(w)
        ' B's origin moves by that shift, 503000, 5501000 becoming 503500, 5500000. A was not
        ' selected and stays.
        Assert.Equal({"A 501000 5501000 2000 1500", "B 503500 5500000 2000 1500"}, Rows(w))
    End Sub

    <Fact>
    Public Sub SelectOnMapSelectsTheRowsADrawnBoxMeetsAndShiftTogglesThem()
        Dim w = OpenWizard()
        AddRows(w, "A", "B", "C")
        Click(w, "ButtonSelectOnMap")
        Assert.Equal("Select On Map", GridWizardWindow.m_ActiveMouseTool)
        ' The box spans x 502500–503500 inside the rows' height of 5501000–5502500. It meets A (to
        ' 503000) and B (from 503000), so both are selected.
        Draw(w, Env(502500, 5501500, 503500, 5501600))
        Assert.Equal({"A", "B"}, SelectedNames(w))
        Click(w, "ButtonSelectOnMap")
        ' With shift, the second box meets B and C and toggles each, B off and C on, leaving A and
        ' C.
        Draw(w, Env(504500, 5501500, 505500, 5501600), True)
        Assert.Equal({"A", "C"}, SelectedNames(w))
    End Sub

    <Fact>
    Public Sub TheToolPreviewsDrawOnTheMapView()
        Dim w = OpenWizard()
        Dim view = ShowMapView(w)
        Dim red = Color.FromArgb(255, 0, 0).ToArgb(), green = Color.FromArgb(0, 255, 0).ToArgb()
        Click(w, "ButtonGridArea")
        Click(w, "ButtonAGExtentRect")
        Draw(w, Env(502000, 5502000, 510000, 5510000))
        Click(w, "ButtonAGExtentPreview")
        ' The extent preview outlines the drawn extent in red, so its west edge at x 502000 is
        ' red.
        Assert.Equal(red, ColourAt(w, view, 502000, 5506000))
        Txt(w, "txtAGSizeRows").Text = "2"
        Txt(w, "txtAGSizeColumns").Text = "2"
        view.Refresh()
        Click(w, "ButtonAGSizePreview")
        ' One cell, centred in the extent.
        Assert.Equal(red, ColourAt(w, view, 504000, 5506000))
        ' The 8000 by 8000 extent in 2 by 2 cells gives 4000-square cells. The cell previewed is
        ' centred, with its west edge at 504000, so the extent's own edge is no longer red after
        ' the refresh.
        Assert.NotEqual(red, ColourAt(w, view, 502000, 5506000))
        Click(w, "ButtonGridToolCancel")

        Click(w, "ButtonGridLine")
        Click(w, "ButtonLGDrawLine")
        Draw(w, Line(500000, 5503000, 510000, 5503000))
        view.Refresh()
        Click(w, "ButtonLGPreviewLine")
        Assert.Equal(red, ColourAt(w, view, 505000, 5503000))
        ' The line preview draws the line red and its start point green.
        Assert.Equal(green, ColourAt(w, view, 500000, 5503000))
    End Sub

    ''' <summary>The map tool: a window button makes GridWizardCommand current; a press on the map view gives it the shape.</summary>
    <Fact>
    Public Sub TheMapToolHandsAPressOnTheMapViewToTheWindow()
        Dim w = OpenWizard()
        Dim app As ArcMapStandIn.MxApplication = CType(AppOf(w), ArcMapStandIn.MxApplication)
        Dim tool As New GridWizardCommand
        tool.OnCreate(app)
        Dim item = app.AddCommand(tool)
        ' The command's private window field is set by reflection, so the tool passes its shapes
        ' to this window instead of opening another.
        GetType(GridWizardCommand).GetField("m_GridWizardWindow", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(tool, w)
        Dim view = ShowMapView(w)
        AddRows(w, "A", "B", "C")

        Click(w, "ButtonSelectOnMap")
        ' Select On Map makes the command's item the current tool, so the map view hands it the
        ' mouse.
        Assert.Same(item, app.CurrentTool)
        ' The mouse rests over cell B (503000-505000): the band ends where it starts.
        Dim d As New ESRI.ArcGIS.Display.tagRECT
        ' Map point 504000, 5501700 lies inside B (503000–505000, 5501000–5502500) only.
        CType(Doc(w).FocusMap, IActiveView).ScreenDisplay.DisplayTransformation.TransformRect(Env(504000, 5501700, 504000, 5501700), d, ESRI.ArcGIS.Display.esriDisplayTransformationEnum.esriTransformPosition + ESRI.ArcGIS.Display.esriDisplayTransformationEnum.esriTransformToDevice)
        ' The real cursor is put on that pixel before the press, so the band tracked from the
        ' press ends where it began and the box is a point in B.
        Cursor.Position = view.PointToScreen(New System.Drawing.Point(d.left, d.top))
        Application.DoEvents()
        ' The press is raised straight on the view, which passes it to the current tool as button
        ' 1 with the pixel position.
        Raise(view, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, d.left, d.top, 0))
        Assert.Equal({"B"}, SelectedNames(w))
        ' After handing over its shape, the map tool leaves no mouse tool active.
        Assert.Equal("Nothing", GridWizardWindow.m_ActiveMouseTool)
    End Sub

    <Fact>
    Public Sub TheStraightLineWalkStopsAtTheLinesEndOnlyWhenBothCoordinatesMeetIt()
        Dim w = OpenWizard()
        Click(w, "ButtonGridLine")
        Click(w, "ButtonLGDrawLine")
        ' A vertical line: every exit shares its X with the end point.
        Draw(w, Line(505000, 5500000, 505000, 5508000))
        Txt(w, "txtLGMapUnitsWidth").Text = "1000"
        Txt(w, "txtLGMapUnitsHeight").Text = "2000"
        Chk(w, "chkLGRotatePages").Checked = False
        Finish(w)
        ' 1000 by 2000 cells stepping 2000 up an 8000 line, the first centred on the start, make
        ' five. If the walk stopped when only X met the end, it would stop after the first cell,
        ' since X always matches here.
        Assert.Equal(5, List(w).Rows.Count)
    End Sub
#End Region

#Region "Issue 17: the order buttons at the list's ends, Layer to Grid on awkward layers"
    <Fact>
    Public Sub UpOneAndDownOneLeaveASelectedBlockAtTheEndOfTheListInOrder()
        Dim w = OpenWizard()
        AddRows(w, "A", "B", "C", "D", "E")
        ' A and B are at the top already; D still goes up past C.
        SelectRows(w, 0, 1, 3)
        Btn(w, "ButtonUpOne").PerformClick()
        Assert.Equal({"A", "B", "D", "C", "E"}, Names(w))
        Assert.Equal({"A", "B", "D"}, SelectedNames(w))
        ' C and E at the bottom stay; A still goes down past B.
        SelectRows(w, 0, 3, 4)
        Btn(w, "ButtonDownOne").PerformClick()
        Assert.Equal({"B", "A", "D", "C", "E"}, Names(w))
        Assert.Equal({"A", "C", "E"}, SelectedNames(w))
    End Sub

    <Fact>
    Public Sub LayerToGridAddsNoRowWhenTheDefinitionQueryMatchesNoFeature()
        Dim w = OpenWizard()
        ' The layer's definition query hides every feature, so Layer to Grid finds nothing and
        ' adds no row, yet still closes its panel.
        CType(General_Functions.FindFeatureLayer("Districts", Doc(w).FocusMap), IFeatureLayerDefinition).DefinitionExpression = "NAME = 'Nowhere'"
        Click(w, "ButtonGridLayer")
        Ctl(Of ComboBox)(w, "cmbLayerFeatureLayer").Text = "Districts"
        Ctl(Of ComboBox)(w, "cmbLayerSort").Text = "NAME"
        Finish(w)
        Assert.Equal(0, List(w).Rows.Count)
        Assert.True(Ctl(Of SplitContainer)(w, "SplitContainer1").Panel2Collapsed)
    End Sub

    ''' <summary>A grid without a name is written with a null Name; Layer to Grid takes it back with a blank name, alone or merged.</summary>
    <Fact>
    Public Sub LayerToGridNamesAFeatureWithANullSortValueBlank()
        Dim w = OpenWizard()
        List(w).Rows.Add("A1", 501000, 5501000, 2000, 1500, 10000, 0)
        ' The second row has no name, so its Name field is written as null.
        List(w).Rows.Add(Nothing, 505000, 5501000, 2000, 1500, 10000, 0)
        Dim gdb = Path.Combine(m_folder, "Maps.gdb")
        Directory.CreateDirectory(gdb)
        ' Answering Yes adds the Pages class to the map as a layer, which is what lets the second
        ' window pick it.
        Using Answer(FileName(Path.Combine(gdb, "Pages")), Press("Yes"))
            Btn(w, "OK_Button").PerformClick()
        End Using
        ' The second window shares the first one's application and so sees the Pages layer.
        Dim w2 = OpenWizard(AppOf(w))
        Click(w2, "ButtonGridLayer")
        Ctl(Of ComboBox)(w2, "cmbLayerFeatureLayer").Text = "Pages"
        Ctl(Of ComboBox)(w2, "cmbLayerSort").Text = "Name"
        Finish(w2)
        ' The null name comes back blank, so its row text starts with a space, and blank sorts
        ' before A1.
        Assert.Equal({" 505000 5501000 2000 1500", "A1 501000 5501000 2000 1500"}, Rows(w2))
        Click(w2, "ButtonGridLayer")
        Ctl(Of ComboBox)(w2, "cmbLayerFeatureLayer").Text = "Pages"
        Ctl(Of ComboBox)(w2, "cmbLayerSort").Text = "Name"
        Chk(w2, "chkLayerMerge").Checked = True
        Finish(w2)
        ' The merged run appends its two rows after the first two; the null value still makes one
        ' cell of its own.
        Assert.Equal({" 505000 5501000 2000 1500", "A1 501000 5501000 2000 1500"}, Rows(w2).Skip(2).ToArray())
    End Sub

    <Fact>
    Public Sub TextInTheExpansionBoxIsRefusedAndLeavesTheLineImportWorking()
        Dim w = OpenWizard()
        Click(w, "ButtonGridLayer")
        Ctl(Of ComboBox)(w, "cmbLayerFeatureLayer").Text = "Towns"
        ' Text that is not a number cannot be an expansion distance.
        Txt(w, "txtLayerExpand").Text = "wide"
        Dim seen As New List(Of String)
        Using Answer(Press("OK", seen))
            Finish(w)
        End Using
        ' Exactly one message box is shown, and the rows stay untouched.
        Assert.Equal({"Layer Grid Wizard"}, seen)
        Assert.Equal(0, List(w).Rows.Count)
        Click(w, "ButtonGridToolCancel")
        Click(w, "ButtonGridLine")
        Ctl(Of ComboBox)(w, "cmbLGLayer").Text = "Roads"
        Click(w, "ButtonLGImport")
        ' After the refusal, importing Roads still gives the full 20 point rows, as in the import
        ' test.
        Assert.Equal(20, Ctl(Of DataGridView)(w, "DataGridViewLGPointList").Rows.Count)
    End Sub
#End Region

#Region "General_Functions: the rules the grids rest on"
    <Fact>
    Public Sub CellNamesUseLettersOrDigitsPaddedToTheLongestName()
        ' 26 rows fit one letter, 27 need two; 9 columns one digit, 10 need two.
        Assert.Equal(1, General_Functions.CalculateGridMinimumCellNameLength(26, 26))
        Assert.Equal(2, General_Functions.CalculateGridMinimumCellNameLength(27, 26))
        Assert.Equal(1, General_Functions.CalculateGridMinimumCellNameLength(9, 10))
        ' With digits, 1560 needs four characters.
        Assert.Equal(4, General_Functions.CalculateGridMinimumCellNameLength(1560, 10))

        Assert.Equal("A3", General_Functions.CalculateGridCellName(1, 3, 1, 1, 1, 1, True, False, "", True))
        Assert.Equal("03-AB", General_Functions.CalculateGridCellName(2, 3, 2, 2, 1, 1, True, False, "-", False))
        Assert.Equal("BA07", General_Functions.CalculateGridCellName(27, 2, 2, 2, 1, 6, True, False, "", True))
        Assert.Equal("Route 9_C", General_Functions.CalculateLinearGridCellName(1, 3, 1, 1, True, True, "_", "Route 9"))
        Assert.Equal("B-12", General_Functions.CalculateLinearGridCellName(2, 3, 1, 10, True, False, "-", ""))
    End Sub

    <Fact>
    Public Sub RectanglesStartAtTheOriginAndTurnAboutIt()
        Dim pc As IPointCollection = General_Functions.CreateRectFromOriginAndSize(100, 200, 40, 10, 90)
        Assert.Equal(100, pc.Point(0).X, 6)
        Assert.Equal(200, pc.Point(0).Y, 6)
        ' Point(3) ends the width edge, turned 90 degrees counter-clockwise.
        Assert.Equal(100, pc.Point(3).X, 6)
        ' Origin (100, 200), width 40, height 10, turned 90: the width edge runs up to (100, 240)
        ' and the height reaches back to x 90, which gives XMin 90 and YMax 240.
        Assert.Equal(240, pc.Point(3).Y, 6)
        Dim e = CType(pc, IGeometry).Envelope
        Assert.Equal(90, e.XMin, 6)
        Assert.Equal(240, e.YMax, 6)

        Dim angled As IPointCollection = General_Functions.CreateAngledGridPolygonFromPoints(Pt(0, 0), Pt(30, 40), 10)
        ' From (0, 0) to (30, 40) is 50 long. The cell of height 10 spreads 5 to each side of the
        ' line, so points 0 and 1 average to x 0.
        Assert.Equal(50, General_Functions.ReturnDistanceBetweenPoints(angled.Point(0), angled.Point(3)), 6)
        Assert.Equal(Math.Atan2(40, 30) * 180 / Math.PI, General_Functions.ReturnAngleBetweenPoints(angled.Point(0), angled.Point(3)), 6)
        ' The line runs along the middle of the cell.
        Assert.Equal(0, (angled.Point(0).X + angled.Point(1).X) / 2, 6)
        ' Straight down gives 270, not −90, so angles come in the range 0–360.
        Assert.Equal(270, General_Functions.ReturnAngleBetweenPoints(Pt(0, 0), Pt(0, -5)), 6)
    End Sub

    <Fact>
    Public Sub PageAndMapUnitsTransformBothWaysThroughTheDataFrame()
        Dim w = OpenWizard()
        Dim d = Doc(w)
        ' The data frame is found by its map's name; an unknown name gives Nothing.
        Dim frame = General_Functions.FindDataFrame(d, d.FocusMap.Name)
        Assert.NotNull(frame)
        Assert.Null(General_Functions.FindDataFrame(d, "No such map"))
        ' The data frame's bounds land on the frame on the page, and come back.
        Dim onPage = General_Functions.TransformRectFromMapToPageUnits(CType(d.FocusMap, IActiveView).Extent, d)
        Dim frameOnPage = CType(frame, IElement).Geometry.Envelope
        ' Map extent to page gives the frame's size on the page, compared to one decimal.
        Assert.Equal(frameOnPage.Width, onPage.Width, 1)
        Dim back = General_Functions.TransformRectFromPageToMapUnits(onPage, d)
        Dim extent = CType(d.FocusMap, IActiveView).Extent
        ' The way back may drift, so the corners only need to lie within 20 map units of the
        ' extent.
        Assert.InRange(back.XMin, extent.XMin - 20, extent.XMin + 20)
        Assert.InRange(back.YMax, extent.YMax - 20, extent.YMax + 20)
    End Sub
#End Region

End Class

''' <summary>
''' Tests in this collection run one at a time and never alongside other classes. The dialog timer,
''' the Shared m_ActiveMouseTool, the real cursor position and screen pixels are all common to the
''' process or the screen.
''' </summary>
<CollectionDefinition("Grid Wizard", DisableParallelization:=True)>
Public Class GridWizardCollection
End Class

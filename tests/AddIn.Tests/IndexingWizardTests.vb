Imports System.Reflection
Imports ZalnoTix

''' <summary>
''' The Indexing Wizard on the stand-in ArcMap's sample map (Districts, Roads, Towns and the Town Labels annotation), opened as
''' its command opens it, behind the licence: the test creates the window and sets ArcGISApplication. Dialogs are answered
''' from a timer.
''' </summary>
Public Class IndexingWizardTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh GUID in "N" form (32 hex digits, no hyphens) makes the name unique. xUnit builds a
    ''' new instance for each test, so each test gets its own folder and never reads another test's
    ''' output.
    ''' </summary>
    Private ReadOnly m_name As String = "IndexingWizardTests_" & Guid.NewGuid().ToString("N")
    ''' <summary>
    ''' This is an absolute path under the current directory. OutputFile builds paths from m_name
    ''' alone, relative to the current directory, so both name the same folder only while the
    ''' current directory stays unchanged.
    ''' </summary>
    Private ReadOnly m_folder As String = Path.Combine(Directory.GetCurrentDirectory(), m_name)
    ''' <summary>
    ''' Every wizard opened through OpenWizard is recorded here. Dispose can then hand all of them
    ''' to CleanUp, including wizards a test replaced in its own variable.
    ''' </summary>
    Private ReadOnly m_windows As New List(Of Form)

    ''' <summary>
    ''' The folder has to exist before a test writes settings or .dbf files into it. CreateDirectory
    ''' does nothing if the folder is already there.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(m_folder)
    End Sub

    ''' <summary>
    ''' xUnit calls this after each test. The windows and the folder go to CleanUp together, so
    ''' windows still open are dealt with alongside the files they may have written.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CleanUp(m_windows, m_folder)
    End Sub

#Region "Helpers"
    ''' <summary>
    ''' ArcGISApplication is assigned before Show, so anything the form does while loading already
    ''' has the sample map. DoEvents lets the queued messages from showing run before a test reads
    ''' the controls.
    ''' </summary>
    Private Function OpenWizard() As IndexingWizardWindow
        Dim w As New IndexingWizardWindow
        w.ArcGISApplication = ArcMapStandIn.MxApplication.Open()
        w.Show()
        Application.DoEvents()
        m_windows.Add(w)
        Return w
    End Function

    ''' <summary>A mouse click on the node.</summary>
    Private Shared Sub ClickNode(ByVal node As TreeNode)
        ' The protected OnNodeMouseClick is raised with a left-button, single click at (0,0), so
        ' the wizard handles it as a real click. Each click toggles the node's image between 12
        ' and 13, as the tests below check.
        Raise(node.TreeView, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0))
    End Sub

    Private Shared Function LayerNode(ByVal w As IndexingWizardWindow, ByVal name As String) As TreeNode
        ' Only top-level nodes are searched, and First throws if no node has exactly this text.
        Return w.tvwLayers.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = name)
    End Function

    ''' <summary>The New Index Database Column dialog: name and data source (its option button), then OK.</summary>
    Private Shared Function NewColumn(ByVal name As String, ByVal source As String, Optional ByVal shownName As List(Of String) = Nothing) As Action(Of Form)
        ' The steps run in order. The default name is recorded before it is overwritten, so a
        ' caller can see what the dialog offered. A name of Nothing keeps that default (COLUMN1,
        ' COLUMN2 and so on). The source option button is checked before OK.
        Return Sub(f)
                   Dim txt = Ctl(Of TextBox)(f, "txtFieldName")
                   If shownName IsNot Nothing Then shownName.Add(txt.Text)
                   If name IsNot Nothing Then txt.Text = name
                   Ctl(Of RadioButton)(f, source).Checked = True
                   Ctl(Of Button)(f, "cmdOK").PerformClick()
               End Sub
    End Function

    Private Shared Sub AddColumn(ByVal w As IndexingWizardWindow, ByVal name As String, ByVal source As String)
        ' The answer is set up before the click because cmdAdd opens the dialog modally and Click
        ' only returns once it closes. Ending the Using stops the answering.
        Using Answer(NewColumn(name, source))
            Click(w.cmdAdd)
        End Using
    End Sub

    Private Shared Function Items(ByVal list As ListBox) As String()
        ' Each item is given by its ToString, which is the text the list shows.
        Return list.Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray()
    End Function
    ''' <summary>The text of a message box (its message, or its title when the form has no message of its own).</summary>
    Private Shared Function MessageText(ByVal texts As List(Of String), Optional ByVal button As String = "OK") As Action(Of Form)
        ' Message boxes of the program's own kind keep their text in the private field
        ' msgbox_text, read here by reflection. Any other form falls back to its caption. The
        ' given button, OK by default, then closes the form.
        Return Sub(f)
                   Dim field = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                   texts.Add(If(field IsNot Nothing, CStr(field.GetValue(f)), f.Text))
                   ClickButton(f, button)
               End Sub
    End Function

    ''' <summary>A Windows path (the program's own kind, read under MONO_IOMAP=all) of a file in the test folder, relative.</summary>
    Private Function OutputFile(ByVal name As String) As String
        ' The separator is a backslash and the path is relative. For example,
        ' OutputFile("towns.dbf") gives m_name followed by "\towns.dbf". ReadDbf turns the
        ' backslashes into slashes to read the file back.
        Return m_name & "\" & name
    End Function

    ''' <summary>Create Index into the file; the windows it opens (the table window) are closed again and counted, and a message box fails the test.</summary>
    Private Function CreateIndex(ByVal w As IndexingWizardWindow, ByVal file As String) As Integer
        ' Forms open before the click are remembered so that anything Create Index opens can be
        ' told apart from them.
        Dim before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim messages As New List(Of String)
        ' This timer's Tick runs on the UI thread only while messages are pumped, for example
        ' inside a modal loop during Finish. Every 200 ms it records the text of any new modal
        ' form and closes it. An unexpected message box therefore cannot hang the test, but it
        ' makes Assert.Empty fail.
        Dim watch As New Timer With {.Interval = 200}
        AddHandler watch.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso Not before.Contains(x)).ToList()
                                       Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       messages.Add(If(text IsNot Nothing, CStr(text.GetValue(f)), f.Text))
                                       f.Close()
                                   Next
                               End Sub
        ' Finish reads the output path from this box, so it is set before the click.
        w.txtOutputFile.Text = file
        watch.Start()
        ' Click returns once the Finish handler has returned. The timer is disposed straight away
        ' so it cannot close dialogs that later steps mean to answer.
        Click(w, "ButtonFinish")
        watch.Dispose()
        ' Windows that are new but not modal, such as the table window, are counted and closed.
        ' Tests can then assert how many Create Index opened.
        Dim windows = Application.OpenForms.Cast(Of Form)().Where(Function(x) Not before.Contains(x)).ToList()
        For Each f In windows
            f.Close()
        Next
        ' The check comes after the windows are closed, so a failing assertion still leaves none
        ' of them open.
        Assert.Empty(messages)
        Return windows.Count
    End Function

    ''' <summary>The rows of a dBASE file as read from the disk: field name to text, in file order.</summary>
    Private Shared Function ReadDbf(ByVal file As String) As List(Of Dictionary(Of String, String))
        ' Backslashes become slashes so the Windows-style relative path opens here. In the dBASE
        ' header, bytes 4-7 hold the record count, bytes 8-9 the header length and bytes 10-11 the
        ' record length.
        Dim data = IO.File.ReadAllBytes(file.Replace("\", "/"))
        Dim count = BitConverter.ToInt32(data, 4), headerLength = BitConverter.ToInt16(data, 8), recordLength = BitConverter.ToInt16(data, 10)
        Dim fields As New List(Of Tuple(Of String, Integer))
        ' Field descriptors are 32 bytes each, starting at offset 32, and the list ends at the
        ' byte 0x0D. Each descriptor holds a null-padded name in its first 11 bytes and the field
        ' length at byte 16. The second descriptor therefore starts at offset 64.
        Dim i = 32
        Do While data(i) <> &HD
            fields.Add(Tuple.Create(Text.Encoding.ASCII.GetString(data, i, 11).TrimEnd(ChrW(0)), CInt(data(i + 16))))
            i += 32
        Loop
        Dim rows As New List(Of Dictionary(Of String, String))
        ' Only the record count from the header is used, so any bytes after the last record are
        ' never read.
        For r = 0 To count - 1
            ' Record r starts at headerLength + r × recordLength. For example, with a header of 97
            ' bytes and records of 41, record 2 starts at byte 179.
            Dim pos = headerLength + r * recordLength
            ' A first byte of "*" marks a deleted record, which is skipped. Otherwise the flag
            ' byte is stepped over before the fields.
            If data(pos) = AscW("*"c) Then Continue For
            pos += 1
            Dim row As New Dictionary(Of String, String)
            For Each f In fields
                ' Fields are read in descriptor order, each taking its own byte length. They are
                ' decoded as UTF-8 and trimmed, so a value padded to the field width compares as
                ' plain text such as "1".
                row(f.Item1) = Text.Encoding.UTF8.GetString(data, pos, f.Item2).Trim()
                pos += f.Item2
            Next
            rows.Add(row)
        Next
        Return rows
    End Function

    Private Shared Function Column(ByVal rows As List(Of Dictionary(Of String, String)), ByVal name As String) As String()
        ' This throws if a row has no field of that name, so a misnamed column makes the test fail
        ' rather than yielding empty values.
        Return rows.Select(Function(r) r(name)).ToArray()
    End Function

    ''' <summary>A wizard indexing the layer against the map frame, with two columns: NAME from the layer's field, INFO as given.</summary>
    Private Function WizardFor(ByVal layer As String, ByVal expression As String) As IndexingWizardWindow
        ' Clicking the node chooses the layer. NAME takes the layer's default expression. INFO is
        ' the selected column after it is added, so the expression typed next belongs to INFO. The
        ' grid is switched off, leaving the map frame as the only boundary.
        Dim w = OpenWizard()
        ClickNode(LayerNode(w, layer))
        AddColumn(w, "NAME", "optTypeLayer")
        AddColumn(w, "INFO", "optTypePage")
        w.txtExpression.Text = expression
        w.chkIndexGrid.Checked = False
        Return w
    End Function

    Private Shared Function FocusMap(ByVal w As IndexingWizardWindow) As ESRI.ArcGIS.Carto.IMap
        ' This is the focus map of the application the wizard was given, which is the map whose
        ' layers the wizard lists.
        Return CType(AppOf(w).Document, ESRI.ArcGIS.ArcMapUI.IMxDocument).FocusMap
    End Function

    Private Shared Sub SelectFeatures(ByVal w As IndexingWizardWindow, ByVal layer As String, ByVal where As String)
        ' The result replaces any existing selection, and False asks for all matching features
        ' rather than just one.
        Dim filter As ESRI.ArcGIS.Geodatabase.IQueryFilter = New ESRI.ArcGIS.Geodatabase.QueryFilter
        filter.WhereClause = where
        CType(ZalnoTix.General_Functions.FindFeatureLayer(layer, FocusMap(w)), ESRI.ArcGIS.Carto.IFeatureSelection).SelectFeatures(filter, ESRI.ArcGIS.Carto.esriSelectionResultEnum.esriSelectionResultNew, False)
    End Sub
#End Region

#Region "Issue 9: the window, its choices, columns and settings"
    <Fact>
    Public Sub OpensOnTheSampleMapWithTheFocusFrameChosenAndTheLayersListed()
        Dim w = OpenWizard()

        ' The focus frame is the only layout node and starts out chosen, shown by image 13.
        Assert.Equal(1, w.tvwLayouts.Nodes.Count)
        Assert.Equal("DATAFRAME0", w.tvwLayouts.Nodes(0).Name)
        Assert.Equal(13, w.tvwLayouts.Nodes(0).ImageIndex)
        Assert.Equal({"Towns", "Roads", "Districts"}, w.tvwLayers.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
        Assert.Equal({"<None>", "Districts"}, w.cmbPolygonLayer.Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray())

        ' Back is disabled on the first tab. After TabCount − 1 clicks on Next from tab 0 the last
        ' tab is reached, where Next is disabled.
        Dim back = Ctl(Of Button)(w, "ButtonBack"), [next] = Ctl(Of Button)(w, "ButtonNext")
        Assert.False(back.Enabled)
        [next].PerformClick()
        Assert.Equal(1, w.SSTabSteps.SelectedIndex)
        Assert.True(back.Enabled)
        back.PerformClick()
        Assert.Equal(0, w.SSTabSteps.SelectedIndex)
        For i = 1 To w.SSTabSteps.TabCount - 1
            [next].PerformClick()
        Next
        Assert.Equal(w.SSTabSteps.TabCount - 1, w.SSTabSteps.SelectedIndex)
        Assert.False([next].Enabled)
    End Sub

    <Fact>
    Public Sub TheAnnotationOptionListsTheAnnotationLayers()
        Dim w = OpenWizard()
        ShowTabOf(w.optListingSourceAnno)

        ' Choosing annotation replaces the list with the annotation layers only. Choosing features
        ' again brings back the three feature layers.
        w.optListingSourceAnno.Checked = True
        Assert.Equal({"Town Labels"}, w.tvwLayers.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
        w.optListingSourceFeature.Checked = True
        Assert.Equal(3, w.tvwLayers.Nodes.Count)
    End Sub

    <Fact>
    Public Sub ChoosingMapsLayersAndThePolygonLayerEnablesTheControls()
        Dim w = OpenWizard()
        Dim finish = Ctl(Of Button)(w, "ButtonFinish")

        ' A click chooses a node (image 13) and a second click lets it go.
        ClickNode(w.tvwLayouts.Nodes(0))
        Assert.Equal(12, w.tvwLayouts.Nodes(0).ImageIndex)
        ClickNode(w.tvwLayouts.Nodes(0))
        Assert.Equal(13, w.tvwLayouts.Nodes(0).ImageIndex)
        ClickNode(LayerNode(w, "Towns"))
        Assert.Equal(13, LayerNode(w, "Towns").ImageIndex)

        ' The polygon controls stay disabled until polygon indexing is checked. The polygon data
        ' source only becomes available once a real layer is chosen: index 0 is "<None>" and index
        ' 1 is Districts.
        Assert.False(w.cmbPolygonLayer.Enabled)
        Assert.False(w.optDataSourcePolyLayer.Enabled)
        w.chkIndexPolygonLayer.Checked = True
        Assert.True(w.cmbPolygonLayer.Enabled)
        Assert.True(w.chkSelectedPolygonsOnly.Enabled)
        w.cmbPolygonLayer.SelectedIndex = 1
        Assert.True(w.optDataSourcePolyLayer.Enabled)

        ' Frame boundary indexing gates the series and grid options.
        w.chkIndexBoundary.Checked = False
        Assert.False(w.chkIndexSeries.Enabled)
        Assert.False(w.chkIndexGrid.Enabled)
        w.chkIndexBoundary.Checked = True
        Assert.True(w.chkIndexGrid.Enabled)

        ' Create Index wants a map, a layer and a column.
        Assert.False(finish.Enabled)
        AddColumn(w, "NAME", "optTypeLayer")
        Assert.True(finish.Enabled)
        ' A second click releases Towns, leaving no layer chosen, so Create Index is disabled
        ' again.
        ClickNode(LayerNode(w, "Towns"))
        Assert.False(finish.Enabled)
    End Sub

    <Fact>
    Public Sub AddGivesTheColumnItsDefaultNameSourceAndExpression()
        Dim w = OpenWizard()
        ClickNode(LayerNode(w, "Towns"))
        Dim shown As New List(Of String)

        ' A name of Nothing keeps the dialog's default name, and shown collects the name the
        ' dialog offered.
        Using Answer(NewColumn(Nothing, "optTypeLayer", shown))
            Click(w.cmdAdd)
        End Using
        Assert.Equal({"COLUMN1"}, shown.ToArray())
        Assert.Equal({"COLUMN1"}, Items(w.lstListingFields))
        Assert.Equal({"COLUMN1"}, Items(w.lstSortOrder))
        ' A layer-sourced column defaults to the layer's [NAME] field and the layer data source. A
        ' grid column defaults to $$ROW$$COLUMN and the map data source.
        Assert.Equal("[NAME]", w.txtExpression.Text)
        Assert.True(w.optDataSourceLayer.Checked)

        Using Answer(NewColumn(Nothing, "optTypeGrid", shown))
            Click(w.cmdAdd)
        End Using
        Assert.Equal("COLUMN2", shown(1))
        Assert.Equal("$$ROW$$COLUMN", w.txtExpression.Text)
        Assert.True(w.optDataSourceMap.Checked)
    End Sub

    <Fact>
    Public Sub ColumnNamesAreCleanedAndMustBeUnique()
        Dim w = OpenWizard()
        Dim titles As New List(Of String)

        ' The name is trimmed, spaces become underscores and the result is cut to 10 characters.
        ' "Page Number Col" becomes "Page_Number_Col", which is cut to "Page_Numbe".
        AddColumn(w, "  Page Number Col ", "optTypePage")
        Assert.Equal({"Page_Numbe"}, Items(w.lstListingFields))
        Assert.Equal("$$PAGE_NUMBER", w.txtExpression.Text)

        ' "Page Number Column" cleans up to the same name.
        Using Answer(NewColumn("Page Number Column", "optTypePage"), Press("OK", titles))
            Click(w.cmdAdd)
        End Using
        Assert.Equal({"Invalid Name"}, titles.ToArray())
        Assert.Equal({"Page_Numbe"}, Items(w.lstListingFields))
    End Sub

    <Fact>
    Public Sub BelowTheProTierAnIndexHasAtMostTwoColumns()
        Dim w = OpenWizard()
        Dim titles As New List(Of String)
        AddColumn(w, "A", "optTypePage")
        AddColumn(w, "B", "optTypeGrid")

        ' The third Add shows only the refusal message, so just that message box is answered.
        Using Answer(Press("OK", titles))
            Click(w.cmdAdd)
        End Using
        Assert.Equal({"Unable to Add Column"}, titles.ToArray())
        Assert.Equal({"A", "B"}, Items(w.lstListingFields))
    End Sub

    <Fact>
    Public Sub ColumnsAreRemovedRenamedAndMovedAndKeepTheirSourceAndExpression()
        Dim w = OpenWizard()
        AddColumn(w, "A", "optTypePage")
        AddColumn(w, "B", "optTypeGrid")

        ' Each column keeps its own expression and data source.
        w.lstListingFields.SelectedIndex = 0
        w.txtExpression.Text = "Page $$PAGE_NUMBER"
        w.optDataSourceLayer.Checked = True
        w.lstListingFields.SelectedIndex = 1
        Assert.Equal("$$ROW$$COLUMN", w.txtExpression.Text)
        Assert.True(w.optDataSourceMap.Checked)
        w.lstListingFields.SelectedIndex = 0
        Assert.Equal("Page $$PAGE_NUMBER", w.txtExpression.Text)
        Assert.True(w.optDataSourceLayer.Checked)

        ' Moving A down also moves the selection with it, to index 1, and cmdUp then acts on that
        ' position.
        Click(w.cmdDown)
        Assert.Equal({"B", "A"}, Items(w.lstListingFields))
        Assert.Equal(1, w.lstListingFields.SelectedIndex)
        Click(w.cmdUp)
        Assert.Equal({"A", "B"}, Items(w.lstListingFields))

        ' Rename asks for the name, which is cleaned as a new one is.
        w.lstListingFields.SelectedIndex = 1
        ' The rename prompt is answered by filling its first text box.
        Using Answer(Sub(f)
                         AllControls(f).OfType(Of TextBox)().First().Text = "Grid Cell"
                         ClickButton(f, "OK")
                     End Sub)
            Click(w.cmdRename)
        End Using
        Assert.Equal({"A", "Grid_Cell"}, Items(w.lstListingFields))
        Assert.Equal({"A", "Grid_Cell"}, Items(w.lstSortOrder))
        ' Selecting away and back reloads the renamed column, showing that its expression survived
        ' the rename.
        w.lstListingFields.SelectedIndex = 0
        w.lstListingFields.SelectedIndex = 1
        Assert.Equal("$$ROW$$COLUMN", w.txtExpression.Text)

        w.lstListingFields.SelectedIndex = 0
        ' After A is removed, the remaining column's expression is the one shown.
        Click(w.cmdRemove)
        Assert.Equal({"Grid_Cell"}, Items(w.lstListingFields))
        Assert.Equal({"Grid_Cell"}, Items(w.lstSortOrder))
        Assert.Equal("$$ROW$$COLUMN", w.txtExpression.Text)
    End Sub

    <Fact>
    Public Sub SortFieldsMoveUpAndDown()
        Dim w = OpenWizard()
        AddColumn(w, "A", "optTypePage")
        AddColumn(w, "B", "optTypeGrid")

        ' Sort order is a separate list. Reordering it leaves the listing order alone.
        w.lstSortOrder.SelectedIndex = 1
        Click(w.cmdSortUp)
        Assert.Equal({"B", "A"}, Items(w.lstSortOrder))
        Assert.Equal({"A", "B"}, Items(w.lstListingFields))
        Click(w.cmdSortDown)
        Assert.Equal({"A", "B"}, Items(w.lstSortOrder))
    End Sub

    <Fact>
    Public Sub TheFolderDialogChoosesTheOutputTableInANewEmptyFolder()
        Dim w = WizardFor("Towns", "$$PAGE_NUMBER")
        Dim folder = Directory.CreateDirectory(Path.Combine(m_folder, "out")).FullName

        ' The dialog is answered without an extension and .dbf is appended. The box joins the
        ' folder and the file with a backslash whatever separator the folder path uses.
        Using Answer(FileName(Path.Combine(folder, "index")))
            Click(w.cmdSetNewFileName)
        End Using
        Assert.Equal(folder & "\index.dbf", w.txtOutputFile.Text)
        CreateIndex(w, w.txtOutputFile.Text)
        Assert.Equal(AllTowns, Column(ReadDbf(Path.Combine(folder, "index.dbf")), "NAME"))
    End Sub

    <Fact>
    Public Sub ThePlainDialogChoosesTheOutputTable()
        Dim w = OpenWizard()
        ShowTabOf(w.lblSetNewGridLayerAlt)

        Using Answer(FileName(Path.Combine(m_folder, "index")))
            ' The label's click handler is raised directly, and DoEvents lets the resulting work
            ' finish before the box is read.
            Raise(w.lblSetNewGridLayerAlt, "OnClick", EventArgs.Empty)
            Application.DoEvents()
        End Using
        Assert.Equal(Path.Combine(m_folder, "index.dbf"), w.txtOutputFile.Text)
    End Sub

    Private Sub SaveSettings(ByVal w As IndexingWizardWindow, ByVal file As String)
        Dim titles As New List(Of String)
        ' Saving shows one confirmation message, and Assert.Single checks that it is the only one.
        Using Answer(FileName(file), Press("OK", titles))
            Click(w.CmdSave)
        End Using
        Assert.Single(titles)
    End Sub

    <Fact>
    Public Sub SettingsSavedAndLoadedBackGiveTheSameChoices()
        Dim w = OpenWizard()
        ClickNode(LayerNode(w, "Towns"))
        ClickNode(LayerNode(w, "Roads"))
        AddColumn(w, "TOWN", "optTypeLayer")
        AddColumn(w, "CELL", "optTypeGrid")
        w.txtExpression.Text = "$$COLUMN-$$ROW"
        w.chkCenterOnly.Checked = True
        w.chkIndexPolygonLayer.Checked = True
        w.cmbPolygonLayer.SelectedIndex = 1
        w.chkSelectedPolygonsOnly.Checked = True
        w.lstSortOrder.SelectedIndex = 1
        Click(w.cmdSortUp)
        w.OptSortOrderDescending.Checked = True
        w.chkNumberAwareSorting.Checked = True
        w.txtOutputFile.Text = Path.Combine(m_folder, "out.dbf")
        ' A sample size turns the sample option on, which the loaded file shows through
        ' chkSampleOnly.
        w.txtSampleSize.Text = "25"
        Dim first = Path.Combine(m_folder, "first.ini")
        SaveSettings(w, first)

        Dim w2 = OpenWizard()
        Using Answer(FileName(first))
            Click(w2.cmdLoad)
        End Using
        Assert.Equal({"TOWN", "CELL"}, Items(w2.lstListingFields))
        Assert.Equal({"CELL", "TOWN"}, Items(w2.lstSortOrder))
        ' The images 13, 13, 12 mean Towns and Roads are chosen and Districts is not.
        Assert.Equal({13, 13, 12}, w2.tvwLayers.Nodes.Cast(Of TreeNode)().Select(Function(n) n.ImageIndex).ToArray())
        Assert.Equal("Districts", w2.cmbPolygonLayer.Text)
        Assert.True(w2.OptSortOrderDescending.Checked)
        Assert.True(w2.chkSampleOnly.Checked)
        w2.lstListingFields.SelectedIndex = 1
        Assert.Equal("$$COLUMN-$$ROW", w2.txtExpression.Text)
        Dim second = Path.Combine(m_folder, "second.ini")
        ' Saving the loaded settings gives the same text, so loading restores everything that
        ' saving writes.
        SaveSettings(w2, second)
        Assert.Equal(File.ReadAllText(first), File.ReadAllText(second))
    End Sub

    <Fact>
    Public Sub LoadRefusesAFileThatIsNotASettingsFileOfThisWizard()
        Dim w = OpenWizard()
        AddColumn(w, "A", "optTypePage")
        Dim other = Path.Combine(m_folder, "grid.ini")
        ' The file has the same section layout, but its DIALOG entry names another wizard. Load
        ' refuses it and keeps the existing column.
        File.WriteAllText(other, "[GENERAL]" & vbCrLf & "APPLICATION=SelriNex Layout Manager" & vbCrLf & "DIALOG=Grid Wizard" & vbCrLf & "DIALOG_VERSION=1" & vbCrLf & "[COLUMNS]" & vbCrLf & "COLUMN_COUNT=0" & vbCrLf)
        Dim titles As New List(Of String)

        Using Answer(FileName(other), Press("OK", titles))
            Click(w.cmdLoad)
        End Using
        Assert.Equal({"File not Valid!"}, titles.ToArray())
        Assert.Equal({"A"}, Items(w.lstListingFields))
    End Sub
#End Region

#Region "Issue 10: Create Index writes the index table"
    ''' <summary>
    ''' These are the town names in ascending order, the order a sorted index over NAME produces.
    ''' </summary>
    Private Shared ReadOnly AllTowns As String() = {"Ashby", "Bridgeton", "Kelsey", "Midtown", "Millford", "Southam"}

    <Fact>
    Public Sub IndexingAPointLayerAgainstTheMapFrameWritesOneSortedRowPerHit()
        Dim w = WizardFor("Towns", "$$PAGE_NUMBER")
        Dim file = OutputFile("towns.dbf")

        ' Exactly one new window is left open. After a successful run the wizard is disposed. The
        ' table is added to the focus map under the file name without its extension, and drawing
        ' is not left paused.
        Assert.Equal(1, CreateIndex(w, file))
        Dim rows = ReadDbf(file)
        Assert.Equal(AllTowns, Column(rows, "NAME"))
        Assert.All(Column(rows, "INFO"), Sub(v) Assert.Equal("1", v))
        Assert.True(w.IsDisposed)
        Dim tables = CType(FocusMap(w), ESRI.ArcGIS.Carto.IStandaloneTableCollection)
        Assert.Equal(1, tables.StandaloneTableCount)
        Assert.Equal("towns", tables.StandaloneTable(0).Name)
        Assert.False(CType(AppOf(w), ESRI.ArcGIS.ArcMapUI.IMxApplication2).PauseDrawing)
    End Sub

    <Fact>
    Public Sub CentreTokensGiveTheHitsCoordinates()
        Dim w = WizardFor("Towns", "$$CENTERX/$$CENTERY")
        ' Descending order reverses the town order. Each INFO value is "x/y" in invariant-culture
        ' numbers.
        w.OptSortOrderDescending.Checked = True
        Dim file = OutputFile("centres.dbf")

        CreateIndex(w, file)
        Dim rows = ReadDbf(file)
        Assert.Equal(AllTowns.Reverse().ToArray(), Column(rows, "NAME"))
        For Each row In rows
            Dim xy = row("INFO").Split("/"c).Select(Function(v) Double.Parse(v, Globalization.CultureInfo.InvariantCulture)).ToArray()
            Assert.InRange(xy(0), 501500.0, 510200.0)
            Assert.InRange(xy(1), 5501200.0, 5510000.0)
        Next
    End Sub

    <Fact>
    Public Sub DuplicateRowsAreRemovedOnlyWhenAsked()
        Dim w = WizardFor("Towns", "$$PAGE_NUMBER")
        ' Removing NAME leaves only INFO. Its six values of "1" collapse to a single row while
        ' duplicate removal is on, its default, and stay as six rows when it is unchecked.
        w.lstListingFields.SelectedIndex = 0
        Click(w.cmdRemove)
        CreateIndex(w, OutputFile("pages.dbf"))
        Assert.Single(ReadDbf(OutputFile("pages.dbf")))

        w = WizardFor("Towns", "$$PAGE_NUMBER")
        w.lstListingFields.SelectedIndex = 0
        Click(w.cmdRemove)
        w.chkRemoveDuplicates.Checked = False
        CreateIndex(w, OutputFile("allpages.dbf"))
        Assert.Equal(6, ReadDbf(OutputFile("allpages.dbf")).Count)
    End Sub

    <Fact>
    Public Sub IndexingAgainstTheReferenceGridGivesEachHitItsCell()
        Dim w = WizardFor("Towns", "$$ROW$$COLUMN")
        w.chkIndexGrid.Checked = True
        Dim file = OutputFile("cells.dbf")

        CreateIndex(w, file)
        ' Millford lies on the line between two cells, and is in both.
        Assert.Equal({"Ashby=1B", "Bridgeton=2B", "Kelsey=1C", "Midtown=2C", "Millford=3A", "Millford=3B", "Southam=3C"}, ReadDbf(file).Select(Function(r) r("NAME") & "=" & r("INFO")).ToArray())
    End Sub

    ''' <summary>
    ''' The boundary argument decides whether the map frame is indexed as well. Districts is index 1
    ''' in the polygon list, and DISTRICT takes its values from that layer.
    ''' </summary>
    Private Function PolygonWizard(ByVal boundary As Boolean) As IndexingWizardWindow
        Dim w = OpenWizard()
        ClickNode(LayerNode(w, "Towns"))
        w.chkIndexBoundary.Checked = boundary
        w.chkIndexGrid.Checked = False
        w.chkIndexPolygonLayer.Checked = True
        w.cmbPolygonLayer.SelectedIndex = 1
        AddColumn(w, "TOWN", "optTypeLayer")
        AddColumn(w, "DISTRICT", "optTypePolygonLayer")
        Return w
    End Function

    <Fact>
    Public Sub IndexingAgainstThePolygonsOfABoundaryLayerNamesEachHitsPolygon()
        Dim w = PolygonWizard(False)
        ' The box shows the last added column, DISTRICT, with the polygon layer's default [NAME].
        Assert.Equal("[NAME]", w.txtExpression.Text)
        CreateIndex(w, OutputFile("districts.dbf"))
        Dim rows = ReadDbf(OutputFile("districts.dbf"))
        Assert.Equal(AllTowns, Column(rows, "TOWN"))
        Assert.All(Column(rows, "DISTRICT"), Sub(v) Assert.NotEqual("", v))

        ' Selected polygons only: the towns inside the selected district.
        Dim district = rows.First(Function(r) r("TOWN") = "Midtown")("DISTRICT")
        w = PolygonWizard(False)
        SelectFeatures(w, "Districts", "NAME = '" & district & "'")
        w.chkSelectedPolygonsOnly.Checked = True
        CreateIndex(w, OutputFile("selected.dbf"))
        Dim selected = ReadDbf(OutputFile("selected.dbf"))
        Assert.Equal(rows.Where(Function(r) r("DISTRICT") = district).Select(Function(r) r("TOWN")).ToArray(), Column(selected, "TOWN"))
        Assert.All(Column(selected, "DISTRICT"), Sub(v) Assert.Equal(district, v))
    End Sub

    <Fact>
    Public Sub DoubleIndexingAgainstTheFrameAndAPolygonLayerKeepsEveryHit()
        Dim w = PolygonWizard(True)
        ' Removing DISTRICT leaves TOWN only. Even with both the frame and the polygons indexed,
        ' each town then appears once in the output.
        w.lstListingFields.SelectedIndex = 1
        Click(w.cmdRemove)
        CreateIndex(w, OutputFile("double.dbf"))
        Assert.Equal(AllTowns, Column(ReadDbf(OutputFile("double.dbf")), "TOWN"))
    End Sub

    ''' <summary>A wizard indexing Town Labels as annotation, against the map frame or against the polygon layer.</summary>
    Private Function AnnotationWizard(ByVal againstPolygons As Boolean) As IndexingWizardWindow
        Dim w = OpenWizard()
        ShowTabOf(w.optListingSourceAnno)
        ' Annotation layers are listed before Town Labels is clicked. For polygons the frame
        ' boundary is switched off and Districts chosen; otherwise only the grid is switched off,
        ' leaving the frame.
        w.optListingSourceAnno.Checked = True
        ClickNode(LayerNode(w, "Town Labels"))
        If againstPolygons Then
            w.chkIndexBoundary.Checked = False
            w.chkIndexPolygonLayer.Checked = True
            w.cmbPolygonLayer.SelectedIndex = 1
        Else
            w.chkIndexGrid.Checked = False
        End If
        Return w
    End Function

    <Fact>
    Public Sub IndexingAnAnnotationLayerWritesItsText()
        Dim w = AnnotationWizard(False)
        AddColumn(w, "LABEL", "optTypeLayer")
        ' A layer-sourced column on an annotation layer defaults to $$ANNOTATION_TEXT.
        Assert.Equal("$$ANNOTATION_TEXT", w.txtExpression.Text)

        CreateIndex(w, OutputFile("labels.dbf"))
        Assert.Equal(AllTowns, Column(ReadDbf(OutputFile("labels.dbf")), "LABEL"))
    End Sub

    <Fact>
    Public Sub IndexingAnAnnotationLayerAgainstThePolygonLayerGivesEachLabelItsPolygon()
        Dim w = AnnotationWizard(True)
        AddColumn(w, "LABEL", "optTypeLayer")
        AddColumn(w, "DISTRICT", "optTypePolygonLayer")

        CreateIndex(w, OutputFile("labeldistricts.dbf"))
        ' Bridgeton's label crosses the line between two districts, and is in both.
        Assert.Equal({"Ashby=Northfield", "Bridgeton=Central", "Bridgeton=Westbrook", "Kelsey=Eastmoor", "Midtown=Central", "Millford=Southgate", "Southam=Marshend"}, ReadDbf(OutputFile("labeldistricts.dbf")).Select(Function(r) r("LABEL") & "=" & r("DISTRICT")).ToArray())
    End Sub

    <Fact>
    Public Sub AColumnListedBeforeTheLabelColumnLeavesTheLabelItsText()
        ' Against the map frame: the page number, then the label.
        Dim w = AnnotationWizard(False)
        AddColumn(w, "PAGE", "optTypePage")
        AddColumn(w, "LABEL", "optTypeLayer")
        CreateIndex(w, OutputFile("pagelabels.dbf"))
        Dim rows = ReadDbf(OutputFile("pagelabels.dbf"))
        Assert.Equal(AllTowns, Column(rows, "LABEL"))
        Assert.All(Column(rows, "PAGE"), Sub(v) Assert.Equal("1", v))

        ' Against the polygon layer: the polygon, then the label.
        w = AnnotationWizard(True)
        AddColumn(w, "DISTRICT", "optTypePolygonLayer")
        AddColumn(w, "LABEL", "optTypeLayer")
        CreateIndex(w, OutputFile("districtlabels.dbf"))
        ' This order puts the DISTRICT column first in both the rows and the sort, so two Central
        ' rows come before Eastmoor.
        Assert.Equal({"Central=Bridgeton", "Central=Midtown", "Eastmoor=Kelsey", "Marshend=Southam", "Northfield=Ashby", "Southgate=Millford", "Westbrook=Bridgeton"}, ReadDbf(OutputFile("districtlabels.dbf")).Select(Function(r) r("DISTRICT") & "=" & r("LABEL")).ToArray())
    End Sub

    ''' <summary>A wizard indexing Towns against the map frame, which is moved wholly off the page.</summary>
    Private Function WizardWithTheFrameOffThePage() As IndexingWizardWindow
        Dim w = WizardFor("Towns", "$$PAGE_NUMBER")
        Dim doc = CType(AppOf(w).Document, ESRI.ArcGIS.ArcMapUI.IMxDocument)
        Dim offPage As ESRI.ArcGIS.Geometry.IEnvelope = New ESRI.ArcGIS.Geometry.Envelope
        ' The frame is moved to the page envelope (20, 20)–(30, 27), which the summary above says
        ' lies wholly off the page.
        offPage.PutCoords(20, 20, 30, 27)
        CType(ZalnoTix.General_Functions.FindDataFrame(doc, doc.FocusMap.Name), ESRI.ArcGIS.Carto.IElement).Geometry = offPage
        Return w
    End Function

    <Fact>
    Public Sub AMapFrameOffThePageIsSkippedOnlyWhenTheMapMustBeOnThePage()
        Dim w = WizardWithTheFrameOffThePage()
        ' The map-on-page option is on by default, and with it the run writes no rows.
        Assert.True(w.chkMapOnLayout.Checked)
        CreateIndex(w, OutputFile("onpage.dbf"))
        Assert.Empty(ReadDbf(OutputFile("onpage.dbf")))

        w = WizardWithTheFrameOffThePage()
        w.chkMapOnLayout.Checked = False
        CreateIndex(w, OutputFile("anywhere.dbf"))
        Assert.Equal(AllTowns, Column(ReadDbf(OutputFile("anywhere.dbf")), "NAME"))
    End Sub

    <Fact>
    Public Sub SelectedOnlyIndexesTheSelectedFeatures()
        Dim w = WizardFor("Towns", "$$PAGE_NUMBER")
        ' The selection POP > 3000 holds Bridgeton, Kelsey and Midtown, and only they are indexed.
        SelectFeatures(w, "Towns", "POP > 3000")
        w.chkSelectedOnly.Checked = True
        CreateIndex(w, OutputFile("selectedtowns.dbf"))
        Assert.Equal({"Bridgeton", "Kelsey", "Midtown"}, Column(ReadDbf(OutputFile("selectedtowns.dbf")), "NAME"))
    End Sub

    <Fact>
    Public Sub VisibleOnlySkipsAHiddenLayer()
        Dim w = WizardFor("Towns", "$$PAGE_NUMBER")
        ' The layer is hidden before the run, so with Visible only checked nothing is written.
        ZalnoTix.General_Functions.FindFeatureLayer("Towns", FocusMap(w)).Visible = False
        w.chkVisibleOnly.Checked = True
        CreateIndex(w, OutputFile("hidden.dbf"))
        Assert.Empty(ReadDbf(OutputFile("hidden.dbf")))
    End Sub

    <Fact>
    Public Sub CentreOnlyIndexesALineOnlyInTheCellOfItsMidpoint()
        Dim w = WizardFor("Roads", "$$ROW$$COLUMN")
        w.chkIndexGrid.Checked = True
        w.chkRemoveDuplicates.Checked = False
        CreateIndex(w, OutputFile("roads.dbf"))
        ' Without the centre option, a road is written once for every cell it crosses, which gives
        ' more than four rows.
        Dim crossed = ReadDbf(OutputFile("roads.dbf")).Count

        w = WizardFor("Roads", "$$ROW$$COLUMN")
        w.chkIndexGrid.Checked = True
        w.chkRemoveDuplicates.Checked = False
        w.chkCenterOnly.Checked = True
        CreateIndex(w, OutputFile("roadcentres.dbf"))
        ' With the centre option, each of the four roads is written once, in the cell of its
        ' midpoint.
        Assert.Equal({"Lake Road", "Main Road", "Mill Lane", "North Road"}, Column(ReadDbf(OutputFile("roadcentres.dbf")), "NAME"))
        Assert.True(crossed > 4)
    End Sub

    <Fact>
    Public Sub TheSampleSizeStopsTheIndexing()
        Dim w = WizardFor("Towns", "$$ROW$$COLUMN")
        w.chkIndexGrid.Checked = True
        ' Typing a size checks the sample option. The row count is only bounded between 2 and 5,
        ' not pinned to one value.
        w.txtSampleSize.Text = "1"
        Assert.True(w.chkSampleOnly.Checked)
        CreateIndex(w, OutputFile("sample.dbf"))
        Assert.InRange(ReadDbf(OutputFile("sample.dbf")).Count, 2, 5)
    End Sub

    <Fact>
    Public Sub TheSampleSizeStopsTheIndexingAgainstThePolygonLayer()
        Dim w = PolygonWizard(False)
        w.txtSampleSize.Text = "1"
        CreateIndex(w, OutputFile("polygonsample.dbf"))
        Assert.InRange(ReadDbf(OutputFile("polygonsample.dbf")).Count, 2, 5)
    End Sub

    <Fact>
    Public Sub CreateIndexRefusesAMissingPolygonLayerABadSampleSizeAndAMissingFolder()
        ' Three runs are each refused with a message. First, polygon indexing is on while "<None>"
        ' is still chosen. Second, the size is not a number. Third, the folder does not exist. The
        ' wizard stays open and no .dbf is written.
        Dim texts As New List(Of String)
        Dim w = WizardFor("Towns", "$$PAGE_NUMBER")
        w.chkIndexPolygonLayer.Checked = True
        Using Answer(MessageText(texts))
            w.txtOutputFile.Text = OutputFile("a.dbf")
            Click(w, "ButtonFinish")
        End Using
        w.chkIndexPolygonLayer.Checked = False
        w.txtSampleSize.Text = "many"
        Using Answer(MessageText(texts))
            w.txtOutputFile.Text = OutputFile("b.dbf")
            Click(w, "ButtonFinish")
        End Using
        w.txtSampleSize.Text = "500"
        Using Answer(MessageText(texts))
            w.txtOutputFile.Text = OutputFile("missing\c.dbf")
            Click(w, "ButtonFinish")
        End Using

        Assert.Equal(3, texts.Count)
        Assert.Equal("Polygon layer has not been selected on the Indexing Boundaries tab!", texts(0))
        Assert.Equal("Invalid Sample Size!", texts(1))
        Assert.StartsWith("Folder does not exist:", texts(2))
        Assert.False(w.IsDisposed)
        Assert.Empty(Directory.GetFiles(m_folder, "*.dbf"))
    End Sub

    <Fact>
    Public Sub NumberAwareSortingOrdersTheIndexByValue()
        ' INFO is moved to the first sort position. As text, "12400" would sort before "1800";
        ' number-aware sorting puts 950 first and 12400 last.
        Dim w = WizardFor("Towns", "[POP]")
        w.optDataSourceLayer.Checked = True
        w.lstSortOrder.SelectedIndex = 1
        Click(w.cmdSortUp)
        w.chkNumberAwareSorting.Checked = True
        CreateIndex(w, OutputFile("population.dbf"))
        Assert.Equal({"950", "1800", "2100", "3300", "4200", "12400"}, Column(ReadDbf(OutputFile("population.dbf")), "INFO"))
    End Sub

    <Fact>
    Public Sub TheExpressionButtonEditsTheColumnsExpressionWithTheLayersFields()
        Dim w = WizardFor("Towns", "$$PAGE_NUMBER")
        w.optDataSourceLayer.Checked = True
        Dim fields As New List(Of String)
        Using Answer(Sub(f)
                         ' The expression dialog lists the layer's fields. Its text is replaced
                         ' and OK is pressed.
                         fields.AddRange(Ctl(Of ListBox)(f, "lstFields").Items.Cast(Of Object)().Select(Function(o) o.ToString()))
                         Ctl(Of TextBox)(f, "txtExpression").Text = "[NAME] ([POP])"
                         ClickButton(f, "OK")
                     End Sub)
            Click(w.cmdExpression)
        End Using
        Assert.Contains("[POP]", fields)
        Assert.Equal("[NAME] ([POP])", w.txtExpression.Text)

        CreateIndex(w, OutputFile("expression.dbf"))
        ' Rows are sorted by NAME, so Ashby comes first.
        Assert.Equal("Ashby (2100)", ReadDbf(OutputFile("expression.dbf"))(0)("INFO"))
    End Sub

    <Fact>
    Public Sub TheExpressionEvaluatorReadsFieldsAndTokens()
        Dim evaluator As New FENDEVEXExpressions.FENDEVEXExpressionEvaluator
        Dim values As New Collection
        ' In the VB Collection, Add(item, key) lets the evaluator find each token's value under
        ' the token name without its $$.
        values.Add(3, "PAGE_NUMBER")
        values.Add("B", "ROW")
        values.Add("2", "COLUMN")
        Dim workspace = CType(New ESRI.ArcGIS.DataSourcesFile.ShapefileWorkspaceFactory().OpenFromFile(ArcMapStandIn.MxApplication.SampleDataFolder, 0), ESRI.ArcGIS.Geodatabase.IFeatureWorkspace)
        Dim towns = CType(workspace.OpenFeatureClass("Towns"), ESRI.ArcGIS.Geodatabase.ITable)
        Dim row = towns.Search(Nothing, False).NextRow()

        ' Tokens with values are replaced and an unknown token is left as it is. Bracketed fields
        ' need a table and a row. VerifyExpression fails for an unknown field, or for a field
        ' given with no table.
        Assert.Equal("p3 B2 $$OTHER", evaluator.MakeLabel(Nothing, Nothing, "p$$PAGE_NUMBER $$ROW$$COLUMN $$OTHER", values))
        Assert.Equal(CStr(row.Value(towns.FindField("NAME"))) & " (" & CStr(row.Value(towns.FindField("POP"))) & ") 3", evaluator.MakeLabel(towns, row, "[NAME] ([POP]) $$PAGE_NUMBER", values))
        Assert.True(evaluator.VerifyExpression(towns, "[NAME] $$ROW"))
        Assert.False(evaluator.VerifyExpression(towns, "[NOSUCH]"))
        Assert.False(evaluator.VerifyExpression(Nothing, "[NAME]"))
        Assert.True(evaluator.VerifyExpression(Nothing, "$$PAGE_NUMBER"))
    End Sub

    <Fact>
    Public Sub TheExpressionBuilderReturnsTheEditedExpressionOrNothingOnCancel()
        Dim evaluator As New FENDEVEXExpressions.FENDEVEXExpressionEvaluator
        Dim tokens As New Collection From {"$$PAGE_NUMBER"}
        Dim descriptions As New Collection
        ' Descriptions are keyed by token, and the token list shows the token, two spaces, then
        ' its description.
        descriptions.Add("Section Page number", "$$PAGE_NUMBER")
        Dim shown As New List(Of String)

        Using Answer(Sub(f)
                         shown.Add(Ctl(Of ListBox)(f, "lstTokens").Items(0).ToString())
                         Ctl(Of TextBox)(f, "txtExpression").Text = "Page $$PAGE_NUMBER"
                         ClickButton(f, "OK")
                     End Sub)
            Assert.Equal("Page $$PAGE_NUMBER", evaluator.EditExpression(Nothing, "", tokens, descriptions))
        End Using
        Assert.Equal({"$$PAGE_NUMBER  Section Page number"}, shown.ToArray())
        Using Answer(Sub(f) ClickButton(f, "Cancel"))
            ' Cancel returns "" rather than the expression passed in.
            Assert.Equal("", evaluator.EditExpression(Nothing, "[NAME]", tokens, descriptions))
        End Using
    End Sub

    <Fact>
    Public Sub TheNumberAwareSortOrdersNumbersInTextByValue()
        Dim callback As ESRI.ArcGIS.Geodatabase.ITableSortCallBack = New ZalnoTix.clsTableSortNumberAware
        Dim sorted = New List(Of String) From {"A10", "a2", "10", "2", "B1", "A2b", "x"}
        ' Only the two values are compared; the two zeros are the field-index arguments. Numbers
        ' compare by value and letters ignore case, so "a2" and "A2b" come before "A10", and "B1"
        ' follows all the A entries.
        sorted.Sort(Function(x, y) callback.Compare(x, y, 0, 0))
        Assert.Equal({"2", "10", "a2", "A2b", "A10", "B1", "x"}, sorted.ToArray())
    End Sub
#End Region

End Class

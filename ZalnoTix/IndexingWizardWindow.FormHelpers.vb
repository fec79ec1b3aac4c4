Imports VB = Microsoft.VisualBasic
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.DataSourcesGDB

Partial Public Class IndexingWizardWindow
    Inherits System.Windows.Forms.Form

#Region "Form Helpers"
    ''' <summary>
    ''' Writes progress text to the Summary tab; bEndLine ends the line. The text is painted at once, since the
    ''' indexing work keeps the window busy.
    ''' </summary>
    Private Sub ShowProgress(ByVal sText As String, Optional ByVal bEndLine As Boolean = False)
        TextSummary.AppendText(sText)
        If bEndLine Then TextSummary.AppendText(vbCrLf)
        ' Putting the caret at the end before ScrollToCaret keeps the newest text in view, however
        ' much has been written.
        TextSummary.SelectionStart = TextSummary.TextLength
        TextSummary.ScrollToCaret()
        ' DoEvents repaints the box during long work, but it also handles any pending input, so
        ' handlers on this form can run while indexing is still going on.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' All nodes of the tree, parents before their children, in a 1-based Collection; Nothing when there are none.
    ''' </summary>
    Private Function MakeNodeCollection(ByVal oNodes As TreeNodeCollection) As Collection
        Dim oCollection As New Collection
        AddNodes(oNodes, oCollection)
        ' Callers test for Nothing before their For Each, so an empty tree needs no separate count
        ' check.
        If oCollection.Count = 0 Then Return Nothing
        Return oCollection
    End Function

    Private Sub AddNodes(ByVal oNodes As TreeNodeCollection, ByVal oCollection As Collection)
        Dim oNode As TreeNode
        ' This is a depth-first walk that adds each node before its children: a root A with child
        ' B and sibling C gives A, B, C. That order is why UpdateControls takes the first chosen
        ' layer in tree order.
        For Each oNode In oNodes
            oCollection.Add(oNode)
            AddNodes(oNode.Nodes, oCollection)
        Next
    End Sub

    ''' <summary>
    ''' Lists the focus map's feature layers (or its annotation layers) in tvwLayers by name, and its polygon layers
    ''' in cmbPolygonLayer after "&lt;None&gt;", so that m_pPolygonLayers.Item(i) is the layer of combo entry i.
    ''' </summary>
    Private Sub PopulateLayersTreeView(ByVal bAnnotation As Boolean)
        Dim i As Integer
        Dim sPolygonLayer As String

        ' The current combo text is remembered so that the polygon choice survives the rebuild
        ' below, as long as that layer is still in the map.
        sPolygonLayer = cmbPolygonLayer.Text
        tvwLayers.Nodes.Clear()
        cmbPolygonLayer.Items.Clear()
        cmbPolygonLayer.Items.Add("<None>")
        ' A fresh 1-based Collection sits next to the "<None>" entry at combo index 0. With
        ' polygon layers P and Q the combo holds <None>, P, Q and the collection holds 1:P, 2:Q,
        ' so one index serves both.
        m_pPolygonLayers = New Collection
        ' Only top-level layers are walked here; AddLayer goes into group layers itself.
        For i = 0 To m_pFocusMap.LayerCount - 1
            AddLayer(m_pFocusMap.Layer(i), bAnnotation)
        Next i
        ' FindStringExact gives -1 for a name that is gone. The test i > 0 sends that case, and
        ' "<None>" itself, to index 0.
        i = cmbPolygonLayer.FindStringExact(sPolygonLayer)
        cmbPolygonLayer.SelectedIndex = If(i > 0, i, 0)
    End Sub

    Private Sub AddLayer(ByVal pLayer As ILayer, ByVal bAnnotation As Boolean)
        Dim pCompositeLayer As ICompositeLayer
        Dim pFeatureLayer As IFeatureLayer
        Dim bIsAnnotation As Boolean
        Dim i As Integer

        If TypeOf pLayer Is IFeatureLayer Then
            pFeatureLayer = pLayer
            ' A feature layer counts as annotation when it is a geodatabase annotation layer or a
            ' coverage annotation layer.
            bIsAnnotation = TypeOf pLayer Is IFDOGraphicsLayer Or TypeOf pLayer Is ICoverageAnnotationLayer2
            ' Only layers whose annotation state matches the requested mode are listed, so with
            ' bAnnotation True only annotation layers appear in the tree.
            If bIsAnnotation = bAnnotation Then
                ' The layer name is both node key and text. Nodes.Find in cmdLoad_Click looks it
                ' up by key and FindFeatureLayer by text. Image 12 marks a node that is not
                ' chosen.
                tvwLayers.Nodes.Add(pLayer.Name, pLayer.Name, 12)
            End If
            ' Polygon layers are gathered whatever the tree mode. Annotation layers and layers
            ' that have no feature class are left out of the combo.
            If Not bIsAnnotation AndAlso Not pFeatureLayer.FeatureClass Is Nothing Then
                If pFeatureLayer.FeatureClass.ShapeType = esriGeometryType.esriGeometryPolygon Then
                    cmbPolygonLayer.Items.Add(pLayer.Name)
                    m_pPolygonLayers.Add(pFeatureLayer)
                End If
            End If
        ElseIf TypeOf pLayer Is ICompositeLayer Then
            pCompositeLayer = pLayer
            For i = 0 To pCompositeLayer.Count - 1
                AddLayer(pCompositeLayer.Layer(i), bAnnotation)
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Derives the chosen layers from the trees and the polygon options, and enables the controls that depend on them.
    ''' </summary>
    Private Sub UpdateControls()
        Dim oNodes As Collection
        Dim oNode As TreeNode
        Dim bMapSelected As Boolean
        Dim bFieldSelected As Boolean
        Dim bSort As Boolean

        ' bMapSelected becomes True when any layout-tree node, at any depth, carries the chosen
        ' image.
        oNodes = MakeNodeCollection(tvwLayouts.Nodes)
        If Not oNodes Is Nothing Then
            For Each oNode In oNodes
                If oNode.ImageIndex = 13 Then bMapSelected = True
            Next
        End If

        ' The primary layer is the first chosen one.
        m_bPrimaryLayerSelected = False
        m_pPrimaryLayer = Nothing
        oNodes = MakeNodeCollection(tvwLayers.Nodes)
        If Not oNodes Is Nothing Then
            ' The loop stops at the first chosen node even when its name no longer resolves in the
            ' focus map. In that case the flag stays False and later chosen nodes are not tried.
            For Each oNode In oNodes
                If oNode.ImageIndex = 13 Then
                    m_pPrimaryLayer = General_Functions.FindFeatureLayer(oNode.Text, m_pFocusMap)
                    m_bPrimaryLayerSelected = Not m_pPrimaryLayer Is Nothing
                    Exit For
                End If
            Next
        End If

        m_bPolygonLayerSelected = False
        m_pPolygonLayer = Nothing
        ' SelectedIndex > 0 leaves out "<None>". Because of the mapping built in
        ' PopulateLayersTreeView, the combo index can be used directly as the Collection key.
        If chkIndexPolygonLayer.CheckState = CheckState.Checked And cmbPolygonLayer.SelectedIndex > 0 Then
            m_pPolygonLayer = m_pPolygonLayers.Item(cmbPolygonLayer.SelectedIndex)
            m_bPolygonLayerSelected = True
        End If
        cmbPolygonLayer.Enabled = chkIndexPolygonLayer.CheckState = CheckState.Checked
        chkSelectedPolygonsOnly.Enabled = chkIndexPolygonLayer.CheckState = CheckState.Checked
        ' The polygon-layer data source is offered only once a polygon layer is actually in use.
        optDataSourcePolyLayer.Enabled = m_bPolygonLayerSelected

        chkIndexSeries.Enabled = chkIndexBoundary.CheckState = CheckState.Checked
        ' Inside-index-only needs both the boundary option and the series option. Series and grid
        ' each need only the boundary option.
        chkInsideIndexOnly.Enabled = chkIndexBoundary.CheckState = CheckState.Checked And chkIndexSeries.CheckState = CheckState.Checked
        chkIndexGrid.Enabled = chkIndexBoundary.CheckState = CheckState.Checked

        bFieldSelected = lstListingFields.SelectedIndex >= 0
        cmdRemove.Enabled = bFieldSelected
        cmdRename.Enabled = bFieldSelected
        cmdExpression.Enabled = bFieldSelected
        txtExpression.Enabled = bFieldSelected
        ' Up needs an index of at least 1, and Down needs a selection that is not the last item.
        ' With 3 items and index 2 selected, Up is on and Down is off.
        cmdUp.Enabled = lstListingFields.SelectedIndex > 0
        cmdDown.Enabled = bFieldSelected And lstListingFields.SelectedIndex < lstListingFields.Items.Count - 1

        bSort = chkSortIndex.CheckState = CheckState.Checked
        lstSortOrder.Enabled = bSort
        OptSortOrderAscending.Enabled = bSort
        OptSortOrderDescending.Enabled = bSort
        chkNumberAwareSorting.Enabled = bSort
        cmdSortUp.Enabled = bSort And lstSortOrder.SelectedIndex > 0
        cmdSortDown.Enabled = bSort And lstSortOrder.SelectedIndex >= 0 And lstSortOrder.SelectedIndex < lstSortOrder.Items.Count - 1

        ' Finish needs at least one chosen data frame, a primary layer that resolves in the map,
        ' and at least one output column.
        ButtonFinish.Enabled = bMapSelected And m_bPrimaryLayerSelected And lstListingFields.Items.Count > 0
        CmdSave.Enabled = True
    End Sub

    ''' <summary>A default name for a new column: COLUMN1, COLUMN2, ... the first not in use.</summary>
    Private Function MakeFieldName() As String
        Dim i As Integer = 1
        ' Numbers are tried upward from 1, so with COLUMN1 and COLUMN3 in use the result is
        ' COLUMN2.
        Do While General_Functions.ExistsInProperties(m_pFields, "COLUMN" & i, True)
            i += 1
        Loop
        Return "COLUMN" & i
    End Function

    Private Sub RearrangeFieldOrder(ByVal sDirection As String)
        MoveListItem(lstListingFields, sDirection)
    End Sub

    Private Sub RearrangeSortOrder(ByVal sDirection As String)
        MoveListItem(lstSortOrder, sDirection)
    End Sub

    ''' <summary>Moves the selected item one place "Up" or "Down" and keeps it selected.</summary>
    Private Sub MoveListItem(ByVal lstList As ListBox, ByVal sDirection As String)
        Dim i As Integer = lstList.SelectedIndex
        ' Any direction other than "Up" moves the item down.
        Dim j As Integer = If(sDirection = "Up", i - 1, i + 1)
        Dim oItem As Object

        ' Nothing moves when there is no selection or the target is out of range, for example
        ' moving index 0 "Up" gives j = -1.
        If i < 0 Or j < 0 Or j > lstList.Items.Count - 1 Then Exit Sub
        ' The flag keeps the selection handlers quiet while the item is removed and inserted
        ' again. UpdateControls then runs once at the end.
        m_bInitializing = True
        oItem = lstList.Items(i)
        lstList.Items.RemoveAt(i)
        lstList.Items.Insert(j, oItem)
        lstList.SelectedIndex = j
        m_bInitializing = False
        UpdateControls()
    End Sub

    ''' <summary>
    ''' The temporary table the index rows are gathered in: one text field per output column, in the list's order, in
    ''' the scratch workspace.
    ''' </summary>
    Private Function MakeIndexTempTable() As ITable
        Dim pFields As IFields
        Dim pFieldsEdit As IFieldsEdit
        Dim pField As IField
        Dim pFieldEdit As IFieldEdit
        Dim pScratchWorkspaceFactory As IScratchWorkspaceFactory
        Dim pFeatureWorkspace As IFeatureWorkspace
        Dim i As Integer

        pFields = New Fields
        pFieldsEdit = pFields
        ' FieldCount is set first so that the slots exist. With 3 columns there are 4 fields: the
        ' OID at index 0 and the columns at 1 to 3.
        pFieldsEdit.FieldCount = lstListingFields.Items.Count + 1
        pField = New Field
        pFieldEdit = pField
        pFieldEdit.Name = "OID"
        pFieldEdit.Type = esriFieldType.esriFieldTypeOID
        pFieldsEdit.Field(0) = pField
        For i = 0 To lstListingFields.Items.Count - 1
            pField = New Field
            pFieldEdit = pField
            ' Every column is a 255-character text field, whatever its data source.
            pFieldEdit.Length = 255
            pFieldEdit.Name = lstListingFields.Items.Item(i).ToString
            pFieldEdit.Type = esriFieldType.esriFieldTypeString
            pFieldsEdit.Field(i + 1) = pField
        Next i

        pScratchWorkspaceFactory = New ScratchWorkspaceFactory
        pFeatureWorkspace = pScratchWorkspaceFactory.DefaultScratchWorkspace
        ' The fixed prefix plus the first 8 hex digits of a new GUID ("N" format has no dashes)
        ' gives each call its own table name in the shared scratch workspace.
        Return pFeatureWorkspace.CreateTable("FENDEVEX_Index" & Guid.NewGuid().ToString("N").Substring(0, 8), pFields, Nothing, Nothing, "")
    End Function

    ''' <summary>
    ''' The gathered rows in a table whose fields are the output columns in the list's order after the OID, with no
    ''' blank rows.
    ''' </summary>
    Private Function CleanIndexTempTable(ByVal pTable As ITable) As ITable
        Dim pCleanTable As ITable
        Dim pCursor As ICursor
        Dim pInsertCursor As ICursor
        Dim pRow As IRow
        Dim pRowBuffer As IRowBuffer
        Dim iField As Integer
        Dim sValue As String
        Dim bEmpty As Boolean
        Dim i As Integer

        ' A new table is made on each call, and pTable is only read.
        pCleanTable = MakeIndexTempTable()
        ' With a buffered insert cursor, the rows may reach the table only when Flush runs after
        ' the loop.
        pInsertCursor = pCleanTable.Insert(True)
        ' Recycling is False, so each NextRow gives a separate row object.
        pCursor = pTable.Search(Nothing, False)
        pRow = pCursor.NextRow
        Do Until pRow Is Nothing
            pRowBuffer = pCleanTable.CreateRowBuffer
            bEmpty = True
            For i = 0 To lstListingFields.Items.Count - 1
                ' Source fields are looked up by column name, so pTable must use the same names
                ' the list holds.
                iField = pTable.FindField(lstListingFields.Items.Item(i).ToString)
                ' DBNull and Nothing both become empty text, and every other value is converted to
                ' text and trimmed.
                If IsDBNull(pRow.Value(iField)) OrElse pRow.Value(iField) Is Nothing Then
                    sValue = ""
                Else
                    sValue = Trim(CStr(pRow.Value(iField)))
                End If
                ' A row is dropped only when all of its columns are empty after trimming. Values "
                ' " and "" drop the row, while " A" keeps it and stores "A".
                If sValue <> "" Then bEmpty = False
                ' The target field is found by name rather than by position i + 1.
                pRowBuffer.Value(pCleanTable.FindField(lstListingFields.Items.Item(i).ToString)) = sValue
            Next i
            If Not bEmpty Then pInsertCursor.InsertRow(pRowBuffer)
            pRow = pCursor.NextRow
        Loop
        pInsertCursor.Flush()

        Return pCleanTable
    End Function
#End Region

#Region "Control Events (options)"
    Private Sub chkOption_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCenterOnly.CheckedChanged, chkIndexBoundary.CheckedChanged, chkIndexGrid.CheckedChanged, chkIndexSeries.CheckedChanged, chkInsideIndexOnly.CheckedChanged, chkMapOnLayout.CheckedChanged, chkSelectedOnly.CheckedChanged, chkSelectedPolygonsOnly.CheckedChanged, chkVisibleOnly.CheckedChanged
        ' Changes made in code while m_bInitializing is set do not trigger a refresh here.
        If m_bInitializing Then Exit Sub

        UpdateControls()
    End Sub

    ''' <summary>A click on a data frame or layer node chooses it (image 13) or lets it go; book, section and template nodes stay.</summary>
    Private Sub tvwNodes_NodeMouseClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles tvwLayouts.NodeMouseClick, tvwLayers.NodeMouseClick
        If m_bInitializing Then Exit Sub
        ' A chosen node (13) goes back to 12, and any node above 8 becomes chosen. Nodes at 8 or
        ' below keep their image.
        If e.Node.ImageIndex = 13 Then
            e.Node.ImageIndex = 12
        ElseIf e.Node.ImageIndex > 8 Then
            e.Node.ImageIndex = 13
        End If
        ' Matching SelectedImageIndex stops the icon from changing when the node also gets the
        ' tree's selection highlight.
        e.Node.SelectedImageIndex = e.Node.ImageIndex

        UpdateControls()
    End Sub

    Private Sub lstListingFields_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstListingFields.SelectedIndexChanged
        Dim pSet As IPropertySet
        If m_bInitializing Then Exit Sub

        If lstListingFields.SelectedIndex >= 0 Then
            ' m_sLastFieldName names the column that later txtExpression edits are written to.
            m_sLastFieldName = lstListingFields.SelectedItem.ToString
            pSet = m_pFieldProperties.GetProperty(m_sLastFieldName)
            m_sTmpExpression = CStr(pSet.GetProperty("Expression"))
            m_iTmpSourceType = CShort(pSet.GetProperty("SourceType"))
            ' The flag keeps TextChanged from writing the values being loaded straight back.
            m_bInitializing = True
            txtExpression.Text = m_sTmpExpression
            ' SourceType 0, 1 and 2 pick the layer, map and polygon-layer options. Any other value
            ' leaves all three unchecked.
            optDataSourceLayer.Checked = m_iTmpSourceType = 0
            optDataSourceMap.Checked = m_iTmpSourceType = 1
            optDataSourcePolyLayer.Checked = m_iTmpSourceType = 2
            m_bInitializing = False
        End If
        UpdateControls()
    End Sub

    Private Sub lstSortOrder_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstSortOrder.SelectedIndexChanged
        If m_bInitializing Then Exit Sub

        UpdateControls()
    End Sub

    ''' <summary>The typed (or built) expression is kept with the column's data source.</summary>
    Private Sub txtExpression_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtExpression.TextChanged
        Dim psetTmp As IPropertySet
        If m_bInitializing Then Exit Sub

        m_sTmpExpression = txtExpression.Text
        ' Each keystroke replaces the column's entry with a new set that carries the current
        ' source type. Nothing is stored while no column is selected.
        If Not m_sLastFieldName = "" Then
            psetTmp = New PropertySet
            psetTmp.SetProperty("Expression", m_sTmpExpression)
            psetTmp.SetProperty("SourceType", m_iTmpSourceType)
            m_pFieldProperties.SetProperty(m_sLastFieldName, psetTmp)
        End If
    End Sub
#End Region

#Region "Control Events (columns, output, settings)"
    Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
        Dim i As Integer
        Dim sName As String
        If m_bInitializing Then Exit Sub

        i = lstListingFields.SelectedIndex
        If i < 0 Then Exit Sub
        sName = lstListingFields.Items(i).ToString

        m_bInitializing = True
        lstListingFields.Items.RemoveAt(i)
        ' The removed column also leaves the sort order if it is listed there.
        If lstSortOrder.Items.IndexOf(sName) >= 0 Then lstSortOrder.Items.RemoveAt(lstSortOrder.Items.IndexOf(sName))
        ' With both names empty, the rebuild copies only the columns still listed, so the removed
        ' column's settings are dropped.
        RebuildFieldProperties("", "")
        m_sLastFieldName = ""
        m_sTmpExpression = ""
        txtExpression.Text = ""
        m_bInitializing = False

        If lstListingFields.Items.Count > 0 Then
            ' The selection moves to the item now at the same place, or to the last item. Removing
            ' index 2 of 3 selects index 1. This runs after the flag is cleared, so the handler
            ' loads that column's expression.
            lstListingFields.SelectedIndex = Math.Min(i, lstListingFields.Items.Count - 1)
        End If
        UpdateControls()
    End Sub

    Private Sub cmdRename_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRename.Click
        Dim i As Integer
        Dim sOldName As String
        Dim sNewName As String
        If m_bInitializing Then Exit Sub

        i = lstListingFields.SelectedIndex
        If i < 0 Then Exit Sub
        sOldName = lstListingFields.Items(i).ToString

        ' A cancelled InputBox returns empty text, which ends the rename below.
        sNewName = InputBox("New column name (up to 10 characters, no spaces):", "Rename Column", sOldName)
        ' The same clean-up as a new column's name.
        sNewName = Trim(sNewName)
        ' Trimming comes first, then truncation, then replacement. "  long name here " becomes
        ' "long name here", then "long name ", then "long_name_".
        If Len(sNewName) > 10 Then sNewName = VB.Left(sNewName, 10)
        sNewName = Replace(sNewName, " ", "_")
        sNewName = Replace(sNewName, vbCrLf, "")
        If sNewName = "" Or sNewName = sOldName Then Exit Sub

        ' The new name is checked against the keys of m_pFields, which hold every current column
        ' name.
        If General_Functions.ExistsInProperties(m_pFields, sNewName, True) Then
            MsgBox("Field name already in use!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Invalid Name")
            Exit Sub
        End If

        m_bInitializing = True
        ' The list, the sort order and both property sets are updated under the flag, so no
        ' handler runs on a half-renamed state.
        lstListingFields.Items(i) = sNewName
        If lstSortOrder.Items.IndexOf(sOldName) >= 0 Then lstSortOrder.Items(lstSortOrder.Items.IndexOf(sOldName)) = sNewName
        RebuildFieldProperties(sOldName, sNewName)
        lstListingFields.SelectedIndex = i
        ' Later expression edits go to the column under its new name.
        m_sLastFieldName = sNewName
        m_bInitializing = False
        UpdateControls()
    End Sub

    ''' <summary>
    ''' Builds m_pFields and m_pFieldProperties again from the listed columns, the column sOldName taking the name
    ''' sNewName.
    ''' </summary>
    Private Sub RebuildFieldProperties(ByVal sOldName As String, ByVal sNewName As String)
        Dim pFields As IPropertySet = New PropertySet
        Dim pFieldProperties As IPropertySet = New PropertySet
        Dim oItem As Object
        Dim sName As String

        For Each oItem In lstListingFields.Items
            sName = oItem.ToString
            pFields.SetProperty(sName, sName)
            ' The renamed column takes the settings stored under its old name, and every other
            ' column keeps its own. Renaming COLUMN2 to Street files COLUMN2's expression and
            ' source under Street.
            pFieldProperties.SetProperty(sName, m_pFieldProperties.GetProperty(If(sName = sNewName, sOldName, sName)))
        Next
        ' Both sets are replaced whole, so names that are no longer listed disappear.
        m_pFields = pFields
        m_pFieldProperties = pFieldProperties
    End Sub

    ''' <summary>The output table through a plain Windows dialog, when the ArcGIS folder dialog fails.</summary>
    Private Sub lblSetNewGridLayerAlt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblSetNewGridLayerAlt.Click
        Dim dlgSave As New SaveFileDialog

        dlgSave.Title = "Output Table"
        dlgSave.Filter = "dBASE Table (*.dbf)|*.dbf"
        dlgSave.FileName = txtOutputFile.Text
        If dlgSave.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' The extension test ignores case: "idx.DBF" is kept as it is, and "idx" becomes
            ' "idx.dbf".
            If LCase(VB.Right(dlgSave.FileName, 4)) = ".dbf" Then
                txtOutputFile.Text = dlgSave.FileName
            Else
                txtOutputFile.Text = dlgSave.FileName & ".dbf"
            End If
        End If
        dlgSave.Dispose()

        UpdateControls()
    End Sub

    ''' <summary>Reads settings written by Save... back into the wizard's choices.</summary>
    Private Sub cmdLoad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoad.Click
        Dim sFile As String
        Dim sFileData As String
        Dim sFileLines() As String
        Dim sLine As String
        Dim sKey As String
        Dim sValue As String
        Dim sColumnName As String = ""
        Dim iColumnSource As Short
        Dim pProperties As IPropertySet
        Dim oNodes As Collection
        Dim oNode As TreeNode
        Dim i As Integer

        ' The last file name is reused only when it ends in "ini"; otherwise the default name is
        ' offered.
        If Len(CommonDialog1Open.FileName) <= 0 OrElse VB.Right(CommonDialog1Open.FileName, 3) <> "ini" Then
            CommonDialog1Open.FileName = "IndexingWizardSettings.ini"
        End If
        CommonDialog1Open.Filter = "Dialog Settings (*.ini)|*.ini|All files (*.*)|*.*"
        CommonDialog1Open.FilterIndex = 1
        If CommonDialog1Open.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        sFile = CommonDialog1Open.FileName
        If Len(sFile) = 0 Then Exit Sub

        FileOpen(1, sFile, OpenMode.Input)
        ' The whole file is read at once; LOF gives its length.
        sFileData = InputString(1, CInt(LOF(1)))
        FileClose(1)
        ' Lines are split on CR+LF only. A file with bare LF line ends comes through as one line
        ' and fails the header check below.
        sFileLines = Split(sFileData, vbCrLf)

        If UBound(sFileLines) < 3 OrElse StrComp(sFileLines(1), "APPLICATION=SelriNex Layout Manager", CompareMethod.Text) <> 0 OrElse StrComp(sFileLines(2), "DIALOG=Multi-Layout/Multi-Layer Indexing Wizard", CompareMethod.Text) <> 0 Then
            MsgBox("Selected file is not a valid settings file for this wizard!", MsgBoxStyle.Critical, "File not Valid!")
            Exit Sub
        End If

        ' The flag is held for the whole load so that no handler refreshes halfway through.
        ' UpdateControls runs once at the end.
        m_bInitializing = True

        ' Nothing stays chosen that the file does not choose.
        oNodes = MakeNodeCollection(tvwLayouts.Nodes)
        If Not oNodes Is Nothing Then
            For Each oNode In oNodes
                If oNode.ImageIndex = 13 Then oNode.ImageIndex = 12
            Next
        End If

        ' Lines are applied in file order, and the order matters. FEATURE_LAYER_OPTION must come
        ' before LAYER_NAME, or the rebuild wipes the marks. COLUMN_COUNT must come before the
        ' columns. Each COLUMN_NAME must come before its COLUMN_SOURCE and COLUMN_EXPRESSION.
        For Each sLine In sFileLines
            If InStr(sLine, "=") > 0 Then
                ' The line is split at the first "=", so a value may itself contain "=": "X=a=b"
                ' gives key X and value "a=b".
                sKey = VB.Left(sLine, InStr(sLine, "=") - 1)
                sValue = Mid(sLine, InStr(sLine, "=") + 1)
                Select Case sKey
                    Case "MAP_KEY"
                        ' Find with True searches node keys at every depth and marks every match.
                        For Each oNode In tvwLayouts.Nodes.Find(sValue, True)
                            oNode.ImageIndex = 13
                        Next
                    Case "MAP_ON_LAYOUT_OPTION"
                        ' The number is taken as a CheckState: 0 is Unchecked, 1 is Checked and 2
                        ' is Indeterminate.
                        chkMapOnLayout.CheckState = CInt(sValue)
                    Case "FEATURE_LAYER_OPTION"
                        optListingSourceFeature.Checked = CBool(sValue)
                        optListingSourceAnno.Checked = Not CBool(sValue)
                        ' The tree is rebuilt for the chosen mode: a True feature option lists
                        ' feature layers, and False lists annotation layers.
                        PopulateLayersTreeView(Not CBool(sValue))
                    Case "LAYER_NAME"
                        For Each oNode In tvwLayers.Nodes.Find(sValue, True)
                            oNode.ImageIndex = 13
                        Next
                    Case "LAYER_VISIBLE_OPTION"
                        chkVisibleOnly.CheckState = CInt(sValue)
                    Case "LAYER_SELECTED_OPTION"
                        chkSelectedOnly.CheckState = CInt(sValue)
                    Case "LAYER_CENTER_OPTION"
                        chkCenterOnly.CheckState = CInt(sValue)
                    Case "VISIBLE_BOUNDARY_OPTION"
                        chkIndexBoundary.CheckState = CInt(sValue)
                    Case "MAP_SERIES_OPTION"
                        chkIndexSeries.CheckState = CInt(sValue)
                    Case "INDEX_POLYGON_OPTION"
                        chkInsideIndexOnly.CheckState = CInt(sValue)
                    Case "REFERENCE_GRID_OPTION"
                        chkIndexGrid.CheckState = CInt(sValue)
                    Case "POLYGON_LAYER_OPTION"
                        chkIndexPolygonLayer.CheckState = CInt(sValue)
                    Case "POLYGON_LAYER_NAME"
                        i = cmbPolygonLayer.FindStringExact(sValue)
                        ' An unknown layer name falls back to "<None>", the same way
                        ' PopulateLayersTreeView handles it.
                        cmbPolygonLayer.SelectedIndex = If(i > 0, i, 0)
                    Case "POLYGON_LAYER_SELECTED_OPTION"
                        chkSelectedPolygonsOnly.CheckState = CInt(sValue)
                    Case "COLUMN_COUNT"
                        ' This key clears the columns, so the columns that follow replace the
                        ' current ones instead of adding to them.
                        m_pFields = New PropertySet
                        m_pFieldProperties = New PropertySet
                        lstListingFields.Items.Clear()
                        lstSortOrder.Items.Clear()
                    Case "COLUMN_NAME"
                        sColumnName = sValue
                        m_pFields.SetProperty(sColumnName, sColumnName)
                        lstListingFields.Items.Add(sColumnName)
                    Case "COLUMN_SOURCE"
                        iColumnSource = CShort(sValue)
                    Case "COLUMN_EXPRESSION"
                        pProperties = New PropertySet
                        pProperties.SetProperty("Expression", sValue)
                        ' The source type comes from the last COLUMN_SOURCE line, and the set is
                        ' filed under the last COLUMN_NAME. NAME=A, SOURCE=1, EXPRESSION=x
                        ' therefore gives A the expression x with source 1.
                        pProperties.SetProperty("SourceType", iColumnSource)
                        m_pFieldProperties.SetProperty(sColumnName, pProperties)
                    Case "SORT"
                        chkSortIndex.CheckState = CInt(sValue)
                    Case "SORT_ORDER"
                        lstSortOrder.Items.Clear()
                        For Each sColumnName In Split(sValue, ",")
                            ' Empty entries are skipped, so "A,B," lists only A and B.
                            If sColumnName <> "" Then lstSortOrder.Items.Add(sColumnName)
                        Next
                    Case "SORT_ASCENDING"
                        OptSortOrderAscending.Checked = CBool(sValue)
                        OptSortOrderDescending.Checked = Not CBool(sValue)
                    Case "NUMBER_AWARE_SORTING_OPTION"
                        chkNumberAwareSorting.CheckState = CInt(sValue)
                    Case "REMOVE_DUPLICATES_OPTION"
                        chkRemoveDuplicates.CheckState = CInt(sValue)
                    Case "FILE"
                        txtOutputFile.Text = sValue
                    Case "SAMPLE_OPTION"
                        chkSampleOnly.CheckState = CInt(sValue)
                    Case "SAMPLE_COUNT"
                        txtSampleSize.Text = sValue
                End Select
            End If
        Next

        ' The edit state is cleared because the columns it referred to were replaced.
        m_sLastFieldName = ""
        m_sTmpExpression = ""
        txtExpression.Text = ""
        m_bInitializing = False

        ' Selecting the first column after the flag is cleared fires its handler, which loads that
        ' column's expression and source.
        If lstListingFields.Items.Count > 0 Then lstListingFields.SelectedIndex = 0
        UpdateControls()
    End Sub
#End Region

End Class

' Drives the indexing wizard's Finish, Back and Next buttons and refreshes the layout tree when
' the data-frame option is toggled. Finish checks the inputs, gathers the checked tree nodes as
' listing fields, and fills a temporary table by calling IndexLayout per section template or once
' for other layouts. It then cleans and optionally sorts that table and copies its rows into the
' output dBASE file, optionally dropping duplicates. Finally it adds that file to the focus map as
' a standalone table and opens a table window on it. The handlers share form fields such as
' m_pIndexTempTable, m_bIsDoubleIndexing, m_sActiveKey and the current layout held by
' m_pTOCLayoutsManager.
Imports VB = Microsoft.VisualBasic
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.CatalogUI
Imports ESRI.ArcGIS.Catalog
Imports ESRI.ArcGIS.GeoDatabaseUI
Imports ESRI.ArcGIS.Display
Imports ESRI.ArcGIS.DataSourcesGDB
Imports FENDEVEXPageLayouts
Imports FENDEVEXSeriesLayouts
Imports FENDEVEXBookLayouts
Imports DormeNia
Imports FENDEVEXExpressions
Imports FENDEVEXMapSeries
Imports FENDEVEXKey
Imports FENDEVEXLocator
Imports FENDEVEXSeriesText
Imports EvnoLor
Imports ElveVex

Partial Public Class IndexingWizardWindow
	Inherits System.Windows.Forms.Form
	
	'Layout Manager objects
	
	Private Sub ButtonFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFinish.Click
		
		'Check to see if valid
		If chkIndexPolygonLayer.CheckState = CheckState.Checked Then
			' The combo shows the text "<None>" when no polygon layer is chosen, so polygon-layer
			' indexing cannot go ahead.
			If cmbPolygonLayer.Text = "<None>" Then
				MsgBox("Polygon layer has not been selected on the Indexing Boundaries tab!", MsgBoxStyle.Critical)
				Exit Sub
			End If
		End If
		
		If chkSampleOnly.CheckState = CheckState.Checked Then
			' IsNumeric is tested first so CLng below never sees non-numeric text; for example
			' "0.4" passes IsNumeric, but CLng rounds it to 0 and it is rejected.
			If (IsNumeric(txtSampleSize.Text) = False) Then
				MsgBox("Invalid Sample Size!", MsgBoxStyle.Critical)
				Exit Sub
			Else
				If CLng(txtSampleSize.Text) < 1 Then
					MsgBox("Invalid Sample Size!", MsgBoxStyle.Critical)
					Exit Sub
				End If
			End If
		End If
		
		' Double indexing is on only when both boundary and polygon-layer indexing are checked;
		' the flag is set before any indexing runs.
		If chkIndexBoundary.CheckState = CheckState.Checked And chkIndexPolygonLayer.CheckState = CheckState.Checked Then
			m_bIsDoubleIndexing = True
		Else
			m_bIsDoubleIndexing = False
		End If

		
		' iCount is reused as the counter for 1-based Collection loops and 0-based list loops
		' alike.
		Dim iCount As Object
		Dim j As Short
		Dim i As Short
		
		Dim oNodeCollection As Collection
		Dim pTreeNode As TreeNode
		
		Dim sSortField As String
		
		Dim sSERIESPage As Object
		
		Dim pRowBuffer As IRowBuffer
		
		Dim pIndexDBF As ITable
		Dim pCleanIndexDBF As ITable
		
		Dim pListingFields As IPropertySet
		Dim pSectionPCFields As IPropertySet
		Dim sTempKey As String
		Dim pSectionPCTableKeySet As Collection '(perimeter constraint template)
		
		Dim sTemp As String
		Dim bSort As Boolean
		
		Dim pMxApp As IMxApplication2
		Dim pMxDoc As IMxDocument
		
		
		'Check if file name has extension
		Dim sOutputFileName As String
		sOutputFileName = txtOutputFile.Text
		' The test is on the last three characters and is case-sensitive: "index" becomes
		' "index.dbf", and "INDEX.DBF" also gets ".dbf" appended.
		If (VB.Right(sOutputFileName, 3) <> "dbf") Then
			sOutputFileName = sOutputFileName & ".dbf"
		End If
		' The name is written back so the Dir check, CreateDBF and the overwrite prompt all use
		' the same path.
		txtOutputFile.Text = sOutputFileName
		
		'Check to see if the folder of the output file exists
		Dim sTempFolder As String
		sTempFolder = RemoveFileName(sOutputFileName)
		' Backslashes are mapped to the platform separator before the folder's existence is
		' checked.
		If Not IO.Directory.Exists(sTempFolder.Replace("\"c, IO.Path.DirectorySeparatorChar)) Then
			MsgBox("Folder does not exist: " & vbCr & sTempFolder)
			Exit Sub
		End If
		
		' Dir returns an empty string when nothing matches, so a non-empty result means the output
		' file already exists.
		If Dir(txtOutputFile.Text) <> "" Then
			If MsgBox("Overwrite existing file: " & txtOutputFile.Text & " ?", MsgBoxStyle.YesNo, "Overwrite File?") = MsgBoxResult.No Then Exit Sub
		End If
		
        Call ShowProgress(" Indexing...", True)

		'Stop screen refresh
		pMxApp = m_application
		
        ' Drawing may be paused from here on, so the two early exits below turn it back on before
        ' leaving.
        If ChkPauseDrawing.Checked = True Then
            pMxApp.PauseDrawing = True
        End If

		'Go to last tab
		SSTabSteps.SelectedTab = SSTabSteps.TabPages.Item(SSTabSteps.TabCount - 1)
		
		' Lets the tab switch and progress text paint before the long indexing work blocks the UI
		' thread.
		System.Windows.Forms.Application.DoEvents()
		
		'Create listing field collection
		pListingFields = New PropertySet
		pSectionPCFields = New PropertySet
		
		j = 0
		i = 0
		
        ' The layout tree is flattened into a 1-based Collection; Nothing means there is nothing
        ' to index.
        oNodeCollection = MakeNodeCollection(tvwLayouts.Nodes)
        If oNodeCollection Is Nothing Then
            If ChkPauseDrawing.Checked = True Then pMxApp.PauseDrawing = False
            Exit Sub
        End If

		If m_sActiveType = "SectionTemplate" Then
			
			For iCount = 1 To oNodeCollection.Count
				pTreeNode = oNodeCollection.Item(iCount)
				' Nodes with image index 13 are the fields to list; they are stored under keys "1"
				' to "j" so later code can read them back by counter.
				If pTreeNode.ImageIndex = 13 Then
					j = j + 1
					Call pListingFields.SetProperty(CStr(j), pTreeNode.Name)
					
					sTempKey = pTreeNode.Parent.Name
					
					' Parent keys are kept distinct so each section template is activated and
					' indexed once. For example, three fields under template A and two under
					' template B give j = 5 and i = 2.
					If ExistsInProperties(pSectionPCFields, sTempKey) = False Then
						i = i + 1
						Call pSectionPCFields.SetProperty(CStr(i), sTempKey)
					End If
				End If
			Next 
		Else
			For iCount = 1 To oNodeCollection.Count
				pTreeNode = oNodeCollection.Item(iCount)
				If pTreeNode.ImageIndex = 13 Then
					j = j + 1
					Call pListingFields.SetProperty(CStr(j), pTreeNode.Name)
				End If
			Next 
		End If

        ' With no field selected there is nothing to index, so the wizard stops before any table
        ' is created.
        If j = 0 Then
            If ChkPauseDrawing.Checked = True Then pMxApp.PauseDrawing = False
            Exit Sub
        End If

        Call ShowProgress(" Creating temporary database table...", False)
		' The temporary table is held in a form field while IndexLayout runs, then handed to
		' CleanIndexTempTable and cleared.
		m_pIndexTempTable = MakeIndexTempTable
        Call ShowProgress("Done", True)
		
		If m_sActiveType = "SectionTemplate" Then
			For iCount = 1 To i
				' SampleSizeReached is checked before each template, so once the sample limit is
				' hit the remaining templates are skipped.
				If SampleSizeReached = False Then
					
					sTempKey = CStr(pSectionPCFields.GetProperty(CStr(iCount)))
					
					'Make perimeter constraint current, if necessary
					If (sTempKey <> m_pTOCLayoutsManager.ActiveKey) Then
						Call m_pTOCLayoutsManager.SetCurrent(sTempKey)
						
						Call ShowProgress(" Activating " & m_pTOCLayoutsManager.CurrentName & " layout...", False)
						Call m_pTOCLayoutsManager.Activate()
						
						Call ShowProgress("Done", True)
					End If
					
					If chkIndexBoundary.CheckState = CheckState.Checked Then 'PERIMETER Options...
						If chkIndexSeries.CheckState = CheckState.Checked Then 'Index Series Pages...
							' Series pages are indexed one by one only when both boundary and
							' series options are checked; otherwise a single pass is made.
							sSERIESPage = m_pBookLayoutManager.TemplatePageCount(sTempKey)
						Else 'Just do it once
							sSERIESPage = 1
						End If
					Else 'No perimeter constraint so just one polygon for the entire layout
						sSERIESPage = 1
					End If
					
					' All template keys of this template's section are passed along with the
					' listing fields and page count.
					pSectionPCTableKeySet = m_pBookLayoutManager.SectionPageTemplateKeys(m_pBookLayoutManager.ParentSectionKey(sTempKey))
					
					Call IndexLayout(pListingFields, sSERIESPage, pSectionPCTableKeySet)
				End If
			Next 
		Else
			
			If chkIndexBoundary.CheckState = CheckState.Checked Then 'PERIMETER Options...
				If chkIndexSeries.CheckState = CheckState.Checked Then 'Index Series Pages...
					' Only a SeriesLayout has a template page count to read; other layout types
					' get one pass.
					If m_sActiveType = "SeriesLayout" Then
						sSERIESPage = m_pSeriesLayoutManager.TemplatePageCount(m_sActiveKey)
					Else
						sSERIESPage = 1
					End If
				Else 'Just do it once
					sSERIESPage = 1
				End If
			Else 'No perimeter constraint so just one polygon for the entire layout
				sSERIESPage = 1
			End If
			
			Call IndexLayout(pListingFields, sSERIESPage)
		End If
		
        Call ShowProgress(" Cleaning temporary database table...", False)
		' The cleaned table becomes the source for sorting and output, and the temporary one is
		' released.
		pCleanIndexDBF = CleanIndexTempTable(m_pIndexTempTable)
		m_pIndexTempTable = Nothing
        Call ShowProgress("Done", True)

        Dim pCursor As ICursor
		If chkSortIndex.CheckState = CheckState.Checked Then
            Call ShowProgress(" Sorting results (Please be patient. This can take a while)...", False)

			Dim pSorter As ITableSort
			pSorter = New TableSort
			
			Dim pQueryFilter As IQueryFilter
			pQueryFilter = New QueryFilter
			pQueryFilter.WhereClause = ""
			
			' Builds a comma-separated field list in list order, for example items NAME and PAGE
			' give "NAME,PAGE"; bSort marks that the first field has been taken.
			bSort = False
			For iCount = 0 To lstSortOrder.Items.Count - 1
				sTemp = lstSortOrder.Items.Item(iCount).ToString
				If bSort = True Then
					sSortField = sSortField & "," & sTemp
				Else
					sSortField = sTemp
					bSort = True
				End If
			Next iCount
			pSorter.Fields = sSortField
			For iCount = 0 To lstSortOrder.Items.Count - 1
				sTemp = lstSortOrder.Items.Item(iCount).ToString
				' Every sort field gets the same direction from the option button and is compared
				' without regard to case.
				pSorter.Ascending(sTemp) = OptSortOrderAscending.Checked
				pSorter.CaseSensitive(sTemp) = False
			Next iCount
			pSorter.QueryFilter = pQueryFilter
			
			' A custom comparison callback replaces the default ordering when number-aware sorting
			' is checked.
			If Me.chkNumberAwareSorting.CheckState = CheckState.Checked Then
				Dim pCallBack As ITableSortCallBack
				pCallBack = New clsTableSortNumberAware
				pSorter.Compare = pCallBack
			End If
			
			pSorter.Table = pCleanIndexDBF
			' The sort runs with no progress tracker, and its Rows property then supplies the
			' cursor for the copy loop.
			pSorter.Sort(Nothing)
			
			'Get the resulting cursor for adding to the new dbase file
			pCursor = pSorter.Rows
			
            Call ShowProgress("Done", True)
		Else
			'Get the resulting cursor for adding to the new dbase file
			pCursor = pCleanIndexDBF.Search(Nothing, False)
		End If
		
		
		'Create the dbase file as specified in CreateDBF , saving its results in pIndexDBF
		pIndexDBF = CreateDBF(txtOutputFile.Text, m_pFinalFields)
		
		'Next, create an insert cursor on pIndexDBF, then loop of the search cursor and add each row to the output dbase file
		Dim pCursor2 As ICursor
		' A buffered insert cursor is used, so the rows are written only reliably after the Flush
		' below.
		pCursor2 = pIndexDBF.Insert(True)
		
		Dim sRowString As String
		Dim sRowStringLast As String
		Dim iTmp As Object
		Dim iField As Object
		Dim sValue As String
		sRowString = ""
		sRowStringLast = ""
		Dim pRow As IRow 'cursor co-ordinating variable
		pRow = pCursor.NextRow
		iTmp = 0
		
		If chkRemoveDuplicates.CheckState = CheckState.Checked Then
            Call ShowProgress(" Removing duplicates and storing results in output file...", False)
		Else
            Call ShowProgress(" Storing results in output file...", False)
		End If
		
		Do Until pRow Is Nothing
			
			iTmp = iTmp + 1
			' A dot is printed every hundred rows; for example row 300 gives "300", whose last two
			' characters are "00".
			If VB.Right(CStr(CInt(iTmp)), 2) = "00" Then
                Call ShowProgress(".", False)
			End If
			sRowString = ""
			
			' A fresh buffer per row keeps values from the previous row from carrying over.
			pRowBuffer = pIndexDBF.CreateRowBuffer()
			
			For iCount = 0 To lstListingFields.Items.Count - 1
				' The field index found in the cleaned table is also used on the output buffer, so
				' both tables must share field positions.
				iField = pCleanIndexDBF.FindField(lstListingFields.Items.Item(iCount).ToString)
				
				sValue = CStr(pRow.Value(CInt(iField)))
				
				pRowBuffer.Value(CInt(iField)) = sValue
				
				' The object ID column is left out of the duplicate key, so two rows that differ
				' only by object ID still count as duplicates. Each value goes in with its length,
				' so values that split differently never join to the same key.
				If pRow.HasOID = True Then
					If pCleanIndexDBF.OIDFieldName = pCleanIndexDBF.Fields.Field(CInt(iField)).Name Then
					Else
						' With the length prefix, "Ab" then "c" gives "2:Ab1:c", while "A" then
						' "bc" gives "1:A2:bc", so the two keys differ.
						sRowString = sRowString & Len(sValue) & ":" & sValue
					End If
				Else
					sRowString = sRowString & Len(sValue) & ":" & sValue
				End If
			Next iCount
			
			' Only the row just before is compared, and text comparison ignores case, so only
			' adjacent duplicates are dropped. Sorting first is what brings equal rows together.
			If StrComp(sRowString, sRowStringLast, vbTextCompare) = 0 Then
				If chkRemoveDuplicates.CheckState = CheckState.Checked Then
					'Don't write the data row to the output file
					pRowBuffer = Nothing
				Else
					pCursor2.InsertRow(pRowBuffer)
				End If
			Else
				pCursor2.InsertRow(pRowBuffer)
			End If
			
			' The key is kept even for skipped rows, so a run of three equal rows keeps only the
			' first.
			sRowStringLast = sRowString
			
			pRow = pCursor.NextRow
			
		Loop 
		
		'REMEMBER to FLUSH the Insert cursor to force the writes to occur
		pCursor2.Flush()
		' ReleaseComObject returns the remaining reference count, so each loop repeats until the
		' runtime wrapper holds no more references.
		Dim MarshalRCount As Integer = 0
		Do
			If System.Runtime.InteropServices.Marshal.IsComObject(pCursor2) Then MarshalRCount = System.Runtime.InteropServices.Marshal.ReleaseComObject(pCursor2)
		Loop While MarshalRCount > 0
		Do
			If System.Runtime.InteropServices.Marshal.IsComObject(pCursor) Then MarshalRCount = System.Runtime.InteropServices.Marshal.ReleaseComObject(pCursor)
		Loop While MarshalRCount > 0
		
        Call ShowProgress("Done", True)

        ' Adding output file to TOC
        pMxDoc = m_application.Document

        Dim pStandaloneTable As IStandaloneTable
        pStandaloneTable = New StandaloneTable
        pStandaloneTable.Table = pIndexDBF

        Dim pStandaloneTables As IStandaloneTableCollection
        ' The focus map is used through its standalone-table collection so the new table can be
        ' added to the table of contents.
        pStandaloneTables = pMxDoc.FocusMap

        ' If a table with the same name already exists in TOC then add a 'copy of' to the name
        Dim bCopy As Boolean
        Dim sNewName As String
        bCopy = False
        ' The whole list is scanned and any name match adds a single "Copy of " prefix.
        For iCount = 0 To pStandaloneTables.StandaloneTableCount - 1
            If pStandaloneTables.StandaloneTable(iCount).Name = pStandaloneTable.Name Then
                bCopy = True
            End If
        Next iCount
        If bCopy = True Then
            sNewName = pStandaloneTable.Name 'Save original name
            pStandaloneTable.Name = "Copy of " & sNewName
        End If

        pStandaloneTables.AddStandaloneTable(pStandaloneTable)
        pMxDoc.UpdateContents()

        ' Open attribute table
        Dim pTurnOnTableWin As ITableWindow2
        pTurnOnTableWin = New TableWindow
        pTurnOnTableWin.StandaloneTable = pStandaloneTable
        pTurnOnTableWin.TableSelectionAction = CType(2, esriTableSelectionActions)
        pTurnOnTableWin.ShowSelected = False
        pTurnOnTableWin.ShowAliasNamesInColumnHeadings = True
        pTurnOnTableWin.Application = m_application
        ' The window is shown only if it is not already visible.
        If pTurnOnTableWin.IsVisible Then
            'nothing
        Else
            pTurnOnTableWin.Show(True)
        End If

        ' Drawing is resumed and the view redrawn only when it was paused at the start.
        If ChkPauseDrawing.Checked = True Then
            pMxApp.PauseDrawing = False
            pMxDoc.ActiveView.Refresh()
        End If

        ' Close wizard
        Me.Close()

    End Sub
	
	
	
	''' <summary>
	''' Moves one tab back and then sets Back and Next the same way the tab-change handler does.
	''' </summary>
	Private Sub ButtonBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBack.Click
		' Go to previous tab
		
		If SSTabSteps.SelectedIndex > 0 Then
			SSTabSteps.SelectedTab = SSTabSteps.TabPages.Item(SSTabSteps.SelectedIndex - 1)
			If SSTabSteps.SelectedIndex = SSTabSteps.TabCount - 1 Then
				ButtonNext.Enabled = False
			Else
				ButtonNext.Enabled = True
			End If
			If SSTabSteps.SelectedIndex = 0 Then
				ButtonBack.Enabled = False
			Else
				ButtonBack.Enabled = True
			End If
		End If
		
	End Sub
	''' <summary>
	''' Moves one tab forward, up to the last tab, and refreshes the button states.
	''' </summary>
	Private Sub ButtonNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNext.Click
		' Go to next tab
		
		If SSTabSteps.SelectedIndex < SSTabSteps.TabCount - 1 Then
			SSTabSteps.SelectedTab = SSTabSteps.TabPages.Item(SSTabSteps.SelectedIndex + 1)
			If SSTabSteps.SelectedIndex = SSTabSteps.TabCount - 1 Then
				ButtonNext.Enabled = False
			Else
				ButtonNext.Enabled = True
			End If
			If SSTabSteps.SelectedIndex = 0 Then
				ButtonBack.Enabled = False
			Else
				ButtonBack.Enabled = True
			End If
		End If
		
	End Sub
	
	
	''' <summary>
	''' Runs for every tab change, including clicks on the tabs themselves and Finish jumping to the
	''' last tab, so Next is off on the last tab and Back is off on the first.
	''' </summary>
	Private Sub SSTabSteps_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSTabSteps.SelectedIndexChanged
		
		If SSTabSteps.SelectedIndex = SSTabSteps.TabCount - 1 Then
			ButtonNext.Enabled = False
		Else
			ButtonNext.Enabled = True
		End If
		
		If SSTabSteps.SelectedIndex = 0 Then
			ButtonBack.Enabled = False
		Else
			ButtonBack.Enabled = True
		End If
		
	End Sub
	
	
	''' <summary>
	''' During form setup the control events are ignored, so UpdateControls is not run on a
	''' half-built form.
	''' </summary>
	Private Sub chkIndexPolygonLayer_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIndexPolygonLayer.CheckedChanged
		If m_bInitializing Then Exit Sub
		
		Call UpdateControls
	End Sub
	
	''' <summary>
	''' Rebuilds tvwLayouts from the layouts manager's tree. It keeps only the book that holds the
	''' active section, with its series and section templates, and can list each template's data
	''' frames.
	''' </summary>
	Private Sub chkShowDataFrames_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkShowDataFrames.CheckStateChanged
		
		If m_bInitializing Then Exit Sub
		
		Dim n As Object
		Dim id As Object
		
		Dim oNode As TreeNode
		Dim oNodeBook As TreeNode
		Dim oNodeCollection As Collection
		Dim oNodeSection As TreeNode
		Dim oNodeSeries As TreeNode
		Dim pMaps As IMaps
		Dim pMxDoc As IMxDocument
		Dim oNodeTemplate As TreeNode
		Dim oNodeTemplates As TreeNodeCollection
		
		
		'***Reset TreeView***
		oNodeTemplates = m_pTOCLayoutsManager.TreeNodes
		Me.tvwLayouts.Nodes.Clear()
		
		oNodeCollection = MakeNodeCollection(oNodeTemplates)
        If oNodeCollection Is Nothing Then
            Exit Sub
        End If
		
		If chkShowDataFrames.CheckState = CheckState.Checked Then
			For n = 1 To oNodeCollection.Count
				oNodeTemplate = oNodeCollection.Item(n)
				' Image indexes 6, 7 and 8 mark book, series and section-template nodes; all
				' others are skipped.
				If oNodeTemplate.ImageIndex <= 8 Then
					If oNodeTemplate.ImageIndex = 6 Then 'Book
						' A book is kept only when it is the parent book of the active key's
						' section.
						If oNodeTemplate.Name = Me.m_pBookLayoutManager.ParentBookKey(Me.m_pBookLayoutManager.ParentSectionKey(Me.m_sActiveKey)) Then
							Call tvwLayouts.Nodes.Add(oNodeTemplate.Name, oNodeTemplate.Text, oNodeTemplate.ImageIndex)
                            Me.tvwLayouts.Nodes.Find(oNodeTemplate.Name, True)(0).ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000011)
						End If
					ElseIf oNodeTemplate.ImageIndex = 7 Then        'SeriesLayout
						If Me.m_pBookLayoutManager.ParentBookKey(oNodeTemplate.Name) = Me.m_pBookLayoutManager.ParentBookKey(Me.m_pBookLayoutManager.ParentSectionKey(Me.m_sActiveKey)) Then
							' Find(...)(0) throws if the parent is not in the tree yet, so
							' the node collection must list parents before their children.
							Call tvwLayouts.Nodes.Find(oNodeTemplate.Parent.Name, True)(0).Nodes.Add(oNodeTemplate.Name, oNodeTemplate.Text, oNodeTemplate.ImageIndex)
                            Me.tvwLayouts.Nodes.Find(oNodeTemplate.Name, True)(0).ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000011)
						End If
					ElseIf oNodeTemplate.ImageIndex = 8 Then    'SectionTemplate
						If Me.m_pBookLayoutManager.ParentBookKey(Me.m_pBookLayoutManager.ParentSectionKey(oNodeTemplate.Name)) = Me.m_pBookLayoutManager.ParentBookKey(Me.m_pBookLayoutManager.ParentSectionKey(Me.m_sActiveKey)) Then
							Call tvwLayouts.Nodes.Find(oNodeTemplate.Parent.Name, True)(0).Nodes.Add(oNodeTemplate.Name, oNodeTemplate.Text, oNodeTemplate.ImageIndex)
							Me.tvwLayouts.Nodes.Find(oNodeTemplate.Name, True)(0).ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000011)
							' The active template is shown in bold.
							If oNodeTemplate.Name = Me.m_sActiveKey Then
								Me.tvwLayouts.Nodes.Find(oNodeTemplate.Name, True)(0).NodeFont = New System.Drawing.Font(Me.tvwLayouts.Font, System.Drawing.FontStyle.Bold)
							End If
							' Each listed template is made current so its maps can be read, which
							' changes the active layout during the loop.
							If oNodeTemplate.Name <> Me.m_pTOCLayoutsManager.ActiveKey Then
								Call Me.m_pTOCLayoutsManager.SetCurrent(oNodeTemplate.Name)
								Call Me.m_pTOCLayoutsManager.Activate()
							End If
                            pMxDoc = m_application.Document
							pMaps = pMxDoc.Maps
							For id = 0 To pMaps.Count - 1
								'Check for at least one layer to add to the tree
								If pMaps.Item(id).LayerCount > 0 Then
									Call Me.tvwLayouts.Nodes.Find(oNodeTemplate.Name, True)(0).Nodes.Add(oNodeTemplate.Name & "DATAFRAME" & id, pMaps.Item(id).Name, 11)
								End If
							Next 
						End If
					End If
				End If
			Next 
		Else
			For n = 1 To oNodeCollection.Count
				oNodeTemplate = oNodeCollection.Item(n)
				If oNodeTemplate.ImageIndex <= 8 Then
					If oNodeTemplate.ImageIndex = 6 Then 'Book
						If oNodeTemplate.Name = Me.m_pBookLayoutManager.ParentBookKey(Me.m_pBookLayoutManager.ParentSectionKey(Me.m_sActiveKey)) Then
							Call tvwLayouts.Nodes.Add(oNodeTemplate.Name, oNodeTemplate.Text, oNodeTemplate.ImageIndex)
							Me.tvwLayouts.Nodes.Find(oNodeTemplate.Name, True)(0).ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000011)
						End If
					ElseIf oNodeTemplate.ImageIndex = 7 Then        'SeriesLayout
						If Me.m_pBookLayoutManager.ParentBookKey(oNodeTemplate.Name) = Me.m_pBookLayoutManager.ParentBookKey(Me.m_pBookLayoutManager.ParentSectionKey(Me.m_sActiveKey)) Then
							Call tvwLayouts.Nodes.Find(oNodeTemplate.Parent.Name, True)(0).Nodes.Add(oNodeTemplate.Name, oNodeTemplate.Text, oNodeTemplate.ImageIndex)
							Me.tvwLayouts.Nodes.Find(oNodeTemplate.Name, True)(0).ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000011)
						End If
					ElseIf oNodeTemplate.ImageIndex = 8 Then        'SectionTemplate
						If Me.m_pBookLayoutManager.ParentBookKey(Me.m_pBookLayoutManager.ParentSectionKey(oNodeTemplate.Name)) = Me.m_pBookLayoutManager.ParentBookKey(Me.m_pBookLayoutManager.ParentSectionKey(Me.m_sActiveKey)) Then
							Call tvwLayouts.Nodes.Find(oNodeTemplate.Parent.Name, True)(0).Nodes.Add(oNodeTemplate.Name, oNodeTemplate.Text, oNodeTemplate.ImageIndex)
							If oNodeTemplate.Name = Me.m_sActiveKey Then
								Me.tvwLayouts.Nodes.Find(oNodeTemplate.Name, True)(0).NodeFont = New System.Drawing.Font(Me.tvwLayouts.Font, System.Drawing.FontStyle.Bold)
							End If
						End If
					End If
				End If
			Next 
		End If
		
		Dim TreeNode As TreeNode
		Dim oNodeLayer As TreeNode
		' Nested loops go down six levels, expanding every node and clearing every check mark.
		For Each oNode In Me.tvwLayouts.Nodes
			oNode.Expand()
			oNode.Checked = False
			For Each oNodeBook In oNode.Nodes
				oNodeBook.Expand()
				oNodeBook.Checked = False
				For Each oNodeSeries In oNodeBook.Nodes
					oNodeSeries.Expand()
					oNodeSeries.Checked = False
					For Each oNodeSection In oNodeSeries.Nodes
						oNodeSection.Expand()
						oNodeSection.Checked = False
						For Each TreeNode In oNodeSection.Nodes
							TreeNode.Expand()
							TreeNode.Checked = False
							For Each oNodeLayer In TreeNode.Nodes
								oNodeLayer.Expand()
								oNodeLayer.Checked = False
							Next 
						Next 
					Next 
				Next 
			Next 
		Next 

        ' The loop above may leave another template active, so the active key is made current
        ' again. In data-frame mode its node is also labelled " (Active)".
        If Me.m_pTOCLayoutsManager.ActiveKey <> m_sActiveKey Then
            Call Me.m_pTOCLayoutsManager.SetCurrent(m_sActiveKey)
            Call Me.m_pTOCLayoutsManager.Activate()
            If Me.chkShowDataFrames.CheckState = CheckState.Checked Then
                Me.tvwLayouts.Nodes.Find(m_sActiveKey, True)(0).Text = Me.tvwLayouts.Nodes.Find(m_sActiveKey, True)(0).Text & " (Active)"
            End If
        End If
		
	End Sub
	''' <summary>
	''' The selection is ignored during initialization; otherwise the dependent controls are
	''' refreshed.
	''' </summary>
	Private Sub cmbPolygonLayer_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbPolygonLayer.SelectedIndexChanged
		If m_bInitializing Then Exit Sub
		
		Call UpdateControls
	End Sub
	
End Class

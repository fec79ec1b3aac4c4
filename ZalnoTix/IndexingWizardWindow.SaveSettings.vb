' Saves the wizard's current choices to a sectioned INI-style text file, picks an output dBASE
' table path, passes sort and field reorder clicks to helper methods, and fills the layouts tree.
' The save handler reads the layout and layer trees through MakeNodeCollection and writes only
' nodes whose ImageIndex is 13. PopulateLayoutsTreeView assigns that index to the focus data frame
' node, so the tree must be filled before saving means anything. The button handlers share the
' m_bInitializing flag, and the choice of how the tree is filled comes from m_sActiveType and
' m_sActiveKey.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.CatalogUI
Imports ESRI.ArcGIS.Catalog
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.GeoDatabaseUI
Imports FENDEVEXBookLayouts
Imports DormeNia
Imports ElveVex

Partial Public Class IndexingWizardWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes every wizard setting, one KEY=value per line, under [GENERAL], [MAPS], [LAYERS],
    ''' [BOUNDARIES], [COLUMNS], [SORTING] and [OUTPUT] headers, to a file the user picks.
    ''' </summary>
    Private Sub CmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdSave.Click

        Dim sType As String = "Dialog Settings (*.ini)|*.ini|All files (*.*)|*.*"

        ' The previous file name is proposed again only if it ends in "ini"; a name such as
        ' "a.txt", or an empty name, is replaced by the default settings name.
        If Len(CommonDialog1Save.FileName) > 0 Then
            If VB.Right(CommonDialog1Save.FileName, 3) <> "ini" Then
                CommonDialog1Save.FileName = "IndexingWizardSettings.ini"
            End If
        Else
            CommonDialog1Save.FileName = "IndexingWizardSettings.ini"
        End If

        CommonDialog1Save.Filter = sType
        CommonDialog1Save.FilterIndex = 1

        If CommonDialog1Save.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        Dim k As Object
        Dim i As Object
        Dim aLayoutCollection As Collection
        Dim pProperties As IPropertySet
        Dim aLayoutNode As TreeNode

        Dim sFile As String
        sFile = CommonDialog1Save.FileName

        If Len(sFile) = 0 Then Exit Sub

        ' A name without the extension gets one added, so "mysettings" becomes "mysettings.ini".
        If VB.Right(sFile, 3) <> "ini" Then sFile = sFile & ".ini"

        ' If the user declines to overwrite, the method returns before opening the file, and
        ' nothing is written.
        If Dir(sFile) <> "" Then
            If MsgBox("File exists.  Overwrite?", MsgBoxStyle.YesNo, "Export") = MsgBoxResult.No Then Exit Sub
            Kill(sFile)
        End If

        ' File number 1 is fixed here; it stays open until the FileClose at the end, so no other
        ' code may use number 1 in the meantime.
        FileOpen(1, sFile, OpenMode.Output)

        PrintLine(1, "[GENERAL]")
        PrintLine(1, "APPLICATION=SelriNex Layout Manager")
        PrintLine(1, "DIALOG=Multi-Layout/Multi-Layer Indexing Wizard")
        PrintLine(1, "DIALOG_VERSION=1")
        PrintLine(1, "")
        PrintLine(1, "[MAPS]")
        PrintLine(1, "")

        ' MakeNodeCollection returns a 1-based Collection. Only checked data frame nodes, marked
        ' with ImageIndex 13, are saved, and they are saved by their key (Name), not by their
        ' caption.
        aLayoutCollection = MakeNodeCollection(tvwLayouts.Nodes)
        For i = 1 To aLayoutCollection.Count
            aLayoutNode = aLayoutCollection.Item(i)
            If aLayoutNode.ImageIndex = 13 Then PrintLine(1, "MAP_KEY=" & aLayoutNode.Name)
        Next i

        ' A CheckState joined with & is written as its number: 0, 1 or 2.
        PrintLine(1, "MAP_ON_LAYOUT_OPTION=" & chkMapOnLayout.CheckState)

        PrintLine(1, "")
        PrintLine(1, "[LAYERS]")
        PrintLine(1, "")

        ' Booleans are written as True or False, unlike the numeric check states around them.
        PrintLine(1, "FEATURE_LAYER_OPTION=" & optListingSourceFeature.Checked)

        aLayoutCollection = MakeNodeCollection(tvwLayers.Nodes)
        For i = 1 To aLayoutCollection.Count
            aLayoutNode = aLayoutCollection.Item(i)
            ' Layers are saved by their displayed Text, whereas maps are saved by node key.
            If aLayoutNode.ImageIndex = 13 Then PrintLine(1, "LAYER_NAME=" & aLayoutNode.Text)
        Next i

        PrintLine(1, "LAYER_VISIBLE_OPTION=" & chkVisibleOnly.CheckState)
        PrintLine(1, "LAYER_SELECTED_OPTION=" & chkSelectedOnly.CheckState)
        PrintLine(1, "LAYER_CENTER_OPTION=" & chkCenterOnly.CheckState)

        PrintLine(1, "")
        PrintLine(1, "[BOUNDARIES]")
        PrintLine(1, "")

        PrintLine(1, "VISIBLE_BOUNDARY_OPTION=" & chkIndexBoundary.CheckState)
        PrintLine(1, "MAP_SERIES_OPTION=" & chkIndexSeries.CheckState)
        PrintLine(1, "INDEX_POLYGON_OPTION=" & chkInsideIndexOnly.CheckState)
        PrintLine(1, "REFERENCE_GRID_OPTION=" & chkIndexGrid.CheckState)
        PrintLine(1, "POLYGON_LAYER_OPTION=" & chkIndexPolygonLayer.CheckState)
        PrintLine(1, "POLYGON_LAYER_NAME=" & cmbPolygonLayer.Text)
        PrintLine(1, "POLYGON_LAYER_SELECTED_OPTION=" & chkSelectedPolygonsOnly.CheckState)

        PrintLine(1, "")
        PrintLine(1, "[COLUMNS]")
        PrintLine(1, "")

        ' COLUMN_COUNT comes before one NAME/SOURCE/EXPRESSION triple per list item, in list
        ' order.
        PrintLine(1, "COLUMN_COUNT=" & lstListingFields.Items.Count)
        For k = 0 To lstListingFields.Items.Count - 1
            PrintLine(1, "COLUMN_NAME=" & lstListingFields.Items(k).ToString)
            ' m_pFieldProperties is keyed by each column's display string; each value is itself a
            ' property set that holds SourceType and Expression.
            pProperties = m_pFieldProperties.GetProperty(lstListingFields.Items(k).ToString)
            PrintLine(1, "COLUMN_SOURCE=" & pProperties.GetProperty("SourceType"))
            PrintLine(1, "COLUMN_EXPRESSION=" & pProperties.GetProperty("Expression"))
        Next k

        PrintLine(1, "")
        PrintLine(1, "[SORTING]")
        PrintLine(1, "")

        PrintLine(1, "SORT=" & chkSortIndex.CheckState)
        Dim sColumnString As String
        sColumnString = ""
        ' Joins the sort columns with commas. For example, items Name and Id give "Name,Id", and
        ' an empty list writes an empty SORT_ORDER value.
        For k = 0 To lstSortOrder.Items.Count - 1
            If k = 0 Then
                sColumnString = sColumnString & lstSortOrder.Items(k).ToString
            Else
                sColumnString = sColumnString & "," & lstSortOrder.Items(k).ToString
            End If
        Next k
        PrintLine(1, "SORT_ORDER=" & sColumnString)
        PrintLine(1, "SORT_ASCENDING=" & OptSortOrderAscending.Checked)
        PrintLine(1, "NUMBER_AWARE_SORTING_OPTION=" & chkNumberAwareSorting.CheckState)
        PrintLine(1, "REMOVE_DUPLICATES_OPTION=" & chkRemoveDuplicates.CheckState)

        PrintLine(1, "")
        PrintLine(1, "[OUTPUT]")
        PrintLine(1, "")

        ' Text box contents are written as typed, without checks.
        PrintLine(1, "FILE=" & txtOutputFile.Text)
        PrintLine(1, "SAMPLE_OPTION=" & chkSampleOnly.CheckState)
        PrintLine(1, "SAMPLE_COUNT=" & txtSampleSize.Text)

        PrintLine(1, "")

        FileClose(1)

        MsgBox("Wizard settings have been saved to: " & sFile, MsgBoxStyle.Information)

    End Sub
	
	''' <summary>
	''' Shows an ArcGIS catalog save dialog filtered to dBASE files and builds a full .dbf path in
	''' txtOutputFile from the chosen location and name.
	''' </summary>
	Private Sub cmdSetNewFileName_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetNewFileName.Click


		Dim pFilterDBASE As IGxObjectFilter
		Dim pGxApp As IApplication
		Dim pGxDialog As IGxDialog
		Dim bResult As Boolean

		pFilterDBASE = New GxFilterdBASEFiles

		pGxApp = m_application

		pGxDialog = New GxDialogClass
		pGxDialog.ObjectFilter = pFilterDBASE
		pGxDialog.Title = "Output Table"

		' DoModalSave returns False on cancel. The text box is then left as it was, but
		' UpdateControls still runs.
		bResult = pGxDialog.DoModalSave(pGxApp.hWnd)

		If bResult = True Then
			Dim pGxDataset As IGxObject
			pGxDataset = pGxDialog.FinalLocation
			' ".dbf" is appended unless the typed name already contains ".dbf" somewhere, so
			' "parcels.dbf" is kept as is and "parcels" becomes "parcels.dbf".
			If UCase(pGxDataset.Category) = "FOLDER" Then
                If InStr(1, pGxDialog.Name, ".dbf") > 0 Then
                    txtOutputFile.Text = pGxDataset.FullName & "\" & pGxDialog.Name
                Else
                    txtOutputFile.Text = pGxDataset.FullName & "\" & pGxDialog.Name & ".dbf"
                End If
			ElseIf UCase(pGxDataset.Category) = "FOLDER CONNECTION" Then
                ' UNC paths keep their leading "\\". Other folder connections collapse doubled
                ' backslashes: a connection "C:\" plus name "t" gives "C:\\t.dbf", which becomes
                ' "C:\t.dbf".
                If VB.Left(pGxDataset.FullName, 2) = "\\" Then
                    If InStr(1, pGxDialog.Name, ".dbf") > 0 Then
                        txtOutputFile.Text = pGxDataset.FullName & "\" & pGxDialog.Name
                    Else
                        txtOutputFile.Text = pGxDataset.FullName & "\" & pGxDialog.Name & ".dbf"
                    End If
                ElseIf InStr(1, pGxDialog.Name, ".dbf") > 0 Then
                    txtOutputFile.Text = Replace(pGxDataset.FullName & "\" & pGxDialog.Name, "\\", "\")
                Else
                    txtOutputFile.Text = Replace(pGxDataset.FullName & "\" & pGxDialog.Name & ".dbf", "\\", "\")
                End If
			Else
				' Locations that are neither a folder nor a folder connection leave the method
				' without calling UpdateControls.
				Exit Sub
			End If
		End If

		UpdateControls()

	End Sub

	Private Sub cmdSortDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSortDown.Click
		' Clicks that arrive while m_bInitializing is set are ignored.
		If m_bInitializing = True Then Exit Sub

        RearrangeSortOrder("Down")

	End Sub

    Private Sub cmdSortUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSortUp.Click
        If m_bInitializing = True Then Exit Sub

        RearrangeSortOrder("Up")
    End Sub
	
	Private Sub cmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click

        If m_bInitializing = True Then Exit Sub

        RearrangeFieldOrder("Up")
    End Sub

	''' <summary>
	''' Rebuilds tvwLayouts from the layouts manager's tree. How it is built depends on
	''' m_sActiveType, and the focus data frame to be saved is marked with bold text and ImageIndex
	''' 13.
	''' </summary>
	Private Sub PopulateLayoutsTreeView()

		Dim aTreeNodes As TreeNodeCollection
		Dim aLayoutDictionary As Collection
		Dim aLayoutNode As TreeNode
		Dim aSectionNode As TreeNode
		Dim aPageNode As TreeNode
		Dim aBookNode As TreeNode
        Dim aTempNode As TreeNode
		Dim aDataFrameNode As TreeNode
		Dim aChildNode As TreeNode
		Dim i As Object
		Dim k As Object
		Dim pMaps As IMaps
		Dim pDataFrame As IMap
		Dim pMxDoc As IMxDocument

		aTreeNodes = m_pTOCLayoutsManager.TreeNodes

		tvwLayouts.Nodes.Clear()

		aLayoutDictionary = MakeNodeCollection(m_pTOCLayoutsManager.TreeNodes)

		' If there is no collection, the method returns with the tree already cleared.
		If aLayoutDictionary Is Nothing Then Exit Sub

		' For page and series layouts, each data frame that has layers becomes a top-level node
		' keyed "DATAFRAME" plus its index. A frame is marked as the focus map when its name
		' matches the focus map's name.
		If m_sActiveType = "PageLayout" Or m_sActiveType = "SeriesLayout" Then
			pMxDoc = m_application.Document
			pMaps = pMxDoc.Maps
			For k = 0 To pMaps.Count - 1
				pDataFrame = pMaps.Item(k)
				If pDataFrame.LayerCount > 0 Then
                    tvwLayouts.Nodes.Add("DATAFRAME" & k, pDataFrame.Name, 12)
                    If pDataFrame.Name = pMxDoc.FocusMap.Name Then
                        tvwLayouts.Nodes.Find("DATAFRAME" & k, True)(0).NodeFont = New Font(tvwLayouts.Font, FontStyle.Bold)
                        tvwLayouts.Nodes.Find("DATAFRAME" & k, True)(0).ImageIndex = 13
                    End If
                End If
            Next k
		ElseIf m_sActiveType = "SectionTemplate" Then
			' For section templates, only nodes with image indexes 6, 7 and 8 that belong to the
			' same book as the active key's section are copied. Other values of 8 or less are
			' skipped.
			For i = 1 To aLayoutDictionary.Count
                aTempNode = aLayoutDictionary.Item(i)
                If aTempNode.ImageIndex <= 8 Then
                    If aTempNode.ImageIndex = 6 Then
                        If aTempNode.Name = m_pBookLayoutManager.ParentBookKey(m_pBookLayoutManager.ParentSectionKey(m_sActiveKey)) Then
                            tvwLayouts.Nodes.Add(aTempNode.Name, aTempNode.Text, aTempNode.ImageIndex)
                            tvwLayouts.Nodes.Find(aTempNode.Name, True)(0).ForeColor = ColorTranslator.FromOle(&H80000011)
                        End If
                    ElseIf aTempNode.ImageIndex = 7 Then
                        If m_pBookLayoutManager.ParentBookKey(aTempNode.Name) = m_pBookLayoutManager.ParentBookKey(m_pBookLayoutManager.ParentSectionKey(m_sActiveKey)) Then
                            ' Children are attached by looking up their parent's key in
                            ' tvwLayouts, so the collection must list each parent before its
                            ' children.
                            tvwLayouts.Nodes.Find(aTempNode.Parent.Name, True)(0).Nodes.Add(aTempNode.Name, aTempNode.Text, aTempNode.ImageIndex)
                            tvwLayouts.Nodes.Find(aTempNode.Name, True)(0).ForeColor = ColorTranslator.FromOle(&H80000011)
                        End If
                    ElseIf aTempNode.ImageIndex = 8 Then
                        If m_pBookLayoutManager.ParentBookKey(m_pBookLayoutManager.ParentSectionKey(aTempNode.Name)) = m_pBookLayoutManager.ParentBookKey(m_pBookLayoutManager.ParentSectionKey(m_sActiveKey)) Then
                            tvwLayouts.Nodes.Find(aTempNode.Parent.Name, True)(0).Nodes.Add(aTempNode.Name, aTempNode.Text, aTempNode.ImageIndex)
                            tvwLayouts.Nodes.Find(aTempNode.Name, True)(0).ForeColor = ColorTranslator.FromOle(&H80000011)
                            If aTempNode.Name = m_sActiveKey Then
                                tvwLayouts.Nodes.Find(aTempNode.Name, True)(0).NodeFont = New Font(tvwLayouts.Font, FontStyle.Bold)
                            End If
                            ' The page's layout has to be activated so that
                            ' m_application.Document.Maps lists that page's data frames. This
                            ' switches the manager's active layout away from m_sActiveKey.
                            If aTempNode.Name <> m_pTOCLayoutsManager.ActiveKey Then
                                m_pTOCLayoutsManager.SetCurrent(aTempNode.Name)
                                m_pTOCLayoutsManager.Activate()
                            End If
                            pMxDoc = m_application.Document
                            pMaps = pMxDoc.Maps
                            For k = 0 To pMaps.Count - 1
                                pDataFrame = pMaps.Item(k)
                                If pDataFrame.LayerCount > 0 Then
                                    ' Data frame keys join the page key, "DATAFRAME" and the
                                    ' index, so frames on different pages get distinct keys.
                                    tvwLayouts.Nodes.Find(aTempNode.Name, True)(0).Nodes.Add(aTempNode.Name & "DATAFRAME" & k, pDataFrame.Name, 12)
                                    ' Only the active page's focus frame gets ImageIndex 13, so at
                                    ' most the active page contributes a MAP_KEY when saved.
                                    If aTempNode.Name = m_sActiveKey Then
                                        If pDataFrame.Name = pMxDoc.FocusMap.Name Then
                                            tvwLayouts.Nodes.Find(aTempNode.Name & "DATAFRAME" & k, True)(0).NodeFont = New Font(tvwLayouts.Font, FontStyle.Bold)
                                            tvwLayouts.Nodes.Find(aTempNode.Name & "DATAFRAME" & k, True)(0).ImageIndex = 13
                                        End If
                                    End If
                                End If
                            Next k
                        End If
                    End If
                End If
            Next i

			' Switches back to the layout that was active before, after the loop may have
			' activated other pages.
			If m_pTOCLayoutsManager.ActiveKey <> m_sActiveKey Then
				m_pTOCLayoutsManager.SetCurrent(m_sActiveKey)
				m_pTOCLayoutsManager.Activate()
			End If

		End If

		' Expands up to six levels of nesting, from book down to the children of data frames.
		For Each aBookNode In tvwLayouts.Nodes
			aBookNode.Expand()
			For Each aSectionNode In aBookNode.Nodes
				aSectionNode.Expand()
				For Each aPageNode In aSectionNode.Nodes
					aPageNode.Expand()
					For Each aLayoutNode In aPageNode.Nodes
						aLayoutNode.Expand()
						For Each aDataFrameNode In aLayoutNode.Nodes
							aDataFrameNode.Expand()
							For Each aChildNode In aDataFrameNode.Nodes
								aChildNode.Expand()
							Next aChildNode
						Next aDataFrameNode
					Next aLayoutNode
				Next aPageNode
			Next aSectionNode
		Next aBookNode

	End Sub
End Class

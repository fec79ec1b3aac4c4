' Manages the wizard's grid list, a DataGridView whose row order sets the page order of the map
' series, through handlers for clearing, deleting, reordering and previewing rows. Each row add,
' row removal and selection change refreshes the count label and the OK button, and the number of
' selected rows decides which edit buttons are enabled. The four reorder handlers share one
' pattern: they collect the selected row indexes, sort them, and move each row by copying its
' seven cell values into a new row at the target index and removing the original. Afterwards they
' set the current cell and reselect the moved rows. Double-clicking draws the selected grids on
' the ArcMap display, and Select On Map makes a map command the current tool.
Imports ESRI.ArcGIS
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.ADF.BaseClasses
Imports ESRI.ArcGIS.ADF.CATIDs
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Display
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.DataSourcesGDB

Partial Public Class GridWizardWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for confirmation and clears every row; the RowsRemoved handler then resets the count
    ''' label and disables OK and Save Settings once the list is empty.
    ''' </summary>
    Private Sub ButtonClearGridList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClearGridList.Click
        Dim ClearResult As MsgBoxResult = MsgBox("Clear entire grid list?", MsgBoxStyle.YesNo, "Clear List")
        If ClearResult = MsgBoxResult.Yes Then
            DataGridViewGridList.Rows.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Removes each selected row after confirmation, stepping a progress bar whose maximum is the
    ''' selected count so it fills as the last row goes; each removal raises RowsRemoved, which
    ''' refreshes the count label. The note label gets its standing text back afterwards.
    ''' </summary>
    Private Sub ButtonDeleteSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteSelected.Click
        Dim DeleteResult As MsgBoxResult = MsgBox("Delete selected grids?", MsgBoxStyle.YesNo, "Delete Selected")
        If DeleteResult = MsgBoxResult.Yes Then
            lblNote.Text = "Processing.."
            ' Update forces the label to repaint now, since the removal loop runs on the UI thread
            ' without yielding.
            lblNote.Update()
            ProgressBarGridWizard.Minimum = 0
            ProgressBarGridWizard.Maximum = DataGridViewGridList.SelectedRows.Count
            ProgressBarGridWizard.Value = 0
            ProgressBarGridWizard.Step = 1
            ProgressBarGridWizard.Visible = True
            For Each s_row In DataGridViewGridList.SelectedRows
                DataGridViewGridList.Rows.Remove(s_row)
                ProgressBarGridWizard.PerformStep()
            Next
            ProgressBarGridWizard.Visible = False
            lblNote.Text = "Note: Order of the grids in the list is the order of the pages in the map series."
        End If
    End Sub
    ''' <summary>
    ''' Outlines each selected grid on the map display so the user can see where it lies. Cells 1 to
    ''' 4 and 6 feed the rectangle builder; cell 5 is not used here.
    ''' </summary>
    Private Sub DataGridViewGridList_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridViewGridList.MouseDoubleClick
        Dim pMxDoc As IMxDocument = TryCast(m_application.Document, IMxDocument)
        Dim pActiveView As IActiveView = pMxDoc.ActiveView
        Dim pDisplay As IScreenDisplay = pActiveView.ScreenDisplay
        If chkAutoMinize.Checked Then Me.WindowState = FormWindowState.Minimized
        ' The foreground refresh and DoEvents let pending redraws finish first, including the one
        ' after minimizing, so the outlines drawn next are not painted over at once.
        pActiveView.PartialRefresh(esriViewDrawPhase.esriViewForeground, Nothing, Nothing)
        System.Windows.Forms.Application.DoEvents()
        ' Drawing straight to the window's device context with no screen cache makes the outlines
        ' temporary; the next redraw of the view removes them.
        pDisplay.StartDrawing(pDisplay.hDC, ESRI.ArcGIS.Display.esriScreenCache.esriNoScreenCache)
        pDisplay.SetSymbol(SimpleRGBOutlineSymbol(0, 255, 255, 2))
        For Each s_row As DataGridViewRow In DataGridViewGridList.SelectedRows
            Dim pGeoFeature As IGeometry = CreateRectFromOriginAndSize(s_row.Cells(1).Value, _
                                                                       s_row.Cells(2).Value, _
                                                                       s_row.Cells(3).Value, _
                                                                       s_row.Cells(4).Value, _
                                                                       s_row.Cells(6).Value)
            ' Grid coordinates are in map units, but in layout view the display works in page
            ' units, so the rectangle's envelope is converted and turned back into a polygon
            ' before drawing.
            If TypeOf pMxDoc.ActiveView Is IPageLayout Then
                Dim pEnvelope As IEnvelope = TransformRectFromMapToPageUnits(pGeoFeature.Envelope, pMxDoc)
                pGeoFeature = Env2Polygon(pEnvelope)
            End If
            pDisplay.DrawPolygon(pGeoFeature)
        Next
        pDisplay.FinishDrawing()
    End Sub
    ''' <summary>
    ''' Keeps the count label and the OK and Save Settings buttons in step with the row count, so an
    ''' empty list cannot be accepted or saved. RowsRemoved below applies the same rule after
    ''' deletions.
    ''' </summary>
    Private Sub DataGridViewGridList_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridViewGridList.RowsAdded
        If DataGridViewGridList.Rows.Count = 0 Then
            lblGridCount.Text = "- Use grid tools to add to list"
            OK_Button.Enabled = False
            ButtonSaveSettings.Enabled = False
        Else
            lblGridCount.Text = "(" & CStr(DataGridViewGridList.SelectedRows.Count) & _
                             " of " & CStr(DataGridViewGridList.Rows.Count) & _
                             " grids selected) - Use grid tools to add to list"
            OK_Button.Enabled = True
            ButtonSaveSettings.Enabled = True
        End If
    End Sub
    Private Sub DataGridViewGridList_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DataGridViewGridList.RowsRemoved
        If DataGridViewGridList.Rows.Count = 0 Then
            lblGridCount.Text = "- Use grid tools to add to list"
            OK_Button.Enabled = False
            ButtonSaveSettings.Enabled = False
        Else
            lblGridCount.Text = "(" & CStr(DataGridViewGridList.SelectedRows.Count) & _
                             " of " & CStr(DataGridViewGridList.Rows.Count) & _
                             " grids selected) - Use grid tools to add to list"
            OK_Button.Enabled = True
            ButtonSaveSettings.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Enables edit buttons by selection size: none when nothing is selected, split and edit only
    ''' for exactly one row, merge only for two or more; the rest work for one or more. This part is
    ''' skipped while m_bInitializing is set.
    ''' </summary>
    Private Sub DataGridViewGridList_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridViewGridList.SelectionChanged
        If Not m_bInitializing Then
            If DataGridViewGridList.SelectedRows.Count = 0 Then
                ButtonMergeSelected.Enabled = False
                ButtonSplitSelected.Enabled = False
                ButtonDeleteSelected.Enabled = False
                ButtonEditSelected.Enabled = False
                ButtonMoveSelected.Enabled = False
                ButtonPreviewSelected.Enabled = False
                ButtonToTop.Enabled = False
                ButtonToBottom.Enabled = False
                ButtonUpOne.Enabled = False
                ButtonDownOne.Enabled = False
            Else
                If DataGridViewGridList.SelectedRows.Count = 1 Then
                    ButtonMergeSelected.Enabled = False
                    ButtonSplitSelected.Enabled = True
                    ButtonDeleteSelected.Enabled = True
                    ButtonEditSelected.Enabled = True
                    ButtonMoveSelected.Enabled = True
                    ButtonPreviewSelected.Enabled = True
                    ButtonToTop.Enabled = True
                    ButtonToBottom.Enabled = True
                    ButtonUpOne.Enabled = True
                    ButtonDownOne.Enabled = True
                Else
                    If DataGridViewGridList.SelectedRows.Count > 1 Then
                        ButtonMergeSelected.Enabled = True
                        ButtonSplitSelected.Enabled = False
                        ButtonDeleteSelected.Enabled = True
                        ButtonEditSelected.Enabled = False
                        ButtonMoveSelected.Enabled = True
                        ButtonPreviewSelected.Enabled = True
                        ButtonToTop.Enabled = True
                        ButtonToBottom.Enabled = True
                        ButtonUpOne.Enabled = True
                        ButtonDownOne.Enabled = True
                    End If
                End If
            End If
        End If

        ' The count label and OK button are refreshed even while m_bInitializing is set; Save
        ' Settings is left as the row handlers set it.
        If DataGridViewGridList.Rows.Count = 0 Then
            lblGridCount.Text = "- Use grid tools to add to list"
            OK_Button.Enabled = False
        Else
            lblGridCount.Text = "(" & CStr(DataGridViewGridList.SelectedRows.Count) & _
                             " of " & CStr(DataGridViewGridList.Rows.Count) & _
                             " grids selected) - Use grid tools to add to list"
            OK_Button.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Makes the command with this GUID the current tool if it is found on a command bar, then
    ''' shows the button in the popup style and records the tool name in m_ActiveMouseTool.
    ''' </summary>
    Private Sub ButtonSelectOnMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelectOnMap.Click
        Dim pCmdItm As ICommandItem

        Dim pUID As IUID = New UIDClass
        pUID.Value = "{F062E438-594D-4884-9493-6F9BC48540EE}"

        'Find the command on a toolbar
        pCmdItm = m_application.Document.CommandBars.Find(pUID, False, False)

        If Not pCmdItm Is Nothing Then
            m_application.CurrentTool = pCmdItm
        End If

        If chkAutoMinize.Checked Then
            Me.WindowState = FormWindowState.Minimized
            System.Windows.Forms.Application.DoEvents()
        End If
        ButtonSelectOnMap.FlatStyle = FlatStyle.Popup
        m_ActiveMouseTool = "Select On Map"
    End Sub
    ''' <summary>
    ''' Moves every selected row to the top, keeping their relative order. Indexes are sorted
    ''' ascending and the k-th one is reinserted at k-1; each move touches only rows at or above the
    ''' next selected index, so the remaining indexes stay valid. Example with six rows and rows 2
    ''' and 5 selected: row 2 goes to 0, then row 5 goes to 1, giving 2,5,0,1,3,4.
    ''' </summary>
    Private Sub ButtonToTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonToTop.Click
        Dim pRowIndex As Object
        Dim pNumSelected As Object = DataGridViewGridList.SelectedRows.Count
        Dim pSelectedGridsIndex As New Generic.List(Of Int32)
        For Each s_row As DataGridViewRow In DataGridViewGridList.SelectedRows 'fill a temporary array with the indexes of all selected rows
            pRowIndex = s_row.Index
            pSelectedGridsIndex.Add(pRowIndex)
        Next
        pSelectedGridsIndex.Sort()
        For pSelectedRow = 1 To pNumSelected
            pRowIndex = pSelectedGridsIndex.Item(pSelectedRow - 1)
            If pRowIndex = 0 Then
                Continue For 'skip over 0th element
            End If
            Dim row As DataGridViewRow = DataGridViewGridList.Rows.Item(CInt(pRowIndex))
            ' A row is moved by copying its seven cell values into a new row and removing the
            ' original, so the grid must have at least seven columns.
            Dim values() As Object = New Object() _
                {row.Cells(0).Value, _
                row.Cells(1).Value, _
                row.Cells(2).Value, _
                row.Cells(3).Value, _
                row.Cells(4).Value, _
                row.Cells(5).Value, _
                row.Cells(6).Value}
            DataGridViewGridList.Rows.Remove(row)
            DataGridViewGridList.Rows.Insert(pSelectedRow - 1, values)
        Next
        ' Setting the current cell can clear the selection, so the moved rows, now at indexes 0 to
        ' n-1, are reselected afterwards.
        DataGridViewGridList.CurrentCell = DataGridViewGridList(0, 0)
        For i = 0 To pNumSelected - 1
            DataGridViewGridList.Rows(i).Selected = True
        Next
    End Sub
    ''' <summary>
    ''' Moves each selected row up one place. With indexes sorted ascending, a row whose index
    ''' equals its rank k-1 belongs to a block already at the top and cannot rise, so it stays. For
    ''' other rows the copy is inserted one place higher before the original is removed, which
    ''' leaves the indexes of later rows unchanged. Example: rows 0, 1 and 4 selected; 0 and 1 stay,
    ''' 4 moves to 3.
    ''' </summary>
    Private Sub ButtonUpOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUpOne.Click
        Dim pRowIndex As Object
        Dim pSelectedGridsIndex As New Generic.List(Of Int32)
        Dim CurrentRowIndex As Object = DataGridViewGridList.CurrentRow.Index
        Dim pNumSelected As Object = DataGridViewGridList.SelectedRows.Count
        For Each s_row As DataGridViewRow In DataGridViewGridList.SelectedRows 'fill a temporary array with the indexes of all selected rows
            pRowIndex = s_row.Index
            pSelectedGridsIndex.Add(pRowIndex)
        Next
        pSelectedGridsIndex.Sort()
        For pSelectedRow = 1 To pNumSelected
            pRowIndex = pSelectedGridsIndex.Item(pSelectedRow - 1)
            If pRowIndex = pSelectedRow - 1 Then
                Continue For 'skip over 0th element and the selected rows directly below it
            End If
            Dim row As DataGridViewRow = DataGridViewGridList.Rows.Item(CInt(pRowIndex))
            Dim values() As Object = New Object() _
                {row.Cells(0).Value, _
                row.Cells(1).Value, _
                row.Cells(2).Value, _
                row.Cells(3).Value, _
                row.Cells(4).Value, _
                row.Cells(5).Value, _
                row.Cells(6).Value}
            DataGridViewGridList.Rows.Insert(pRowIndex - 1, values)
            DataGridViewGridList.Rows.Remove(row)
        Next
        ' The current cell follows the move up one row, stopping at row 0.
        If CurrentRowIndex > 0 Then
            DataGridViewGridList.CurrentCell = DataGridViewGridList(0, CurrentRowIndex - 1)
        Else
            DataGridViewGridList.CurrentCell = DataGridViewGridList(0, 0)
        End If
        For pSelectedRow = 1 To pNumSelected
            pRowIndex = pSelectedGridsIndex.Item(pSelectedRow - 1)
            ' Each moved row now sits at its old index minus one. The rows at the top were not
            ' moved and are reselected where they are.
            If pRowIndex > pSelectedRow - 1 Then
                DataGridViewGridList.Rows.Item(pRowIndex - 1).Selected = True
            ElseIf pRowIndex = pSelectedRow - 1 Then
                DataGridViewGridList.Rows.Item(pRowIndex).Selected = True
            End If
        Next
    End Sub
    ''' <summary>
    ''' Moves each selected row down one place. Removing row i and inserting at i+1 puts it after
    ''' its old neighbour below. Example: six rows, rows 3 and 5 selected; 5 is already last and
    ''' stays, 3 is checked against 6-2=4 and moves to 4.
    ''' </summary>
    Private Sub ButtonDownOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDownOne.Click
        Dim pRowIndex As Object
        Dim pSelectedGridsIndex As New Generic.List(Of Int32)
        Dim CurrentRowIndex As Object = DataGridViewGridList.CurrentRow.Index
        Dim pNumSelected As Object = DataGridViewGridList.SelectedRows.Count
        For Each s_row As DataGridViewRow In DataGridViewGridList.SelectedRows 'fill a temporary array with the indexes of all selected rows
            pRowIndex = s_row.Index
            pSelectedGridsIndex.Add(pRowIndex)
        Next
        pSelectedGridsIndex.Sort()
        For pSelectedRow = 1 To pNumSelected
            ' Indexing with pNumSelected - pSelectedRow walks the sorted list backwards, largest
            ' index first, so a lower row moves out of the way before the one above it is shifted.
            pRowIndex = pSelectedGridsIndex.Item(pNumSelected - pSelectedRow)
            ' The last row, and selected rows directly above it, cannot go lower and are left in
            ' place.
            If pRowIndex < DataGridViewGridList.RowCount - pSelectedRow Then
                Dim row As DataGridViewRow = DataGridViewGridList.Rows.Item(CInt(pRowIndex))
                Dim values() As Object = New Object() _
                    {row.Cells(0).Value, _
                    row.Cells(1).Value, _
                    row.Cells(2).Value, _
                    row.Cells(3).Value, _
                    row.Cells(4).Value, _
                    row.Cells(5).Value, _
                    row.Cells(6).Value}
                DataGridViewGridList.Rows.Remove(row)
                DataGridViewGridList.Rows.Insert(pRowIndex + 1, values)
            End If
        Next
        ' The current cell moves down one row but not past the last.
        If CurrentRowIndex < DataGridViewGridList.RowCount - 1 Then
            DataGridViewGridList.CurrentCell = DataGridViewGridList(0, CurrentRowIndex + 1)
        Else
            DataGridViewGridList.CurrentCell = DataGridViewGridList(0, DataGridViewGridList.RowCount - 1)
        End If
        For pSelectedRow = 1 To pNumSelected
            pRowIndex = pSelectedGridsIndex.Item(pSelectedRow - 1)
            ' This follows the same rule as the move: index i becomes i+1, and the rows at the
            ' bottom stay.
            If pRowIndex < DataGridViewGridList.RowCount - 1 - (pNumSelected - pSelectedRow) Then
                DataGridViewGridList.Rows.Item(pRowIndex + 1).Selected = True
            ElseIf pRowIndex = DataGridViewGridList.RowCount - 1 - (pNumSelected - pSelectedRow) Then
                DataGridViewGridList.Rows.Item(pRowIndex).Selected = True
            End If
        Next
    End Sub
    ''' <summary>
    ''' Moves every selected row to the bottom in its original relative order. Indexes are taken
    ''' from largest down; after each removal the k-th row is inserted at RowCount-(k-1), so the
    ''' first goes to the end and each later one lands just above those already moved. Example: six
    ''' rows with 1 and 3 selected give 0,2,4,5,1,3. Only a row already last is skipped; others in a
    ''' bottom block are reinserted at their own place.
    ''' </summary>
    Private Sub ButtonToBottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonToBottom.Click
        Dim pRowIndex As Object
        Dim pNumSelected As Object = DataGridViewGridList.SelectedRows.Count
        Dim pSelectedGridsIndex As New Generic.List(Of Int32)
        For Each s_row As DataGridViewRow In DataGridViewGridList.SelectedRows 'fill a temporary array with the indexes of all selected rows
            pRowIndex = s_row.Index
            pSelectedGridsIndex.Add(pRowIndex)
        Next
        pSelectedGridsIndex.Sort()
        For pSelectedRow = 1 To pNumSelected
            pRowIndex = pSelectedGridsIndex.Item(pNumSelected - pSelectedRow)
            If pRowIndex = DataGridViewGridList.RowCount - 1 Then
                Continue For 'skip over last element
            End If
            Dim row As DataGridViewRow = DataGridViewGridList.Rows.Item(CInt(pRowIndex))
            Dim values() As Object = New Object() _
                {row.Cells(0).Value, _
                row.Cells(1).Value, _
                row.Cells(2).Value, _
                row.Cells(3).Value, _
                row.Cells(4).Value, _
                row.Cells(5).Value, _
                row.Cells(6).Value}
            DataGridViewGridList.Rows.Remove(row)
            DataGridViewGridList.Rows.Insert(DataGridViewGridList.RowCount - (pSelectedRow - 1), values)
        Next
        ' The moved rows now fill the last n positions, so those are reselected after the current
        ' cell is set to the last row.
        DataGridViewGridList.CurrentCell = DataGridViewGridList(0, DataGridViewGridList.RowCount - 1)
        For i = 1 To pNumSelected
            DataGridViewGridList.Rows(DataGridViewGridList.RowCount - i).Selected = True
        Next
    End Sub
End Class

' Splits the grid cell selected in the wizard's grid list into a block of smaller cells of equal
' size. It can either draw a red outline preview on the map display or insert the new cells as
' rows into the list. Both paths read the selected row's origin, width and height from cells 1 to
' 4, divide the size by the row and column counts from the text boxes, and round the result. The
' add path also orders the new cells by the chosen walking direction and starting corner, names
' them through CalculateGridCellName, and places them at the chosen list position before
' optionally removing the source row.
Imports System.Math
Imports System.Reflection.MethodInfo
Imports System.Windows.Forms
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.Display
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.Geometry
Imports FENDEVEX = ZalnoTix.General_Functions
Imports ZalnoTix.General_Functions
Partial Public Class GridWizardWindow
    Inherits System.Windows.Forms.Form

#Region " Split Map By Grid Selected Grid "

    ''' <summary>
    ''' Returns without drawing when ValidNumericEntries reports false; otherwise it relies on a row
    ''' being selected in DataGridViewGridList.
    ''' </summary>
    Private Sub ButtonSplitPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSplitPreview.Click
        'Draws a bounding box preview of all of the grids to be added using the current settings
        If Not ValidNumericEntries() Then
            Exit Sub
        End If

        ' Minimizing the wizard and pumping messages with DoEvents lets the map repaint without
        ' the form over it before the outlines are drawn on top.
        If chkSplitAutoMin.Checked = True Then
            WindowState = FormWindowState.Minimized
            System.Windows.Forms.Application.DoEvents()
        End If

        Dim pMxDoc As IMxDocument = TryCast(m_application.Document, IMxDocument)
        Dim pActiveView As IActiveView = pMxDoc.ActiveView
        Dim pScreenDisp As IScreenDisplay = pActiveView.ScreenDisplay

        Dim x1, x2, y1, y2, dWidth, dHeight As Double
        Dim iRow, iColumn As Object
        Dim RowCount As Integer = CInt(txtSplitRows.Text)
        Dim ColumnCount As Integer = CInt(txtSplitColumns.Text)
        Dim rowOriginal As DataGridViewRow
        ' Cells 0 to 4 of a grid list row hold the name, origin X, origin Y, width and height; the
        ' rows this file adds also fill cells 5 and 6 with scale and rotation.
        rowOriginal = DataGridViewGridList.SelectedRows(0)
        x1 = CDbl(rowOriginal.Cells(1).Value)
        y1 = CDbl(rowOriginal.Cells(2).Value)

        ' Each sub-cell is the source size divided evenly, so a width of 1000 split into 4 columns
        ' gives 250.
        dWidth = CDbl(rowOriginal.Cells(3).Value) / ColumnCount
        dHeight = CDbl(rowOriginal.Cells(4).Value) / RowCount
        ' Formatting and assigning the text back to a Double rounds the value. It uses four
        ' decimals when either size is at most 360, otherwise two, so 0.123456 becomes 0.1235,
        ' while 1250.456 paired with 800 becomes 1250.46.
        If dWidth <= 360 Or dHeight <= 360 Then
            dWidth = Format((dWidth), "#,###,##0.0000")
            dHeight = Format((dHeight), "#,###,##0.0000")
        Else
            dWidth = Format((dWidth), "#,###,##0.00")
            dHeight = Format((dHeight), "#,###,##0.00")
        End If

        Dim EnvelopeOrigin As IEnvelope
        ' Draws directly to the screen with no cache, so the outlines are not stored in the map
        ' and disappear on the next refresh. StartDrawing must be paired with the FinishDrawing
        ' call below, so it comes after the reads of the sizes and the selected row, which can fail.
        pScreenDisp.StartDrawing(pScreenDisp.hDC, esriScreenCache.esriNoScreenCache)
        pScreenDisp.SetSymbol(FENDEVEX.SimpleRGBOutlineSymbol(255, 0, 0, 2))
        ' The preview always lays cells out from the lower-left origin, so it shows the same
        ' rectangles as any page order, only drawn in a different sequence.
        For iRow = 1 To RowCount
            For iColumn = 1 To ColumnCount
                ' x1 and y1 are reread from the row on each pass. A cell's offset is its
                ' zero-based column times the width and its zero-based row times the height, so
                ' row 2, column 3 of 250 by 100 cells starts at origin X plus 500 and origin Y
                ' plus 100.
                x1 = CDbl(rowOriginal.Cells(1).Value)
                y1 = CDbl(rowOriginal.Cells(2).Value)

                x2 = CDbl(x1 + (iColumn - 1) * dWidth)
                y2 = CDbl(y1 + (iRow - 1) * dHeight)

                Dim CurrentGridPolygon As IGeometry = CreateRectFromOriginAndSize(x2, y2, dWidth, dHeight, 0)

                ' Rectangles are built in map coordinates; when the layout view is active they are
                ' converted to page units so the outline is drawn in the units that view displays.
                If TypeOf pMxDoc.ActiveView Is IPageLayout Then
                    'transforms the rectangle from the map to the layout if necessary
                    EnvelopeOrigin = TransformRectFromMapToPageUnits(CurrentGridPolygon.Envelope, pMxDoc)
                    CurrentGridPolygon = Env2Polygon(EnvelopeOrigin)
                End If

                pScreenDisp.DrawPolygon(CurrentGridPolygon)

            Next
        Next
        ' Ends the drawing session opened by StartDrawing above.
        pScreenDisp.FinishDrawing()

    End Sub

    ''' <summary>
    ''' Reads the selected grid row and the split settings from the form, then appends or inserts
    ''' one row per sub-cell into DataGridViewGridList, advancing the progress bar for each. It
    ''' keeps a reference to the source row rather than only its index, because the inserts shift
    ''' indexes.
    ''' </summary>
    Private Sub AddSplitGridsToGridList()

        Dim x1, x2, y1, y2, dWidth, dHeight As Double
        Dim iRow, iColumn As Object

        Dim RowCount As Integer = CInt(txtSplitRows.Text)
        Dim ColumnCount As Integer = CInt(txtSplitColumns.Text)
        lblNote.Text = "Processing.."
        lblNote.Update()

        ProgressBarGridWizard.Minimum = 0
        ' One step per new cell, so a 3 by 4 split sets a maximum of 12.
        ProgressBarGridWizard.Maximum = (RowCount * ColumnCount)
        ProgressBarGridWizard.Value = 0
        ProgressBarGridWizard.Step = 1
        ProgressBarGridWizard.Visible = True


        Dim GridFrameRowIndex As Integer
        Dim GridFrameName As String
        Dim rowOriginal As DataGridViewRow
        rowOriginal = DataGridViewGridList.SelectedRows(0)
        ' GridFrameRowIndex is captured before any insert; the later insert positions are offsets
        ' from it.
        GridFrameRowIndex = rowOriginal.Index
        GridFrameName = CStr(rowOriginal.Cells(0).Value)
        dWidth = CDbl(rowOriginal.Cells(3).Value) / ColumnCount
        dHeight = CDbl(rowOriginal.Cells(4).Value) / RowCount
        If dWidth <= 360 Or dHeight <= 360 Then
            dWidth = Format((dWidth), "#,###,##0.0000")
            dHeight = Format((dHeight), "#,###,##0.0000")
        Else
            dWidth = Format((dWidth), "#,###,##0.00")
            dHeight = Format((dHeight), "#,###,##0.00")
        End If
        ' New cells get zero scale and rotation rather than copying them from the source row.
        Dim dScale, dRotation As Double
        dScale = 0
        dRotation = 0

        Dim SplitGridIDBase As Long
        Dim SplitGridCellNameLength As Integer
        Dim SplitGridColIDNameLength As Integer
        ' The base chosen here drives how many characters the row labels need: lettered labels use
        ' base 26, numbered labels use base 10.
        If optSplitRowIDTypeAlpha.Checked = True Then
            SplitGridIDBase = 26
        Else
            SplitGridIDBase = 10
        End If
        ' Passes the highest row number to be labelled and the base. The number is rows + start -
        ' 1, so 4 rows starting at 7 gives 10; the base is 26 for lettered rows, else 10.
        ' SplitGridIDBase is reused for the columns below.
        SplitGridCellNameLength = CalculateGridMinimumCellNameLength((RowCount + (CDbl(txtSplitStartingRowNumber.Text)) - 1), SplitGridIDBase)
        If optSplitColIDTypeAlpha.Checked = True Then
            SplitGridIDBase = 26
        Else
            SplitGridIDBase = 10
        End If
        ' Same as the row length above, but for columns, using the column starting number.
        SplitGridColIDNameLength = CalculateGridMinimumCellNameLength((ColumnCount + (CDbl(txtSplitStartingColumnNumber.Text)) - 1), SplitGridIDBase)
        Dim CurrentPageName As String


        ' Across visits every column of a row before moving to the next row; Up, in the branch
        ' below, visits every row of a column first. If neither option is checked, no rows are
        ' added.
        If OptSplitOrderAcross.Checked = True Then
            For iRow = 1 To RowCount
                For iColumn = 1 To ColumnCount
                    ' The page order picks the starting corner. Upper corners start from the top
                    ' edge, at origin Y plus height, and step down, so row 1 of four 25-high rows
                    ' over Y 0 to 100 gets Y 75. Lower corners start from origin Y and step up.
                    If cmbSplitPageOrder.Text = "Upper Left to Lower Right" Then
                        x1 = CDbl(rowOriginal.Cells(1).Value)
                        y1 = CDbl(rowOriginal.Cells(2).Value + rowOriginal.Cells(4).Value)
                        x2 = CDbl(x1 + ((iColumn - 1) * dWidth))
                        y2 = CDbl(y1 - ((iRow) * dHeight))
                    ElseIf cmbSplitPageOrder.Text = "Upper Right to Lower Left" Then
                        ' Right-hand corners start from the right edge, at origin X plus width,
                        ' and step left by whole cells, so column 1 of four 250-wide cells over X
                        ' 0 to 1000 gets X 750.
                        x1 = CDbl(rowOriginal.Cells(1).Value + rowOriginal.Cells(3).Value)
                        y1 = CDbl(rowOriginal.Cells(2).Value + rowOriginal.Cells(4).Value)
                        x2 = CDbl(x1 - ((iColumn) * dWidth))
                        y2 = CDbl(y1 - ((iRow) * dHeight))
                    ElseIf cmbSplitPageOrder.Text = "Lower Left to Upper Right" Then
                        x1 = CDbl(rowOriginal.Cells(1).Value)
                        y1 = CDbl(rowOriginal.Cells(2).Value)
                        x2 = CDbl(x1 + ((iColumn - 1) * dWidth))
                        y2 = CDbl(y1 + ((iRow - 1) * dHeight))
                    ElseIf cmbSplitPageOrder.Text = "Lower Right to Upper Left" Then
                        x1 = CDbl(rowOriginal.Cells(1).Value + rowOriginal.Cells(3).Value)
                        y1 = CDbl(rowOriginal.Cells(2).Value)
                        x2 = CDbl(x1 - ((iColumn) * dWidth))
                        y2 = CDbl(y1 + ((iRow - 1) * dHeight))
                    End If
                    ' Origins are rounded the same way as the sizes: four decimals when either
                    ' coordinate is at most 360, otherwise two.
                    If x2 <= 360 Or y2 <= 360 Then
                        x2 = Format((x2), "#,###,##0.0000")
                        y2 = Format((y2), "#,###,##0.0000")
                    Else
                        x2 = Format((x2), "#,###,##0.00")
                        y2 = Format((y2), "#,###,##0.00")
                    End If

                    ' The row and column numbers passed are one-based loop positions; the starting
                    ' numbers, label types and the lengths computed above are passed with them to
                    ' build the label.
                    If chkSplitAddPageNames.Checked Then
                        CurrentPageName = CalculateGridCellName(CLng(iRow), CLng(iColumn), SplitGridCellNameLength, SplitGridColIDNameLength,
                                                                CInt(txtSplitStartingRowNumber.Text), CInt(txtSplitStartingColumnNumber.Text),
                                                                optSplitRowIDTypeAlpha.Checked, optSplitColIDTypeAlpha.Checked, "",
                                                                OptSplitGridIdOrderRow.Checked)
                    Else
                        CurrentPageName = ("")
                    End If

                    ' Prefixes the source grid's name and an underscore even when the page name is
                    ' empty, which leaves a name ending in a lone underscore.
                    If chkSplitGridIDAddOriginal.Checked Then
                        CurrentPageName = GridFrameName & "_" & CurrentPageName
                    End If

                    ' Column order matches cells 0 to 6 of the grid list.
                    Dim rowNew() As Object = New Object() {CurrentPageName, x2, y2, dWidth, dHeight, dScale, dRotation}
                    If cmbSplitAddLocation.Text = "Top of Grid List" Then
                        ' Inserting at the cell's position in the walk keeps the new block at the
                        ' top in walking order; with 2 rows of 3 columns, row 2 column 1 goes to
                        ' index 3.
                        DataGridViewGridList.Rows.Insert(((iRow - 1) * ColumnCount) + (iColumn - 1), rowNew)
                    ElseIf cmbSplitAddLocation.Text = "Before Current Grid" Then
                        If DataGridViewGridList.RowCount() = 0 Then
                            DataGridViewGridList.Rows.Add(rowNew)
                        Else
                            ' Inserting at the source row's index plus the walk position puts the
                            ' block ahead of the source row, which each insert pushes down. With
                            ' the source at index 5, the first cell goes to 5 and the next to 6,
                            ' and the source ends at 5 plus the cell count.
                            DataGridViewGridList.Rows.Insert(+GridFrameRowIndex + ((iRow - 1) * ColumnCount) + (iColumn - 1), rowNew)
                        End If
                    ElseIf cmbSplitAddLocation.Text = "After Current Grid" Then
                        If DataGridViewGridList.RowCount() = 0 Then
                            DataGridViewGridList.Rows.Add(rowNew)
                        Else
                            ' The extra 1 places the first new cell right after the source row,
                            ' and each later cell after the one before it.
                            DataGridViewGridList.Rows.Insert(+GridFrameRowIndex + ((iRow - 1) * ColumnCount) + (iColumn - 1) + 1, rowNew)
                        End If
                    Else
                        ' Any other location text appends the cells to the end of the list in
                        ' walking order.
                        DataGridViewGridList.Rows.Add(rowNew)
                    End If
                    ProgressBarGridWizard.PerformStep()

                Next
            Next
        ElseIf OptSplitOrderUp.Checked = True Then
            ' Uses the same corner and naming logic as the Across branch, but the insert offsets
            ' count whole columns of RowCount cells, so with 3 rows per column, column 2 row 1
            ' goes to offset 3.
            For iColumn = 1 To ColumnCount
                For iRow = 1 To RowCount
                    If cmbSplitPageOrder.Text = "Upper Left to Lower Right" Then
                        x1 = CDbl(rowOriginal.Cells(1).Value)
                        y1 = CDbl(rowOriginal.Cells(2).Value + rowOriginal.Cells(4).Value)
                        x2 = CDbl(x1 + ((iColumn - 1) * dWidth))
                        y2 = CDbl(y1 - ((iRow) * dHeight))
                    ElseIf cmbSplitPageOrder.Text = "Upper Right to Lower Left" Then
                        x1 = CDbl(rowOriginal.Cells(1).Value + rowOriginal.Cells(3).Value)
                        y1 = CDbl(rowOriginal.Cells(2).Value + rowOriginal.Cells(4).Value)
                        x2 = CDbl(x1 - ((iColumn) * dWidth))
                        y2 = CDbl(y1 - ((iRow) * dHeight))
                    ElseIf cmbSplitPageOrder.Text = "Lower Left to Upper Right" Then
                        x1 = CDbl(rowOriginal.Cells(1).Value)
                        y1 = CDbl(rowOriginal.Cells(2).Value)
                        x2 = CDbl(x1 + ((iColumn - 1) * dWidth))
                        y2 = CDbl(y1 + ((iRow - 1) * dHeight))
                    ElseIf cmbSplitPageOrder.Text = "Lower Right to Upper Left" Then
                        x1 = CDbl(rowOriginal.Cells(1).Value + rowOriginal.Cells(3).Value)
                        y1 = CDbl(rowOriginal.Cells(2).Value)
                        x2 = CDbl(x1 - ((iColumn) * dWidth))
                        y2 = CDbl(y1 + ((iRow - 1) * dHeight))
                    End If
                    If x2 <= 360 Or y2 <= 360 Then
                        x2 = Format((x2), "#,###,##0.0000")
                        y2 = Format((y2), "#,###,##0.0000")
                    Else
                        x2 = Format((x2), "#,###,##0.00")
                        y2 = Format((y2), "#,###,##0.00")
                    End If

                    If chkSplitAddPageNames.Checked Then
                        CurrentPageName = CalculateGridCellName(CLng(iRow), CLng(iColumn), SplitGridCellNameLength, SplitGridColIDNameLength,
                                                                CInt(txtSplitStartingRowNumber.Text), CInt(txtSplitStartingColumnNumber.Text),
                                                                optSplitRowIDTypeAlpha.Checked, optSplitColIDTypeAlpha.Checked, "",
                                                                OptSplitGridIdOrderRow.Checked)
                    Else
                        CurrentPageName = ("")
                    End If

                    If chkSplitGridIDAddOriginal.Checked Then
                        CurrentPageName = GridFrameName & "_" & CurrentPageName
                    End If

                    Dim rowNew() As Object = New Object() {CurrentPageName, x2, y2, dWidth, dHeight, dScale, dRotation}
                    If cmbSplitAddLocation.Text = "Top of Grid List" Then
                        DataGridViewGridList.Rows.Insert(((iColumn - 1) * RowCount) + (iRow - 1), rowNew)
                    ElseIf cmbSplitAddLocation.Text = "Before Current Grid" Then
                        If DataGridViewGridList.RowCount() = 0 Then
                            DataGridViewGridList.Rows.Add(rowNew)
                        Else
                            DataGridViewGridList.Rows.Insert(+GridFrameRowIndex + ((iColumn - 1) * RowCount) + (iRow - 1), rowNew)
                        End If
                    ElseIf cmbSplitAddLocation.Text = "After Current Grid" Then
                        If DataGridViewGridList.RowCount() = 0 Then
                            DataGridViewGridList.Rows.Add(rowNew)
                        Else
                            DataGridViewGridList.Rows.Insert(+GridFrameRowIndex + ((iColumn - 1) * RowCount) + (iRow - 1) + 1, rowNew)
                        End If
                    Else
                        DataGridViewGridList.Rows.Add(rowNew)
                    End If
                    ProgressBarGridWizard.PerformStep()
                Next
            Next
        End If

        ' Removes by row reference, which still points to the source row after the inserts have
        ' moved its index.
        If chkSplitRemoveOriginal.Checked = True Then
            'remove the row from the grid list
            DataGridViewGridList.Rows.Remove(rowOriginal)
        End If

        ' Hides the progress bar and restores the note explaining that list order is page order.
        ProgressBarGridWizard.Visible = False
        lblNote.Text = "Note: Order of the grids in the list is the order of the pages in the map series."
    End Sub


#End Region



End Class

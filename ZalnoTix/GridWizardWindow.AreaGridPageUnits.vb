' Builds the list of map-series grids for the wizard form. The area-grid code converts a page-unit
' cell size and scale into map units, tiles the start/end coordinate rectangle in the chosen
' corner and row-or-column order, and appends one row per cell to DataGridViewGridList. The manual
' tool opens its panel, adds one user-typed grid at a chosen list position, and can start an
' extent-drawing tool or preview the rectangle on the display. The edit tool loads the selected
' grid into its fields. The m_bInitializing flag is held True while code fills controls, so
' TextChanged handlers that check it ignore those fills. Every grid row written or read here has
' seven values: name, origin X, origin Y, width, height, scale and rotation.
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.DataSourcesGDB
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.CatalogUI
Imports ESRI.ArcGIS.Catalog
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.ADF.CATIDs
Imports System.Runtime.InteropServices
Imports ESRI.ArcGIS.Display
Imports ESRI.ArcGIS.esriSystem
Imports stdole


Partial Public Class GridWizardWindow
    Inherits System.Windows.Forms.Form

#Region "Area Grid Tool"
    ''' <summary>
    ''' Works out the cell size in map units, then the row and column counts, and then loops over
    ''' every cell to add rows. Example: a page width of 8, a ratio of 1 and a scale of 24000 give a
    ''' width of 192000. A start X of 0 and an end X of 500000 then give Ceiling(2.604) = 3 columns.
    ''' Any control text that is not numeric makes CDbl or CInt throw before any rows are added.
    ''' </summary>
    Private Sub AddAGPageUnitGridsToGridList()
        ' This function adds area grids to the DataGridViewGridList using Page units
        ' as the size and shape of the area grids

        Dim dPageXOrigin As Double
        Dim dPageYOrigin As Double
        Dim sPageName As String
        Dim dXOrig As Double
        Dim dYOrig As Double
        Dim dBrgRot As Double
        Dim dScale As Double
        Dim vRow As Object
        Dim vCol As Object
        Dim sCellSeperator As String
        Dim dPageWidthRatio As Double
        Dim dMapWidth As Double
        Dim dMapHeight As Double

        ' The page-unit width and height are divided by this ratio and multiplied by the scale.
        ' Both dimensions use the same ratio.
        dPageWidthRatio = CalculatePageToMapRatio() ' Size of Page relative to Map

        ' Calculate Area Grid Sizes
        dMapWidth = CDbl(txtAGPageUnitsWidth.Text) / dPageWidthRatio * CDbl(txtAGPageUnitsScale.Text)
        dMapHeight = CDbl(txtAGPageUnitsHeight.Text) / dPageWidthRatio * CDbl(txtAGPageUnitsScale.Text)

        ' Determine number of rows and columns
        Dim iTotalRows As Integer = CInt(Math.Ceiling((CDbl(txtAGEndCoordY.Text) - CDbl(txtAGStartCoordY.Text)) / dMapHeight))
        Dim iTotalColumns As Integer = CInt(Math.Ceiling((CDbl(txtAGEndCoordX.Text) - CDbl(txtAGStartCoordX.Text)) / dMapWidth))

        lblNote.Text = "Processing.."
        lblNote.Update()

        ProgressBarGridWizard.Minimum = 0
        ' There is one step per candidate cell, including cells later dropped by the empty-cell
        ' filter, so the bar always ends full.
        ProgressBarGridWizard.Maximum = (iTotalRows * iTotalColumns)
        ProgressBarGridWizard.Value = 0
        ProgressBarGridWizard.Step = 1
        ProgressBarGridWizard.Visible = True

        dScale = CDbl(txtAGPageUnitsScale.Text) ' This is a scale of 1:dScale

        ' Round everything off to the hundreths of an inch or thens of an mapunit.
        If dMapWidth <= 360 Or dMapHeight <= 360 Then
            dMapWidth = Format(dMapWidth, "#,###,##0.0000")
            dMapHeight = Format(dMapHeight, "#,###,##0.0000")
        Else
            dMapWidth = Format(dMapWidth, "#,###,##0.00")
            dMapHeight = Format(dMapHeight, "#,###,##0.00")
        End If
        ' The scale is rounded to two decimals and stored unchanged in every row this method adds.
        dScale = Format(dScale, "#,###,##0.00")

        ' Area grids are never rotated, so each row gets a rotation of zero.
        dBrgRot = 0

        ' get row and column names
        Dim iRowMin As Integer
        Dim lIDType As Long

        ' 26 or 10 is the base given to CalculateGridMinimumCellNameLength, for alphabetic or
        ' numeric row labels.
        If optAGRowIDTypeAlpha.Checked Then
            lIDType = 26
        Else
            lIDType = 10
        End If
        ' The highest row label is the row count plus the starting number minus one. For example,
        ' 3 rows starting at 5 reach label 7. The length returned is passed to
        ' CalculateGridCellName for every cell.
        iRowMin = General_Functions.CalculateGridMinimumCellNameLength(iTotalRows + CDbl(txtAGStartingRowNumber.Text) - 1, lIDType)

        Dim iColumnMin As Integer
        If optAGColIDTypeAlpha.Checked Then
            lIDType = 26
        Else
            lIDType = 10
        End If
        ' Same calculation for columns, using the column ID type and the starting column number.
        iColumnMin = General_Functions.CalculateGridMinimumCellNameLength(iTotalColumns + CDbl(txtAGStartingColumnNumber.Text) - 1, lIDType)

        ' get Cell Seperator String
        sCellSeperator = txtAGRowColumnSeperator.Text

        ' Create grids covering the print area

        If optAGPageOrderAcross.Checked Then

            ' In across order, rows form the outer loop, so each row of cells is filled before
            ' moving to the next row. The list order becomes the page order. If the combo text
            ' matches none of the four corner strings, the origins keep their previous values
            ' (zero for the first cell).
            For vRow = 1 To iTotalRows
                For vCol = 1 To iTotalColumns

                    ' determine the x,y coord of upper-left corner of extent
                    If cmbAGPageOrder.Text = "Upper Left to Lower Right" Then
                        ' Each branch anchors at one corner of the extent and gives the cell's
                        ' minimum X and Y. Branches that start at the top subtract vRow * height,
                        ' and branches that start at the right subtract vCol * width. Example for
                        ' Upper Left: end Y 600000 and height 150000 give row 1, column 2 at X
                        ' 192000 and Y 450000.
                        dPageXOrigin = CDbl(txtAGStartCoordX.Text)
                        dPageYOrigin = CDbl(txtAGEndCoordY.Text)
                        dXOrig = dPageXOrigin + ((vCol - 1) * dMapWidth)
                        dYOrig = dPageYOrigin - (vRow * dMapHeight)
                    ElseIf cmbAGPageOrder.Text = "Upper Right to Lower Left" Then
                        dPageXOrigin = CDbl(txtAGEndCoordX.Text)
                        dPageYOrigin = CDbl(txtAGEndCoordY.Text)
                        dXOrig = dPageXOrigin - (vCol * dMapWidth)
                        dYOrig = dPageYOrigin - (vRow * dMapHeight)
                    ElseIf cmbAGPageOrder.Text = "Lower Left to Upper Right" Then
                        dPageXOrigin = CDbl(txtAGStartCoordX.Text)
                        dPageYOrigin = CDbl(txtAGStartCoordY.Text)
                        dXOrig = dPageXOrigin + ((vCol - 1) * dMapWidth)
                        dYOrig = dPageYOrigin + ((vRow - 1) * dMapHeight)
                    ElseIf cmbAGPageOrder.Text = "Lower Right to Upper Left" Then
                        dPageXOrigin = CDbl(txtAGEndCoordX.Text)
                        dPageYOrigin = CDbl(txtAGStartCoordY.Text)
                        dXOrig = dPageXOrigin - (vCol * dMapWidth)
                        dYOrig = dPageYOrigin + ((vRow - 1) * dMapHeight)
                    End If

                    ' Round everything off to the hundreths of an inch or the tens of an mapunit.
                    If dXOrig <= 360 Or dYOrig <= 360 Then
                        ' The same 360 threshold as for the sizes is applied. Negative coordinates
                        ' are also at or below 360, so they keep four decimals.
                        dXOrig = Format(dXOrig, "#,###,##0.0000")
                        dYOrig = Format(dYOrig, "#,###,##0.0000")
                    Else
                        dXOrig = Format(dXOrig, "#,###,##0.00")
                        dYOrig = Format(dYOrig, "#,###,##0.00")
                    End If

                    ' Get Page Name
                    If chkAGAddPageNames.Checked = True Then
                        ' The name is built from the loop indices, the starting numbers, the label
                        ' widths computed above, the alpha/number choice for each axis, the
                        ' separator and the row-order option.
                        sPageName = General_Functions.CalculateGridCellName(vRow, vCol, iRowMin, iColumnMin, CInt(txtAGStartingRowNumber.Text), CInt(txtAGStartingColumnNumber.Text), optAGRowIDTypeAlpha.Checked, optAGColIDTypeAlpha.Checked, sCellSeperator, Me.optAGGridIDOrderRow.Checked)
                    Else
                        sPageName = ""
                    End If

                    ' With empty removal on, OverlapsAGRequiredLayers tests the already rounded
                    ' cell. Cells that fail it add no row, but the progress bar still steps.
                    If Me.chkAGRemoveEmpties.Checked = True Then
                        If OverlapsAGRequiredLayers(dXOrig, dYOrig, dMapWidth, dMapHeight, dBrgRot) = True Then
                            DataGridViewGridList.Rows.Add(sPageName, dXOrig, dYOrig, dMapWidth, dMapHeight, dScale, dBrgRot)
                        End If
                    Else
                        DataGridViewGridList.Rows.Add(sPageName, dXOrig, dYOrig, dMapWidth, dMapHeight, dScale, dBrgRot)
                    End If

                    ProgressBarGridWizard.PerformStep()
                Next vCol
            Next vRow

        ElseIf optAGPageOrderUp.Checked Then

            ' In up order, columns form the outer loop, so each column is filled bottom to top or
            ' top to bottom before the next one starts.
            For vCol = 1 To iTotalColumns
                For vRow = 1 To iTotalRows

                    ' determine the x,y coord of upper-left corner of extent
                    If cmbAGPageOrder.Text = "Upper Left to Lower Right" Then
                        ' The corner arithmetic is identical to the across branch. Only the loop
                        ' nesting differs, so any change to the origin rules must be made in both
                        ' places.
                        dPageXOrigin = CDbl(txtAGStartCoordX.Text)
                        dPageYOrigin = CDbl(txtAGEndCoordY.Text)
                        dXOrig = dPageXOrigin + ((vCol - 1) * dMapWidth)
                        dYOrig = dPageYOrigin - (vRow * dMapHeight)
                    ElseIf cmbAGPageOrder.Text = "Upper Right to Lower Left" Then
                        dPageXOrigin = CDbl(txtAGEndCoordX.Text)
                        dPageYOrigin = CDbl(txtAGEndCoordY.Text)
                        dXOrig = dPageXOrigin - (vCol * dMapWidth)
                        dYOrig = dPageYOrigin - (vRow * dMapHeight)
                    ElseIf cmbAGPageOrder.Text = "Lower Left to Upper Right" Then
                        dPageXOrigin = CDbl(txtAGStartCoordX.Text)
                        dPageYOrigin = CDbl(txtAGStartCoordY.Text)
                        dXOrig = dPageXOrigin + ((vCol - 1) * dMapWidth)
                        dYOrig = dPageYOrigin + ((vRow - 1) * dMapHeight)
                    ElseIf cmbAGPageOrder.Text = "Lower Right to Upper Left" Then
                        dPageXOrigin = CDbl(txtAGEndCoordX.Text)
                        dPageYOrigin = CDbl(txtAGStartCoordY.Text)
                        dXOrig = dPageXOrigin - (vCol * dMapWidth)
                        dYOrig = dPageYOrigin + ((vRow - 1) * dMapHeight)
                    End If

                    ' Round everything off to the hundreths of an inch or the tens of an mapunit.
                    If dXOrig <= 360 Or dYOrig <= 360 Then
                        dXOrig = Format(dXOrig, "#,###,##0.0000")
                        dYOrig = Format(dYOrig, "#,###,##0.0000")
                    Else
                        dXOrig = Format(dXOrig, "#,###,##0.00")
                        dYOrig = Format(dYOrig, "#,###,##0.00")
                    End If

                    ' Get Page Name
                    If chkAGAddPageNames.Checked = True Then
                        sPageName = General_Functions.CalculateGridCellName(vRow, vCol, iRowMin, iColumnMin, CInt(txtAGStartingRowNumber.Text), CInt(txtAGStartingColumnNumber.Text), optAGRowIDTypeAlpha.Checked, optAGColIDTypeAlpha.Checked, sCellSeperator, Me.optAGGridIDOrderRow.Checked)
                    Else
                        sPageName = ""
                    End If

                    ' Same empty-cell filter as the across branch. Skipped cells still advance the
                    ' progress bar.
                    If Me.chkAGRemoveEmpties.Checked = True Then
                        If OverlapsAGRequiredLayers(dXOrig, dYOrig, dMapWidth, dMapHeight, dBrgRot) = True Then
                            DataGridViewGridList.Rows.Add(sPageName, dXOrig, dYOrig, dMapWidth, dMapHeight, dScale, dBrgRot)
                        End If
                    Else
                        DataGridViewGridList.Rows.Add(sPageName, dXOrig, dYOrig, dMapWidth, dMapHeight, dScale, dBrgRot)
                    End If

                    ProgressBarGridWizard.PerformStep()
                Next vRow
            Next vCol

        End If

        ' If neither order option is checked, no rows are added and the bar is simply shown and
        ' hidden again.
        ProgressBarGridWizard.Visible = False
        lblNote.Text = "Note: Order of the grids in the list is the order of the pages in the map series."


    End Sub

    ''' <summary>
    ''' Each ID-format control refreshes the example name through GenerateExampleID whenever its
    ''' value changes.
    ''' </summary>
    Private Sub chkAGAddPageNames_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAGAddPageNames.CheckedChanged
        GenerateExampleID()
    End Sub
    Private Sub optAGGridIDOrderRow_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optAGGridIDOrderRow.CheckedChanged
        GenerateExampleID()
    End Sub
    Private Sub optAGGridIDOrderColumn_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optAGGridIDOrderColumn.CheckedChanged
        GenerateExampleID()
    End Sub
    Private Sub optAGRowIDTypeAlpha_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optAGRowIDTypeAlpha.CheckedChanged
        GenerateExampleID()
    End Sub
    Private Sub optAGRowIDTypeNumber_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optAGRowIDTypeNumber.CheckedChanged
        GenerateExampleID()
    End Sub
    Private Sub optAGColIDTypeAlpha_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optAGColIDTypeAlpha.CheckedChanged
        GenerateExampleID()
    End Sub
    Private Sub optAGColIDTypeNumber_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optAGColIDTypeNumber.CheckedChanged
        GenerateExampleID()
    End Sub
    Private Sub cmbAGPageOrder_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbAGPageOrder.SelectedIndexChanged
        GenerateExampleID()
    End Sub
    Private Sub txtAGRowColumnSeperator_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAGRowColumnSeperator.TextChanged
        GenerateExampleID()
    End Sub
    ''' <summary>
    ''' Typing a size in map units selects the map-units sizing option. The m_bInitializing check
    ''' keeps programmatic fills from switching the option.
    ''' </summary>
    Private Sub txtAGMapUnitsWidth_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAGMapUnitsWidth.TextChanged
        If m_bInitializing = True Then Exit Sub
        OptAGSizeMapUnits.Checked = True
    End Sub
    Private Sub txtAGMapUnitsHeight_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAGMapUnitsHeight.TextChanged
        If m_bInitializing = True Then Exit Sub
        OptAGSizeMapUnits.Checked = True
    End Sub
    ''' <summary>
    ''' Editing the row or column count selects automatic sizing instead.
    ''' </summary>
    Private Sub txtAGSizeRows_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAGSizeRows.TextChanged
        If m_bInitializing = True Then Exit Sub
        OptAGSizeAutomatic.Checked = True
    End Sub
    Private Sub txtAGSizeColumns_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAGSizeColumns.TextChanged
        If m_bInitializing = True Then Exit Sub
        OptAGSizeAutomatic.Checked = True
    End Sub
    ''' <summary>
    ''' Editing page width, height or scale selects page-unit sizing, the mode that
    ''' AddAGPageUnitGridsToGridList reads.
    ''' </summary>
    Private Sub txtAGPageUnitsWidth_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAGPageUnitsWidth.TextChanged
        If m_bInitializing = True Then Exit Sub
        OptAGSizePageUnits.Checked = True
    End Sub
    Private Sub txtAGPageUnitsHeight_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAGPageUnitsHeight.TextChanged
        If m_bInitializing = True Then Exit Sub
        OptAGSizePageUnits.Checked = True
    End Sub
    Private Sub txtAGPageUnitsScale_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAGPageUnitsScale.TextChanged
        If m_bInitializing = True Then Exit Sub
        OptAGSizePageUnits.Checked = True
    End Sub

#End Region

#Region "Manual Grid Tool"
    ''' <summary>
    ''' Opens the manual tool panel. m_bInitializing is set before any control is touched and
    ''' cleared on both the early exit and the normal exit.
    ''' </summary>
    Private Sub ButtonManualGrid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonManualGrid.Click
        'Open the Manual Grid tool (on button click)

        m_bInitializing = True

        Dim pMxDoc As IMxDocument = DirectCast(m_application.Document, IMxDocument)

        ' Initialize the controls on the Manual Grid Wizard
        If pMxDoc.FocusMap.SpatialReference Is Nothing Then
            ' Without a spatial reference on the focus map, the tool refuses to open and leaves
            ' the form as it was.
            MsgBox("Coordinate System for Active Map has not been set!" & vbNewLine & vbNewLine & "You must set the map's coordinate system before using this tool.", MsgBoxStyle.Critical, "No Spatial Reference")
            pMxDoc = Nothing
            m_bInitializing = False
            Exit Sub
        End If
        SplitContainer1.Panel2Collapsed = False
        SplitContainer1.SplitterDistance = SplitContainer1.Height - 240
        m_sCurrentTool = "Manual Grid Wizard"
        btnGridToolBack.Visible = False
        btnGridToolNext.Visible = False

        btnGridToolBack.Enabled = False
        btnGridToolNext.Enabled = False

        ' The shared finish button is relabelled for this tool. m_sCurrentTool records which tool
        ' it is acting for.
        btnGridToolFinish.Text = "Add To Grid List"

        ' Every other tool panel and tab is hidden, so only the manual panel fills the area.
        PanelEditGridTool.Visible = False
        PanelMergeGridTool.Visible = False
        PanelMoveGridTool.Visible = False
        PanelLayerGridTool.Visible = False
        TabControlSplitGridTool.Visible = False
        TabControlAreaGrid.Visible = False
        TabControlLinearGrid.Visible = False

        PanelManualGridTool.Visible = True
        PanelManualGridTool.Dock = DockStyle.Fill

        txtManualName.Text = ""
        ' Numeric fields are reset to 0 so the CDbl conversions in ManualAddGrid succeed even if
        ' the user leaves them untouched.
        txtManualOriginX.Text = 0
        txtManualOriginY.Text = 0
        txtManualWidth.Text = 0
        txtManualHeight.Text = 0
        txtManualScale.Text = 0
        txtManualRotation.Text = 0
        chkManualAutoMin.Checked = True
        CmbManualAddLocation.Items.Clear()
        CmbManualAddLocation.Items.Add("Top of Grid List")
        CmbManualAddLocation.Items.Add("Before Current Grid")
        CmbManualAddLocation.Items.Add("After Current Grid")
        CmbManualAddLocation.Items.Add("Bottom of Grid List")
        CmbManualAddLocation.Text = "After Current Grid"
        chkManualLeaveToolOpen.Checked = False
        ' The form-wide auto-minimize choice overrides the True set a few lines above.
        chkManualAutoMin.Checked = chkAutoMinize.Checked
        ToolTipGridWizard.SetToolTip(ButtonManualExtentRect, "Draw rectangle on map")

        ' Disable other controls
        PanelGridTools.Enabled = False
        ' The main list and other panels stay disabled while the tool is open, so the selection
        ' cannot change during the tool's use.
        PanelGridOrder.Enabled = False
        PanelDestination.Enabled = False
        PanelOutput.Enabled = False
        DataGridViewGridList.Enabled = False

        m_bInitializing = False


    End Sub
    ''' <summary>
    ''' Reads all seven fields with CDbl, so non-numeric text throws. The row is built in the same
    ''' column order the area tool uses, then inserted where the location combo says.
    ''' </summary>
    Private Sub ManualAddGrid()
        ' this function adds the manually defined grid to the grid list
        Dim dOriginX, dOriginY, dWidth, dHeight, dRotation, dScale As Double
        Dim sGridName As String

        sGridName = txtManualName.Text()
        dOriginX = CDbl(txtManualOriginX.Text)
        dOriginY = CDbl(txtManualOriginY.Text)
        dWidth = CDbl(txtManualWidth.Text)
        dHeight = CDbl(txtManualHeight.Text)
        dScale = CDbl(txtManualScale.Text)
        dRotation = CDbl(txtManualRotation.Text)

        Dim row() As Object = New Object() {sGridName, dOriginX, dOriginY, dWidth, dHeight, dScale, dRotation}
        If CmbManualAddLocation.Text = "Top of Grid List" Then
            DataGridViewGridList.Rows.Insert(0, row)
        ElseIf CmbManualAddLocation.Text = "Before Current Grid" Then
            ' An empty list has no selected row to anchor to, so the grid is appended instead.
            If DataGridViewGridList.RowCount = 0 Then
                ' if the list is empty, too bad
                DataGridViewGridList.Rows.Add(row)
            Else
                ' With rows present, this needs a selected row. SelectedRows(0) is indexed
                ' directly.
                DataGridViewGridList.Rows.Insert(DataGridViewGridList.Rows.IndexOf(DataGridViewGridList.SelectedRows(0)), row)
            End If
        ElseIf CmbManualAddLocation.Text = "After Current Grid" Then
            If DataGridViewGridList.RowCount = 0 Then
                ' if the list is empty, too bad
                DataGridViewGridList.Rows.Add(row)
            Else
                ' Inserting at the selected index plus one places the new grid directly after the
                ' current grid.
                DataGridViewGridList.Rows.Insert(DataGridViewGridList.Rows.IndexOf(DataGridViewGridList.SelectedRows(0)) + 1, row)
            End If
        Else
            ' Bottom of Grid List, or any unrecognised combo text, appends to the end.
            DataGridViewGridList.Rows.Add(row)
        End If


    End Sub
    ''' <summary>
    ''' Looks up the command by its class ID in the application's command bars and makes it the
    ''' current map tool. If it is not found, the current tool stays as it was.
    ''' </summary>
    Private Sub ButtonManualExtentRect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonManualExtentRect.Click
        'Draw Extent Rectangle on Map
        Dim pMouseCmdTool As ICommandItem
        Dim pUID As ESRI.ArcGIS.esriSystem.IUID
        pUID = New ESRI.ArcGIS.esriSystem.UID
        pUID.Value = "{F062E438-594D-4884-9493-6F9BC48540EE}" ' ExtentRectangle

        pMouseCmdTool = m_application.Document.CommandBars.Find(pUID, False, False)

        If Not (pMouseCmdTool Is Nothing) Then
            m_application.CurrentTool = pMouseCmdTool
        End If
        If chkManualAutoMin.Checked = True Then
            Me.WindowState = FormWindowState.Minimized
            ' DoEvents lets the minimize take effect before the user turns to the map.
            System.Windows.Forms.Application.DoEvents()
        End If
        ' The popup style marks the button as active. m_ActiveMouseTool records which form the
        ' drawn extent belongs to.
        ButtonManualExtentRect.FlatStyle = FlatStyle.Popup
        m_ActiveMouseTool = "ManualGrid Extent"

    End Sub
    ''' <summary>
    ''' Draws the typed rectangle in red on the active view without adding anything to the grid
    ''' list.
    ''' </summary>
    Private Sub ButtonManualPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonManualPreview.Click
        ' Preview the Manually defined grid on the map display
        If ValidNumericEntries() = False Then
            Exit Sub
        End If
        If chkManualAutoMin.Checked = True Then
            Me.WindowState = FormWindowState.Minimized
            System.Windows.Forms.Application.DoEvents()
        End If

        Dim pMxDoc As IMxDocument
        pMxDoc = TryCast(m_application.Document, IMxDocument)
        Dim pActiveView As IActiveView = pMxDoc.ActiveView
        Dim pGridRect As IGeometry
        Dim pScreenDisplay As IScreenDisplay = pActiveView.ScreenDisplay
        ' The rectangle is built in map units from origin, size and rotation.
        pGridRect = General_Functions.CreateRectFromOriginAndSize(CDbl(txtManualOriginX.Text), CDbl(txtManualOriginY.Text), CDbl(txtManualWidth.Text), CDbl(txtManualHeight.Text), CDbl(txtManualRotation.Text))
        ' In layout view the geometry is converted to page units. Only its envelope is kept, so a
        ' rotated rectangle is drawn as its axis-aligned bounds.
        If TypeOf pMxDoc.ActiveView Is IPageLayout Then
            Dim pPageEnv As IEnvelope = General_Functions.TransformRectFromMapToPageUnits(pGridRect.Envelope, pMxDoc)
            pGridRect = General_Functions.Env2Polygon(pPageEnv)
        End If
        ' Drawing goes straight to the screen display without a screen cache, between StartDrawing
        ' and FinishDrawing.
        pScreenDisplay.StartDrawing(pScreenDisplay.hDC, esriScreenCache.esriNoScreenCache)
        pScreenDisplay.SetSymbol(General_Functions.SimpleRGBOutlineSymbol(255, 0, 0, 2))
        pScreenDisplay.DrawPolygon(pGridRect)
        pScreenDisplay.FinishDrawing()


    End Sub

#End Region

#Region "Edit Grid Tool"
    ''' <summary>
    ''' Opens the edit tool for the first selected grid, with the same spatial-reference check and
    ''' panel switching as the manual tool.
    ''' </summary>
    Private Sub ButtonEditSelected_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonEditSelected.Click
        'The Edit Grid Tool

        Dim pMxDoc As IMxDocument
        Dim pDGRow As DataGridViewRow
        m_bInitializing = True
        pMxDoc = DirectCast(m_application.Document, IMxDocument)

        ' Initialize the controls on the Edit Grid Wizard
        If pMxDoc.FocusMap.SpatialReference Is Nothing Then
            MsgBox("Coordinate System for Active Map has not been set!" & vbNewLine & vbNewLine & "You must set the map's coordinate system before using this tool.", MsgBoxStyle.Critical, "No Spatial Reference")
            pMxDoc = Nothing
            m_bInitializing = False
            Exit Sub
        End If
        SplitContainer1.Panel2Collapsed = False
        SplitContainer1.SplitterDistance = SplitContainer1.Height - 240
        m_sCurrentTool = "Edit Grid Wizard"
        btnGridToolBack.Visible = False
        btnGridToolNext.Visible = False


        btnGridToolBack.Enabled = False
        btnGridToolNext.Enabled = False


        btnGridToolFinish.Text = "Update Grid List"

        PanelManualGridTool.Visible = False
        PanelMergeGridTool.Visible = False
        PanelMoveGridTool.Visible = False
        PanelLayerGridTool.Visible = False
        TabControlSplitGridTool.Visible = False
        TabControlAreaGrid.Visible = False
        TabControlLinearGrid.Visible = False

        PanelEditGridTool.Visible = True
        PanelEditGridTool.Dock = DockStyle.Fill


        ' This needs at least one selected row. Each of the seven cells is copied into its field
        ' with CStr, so a Nothing cell becomes empty text.
        pDGRow = DataGridViewGridList.SelectedRows(0)

        txtEditName.Text = CStr(pDGRow.Cells(0).Value)
        txtEditOriginX.Text = CStr(pDGRow.Cells(1).Value)
        txtEditOriginY.Text = CStr(pDGRow.Cells(2).Value)
        txtEditWidth.Text = CStr(pDGRow.Cells(3).Value)
        txtEditHeight.Text = CStr(pDGRow.Cells(4).Value)
        txtEditScale.Text = CStr(pDGRow.Cells(5).Value)
        txtEditRotation.Text = CStr(pDGRow.Cells(6).Value)
        ' Moving the current cell to this row keeps the list's current position on the grid being
        ' edited.
        DataGridViewGridList.CurrentCell = pDGRow.Cells(0)
        chkEditAutoMin.Checked = chkAutoMinize.Checked
        ToolTipGridWizard.SetToolTip(ButtonEditExtentRect, "Draw rectangle on map")


        ' Disable other controls
        PanelGridTools.Enabled = False
        PanelGridOrder.Enabled = False
        PanelDestination.Enabled = False
        PanelOutput.Enabled = False
        DataGridViewGridList.Enabled = False
        m_bInitializing = False

    End Sub


#End Region


End Class

' Sets up and runs three grid-list tools on this form: merging selected grid cells into one
' bounding cell, shifting selected cells by fixed offsets, and preparing the layer-based grid
' tool. Each button click handler first requires the focus map to have a spatial reference. It
' then opens the lower split panel and shows only its own tool panel. It records the tool in
' m_sCurrentTool and disables the grid list and the other panels, all while m_bInitializing is
' True. MergeAddGrid and MoveUpdateGrids change the rows of DataGridViewGridList. The preview
' handlers only draw temporary outlines on the map display. Grid columns 1 to 4 hold origin X,
' origin Y, width and height, and the previews read the rotation from column 6.
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Catalog
Imports ESRI.ArcGIS.CatalogUI
Imports ESRI.ArcGIS.Display
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Geometry
Imports System.Math
Imports System.String
Imports ESRI.ArcGIS.ADF
Imports System.Data.OleDb

Imports DormeNia.General_Functions
Imports DormeNia.TOC_Functions
Imports ElveVex.General_Data_Functions
Imports DormeNia.TOC_Page_Data_Functions
Partial Public Class GridWizardWindow
    Inherits System.Windows.Forms.Form

#Region "GridListMergeWizard"

    Private Sub ButtonMergeSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMergeSelected.Click
        ' m_bInitializing stays True while controls are changed, and it is reset on every exit
        ' path, including the early return below.
        m_bInitializing = True

        Dim pMxDoc As IMxDocument
        pMxDoc = CType(m_application.Document, IMxDocument)
        If pMxDoc.FocusMap.SpatialReference Is Nothing Then
            MsgBox("Coordinate System for Active Map has not been set!" & vbNewLine & vbNewLine & "You must set the map's coordinate system before using this tool.", MsgBoxStyle.Critical, "No Spatial Reference")
            pMxDoc = Nothing
            m_bInitializing = False
            Exit Sub
        End If

        Me.SplitContainer1.Panel2Collapsed = False
        ' Leaves 240 pixels at the bottom of the split container for the tool panel shown below.
        Me.SplitContainer1.SplitterDistance = Me.SplitContainer1.Height - 240

        m_sCurrentTool = "Merge Grid Wizard"
        btnGridToolBack.Visible = False
        btnGridToolNext.Visible = False
        btnGridToolBack.Enabled = False
        btnGridToolNext.Enabled = False
        btnGridToolFinish.Text = "Update Grid List"

        PanelEditGridTool.Visible = False

        PanelManualGridTool.Visible = False

        PanelMoveGridTool.Visible = False
        PanelLayerGridTool.Visible = False

        Me.TabControlSplitGridTool.Visible = False
        TabControlAreaGrid.Visible = False
        TabControlLinearGrid.Visible = False


        PanelMergeGridTool.Visible = True
        PanelMergeGridTool.Dock = DockStyle.Fill

        Dim row As DataGridViewRow
        Dim sMergeName As String = ""
        ' Builds the default merge name by putting each later name in front. Selected rows named
        ' "A" then "B" give "B_A". Rows with an empty name cell are skipped, and the order follows
        ' the SelectedRows enumeration.
        For Each row In DataGridViewGridList.SelectedRows
            If Len(row.Cells(0).Value) > 0 Then
                If Len(sMergeName) > 0 Then
                    sMergeName = row.Cells(0).Value & "_" & sMergeName
                Else
                    sMergeName = row.Cells(0).Value
                End If
            End If
        Next

        txtMergeName.Text = sMergeName

        CmbMergeAddLocation.Items.Clear()
        CmbMergeAddLocation.Items.Add("Top of Grid List")
        CmbMergeAddLocation.Items.Add("Before Current Grid")
        CmbMergeAddLocation.Items.Add("After Current Grid")
        CmbMergeAddLocation.Items.Add("Bottom of Grid List")
        CmbMergeAddLocation.Text = "After Current Grid"

        chkMergeRemoveMerged.Checked = True
        ' The per-tool auto-minimize option starts from the form-wide setting.
        chkMergeAutoMin.Checked = chkAutoMinize.Checked

        ' Locking the list keeps the selection fixed while the tool is open, because MergeAddGrid
        ' and the preview both read SelectedRows.
        PanelGridTools.Enabled = False
        PanelGridOrder.Enabled = False
        PanelDestination.Enabled = False
        PanelOutput.Enabled = False
        DataGridViewGridList.Enabled = False
        m_bInitializing = False
    End Sub
    ''' <summary>
    ''' Builds one new row whose rectangle bounds every selected cell. Rectangles here are made with
    ''' rotation 0, so the union covers the unrotated extents. With optional removal of the source
    ''' rows, the row count changes by 1 minus the number merged.
    ''' </summary>
    Private Sub MergeAddGrid()

        ' The position of the first entry in SelectedRows, taken before any insert. At least one
        ' row must be selected for this index to exist.
        Dim iSelectedIndex As Object = DataGridViewGridList.Rows.IndexOf(DataGridViewGridList.SelectedRows(0))
        Dim pEnv As IEnvelope = New EnvelopeClass
        Dim pPol As IGeometry

        ' The seven slots follow the grid columns 0 to 6: name, origin X, origin Y, width, height
        ' and the scale and rotation.
        Dim values(6) As Object
        Dim row As DataGridViewRow

        For Each row In DataGridViewGridList.SelectedRows
            pPol = CreateRectFromOriginAndSize(row.Cells(1).Value, row.Cells(2).Value, row.Cells(3).Value, row.Cells(4).Value, 0)
            ' A new EnvelopeClass starts empty, so the first rectangle seeds it and later ones are
            ' unioned in. Cells (0,0,10,10) and (10,0,10,10) give origin (0,0), width 20, height
            ' 10.
            If pEnv.IsEmpty Then
                pEnv = pPol.Envelope.Envelope
            Else
                pEnv.Union(pPol.Envelope.Envelope)
            End If
        Next row

        Dim sName As String = txtMergeName.Text
        Dim dOriginX As Double = pEnv.LowerLeft.X
        Dim dOriginY As Double = pEnv.LowerLeft.Y
        Dim dWidth As Double = pEnv.Width
        Dim dHeight As Double = pEnv.Height

        ' A merged cell starts with no scale and no rotation.
        Dim dScale As Double = 0.0
        Dim dRotation As Double = 0.0

        values(0) = sName
        values(1) = dOriginX
        values(2) = dOriginY
        values(3) = dWidth
        values(4) = dHeight
        values(5) = dScale
        values(6) = dRotation

        ' The placement is chosen by the combo text, and any text other than the first three
        ' options appends at the bottom.
        If CmbMergeAddLocation.Text = "Top of Grid List" Then

            DataGridViewGridList.Rows.Insert(0, values)


        ElseIf CmbMergeAddLocation.Text = "Before Current Grid" Then

            If DataGridViewGridList.RowCount = 0 Then
                DataGridViewGridList.Rows.Add(values)
            Else

                DataGridViewGridList.Rows.Insert(iSelectedIndex, values)

            End If

        ElseIf CmbMergeAddLocation.Text = "After Current Grid" Then

            If DataGridViewGridList.RowCount = 0 Then
                DataGridViewGridList.Rows.Add(values)
            Else
                ' Inserting at the index plus one places the new row right after the first
                ' selected row. The removal below works on row objects, not indices, so this
                ' insert does not change which rows get deleted.
                DataGridViewGridList.Rows.Insert(iSelectedIndex + 1, values)
            End If

        Else

            DataGridViewGridList.Rows.Add(values)

        End If

        If chkMergeRemoveMerged.Checked Then

            'Delete Rows Originally Selected
            lblNote.Text = "Processing.."
            lblNote.Update()

            ProgressBarGridWizard.Minimum = 0
            ' One progress step per removed row, so the maximum equals the number of selected
            ' rows.
            ProgressBarGridWizard.Maximum = DataGridViewGridList.SelectedRows.Count
            ProgressBarGridWizard.Value = 0
            ProgressBarGridWizard.Step = 1
            ProgressBarGridWizard.Visible = True

            For Each row In DataGridViewGridList.SelectedRows
                DataGridViewGridList.Rows.Remove(row)
                ProgressBarGridWizard.PerformStep()
            Next row

            ProgressBarGridWizard.Visible = False

            lblNote.Text = "Note: Order of the grids in the list is the order of the pages in the map series."

        End If


    End Sub
    ''' <summary>
    ''' Draws the bounding rectangle of all selected cells, using their rotation from column 6,
    ''' without changing the grid list.
    ''' </summary>
    Private Sub ButtonMergePreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMergePreview.Click
        If chkMergeAutoMin.Checked Then
            Me.WindowState = FormWindowState.Minimized
            ' DoEvents lets the window finish minimizing before drawing, so the form does not
            ' cover the outline.
            Windows.Forms.Application.DoEvents()
        End If

        Dim pEnv As IEnvelope
        Dim pPol As IGeometry

        Dim pMxDoc As IMxDocument
        pMxDoc = TryCast(m_application.Document, IMxDocument)
        Dim pActiveView As IActiveView = pMxDoc.ActiveView

        Dim pScreenDisplay As IScreenDisplay = pActiveView.ScreenDisplay
        Dim pRow As DataGridViewRow

        pEnv = New EnvelopeClass
        For Each pRow In DataGridViewGridList.SelectedRows
            pPol = CreateRectFromOriginAndSize(CDbl(pRow.Cells(1).Value), CDbl(pRow.Cells(2).Value), CDbl(pRow.Cells(3).Value), CDbl(pRow.Cells(4).Value), CDbl(pRow.Cells(6).Value))
            If pEnv.IsEmpty = True Then
                pEnv = pPol.Envelope.Envelope
            Else
                pEnv.Union(pPol.Envelope.Envelope)
            End If
        Next

        ' In layout view, the extent in map units is converted to page units so it lines up with
        ' the page.
        If TypeOf pMxDoc.ActiveView Is IPageLayout Then pEnv = TransformRectFromMapToPageUnits(pEnv, pMxDoc)
        pPol = Env2Polygon(pEnv)

        ' With no screen cache the outline goes straight to the window and is lost on the next
        ' redraw of the view.
        pScreenDisplay.StartDrawing(pScreenDisplay.hDC, CShort(ESRI.ArcGIS.Display.esriScreenCache.esriNoScreenCache))
        pScreenDisplay.SetSymbol(SimpleRGBOutlineSymbol(255, 0, 0, 2))
        pScreenDisplay.DrawPolygon(pPol)
        pScreenDisplay.FinishDrawing()

    End Sub

#End Region

#Region "GridListMoveWizard"

    Private Sub ButtonMoveSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMoveSelected.Click
        ' Sets up the move tool the same way as the merge tool, with both offsets reset to 0 so a
        ' first preview shows the cells in place.
        m_bInitializing = True

        Dim pMxDoc As IMxDocument
        pMxDoc = CType(m_application.Document, IMxDocument)
        If pMxDoc.FocusMap.SpatialReference Is Nothing Then
            MsgBox("Coordinate System for Active Map has not been set!" & vbNewLine & vbNewLine & "You must set the map's coordinate system before using this tool.", MsgBoxStyle.Critical, "No Spatial Reference")
            pMxDoc = Nothing
            m_bInitializing = False
            Exit Sub
        End If

        Me.SplitContainer1.Panel2Collapsed = False
        Me.SplitContainer1.SplitterDistance = Me.SplitContainer1.Height - 240

        m_sCurrentTool = "Move Grid Wizard"
        btnGridToolBack.Visible = False
        btnGridToolNext.Visible = False
        btnGridToolBack.Enabled = False
        btnGridToolNext.Enabled = False
        btnGridToolFinish.Text = "Update Grid List"

        PanelManualGridTool.Visible = False

        PanelEditGridTool.Visible = False
        PanelMergeGridTool.Visible = False
        PanelLayerGridTool.Visible = False
        Me.TabControlSplitGridTool.Visible = False
        TabControlAreaGrid.Visible = False
        TabControlLinearGrid.Visible = False
        PanelMoveGridTool.Visible = True
        PanelMoveGridTool.Dock = DockStyle.Fill
        txtMoveHorizonatal.Text = 0
        txtMoveVertical.Text = 0
        chkMoveAutoMin.Checked = chkAutoMinize.Checked
        ' The distance-line button lets the user measure the move distance on the map before
        ' typing the offsets.
        ToolTipGridWizard.SetToolTip(ButtonMoveDistanceLine, "Draw distance line on map")

        PanelGridTools.Enabled = False
        PanelGridOrder.Enabled = False
        PanelDestination.Enabled = False
        PanelOutput.Enabled = False
        DataGridViewGridList.Enabled = False
        m_bInitializing = False
    End Sub
    ''' <summary>
    ''' Adds the horizontal offset to origin X (column 1) and the vertical offset to origin Y
    ''' (column 2) of each selected row, leaving size and rotation alone. Origin (100, 200) with
    ''' offsets 5 and -10 becomes (105, 190). CDbl raises an exception if an offset box holds
    ''' non-numeric text.
    ''' </summary>
    Private Sub MoveUpdateGrids()

        lblNote.Text = "Processing.."
        lblNote.Update()

        ProgressBarGridWizard.Minimum = 0
        ProgressBarGridWizard.Maximum = DataGridViewGridList.SelectedRows.Count
        ProgressBarGridWizard.Value = 0
        ProgressBarGridWizard.Step = 1
        ProgressBarGridWizard.Visible = True

        Dim row As DataGridViewRow

        For Each row In DataGridViewGridList.SelectedRows
            ' The cell value is an Object, so the addition is resolved at run time against the
            ' Double offset.
            row.Cells(1).Value = row.Cells(1).Value + CDbl(txtMoveHorizonatal.Text)
            row.Cells(2).Value = row.Cells(2).Value + CDbl(txtMoveVertical.Text)
        Next row

        ProgressBarGridWizard.Visible = False

        lblNote.Text = "Note: Order of the grids in the list is the order of the pages in the map series."

    End Sub

    ''' <summary>
    ''' Switches to data view if needed, then makes the ArcMap tool with the given UID the current
    ''' tool and marks the form's mouse mode as "MoveGrid Distance".
    ''' </summary>
    Private Sub ButtonMoveDistanceLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMoveDistanceLine.Click
        Dim pMxDoc As IMxDocument
        pMxDoc = CType(m_application.Document, IMxDocument)
        If TypeOf pMxDoc.ActiveView Is IPageLayout Then
            Dim response As Object = MsgBox("This tool only works in Data (Map) View." + Microsoft.VisualBasic.vbNewLine + Microsoft.VisualBasic.vbNewLine + "Switch to Data View?", MsgBoxStyle.YesNo, "Switch to Data View?")
            If response = MsgBoxResult.Yes Then
                ' Assigning the focus map as the active view switches ArcMap from layout to data
                ' view.
                pMxDoc.ActiveView = pMxDoc.FocusMap
            Else
                Exit Sub
            End If
        End If


        'Get MeasureDistance Tool
        Dim pUID As UID
        pUID = New UID
        pUID.Value = "{F062E438-594D-4884-9493-6F9BC48540EE}"

        Dim pTool As ICommandItem
        ' Find returns Nothing when the command is not on any command bar. In that case the
        ' current tool is left unchanged, but the mode below is still set.
        pTool = m_application.Document.CommandBars.Find(pUID, False, False)

        If Not pTool Is Nothing Then
            m_application.CurrentTool = pTool
        End If

        If chkMoveAutoMin.Checked Then
            Me.WindowState = FormWindowState.Minimized
            Windows.Forms.Application.DoEvents()
        End If

        Dim pCursor As IMouseCursor
        pCursor = New MouseCursorClass
        pCursor.SetCursor(3)

        ' The popup flat style marks the button as the active mode.
        ButtonMoveDistanceLine.FlatStyle = Windows.Forms.FlatStyle.Popup
        m_ActiveMouseTool = "MoveGrid Distance"

    End Sub
    ''' <summary>
    ''' Draws each selected cell at its shifted position as a separate outline, so the move can be
    ''' checked before the list is updated.
    ''' </summary>
    Private Sub ButtonMovePreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMovePreview.Click
        ' Validation runs first, so the CDbl conversions of the offset boxes below do not fail.
        If ValidNumericEntries() = False Then
            Exit Sub
        End If

        Dim pMxDoc As IMxDocument
        pMxDoc = TryCast(m_application.Document, IMxDocument)
        Dim pActiveView As IActiveView = pMxDoc.ActiveView

        Dim pScreenDisplay As IScreenDisplay = pActiveView.ScreenDisplay
        Dim pRow As DataGridViewRow
        Dim pPol As IGeometry

        If chkMoveAutoMin.Checked Then
            Me.WindowState = FormWindowState.Minimized
            Windows.Forms.Application.DoEvents()
        End If

        pScreenDisplay.StartDrawing(pScreenDisplay.hDC, CShort(ESRI.ArcGIS.Display.esriScreenCache.esriNoScreenCache))
        pScreenDisplay.SetSymbol(SimpleRGBOutlineSymbol(255, 0, 0, 2))

        For Each pRow In DataGridViewGridList.SelectedRows
            pPol = CreateRectFromOriginAndSize(CDbl(pRow.Cells(1).Value + CDbl(txtMoveHorizonatal.Text)), CDbl(pRow.Cells(2).Value + CDbl(txtMoveVertical.Text)), CDbl(pRow.Cells(3).Value), CDbl(pRow.Cells(4).Value), CDbl(pRow.Cells(6).Value))
            ' In layout view each cell is converted through its envelope, so a rotated cell is
            ' previewed as its axis-aligned bounding box.
            If TypeOf pMxDoc.ActiveView Is IPageLayout Then
                Dim pEnv As IEnvelope
                pEnv = TransformRectFromMapToPageUnits(pPol.Envelope, pMxDoc)
                pPol = Env2Polygon(pEnv)
            End If
            ' All outlines share one StartDrawing and FinishDrawing pair and the symbol set before
            ' the loop.
            pScreenDisplay.DrawPolygon(pPol)
        Next

        pScreenDisplay.FinishDrawing()


    End Sub
#End Region

#Region "GridListLayerWizard"

    Private Sub ButtonGridLayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGridLayer.Click
        ' Sets up the layer-based grid tool, whose Finish button adds to the list rather than
        ' updating it.
        m_bInitializing = True

        Dim pMxDoc As IMxDocument
        pMxDoc = CType(m_application.Document, IMxDocument)
        If pMxDoc.FocusMap.SpatialReference Is Nothing Then
            MsgBox("Coordinate System for Active Map has not been set!" & vbNewLine & vbNewLine & "You must set the map's coordinate system before using this tool.", MsgBoxStyle.Critical, "No Spatial Reference")
            pMxDoc = Nothing
            m_bInitializing = False
            Exit Sub
        End If

        Me.SplitContainer1.Panel2Collapsed = False
        Me.SplitContainer1.SplitterDistance = Me.SplitContainer1.Height - 240

        m_sCurrentTool = "Layer Grid Wizard"
        btnGridToolBack.Visible = False
        btnGridToolNext.Visible = False
        btnGridToolBack.Enabled = False
        btnGridToolNext.Enabled = False
        btnGridToolFinish.Text = "Add To Grid List"


        PanelEditGridTool.Visible = False

        PanelMergeGridTool.Visible = False


        PanelMoveGridTool.Visible = False
        PanelManualGridTool.Visible = False

        Me.TabControlSplitGridTool.Visible = False
        TabControlAreaGrid.Visible = False
        TabControlLinearGrid.Visible = False
        PanelLayerGridTool.Visible = True
        PanelLayerGridTool.Dock = DockStyle.Fill

        ' Fills the layer choices before the option controls are reset below.
        LayerLoadLayersList()

        chkLayerSelectedOnly.Checked = False
        ' The sort field list is emptied here, so it starts with no fields.
        cmbLayerSort.Items.Clear()
        chkLayerMerge.Checked = False
        txtLayerExpand.Text = 0

        ' The expand distance is read in the focus map's units, which are shown next to the box.
        lblLayerMapUnits.Text = "(" & GetUnitsDescription(pMxDoc.FocusMap.MapUnits) & ")"

        PanelGridTools.Enabled = False
        PanelGridOrder.Enabled = False
        PanelDestination.Enabled = False
        PanelOutput.Enabled = False
        DataGridViewGridList.Enabled = False

        m_bInitializing = False

    End Sub

#End Region

End Class

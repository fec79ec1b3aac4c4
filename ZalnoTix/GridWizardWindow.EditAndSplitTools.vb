' Drives the edit and split panels of the grid wizard form. The edit routines copy the edit text
' boxes into the selected grid list row, switch ArcMap to a tool found by its class id for picking
' a new extent, and draw a preview outline of the entered rectangle on the map display. The split
' button handler checks that the focus map has a coordinate system, then shows the split tab
' control with default settings and locks the other grid list panels. It holds m_bInitializing
' True while it sets these controls and resets it on both exit paths. The tab change handler keeps
' the Back and Next buttons matched to the current page.
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.ADF.CATIDs
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.ADF
Imports ESRI.ArcGIS.Display
Imports ESRI.ArcGIS.Geometry
Imports Microsoft.Win32
Imports ESRI.ArcGIS.Catalog
Imports System.Runtime.InteropServices
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.Geodatabase
Imports ElveVex
Imports FENDEVEXPageLayouts
Imports FENDEVEXSeriesLayouts
Imports FENDEVEXBookLayouts
Imports DormeNia
Imports FENDEVEXExpressions
Imports FENDEVEXMapSeries
Imports FENDEVEXLocator.FENDEVEXLocator
Imports EvnoLor.FENDEVEXLinIndex
Imports ESRI.ArcGIS.CatalogUI

Partial Public Class GridWizardWindow
    Inherits System.Windows.Forms.Form

#Region "Class member variables"

    'The current toolbar window that's visible

#End Region

#Region "Create Grids Toolbar"

    ''' <summary>
    ''' Writes the edit fields into the first selected row in the fixed column order name, origin X,
    ''' origin Y, width, height, scale, rotation. A row must be selected and the numeric boxes must
    ''' hold numbers, because SelectedRows(0) and CDbl throw otherwise.
    ''' </summary>
    Private Sub EditUpdateGrid()
        Dim currentRow As DataGridViewRow = DataGridViewGridList.SelectedRows(0)
        currentRow.Cells(0).Value = txtEditName.Text
        currentRow.Cells(1).Value = CDbl(txtEditOriginX.Text)
        currentRow.Cells(2).Value = CDbl(txtEditOriginY.Text)
        currentRow.Cells(3).Value = CDbl(txtEditWidth.Text)
        currentRow.Cells(4).Value = CDbl(txtEditHeight.Text)
        currentRow.Cells(5).Value = CDbl(txtEditScale.Text)
        currentRow.Cells(6).Value = CDbl(txtEditRotation.Text)
    End Sub

    Private Sub ButtonEditExtentRect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditExtentRect.Click

        Dim oCmdItem As ICommandItem
        Dim uidGridWizardTool As IUID = New UIDClass
        ' The tool is looked up by this class id in the document's command bars; if it is not
        ' found, the current tool stays as it was, but the form is still minimized and the mode is
        ' still recorded below.
        uidGridWizardTool.Value = "{F062E438-594D-4884-9493-6F9BC48540EE}"
        oCmdItem = m_application.Document.CommandBars.Find(uidGridWizardTool, False, False)
        If Not oCmdItem Is Nothing Then
            m_application.CurrentTool = oCmdItem
        End If

        If chkEditAutoMin.Checked = True Then
            Me.WindowState = FormWindowState.Minimized
            ' DoEvents lets the minimize take effect and the map repaint before the user starts
            ' working on the map.
            Application.DoEvents()
        End If

        ButtonEditExtentRect.FlatStyle = FlatStyle.Popup
        ' Records which mouse operation is active, and the button's Popup style marks it as
        ' pressed.
        m_ActiveMouseTool = "EditGrid Extent"


    End Sub


    Private Sub ButtonEditPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditPreview.Click

        ' The numbers are checked first, so the CDbl conversions below do not throw on bad text.
        If ValidNumericEntries() = False Then
            Exit Sub
        End If

        If chkEditAutoMin.Checked = True Then
            Me.WindowState = FormWindowState.Minimized
            Application.DoEvents()
        End If

        Dim mxd As IMxDocument = TryCast(m_application.Document, IMxDocument)
        Dim av As IActiveView = mxd.ActiveView
        Dim display As IScreenDisplay = av.ScreenDisplay
        Dim pGeom As IGeometry = General_Functions.CreateRectFromOriginAndSize( _
              CDbl(txtEditOriginX.Text), CDbl(txtEditOriginY.Text), CDbl(txtEditWidth.Text), _
              CDbl(txtEditHeight.Text), CDbl(txtEditRotation.Text))
        ' In layout view the screen display works in page units, so the map rectangle is
        ' converted. Only its envelope is converted, so the page outline is drawn without
        ' rotation.
        If TypeOf mxd.ActiveView Is IPageLayout Then
            Dim pPageEnv As IEnvelope = General_Functions.TransformRectFromMapToPageUnits(pGeom.Envelope, mxd)
            pGeom = General_Functions.Env2Polygon(pPageEnv)
        End If
        ' Drawing goes straight to the window with no screen cache, so the outline stays only
        ' until the view next redraws.
        display.StartDrawing(display.hDC, esriScreenCache.esriNoScreenCache)
        ' Red outline, two units wide.
        display.SetSymbol(General_Functions.SimpleRGBOutlineSymbol(255, 0, 0, 2))
        display.DrawPolygon(pGeom)
        display.FinishDrawing()

    End Sub

    Private Sub ButtonSplitSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSplitSelected.Click
        m_bInitializing = True
        Dim SplitMxd As IMxDocument = CType(m_application.Document, IMxDocument)
        ' Without a spatial reference the tool cannot go on, so the handler leaves early and
        ' clears m_bInitializing first.
        If SplitMxd.FocusMap.SpatialReference Is Nothing Then
            MsgBox("Coordinate System for Active Map has not been set!" & vbCrLf & vbCrLf & _
                   "You must set the map's coordinate system before using this tool.", _
                   MsgBoxStyle.Critical, "No Spatial Reference")
            'must release this mxd as we are leaving this ButtonSplitSelected_Click event
            SplitMxd = Nothing
            m_bInitializing = False
            Exit Sub
        End If

        'Force the Panelbottom to resize to 240
        Me.SplitContainer1.Panel2Collapsed = False
        ' Leaves a bottom panel 240 pixels high, whatever the current height of the container.
        Me.SplitContainer1.SplitterDistance = Me.SplitContainer1.Height - 240
        m_sCurrentTool = "Split Grid Wizard"
        Me.TabControlSplitGridTool.SelectedTab = Me.TabControlSplitGridTool.TabPages(0)
        Me.btnGridToolBack.Visible = True
        Me.btnGridToolNext.Visible = True
        Me.btnGridToolBack.Enabled = False
        Me.btnGridToolNext.Enabled = True
        Me.btnGridToolFinish.Text = "Add To Grid List"

        Me.PanelEditGridTool.Visible = False
        Me.PanelManualGridTool.Visible = False
        Me.PanelMoveGridTool.Visible = False
        Me.PanelMergeGridTool.Visible = False
        Me.PanelLayerGridTool.Visible = False
        Me.TabControlAreaGrid.Visible = False
        Me.TabControlLinearGrid.Visible = False
        Me.TabControlSplitGridTool.Visible = True
        Me.TabControlSplitGridTool.Dock = DockStyle.Fill
        ' Tab 0 is already selected from above, and selecting it again raises no event. Moving to
        ' tab 1 and back raises SelectedIndexChanged, which sets the Back and Next buttons.
        Me.TabControlSplitGridTool.SelectedTab = Me.TabControlSplitGridTool.TabPages(1)
        Me.TabControlSplitGridTool.SelectedTab = Me.TabControlSplitGridTool.TabPages(0)
        ' The integer values are turned into the text "2" and "1" by implicit conversion.
        Me.txtSplitRows.Text = 2
        Me.txtSplitColumns.Text = 2

        Me.cmbSplitAddLocation.Items.Clear()
        Me.cmbSplitAddLocation.Items.Add("Top of Grid List")
        Me.cmbSplitAddLocation.Items.Add("Before Current Grid")
        Me.cmbSplitAddLocation.Items.Add("After Current Grid")
        Me.cmbSplitAddLocation.Items.Add("Bottom of Grid List")
        ' Setting Text picks the matching list item, so new grids default to going right after the
        ' current grid.
        Me.cmbSplitAddLocation.Text = "After Current Grid"

        Me.cmbSplitPageOrder.Items.Clear()
        Me.cmbSplitPageOrder.Items.Add("Upper Left to Lower Right")
        Me.cmbSplitPageOrder.Items.Add("Upper Right to Lower Left")
        Me.cmbSplitPageOrder.Items.Add("Lower Left to Upper Right")
        Me.cmbSplitPageOrder.Items.Add("Lower Right to Upper Left")
        Me.cmbSplitPageOrder.Text = "Upper Left to Lower Right"

        Me.OptSplitOrderAcross.Checked = True
        Me.chkSplitRemoveOriginal.Checked = True
        Me.chkSplitAutoMin.Checked = Me.chkAutoMinize.Checked
        Me.chkSplitAddPageNames.Checked = True
        Me.chkSplitGridIDAddOriginal.Checked = True
        Me.OptSplitGridIdOrderRow.Checked = True
        Me.optSplitRowIDTypeAlpha.Checked = True
        Me.optSplitColIDTypeNumber.Checked = True
        Me.txtSplitStartingRowNumber.Text = 1
        Me.txtSplitStartingColumnNumber.Text = 1

        'disable the Panel GridTools, GridOrder, Destination, Output BEFORE Creating new grids then enable it after being created
        Me.PanelGridTools.Enabled = False
        Me.PanelGridOrder.Enabled = False
        Me.PanelDestination.Enabled = False
        Me.PanelOutput.Enabled = False
        Me.DataGridViewGridList.Enabled = False

        m_bInitializing = False

    End Sub

    Private Sub TabControlSplitGridTool_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControlSplitGridTool.SelectedIndexChanged
        'disable the BTnNEXT button if on the last tabpage.
        If Me.TabControlSplitGridTool.SelectedIndex = Me.TabControlSplitGridTool.TabCount - 1 Then
            Me.btnGridToolNext.Enabled = False
        Else
            Me.btnGridToolNext.Enabled = True
        End If

        'disable the BTnBACK button if on the first tabpage.
        If Me.TabControlSplitGridTool.SelectedIndex = 0 Then
            Me.btnGridToolBack.Enabled = False
        Else
            Me.btnGridToolBack.Enabled = True
        End If

    End Sub

#End Region


End Class

' Sets up and runs the area-grid page of the grid wizard form. The area-grid button handler hides
' the other tool panels, seeds the extent and cell-size fields from the focus map's current view
' and fills the layer checklist, while the tab handler keeps Back and Next in step with the
' selected page. The extent can be refilled from the visible or full extent, or a map tool can be
' armed to draw it. The preview handlers parse the text boxes and draw a red outline straight onto
' the screen, converting to page units in layout view. AddAGGridsToGridList dispatches on the
' chosen sizing option, and OverlapsAGRequiredLayers reports whether a cell rectangle touches any
' feature of the checked layers.
Imports System.Runtime.InteropServices

Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.DataSourcesGDB
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Catalog
Imports ESRI.ArcGIS.CatalogUI
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.Display


Imports FENDEVEXLocator
Imports FENDEVEXSeriesText
Imports EvnoLor

Partial Public Class GridWizardWindow
  Inherits System.Windows.Forms.Form

  Private Sub ButtonGridArea_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGridArea.Click
    ' The flag stays raised while the fields below are filled in code and is lowered on both exit
    ' paths, the early return and the normal end.
    m_bInitializing = True

    Dim pMxDocument As IMxDocument
    pMxDocument = m_application.Document

    'make sure a coordinate system has been defined for the map
    If pMxDocument.FocusMap.SpatialReference Is Nothing Then
      ' The check comes before any panel is touched, so a map with no coordinate system leaves the
      ' form exactly as it was.
      MsgBox("Coordinate System for Active Map has not been set!" & vbCrLf & _
             vbCrLf & "You must set the map's coordinate system before using this tool.", MsgBoxStyle.Critical, "No Spatial Reference")
      pMxDocument = Nothing
      m_bInitializing = False
      Exit Sub
    End If



    SplitContainer1.Panel2Collapsed = False
    ' The lower panel is shown with the splitter 240 pixels above the container's bottom edge; a
    ' 700-pixel container gives a splitter distance of 460.
    SplitContainer1.SplitterDistance = SplitContainer1.Height - 240

    m_sCurrentTool = "Area Grid Wizard"
    btnGridToolBack.Visible = True
    btnGridToolNext.Visible = True

    ' The wizard opens on its first page, so Back starts disabled; after that,
    ' TabControlAreaGrid_SelectedIndexChanged recomputes both buttons.
    btnGridToolBack.Enabled = False
    btnGridToolNext.Enabled = True

    TabControlAreaGrid.SelectedTab = TabControlAreaGrid.TabPages.Item(0)

    'hide detail panels 

    btnGridToolFinish.Text = "Add To Grid List"

    PanelManualGridTool.Visible = False
    PanelEditGridTool.Visible = False
    PanelMergeGridTool.Visible = False
    PanelMoveGridTool.Visible = False
    PanelLayerGridTool.Visible = False
    TabControlSplitGridTool.Visible = False

    TabControlLinearGrid.Visible = False

    TabControlAreaGrid.Visible = True
    TabControlAreaGrid.Dock = DockStyle.Fill
    TabControlAreaGrid.SelectedTab = TabControlAreaGrid.TabPages.Item(1)
    TabControlAreaGrid.SelectedTab = TabControlAreaGrid.TabPages.Item(0)

    ToolTipGridWizard.SetToolTip(ButtonAGExtentRect, "Draw rectangle on map")
    ToolTipGridWizard.SetToolTip(ButtonAGExtentPreview, "Preview Extent")
    ToolTipGridWizard.SetToolTip(ButtonAGMapUnitsGridSize, "Draw rectangle on map")
    ToolTipGridWizard.SetToolTip(ButtonAGSizePreview, "Preview Size")


    'get current coordinate info from pagelayout (or use extent if in dataview)
    Dim pActiveView As IActiveView
    Dim pEnv As IEnvelope
    Dim pElement As IElement = Nothing
    Dim pElementDF As IElement

    ' The data frame element is looked up by the focus map's name; its geometry supplies the
    ' page-size defaults further down.
    pElementDF = General_Functions.FindDataFrame(pMxDocument, pMxDocument.FocusMap.Name)
    pActiveView = pMxDocument.ActiveView
    ' In layout view, the map frame's MapBounds gives the frame's extent in map units; in data
    ' view, the view's own Extent is already in map units.
    If TypeOf pActiveView Is IPageLayout Then
      pElement = General_Functions.FindDataFrame(pMxDocument, pMxDocument.FocusMap.Name)
      Dim pMapFrame As IMapFrame = pElement
      pEnv = pMapFrame.MapBounds
    Else
      pEnv = pActiveView.Extent
    End If

    ' A width of 360 or less gets four decimals, so small-valued extents such as degrees keep
    ' their precision; wider extents get two. A width of 12.5 shows -120.1234, and a width of
    ' 50,000 shows 500,000.00.
    If pEnv.Width <= 360 Then
      txtAGStartCoordX.Text = Format(pEnv.LowerLeft.X, "#,###,##0.0000")
      txtAGStartCoordY.Text = Format(pEnv.LowerLeft.Y, "#,###,##0.0000")
      txtAGEndCoordX.Text = Format(pEnv.UpperRight.X, "#,###,##0.0000")
      txtAGEndCoordY.Text = Format(pEnv.UpperRight.Y, "#,###,##0.0000")
    Else
      txtAGStartCoordX.Text = Format(pEnv.LowerLeft.X, "#,###,##0.00")
      txtAGStartCoordY.Text = Format(pEnv.LowerLeft.Y, "#,###,##0.00")
      txtAGEndCoordX.Text = Format(pEnv.UpperRight.X, "#,###,##0.00")
      txtAGEndCoordY.Text = Format(pEnv.UpperRight.Y, "#,###,##0.00")
    End If

    ChkAGExtenAutoMin.Checked = chkAutoMinize.Checked 'pass autominimize value over from page setup
    OptAGSizeAutomatic.Checked = True
    ' The defaults form a 10 by 10 grid, which matches the one-tenth cell sizes seeded for the
    ' map-unit option below.
    txtAGSizeRows.Text = 10
    txtAGSizeColumns.Text = 10
    lblAGMapUnits.Text = "(" & General_Functions.GetUnitsDescription(pMxDocument.FocusMap.MapUnits) & ")"
    ' The page-unit width and height default to the data frame's size on the page, rounded to two
    ' places.
    txtAGPageUnitsWidth.Text = System.Math.Round(pElementDF.Geometry.Envelope.Width, 2)
    txtAGPageUnitsHeight.Text = System.Math.Round(pElementDF.Geometry.Envelope.Height, 2)
    Dim pPage As IPage
    pPage = pMxDocument.PageLayout.Page
    lblAGPageUnits.Text = "(" & General_Functions.GetUnitsDescription(pPage.Units) & ")"
    ' The default scale is one tenth of the map scale; a 1:24,000 map gives 2,400.
    txtAGPageUnitsScale.Text = Format(System.Math.Round((pMxDocument.FocusMap.MapScale / 10), 0), "#,###,##0")


    ' The map-unit cell defaults to one tenth of the extent, using the same 360 threshold for
    ' decimals; an extent 5,000 wide gives 500, and one 2.5 wide gives 0.2500.
    If pEnv.Width <= 360 Then
      txtAGMapUnitsWidth.Text = Format(System.Math.Round((pEnv.Width / 10), 4), "#,###,##0.0000")
      txtAGMapUnitsHeight.Text = Format(System.Math.Round((pEnv.Height / 10), 4), "#,###,##0.0000")
    Else
      txtAGMapUnitsWidth.Text = Format(System.Math.Round((pEnv.Width / 10), 0), "#,###,##0")
      txtAGMapUnitsHeight.Text = Format(System.Math.Round((pEnv.Height / 10), 0), "#,###,##0")
    End If

    '~~~~~~~~~~~~~~~~~disable for geographic data~~~~~~~~~~~~~~~~
    Dim pSpatRef As ISpatialReference
    pSpatRef = pMxDocument.FocusMap.SpatialReference
    ' Page-unit sizing is switched off for geographic coordinate systems and switched back on
    ' otherwise, so the state left over from an earlier map is always reset.
    If TypeOf pSpatRef Is IGeographicCoordinateSystem Then
      OptAGSizePageUnits.Enabled = False
      txtAGPageUnitsWidth.Enabled = False
      txtAGPageUnitsHeight.Enabled = False
      txtAGPageUnitsScale.Enabled = False
      lblAGPageUnitsWidth.Enabled = False
      lblAGPageUnitsHeight.Enabled = False
      lblAGPageUnitsScale.Enabled = False
      lblAGPageUnits.Enabled = False
      lblAGPageUnitsDesciption.Text = "(FOR PROJECTED COORDINATE SYSTEMS ONLY)"
    Else
      OptAGSizePageUnits.Enabled = True
      txtAGPageUnitsWidth.Enabled = True
      txtAGPageUnitsHeight.Enabled = True
      txtAGPageUnitsScale.Enabled = True
      lblAGPageUnitsWidth.Enabled = True
      lblAGPageUnitsHeight.Enabled = True
      lblAGPageUnitsScale.Enabled = True
      lblAGPageUnits.Enabled = True
      lblAGPageUnitsDesciption.Text = "- size grid cells using paper dimensions"
    End If

    ChkAGSizeAutoMin.Checked = chkAutoMinize.Checked 'pass autominimize value over from page setup


    ' These strings must match the Case labels in GenerateExampleID exactly, or the example ID
    ' loses its row and column parts.
    cmbAGPageOrder.Items.Clear()
    cmbAGPageOrder.Items.Add("Upper Left to Lower Right")
    cmbAGPageOrder.Items.Add("Upper Right to Lower Left")
    cmbAGPageOrder.Items.Add("Lower Left to Upper Right")
    cmbAGPageOrder.Items.Add("Lower Right to Upper Left")

    cmbAGPageOrder.Text = "Upper Left to Lower Right"
    optAGPageOrderAcross.Checked = True

    chkAGRemoveEmpties.Checked = False
    AGLoadLayersList()

    chkAGAddPageNames.Checked = True
    optAGGridIDOrderRow.Checked = True
    optAGRowIDTypeAlpha.Checked = True
    optAGColIDTypeNumber.Checked = True
    ' IDs start at row 1 and column 1, with no separator between the row and column parts.
    txtAGStartingRowNumber.Text = 1
    txtAGStartingColumnNumber.Text = 1
    txtAGRowColumnSeperator.Text = ""

    ' The remaining panels and the grid list stay disabled while the area wizard is shown; nothing
    ' in this handler enables them again.
    PanelGridTools.Enabled = False
    PanelGridOrder.Enabled = False
    PanelDestination.Enabled = False
    PanelOutput.Enabled = False

    DataGridViewGridList.Enabled = False

    m_bInitializing = False
  End Sub

  Private Sub TabControlAreaGrid_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControlAreaGrid.SelectedIndexChanged
    ' Next is disabled on the last page and Back on the first; with a single page, both would be
    ' disabled.
    If TabControlAreaGrid.SelectedIndex = TabControlAreaGrid.TabCount - 1 Then
      btnGridToolNext.Enabled = False
    Else
      btnGridToolNext.Enabled = True
    End If
    If TabControlAreaGrid.SelectedIndex = 0 Then
      btnGridToolBack.Enabled = False
    Else
      btnGridToolBack.Enabled = True
    End If

  End Sub

  Private Sub ButtonAGExtentRect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAGExtentRect.Click
    Dim pTool As ICommandItem
    Dim cUID As IUID
    cUID = New UIDClass
    ' The command item with this UID becomes the application's current tool only if it is found;
    ' otherwise the current tool is left unchanged.
    cUID.Value = "{F062E438-594D-4884-9493-6F9BC48540EE}"
    pTool = m_application.Document.CommandBars.Find(cUID, False, False)
    If Not pTool Is Nothing Then m_application.CurrentTool = pTool


    If ChkAGExtenAutoMin.Checked = True Then
      ' DoEvents lets the minimize take effect before control returns, so the form is off the map
      ' before the user draws.
      Me.WindowState = FormWindowState.Minimized
      System.Windows.Forms.Application.DoEvents()
    End If
    ' The Popup style marks the button as pressed, and the tool name set next tells this request
    ' apart from the "AreaGrid Size" request made by ButtonAGMapUnitsGridSize_Click.
    ButtonAGExtentRect.FlatStyle = FlatStyle.Popup
    m_ActiveMouseTool = "AreaGrid Extent"
  End Sub

  ''' <summary>
  ''' Only the four extent boxes are refilled, using the same view rules and decimal threshold as
  ''' the setup; the cell-size fields keep their values.
  ''' </summary>
  Private Sub ButtonAGCurrentExtent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAGCurrentExtent.Click
    Dim pMxDocument As IMxDocument = m_application.Document

    'get current coordinate info from pagelayout (or use extent if in dataview)
    Dim pActiveView As IActiveView
    Dim pEnv As IEnvelope
    Dim pElement As IElement = Nothing
    Dim pElementDF As IElement

    pElementDF = General_Functions.FindDataFrame(pMxDocument, pMxDocument.FocusMap.Name)
    pActiveView = pMxDocument.ActiveView
    If TypeOf pActiveView Is IPageLayout Then
      pElement = General_Functions.FindDataFrame(pMxDocument, pMxDocument.FocusMap.Name)
      Dim pMapFrame As IMapFrame = pElement
      pEnv = pMapFrame.MapBounds
    Else
      pEnv = pActiveView.Extent
    End If


    If pEnv.Width <= 360 Then
      txtAGStartCoordX.Text = Format(pEnv.LowerLeft.X, "#,###,##0.0000")
      txtAGStartCoordY.Text = Format(pEnv.LowerLeft.Y, "#,###,##0.0000")
      txtAGEndCoordX.Text = Format(pEnv.UpperRight.X, "#,###,##0.0000")
      txtAGEndCoordY.Text = Format(pEnv.UpperRight.Y, "#,###,##0.0000")
    Else
      txtAGStartCoordX.Text = Format(pEnv.LowerLeft.X, "#,###,##0.00")
      txtAGStartCoordY.Text = Format(pEnv.LowerLeft.Y, "#,###,##0.00")
      txtAGEndCoordX.Text = Format(pEnv.UpperRight.X, "#,###,##0.00")
      txtAGEndCoordY.Text = Format(pEnv.UpperRight.Y, "#,###,##0.00")
    End If

  End Sub

  Private Sub ButtonAGFullExtent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAGFullExtent.Click
    Dim pMxDocument As IMxDocument = m_application.Document
    'get current coordinate info from pagelayout (or use extent if in dataview)
    Dim pActiveView As IActiveView
    Dim pEnv As IEnvelope
    Dim pElement As IElement = Nothing
    Dim pElementDF As IElement

    pElementDF = General_Functions.FindDataFrame(pMxDocument, pMxDocument.FocusMap.Name)
    pActiveView = pMxDocument.ActiveView
    ' In layout view, the map frame's map is used as the view, so FullExtent is the map's data
    ' extent in map units and not that of the page layout.
    If TypeOf pActiveView Is IPageLayout Then
      pElement = General_Functions.FindDataFrame(pMxDocument, pMxDocument.FocusMap.Name)
      Dim pMapFrame As IMapFrame = pElement
      pActiveView = pMapFrame.Map
      pEnv = pActiveView.FullExtent
    Else
      pEnv = pActiveView.FullExtent
    End If

    If pEnv.Width <= 360 Then
      txtAGStartCoordX.Text = Format(pEnv.LowerLeft.X, "#,###,##0.0000")
      txtAGStartCoordY.Text = Format(pEnv.LowerLeft.Y, "#,###,##0.0000")
      txtAGEndCoordX.Text = Format(pEnv.UpperRight.X, "#,###,##0.0000")
      txtAGEndCoordY.Text = Format(pEnv.UpperRight.Y, "#,###,##0.0000")
    Else
      txtAGStartCoordX.Text = Format(pEnv.LowerLeft.X, "#,###,##0.00")
      txtAGStartCoordY.Text = Format(pEnv.LowerLeft.Y, "#,###,##0.00")
      txtAGEndCoordX.Text = Format(pEnv.UpperRight.X, "#,###,##0.00")
      txtAGEndCoordY.Text = Format(pEnv.UpperRight.Y, "#,###,##0.00")
    End If

  End Sub

  ''' <summary>
  ''' This mirrors ButtonAGExtentRect_Click but follows the size page's auto-minimize box and
  ''' records a different tool name.
  ''' </summary>
  Private Sub ButtonAGMapUnitsGridSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAGMapUnitsGridSize.Click
    Dim pTool As ICommandItem

    Dim cUID As IUID
    cUID = New UIDClass
    cUID.Value = "{F062E438-594D-4884-9493-6F9BC48540EE}"
    pTool = m_application.Document.CommandBars.Find(cUID, False, False)
    If Not pTool Is Nothing Then m_application.CurrentTool = pTool

    If ChkAGSizeAutoMin.Checked = True Then
      Me.WindowState = FormWindowState.Minimized
      System.Windows.Forms.Application.DoEvents()
    End If
    ButtonAGMapUnitsGridSize.FlatStyle = FlatStyle.Popup
    m_ActiveMouseTool = "AreaGrid Size"
  End Sub

  Private Sub ButtonAGExtentPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAGExtentPreview.Click
    ' Nothing is drawn or minimized when ValidNumericEntries returns False.
    If ValidNumericEntries() = False Then Exit Sub
    If ChkAGExtenAutoMin.Checked = True Then
      Me.WindowState = FormWindowState.Minimized
      System.Windows.Forms.Application.DoEvents()
    End If

    Dim pMxDoc As IMxDocument
    Dim pActiveView As IActiveView
    Dim pDisplay As IScreenDisplay
    Dim pGeom As IGeometry

    pMxDoc = TryCast(m_application.Document, IMxDocument)
    pActiveView = pMxDoc.ActiveView
    pDisplay = pActiveView.ScreenDisplay

    ' The text boxes are converted to numbers by late binding; the origin is the start corner and
    ' the size is end minus start. A start of 100 and an end of 600 give a width of 500.
    pGeom = General_Functions.CreateRectFromOriginAndSize(txtAGStartCoordX.Text, txtAGStartCoordY.Text, (txtAGEndCoordX.Text - txtAGStartCoordX.Text), (txtAGEndCoordY.Text - txtAGStartCoordY.Text), 0.0)

    ' The rectangle is built in map units, so in layout view it is moved into page units before
    ' drawing.
    If TypeOf pMxDoc.ActiveView Is IPageLayout Then
      Dim pNewEnv As IEnvelope
      pNewEnv = General_Functions.TransformRectFromMapToPageUnits(pGeom.Envelope, pMxDoc)
      pGeom = General_Functions.Env2Polygon(pNewEnv)
    End If

    ' The outline is drawn straight onto the display and is not stored in the map, so it goes away
    ' when the view is next redrawn.
    pDisplay.StartDrawing(pDisplay.hDC, CShort(esriScreenCache.esriNoScreenCache))
    pDisplay.SetSymbol(General_Functions.SimpleRGBOutlineSymbol(255, 0, 0, 2))
    pDisplay.DrawPolygon(pGeom)
    pDisplay.FinishDrawing()

  End Sub

  Private Sub ButtonAGSizePreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAGSizePreview.Click
    If ValidNumericEntries() = False Then Exit Sub
    If ChkAGSizeAutoMin.Checked = True Then
      Me.WindowState = FormWindowState.Minimized
      System.Windows.Forms.Application.DoEvents()
    End If

    Dim pMxDoc As IMxDocument
    Dim pActiveView As IActiveView
    Dim pDisplay As IScreenDisplay
    Dim pGeom As IGeometry

    pMxDoc = TryCast(m_application.Document, IMxDocument)
    pActiveView = pMxDoc.ActiveView
    pDisplay = pActiveView.ScreenDisplay

    Dim xSize As Object
    xSize = 0
    Dim ySize As Object
    ySize = 0
    Dim xStart As Object
    Dim yStart As Object
    ' If no sizing option is checked, both sizes stay 0 and a degenerate rectangle is drawn at the
    ' extent's center.
    If OptAGSizeAutomatic.Checked = True Then
      xSize = (txtAGEndCoordX.Text - txtAGStartCoordX.Text) / txtAGSizeColumns.Text
      ySize = (txtAGEndCoordY.Text - txtAGStartCoordY.Text) / txtAGSizeRows.Text
    ElseIf OptAGSizePageUnits.Checked = True Then
      Dim dPageToMapRatio As Double
      dPageToMapRatio = CalculatePageToMapRatio()

      ' The page-unit size is divided by the ratio from CalculatePageToMapRatio and multiplied by
      ' the scale; a width of 8 with ratio 1 and scale 2,400 gives 19,200.
      xSize = txtAGPageUnitsWidth.Text / dPageToMapRatio * txtAGPageUnitsScale.Text
      ySize = txtAGPageUnitsHeight.Text / dPageToMapRatio * txtAGPageUnitsScale.Text
    ElseIf OptAGSizeMapUnits.Checked = True Then
      xSize = txtAGMapUnitsWidth.Text
      ySize = txtAGMapUnitsHeight.Text
    End If

    ' The sample cell is centered on the extent. For an extent from 0 to 1,000 with 10 columns,
    ' xSize is 100 and xStart = 0 + 500 - 50 = 450.
    xStart = txtAGStartCoordX.Text + (txtAGEndCoordX.Text - txtAGStartCoordX.Text) / 2 - xSize / 2
    yStart = txtAGStartCoordY.Text + (txtAGEndCoordY.Text - txtAGStartCoordY.Text) / 2 - ySize / 2
    pGeom = General_Functions.CreateRectFromOriginAndSize(xStart, yStart, xSize, ySize, 0.0)

    If TypeOf pMxDoc.ActiveView Is IPageLayout Then
      Dim pNewEnv As IEnvelope
      pNewEnv = General_Functions.TransformRectFromMapToPageUnits(pGeom.Envelope, pMxDoc)
      pGeom = General_Functions.Env2Polygon(pNewEnv)
    End If

    pDisplay.StartDrawing(pDisplay.hDC, CShort(esriScreenCache.esriNoScreenCache))
    pDisplay.SetSymbol(General_Functions.SimpleRGBOutlineSymbol(255, 0, 0, 2))
    pDisplay.DrawPolygon(pGeom)
    pDisplay.FinishDrawing()

  End Sub

  ''' <summary>
  ''' Only valid feature layers are listed, by name, in map order, with group contents inserted
  ''' recursively where the group sits; other layer types are skipped, and repeated names give
  ''' repeated items.
  ''' </summary>
  Private Sub AGLoadLayersList()
    Dim pMxDoc As IMxDocument
    pMxDoc = TryCast(m_application.Document, IMxDocument)
    lstAGRequiredDataLayers.Items.Clear()
    Dim i As Long
    For i = 0 To pMxDoc.FocusMap.LayerCount - 1
      If pMxDoc.FocusMap.Layer(i).Valid = True Then
        If TypeOf pMxDoc.FocusMap.Layer(i) Is IFeatureLayer Then
          Dim pFeatureLayer As IFeatureLayer
          pFeatureLayer = pMxDoc.FocusMap.Layer(i)
          lstAGRequiredDataLayers.Items.Add(pFeatureLayer.Name)
        ElseIf TypeOf pMxDoc.FocusMap.Layer(i) Is ICompositeLayer Then
          Dim pCompLayer As ICompositeLayer
          pCompLayer = pMxDoc.FocusMap.Layer(i)
          AGAddCompositeLayerLayers(pCompLayer)
        End If
      End If
    Next i
  End Sub

  ''' <summary>
  ''' The recursion goes depth first, so a nested group's layers appear before the siblings that
  ''' follow that group.
  ''' </summary>
  Private Sub AGAddCompositeLayerLayers(ByVal pCompLayer As ICompositeLayer)
    Dim i As Long
    For i = 0 To pCompLayer.Count - 1
      If pCompLayer.Layer(i).Valid = True Then
        If TypeOf pCompLayer.Layer(i) Is ICompositeLayer Then
          AGAddCompositeLayerLayers(pCompLayer.Layer(i))
        Else
          If pCompLayer.Layer(i).Valid = True Then
            If TypeOf pCompLayer.Layer(i) Is IFeatureLayer Then
              Dim pFeatureLayer As IFeatureLayer
              pFeatureLayer = pCompLayer.Layer(i)
              lstAGRequiredDataLayers.Items.Add(pFeatureLayer.Name)
            End If
          End If
        End If
      End If
    Next i

  End Sub

  Private Sub GenerateExampleID()
    Dim strRowID As String = ""
    Dim strColID As String = ""

    ' Each page order gets its own letter or number per axis. If the combo text matches no Case,
    ' both parts stay empty and the label shows only the separator.
    Select Case cmbAGPageOrder.Text
      Case "Upper Left to Lower Right"
        If optAGRowIDTypeAlpha.Checked Then strRowID = "A" Else strRowID = "1"
        If optAGColIDTypeAlpha.Checked Then strColID = "C" Else strColID = "3"
      Case "Upper Right to Lower Left"
        If optAGRowIDTypeAlpha.Checked Then strRowID = "A" Else strRowID = "1"
        If optAGColIDTypeAlpha.Checked Then strColID = "A" Else strColID = "1"
      Case "Lower Left to Upper Right"
        If optAGRowIDTypeAlpha.Checked Then strRowID = "C" Else strRowID = "3"
        If optAGColIDTypeAlpha.Checked Then strColID = "C" Else strColID = "3"
      Case "Lower Right to Upper Left"
        If optAGRowIDTypeAlpha.Checked Then strRowID = "C" Else strRowID = "3"
        If optAGColIDTypeAlpha.Checked Then strColID = "A" Else strColID = "1"
    End Select

    Dim strGridID As String
    ' For Upper Left to Lower Right with alphabetic rows, numeric columns, row-first order and
    ' separator "-", the label reads "A-3"; with column-first order it reads "3-A".
    If optAGGridIDOrderRow.Checked Then
      strGridID = strRowID & txtAGRowColumnSeperator.Text & strColID
    Else
      strGridID = strColID & txtAGRowColumnSeperator.Text & strRowID
    End If
    lblAGExampleID.Text = strGridID

  End Sub

  Private Sub AddAGGridsToGridList()
    ' When none of the three options is checked, no grids are added.
    If OptAGSizeAutomatic.Checked = True Then
      'add automatic sized grids
      AddAGAutomaticGridsToGridList()
    ElseIf OptAGSizePageUnits.Checked = True Then
      'add page unit sized grids
      AddAGPageUnitGridsToGridList()
    ElseIf OptAGSizeMapUnits.Checked = True Then
      'add map unit sized grids
      AddAGMapUnitGridsToGridList()
    End If

  End Sub

  ''' <summary>
  ''' Returns True as soon as one checked layer has a feature intersecting the cell. It returns
  ''' False when no layer is checked, when no checked name resolves to a layer, or when nothing
  ''' intersects.
  ''' </summary>
  Private Function OverlapsAGRequiredLayers(ByVal CellOriginX As Double, ByVal CellOriginY As Double, ByVal CellWidth As Double, ByVal CellHeight As Double, ByVal CellRotation As Double) As Boolean
    Dim DataItem As Object
    Dim bAdd As Boolean
    bAdd = False
    Dim pMxDoc As ESRI.ArcGIS.ArcMapUI.IMxDocument = m_application.Document
    Dim pMap As IMap = pMxDoc.FocusMap
    Dim pMapSR As ISpatialReference = pMap.SpatialReference
    Dim pGridCellRect As IPolygon
    ' The cell is built once in map coordinates; each layer below gets its own clone, so
    ' projecting into one layer's reference never alters the rectangle used for the next.
    pGridCellRect = General_Functions.CreateRectFromOriginAndSize(CellOriginX, CellOriginY, CellWidth, CellHeight, CellRotation)

    For Each DataItem In lstAGRequiredDataLayers.CheckedItems
      Dim pFeatureLayer As IFeatureLayer
      ' The name is found again through IndexOf, which returns the first match, so with repeated
      ' layer names the search may run against the first layer of that name.
      pFeatureLayer = General_Functions.FindFeatureLayer(lstAGRequiredDataLayers.Items.Item(lstAGRequiredDataLayers.Items.IndexOf(DataItem)).ToString, pMap)
      Dim pSpatFilt As ISpatialFilter
      Dim pFIT As IFeatureCursor
      If pFeatureLayer Is Nothing = False Then
        Dim pGeoDataset As IGeoDataset
        pGeoDataset = pFeatureLayer
        Dim pSpatRef As ISpatialReference = pGeoDataset.SpatialReference
        pSpatFilt = New SpatialFilter
        pSpatFilt.SpatialRel = esriSpatialRelEnum.esriSpatialRelIntersects
        Dim pClone As IClone = pGridCellRect
        Dim pClonedGeom As IGeometry = pClone.Clone
        ' The clone is first tagged with the map's spatial reference so that Project knows its
        ' source system before moving it into the layer's system.
        pClonedGeom.SpatialReference = pMapSR
        pClonedGeom.Project(pSpatRef)
        pSpatFilt.Geometry = pClonedGeom
        pSpatFilt.GeometryField = pFeatureLayer.FeatureClass.ShapeFieldName
        ' A recycling cursor is enough because only the first feature is read, and one hit settles
        ' the answer.
        pFIT = pFeatureLayer.Search(pSpatFilt, True)
        Dim pFeat As IFeature
        pFeat = pFIT.NextFeature
        If pFeat Is Nothing = False Then
          bAdd = True
          Exit For 'exit for loop
        End If
      End If
      ' References are dropped and a collection is forced on every pass, so the runtime can
      ' release the cursor's COM objects before the next layer is searched.
      pSpatFilt = Nothing
      pFIT = Nothing
      pFeatureLayer = Nothing
      System.GC.Collect()
    Next
    Return bAdd
  End Function


End Class

' Builds map series grid rows from the features of a chosen feature layer and sets up the linear
' grid wizard panel of the form. AddLayerFeaturesToGrids reads the layer named in
' cmbLayerFeatureLayer and sorts its rows by the field in cmbLayerSort. It then writes one
' envelope per feature, or per run of equal sort values, into DataGridViewGridList. The layer
' combo is filled by LayerLoadLayersList, which recurses into group layers through
' LayerAddCompositeLayerLayers, and picking a layer refills the sort field combo.
' ButtonGridLine_Click resets the linear grid tabs and defaults while m_bInitializing is set, and
' AddLGGridsToGridList turns the point list into polylines, split at "Break" rows, for the grid
' builders.
Imports ESRI.ArcGIS.ADF
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Catalog
Imports ESRI.ArcGIS.CatalogUI
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.DataSourcesGDB
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Display
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.GeoDatabaseUI
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.esriSystem

Imports FENDEVEXPageLayouts
Imports FENDEVEXSeriesLayouts
Imports DormeNia
Imports FENDEVEXBookLayouts
Imports FENDEVEXMapSeries
Imports FENDEVEXLocator
Imports ElveVex
Imports EvnoLor
Imports FENDEVEXSeriesText
Imports FENDEVEXExpressions

Partial Public Class GridWizardWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds rows of name, lower left X, lower left Y, width, height, scale and rotation to
    ''' DataGridViewGridList. Rows come sorted ascending on the sort field. With merging on,
    ''' consecutive features that share a sort value are unioned into one envelope. For example,
    ''' sort values A, A, B give two rows: A, covering the first two features, and B.
    ''' </summary>
    Private Sub AddLayerFeaturesToGrids()

        Dim bPointLayer As Boolean
        Dim nWidth As Double
        Dim nHeight As Double
        Dim sNName As String
        Dim nRotation, nScale, nXMax, nYMax, nExpand, nAngle As Double
        Dim nWest, nSouth, nEast, nNorth As Double
        Dim nFirst As Boolean
        Dim nField As Integer
        Dim valLast, val As Object
        Dim lngOID As Long
        Dim pCurrentClone, pProjectedClone As IClone
        Dim pDDFeatureCursor As ICursor
        Dim pDisplayTable As IDisplayTable
        Dim pEnv, pEnvelope As IEnvelope
        Dim pDDFeature As IFeature
        Dim pDDFeatureClass As IFeatureClass
        Dim pGeoDataset As IGeoDataset
        Dim pCurSpatialRef, pFCSpatialRef As ISpatialReference
        Dim pFeatureLayer As IFeatureLayer
        Dim pFLayerDef As IFeatureLayerDefinition
        Dim pFeatSelection As IFeatureSelection
        Dim pFields As IFields
        Dim pGeom As IGeometry
        Dim pMxDoc As IMxDocument
        Dim pMap As IMap
        Dim pQueryFilterdd As IQueryFilter
        Dim pRow As IRow
        Dim pTable As ITable
        Dim pTabeSort As ITableSort
        Dim pSpatialRef As ISpatialReference
        Dim bNoSort As Boolean
        Dim sDef As String
        Dim projectTransform As Boolean

        pMxDoc = m_application.Document
        pMap = pMxDoc.FocusMap
        pFeatureLayer = FindFeatureLayer(cmbLayerFeatureLayer.Text, pMap)

        If pFeatureLayer Is Nothing Then
            MsgBox("Selected layer no longer exists in map! Please reopen Layer to Grid tool to refresh.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' The text is converted to Double implicitly, so non-numeric text raises an exception
        ' here. A point has a zero-size envelope, so it needs a positive expansion to make a
        ' usable grid.
        nExpand = txtLayerExpand.Text
        bPointLayer = pFeatureLayer.FeatureClass.ShapeType = esriGeometryType.esriGeometryPoint

        If bPointLayer =True And nExpand <= 0 Then
            MsgBox("Extent expansion must be greater than zero for point layers!", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Selected-only mode needs at least one selected feature, because the selection set both
        ' limits the sort and sets the row count.
        If chkLayerSelectedOnly.Checked = True Then
            pFeatSelection = pFeatureLayer
            If pFeatSelection.SelectionSet.Count = 0 Then
                MsgBox("There are no selected features to convert to grids!", MsgBoxStyle.Critical)
                Exit Sub
            End If
        End If

        lblNote.Text = "Sorting Layer Features..."
        lblNote.Update()

        pFields = pFeatureLayer.FeatureClass.Fields
        nField = pFields.FindField(cmbLayerSort.Text)

        bNoSort =False
        ' When the sort field is the shape field, grid names are left blank, since a geometry
        ' cannot serve as a name.
        If pFeatureLayer.FeatureClass.ShapeFieldName = cmbLayerSort.Text Then bNoSort = True
        ' The sort runs on the layer's display table, so the field names offered in cmbLayerSort
        ' are looked up there.
        pDisplayTable = pFeatureLayer
        pTable = pDisplayTable.DisplayTable

        pQueryFilterdd = new QueryFilter
        pDDFeatureClass = pFeatureLayer.FeatureClass
        pFLayerDef = pFeatureLayer
        sDef = ""
        ' The layer's definition expression becomes the where clause, so the sort and the row
        ' count cover only the features the layer shows.
        sDef = pFLayerDef.DefinitionExpression
        pQueryFilterdd.WhereClause = sDef

        pTabeSort = new TableSort
        pTabeSort.Table = pTable

        If chkLayerSelectedOnly.Checked = True Then
            pFeatSelection = pFeatureLayer
            pTabeSort.SelectionSet = pFeatSelection.SelectionSet
        End If

        ' Rows are ordered ascending on the chosen field. Merging relies on this, because it
        ' groups only neighbouring rows with equal values.
        pTabeSort.Ascending(cmbLayerSort.Text) = True

        pTabeSort.Fields = cmbLayerSort.Text
        pTabeSort.QueryFilter = pQueryFilterdd
        ' Sort runs without a progress tracker. Rows then returns a cursor in the sorted order.
        pTabeSort.Sort(Nothing)

        pDDFeatureCursor = pTabeSort.Rows
        nScale = 0
        nRotation = 0

        pGeoDataset = pDDFeatureClass
        pFCSpatialRef = pGeoDataset.SpatialReference
        pSpatialRef = pMxDoc.FocusMap.SpatialReference
        pCurrentClone = pFCSpatialRef
        pProjectedClone = pSpatialRef

        ' When the feature class and the map use different spatial references, each shape copy is
        ' projected into the map's reference, so grid coordinates are in map units.
        If pCurrentClone.IsEqual(pProjectedClone) = True Then
            projectTransform = False
        Else
            projectTransform = True
        End If

        ' Count is the number of rows the loop expects. It sets the progress bar maximum and
        ' detects the last row (val = Count), where the final merged group is written.
        Dim Count As Object
        If chkLayerSelectedOnly.Checked = True Then
            Count = pFeatSelection.SelectionSet.Count
        Else
            Count = pTable.RowCount(pQueryFilterdd)
        End If
        lblNote.Text = "Processing.."
        lblNote.Update()

        ProgressBarGridWizard.Minimum = 0
        ProgressBarGridWizard.Maximum = Count
        ProgressBarGridWizard.Value = 0
        ProgressBarGridWizard.Step = 1
        ProgressBarGridWizard.Visible = True

        ' The first row is read before the loop to seed valLast, so the first feature does not
        ' close an empty group. With no rows the loop below does not run.
        pRow = pDDFeatureCursor.NextRow
        If Not pRow Is Nothing Then
            lngOID = pRow.OID
            pDDFeature = pDDFeatureClass.GetFeature(lngOID)
            valLast = pDDFeature.Value(nField)
        End If

        nFirst = True
        ' val counts every row visited, skipped ones included, so it reaches Count on the last
        ' row.
        val = 0
        Do Until pRow Is Nothing

            val = val+ 1
            lngOID = pRow.OID
            ' Each sorted row is fetched again by OID from the feature class to get its shape and
            ' field values.
            pDDFeature = pDDFeatureClass.GetFeature(lngOID)

            ' An empty shape is skipped, except as the last row of a merge, which writes the
            ' final group.
            If pDDFeature.Shape.IsEmpty = True And Not (chkLayerMerge.Checked = True And val = Count) Then GoTo GetNextRecord
            ' ShapeCopy is used so that projecting the geometry does not alter the feature's own
            ' shape.
            pGeom = pDDFeature.ShapeCopy

            If projectTransform = True Then
                ' The source reference is assigned before Project so the geometry is converted
                ' from the feature class system into the map system.
                pGeom.SpatialReference = pFCSpatialRef
                pGeom.Project(pSpatialRef)
            End If

            If chkLayerMerge.Checked = True Then

                ' A change of sort value closes the group built so far. That envelope is written
                ' under the previous value's name, and a new envelope is started from this
                ' feature.
                If Not Object.Equals(pDDFeature.Value(nField), valLast) Then
                    If nExpand <> 0 Then
                        ' With asRatio False the expansion is additive on each side. A point at
                        ' (100, 200) expanded by 50 gives 50 to 150 in X and 150 to 250 in Y,
                        ' which is 100 wide.
                        pEnv.Expand(nExpand, nExpand, False)
                    End If

                    If Not pEnv.IsEmpty Then
                        If bNoSort = True Then
                            sNName = ""
                        Else
                            ' Appending an empty string turns the previous sort value into text
                            ' for the name column.
                            sNName = valLast & ""
                        End If

                        nWest = pEnv.LowerLeft.X
                        nSouth = pEnv.LowerLeft.Y
                        nWidth = pEnv.Width
                        nHeight = pEnv.Height

                        ' If either coordinate is at or below 360, four decimals are kept;
                        ' otherwise the position is rounded to two. Format returns text, which is
                        ' stored back into the Double, so the number itself is rounded. For
                        ' example, a west of 500123.456 with a south of 4000000 becomes 500123.46.
                        If nWest <= 360 Or nSouth <= 360 Then
                            nWest = Format(nWest, "#,###,##0.0000")
                            nSouth = Format(nSouth, "#,###,##0.0000")
                            nWidth = Format(nWidth, "#,###,##0.0000")
                            nHeight = Format(nHeight, "#,###,##0.0000")
                        Else
                            nWest = Format(nWest, "#,###,##0.00")
                            nSouth = Format(nSouth, "#,###,##0.00")
                            nWidth = Format(nWidth, "#,###,##0.0000")
                            nHeight = Format(nHeight, "#,###,##0.0000")
                        End If

                        ' The last two columns are nScale and nRotation, which are always 0 here.
                        DataGridViewGridList.Rows.Add(sNName, nWest, nSouth, nWidth, nHeight, nScale, nRotation)
                    End If

                    ' The feature that opened the new group seeds its envelope.
                    pEnv = pGeom.Envelope.Envelope
                ElseIf nFirst = True Then
                    ' valLast was seeded from the first row, so the first merged feature never
                    ' takes the group-change branch and starts the envelope here instead.
                    pEnv = pGeom.Envelope.Envelope
                    nFirst = False
                Else
                    ' Union grows the group's envelope. For example, (0,0)-(10,10) joined with
                    ' (5,5)-(20,15) gives (0,0)-(20,15).
                    pEnv.Union(pGeom.Envelope.Envelope)
                End If

                ' The last group never meets a later differing value, so it is written here on the
                ' final row. It is named from the current feature, which belongs to that group.
                If val = Count Then

                    If nExpand <> 0 Then
                        pEnv.Expand(nExpand, nExpand, False)
                    End If

                    If Not pEnv.IsEmpty Then

                        If bNoSort = True Then
                            sNName = ""
                        Else
                            sNName = pDDFeature.Value(nField) & ""
                        End If

                        nWest = pEnv.LowerLeft.X
                        nSouth = pEnv.LowerLeft.Y
                        nWidth = pEnv.Width
                        nHeight = pEnv.Height

                        If nWest <= 360 Or nSouth <= 360 Then
                            nWest = Format(nWest, "#,###,##0.0000")
                            nSouth = Format(nSouth, "#,###,##0.0000")
                            nWidth = Format(nWidth, "#,###,##0.0000")
                            nHeight = Format(nHeight, "#,###,##0.0000")
                        Else
                            nWest = Format(nWest, "#,###,##0.00")
                            nSouth = Format(nSouth, "#,###,##0.00")
                            nWidth = Format(nWidth, "#,###,##0.0000")
                            nHeight = Format(nHeight, "#,###,##0.0000")
                        End If

                        DataGridViewGridList.Rows.Add(sNName, nWest, nSouth, nWidth, nHeight, nScale, nRotation)
                    End If

                End If


            Else    ' Do not merge

                ' Without merging, each feature gets its own grid from its envelope.
                pEnv = pGeom.Envelope.Envelope

                If nExpand <> 0 Then
                    pEnv.Expand(nExpand, nExpand, False)
                End If

                If Not pEnv.IsEmpty Then

                    If bNoSort = True Then
                        sNName = ""
                    Else
                        sNName = pDDFeature.Value(nField) & ""
                    End If

                    nWest = pEnv.LowerLeft.X
                    nSouth = pEnv.LowerLeft.Y
                    nWidth = pEnv.Width
                    nHeight = pEnv.Height

                    If nWest <= 360 Or nSouth <= 360 Then
                        nWest = Format(nWest, "#,###,##0.0000")
                        nSouth = Format(nSouth, "#,###,##0.0000")
                        nWidth = Format(nWidth, "#,###,##0.0000")
                        nHeight = Format(nHeight, "#,###,##0.0000")
                    Else
                        nWest = Format(nWest, "#,###,##0.00")
                        nSouth = Format(nSouth, "#,###,##0.00")
                        nWidth = Format(nWidth, "#,###,##0.0000")
                        nHeight = Format(nHeight, "#,###,##0.0000")
                    End If

                    DataGridViewGridList.Rows.Add(sNName, nWest, nSouth, nWidth, nHeight, nScale, nRotation)
                End If

            End If

            ' valLast is updated only for rows that were not skipped, because the GoTo for empty
            ' shapes jumps past this line.
            valLast = pDDFeature.Value(nField)

' Every row, skipped or not, advances the progress bar and the cursor here.
GetNextRecord:

            ProgressBarGridWizard.PerformStep()
            pRow = pDDFeatureCursor.NextRow

        Loop
        ' Releasing the COM cursor frees the underlying database cursor now rather than at garbage
        ' collection.
        If System.Runtime.InteropServices.Marshal.IsComObject(pDDFeatureCursor) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(pDDFeatureCursor)

        ProgressBarGridWizard.Visible = False
        lblNote.Text = "Note: Order of the grids in the list is the order of the pages in the map series."

    End Sub


    ''' <summary>
    ''' Refills the sort field combo with every field name of the chosen layer and defaults it to
    ''' the layer's display field. The combo is cleared before the lookup, so a missing layer leaves
    ''' it empty.
    ''' </summary>
    Private Sub cmbLayerFeatureLayer_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbLayerFeatureLayer.SelectedIndexChanged

        ' Skipped during programmatic setup, when m_bInitializing is set.
        If m_bInitializing = True Then Exit Sub

        Dim pFeatureLayer As IFeatureLayer
        Dim pFields As IFields
        Dim pMxDoc As IMxDocument
        Dim pMap As IMap

        pMxDoc = m_application.Document
        pMap = pMxDoc.FocusMap
        pFeatureLayer = FindFeatureLayer(cmbLayerFeatureLayer.Text, pMap)

        cmbLayerSort.Items.Clear()

        If pFeatureLayer Is Nothing Then
            MsgBox("Selected layer no longer exists in map! Please reopen Layer to Grid tool to refresh.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        pFields = pFeatureLayer.FeatureClass.Fields
        For nField As Integer = 0 To pFields.FieldCount- 1
            cmbLayerSort.Items.Add(pFields.Field(nField).Name)
        Next

        cmbLayerSort.Text = pFeatureLayer.DisplayField

    End Sub

    ''' <summary>
    ''' Lists valid top-level feature layers by name. Group layers are expanded recursively, so
    ''' nested feature layers appear in depth-first order after the layers above them.
    ''' </summary>
    Private Sub LayerLoadLayersList()

        Dim pFeatureLayer As IFeatureLayer
        Dim pMxDoc As IMxDocument

        pMxDoc = m_application.Document

        cmbLayerFeatureLayer.Items.Clear()
        Dim nLayer As Long

        For nLayer = 0 To pMxDoc.FocusMap.LayerCount- 1
            If pMxDoc.FocusMap.Layer(nLayer).Valid = True Then
                If TypeOf pMxDoc.FocusMap.Layer(nLayer) Is IFeatureLayer Then
                    pFeatureLayer = pMxDoc.FocusMap.Layer(nLayer)
                    cmbLayerFeatureLayer.Items.Add(pFeatureLayer.Name)
                ElseIf TypeOf pMxDoc.FocusMap.Layer(nLayer) Is ICompositeLayer Then
                    Dim pCompLayer As ICompositeLayer
                    pCompLayer = pMxDoc.FocusMap.Layer(nLayer)
                    LayerAddCompositeLayerLayers(pCompLayer)
                End If
            End If

        Next nLayer

    End Sub

    ''' <summary>
    ''' Recurses through nested composite layers, adding only valid feature layers by name to
    ''' cmbLayerFeatureLayer.
    ''' </summary>
    Private Sub LayerAddCompositeLayerLayers(ByVal pCompLayer As ICompositeLayer)

        Dim pFeatureLayer As IFeatureLayer

        Dim nLayer As Long
        For nLayer = 0 To pCompLayer.Count - 1

            If pCompLayer.Layer(nLayer).Valid = True Then
                If TypeOf pCompLayer.Layer(nLayer) Is ICompositeLayer Then
                    LayerAddCompositeLayerLayers(pCompLayer.Layer(nLayer))
                Else
                    If pCompLayer.Layer(nLayer).Valid = True Then
                        If TypeOf pCompLayer.Layer(nLayer) Is IFeatureLayer Then
                            pFeatureLayer = pCompLayer.Layer(nLayer)
                            cmbLayerFeatureLayer.Items.Add(pFeatureLayer.Name)
                        End If
                    End If
                End If
            End If

        Next

    End Sub

    Private Sub ButtonGridLine_Click(sender As System.Object, e As System.EventArgs) Handles ButtonGridLine.Click

        ' m_bInitializing stays True while the controls are reset, so handlers that check it, such
        ' as cmbLayerFeatureLayer_SelectedIndexChanged, return at once. It is cleared both on the
        ' early exit and at the end.
        m_bInitializing = True

        Dim pEnv As IEnvelope
        Dim pCurrentView As IActiveView
        Dim pMxDoc As IMxDocument
        Dim pMapFrame As IMapFrame
        Dim pPage As IPage
        Dim pSpatialRef As ISpatialReference
        Dim mapFrameElement As IElement
        Dim pDFElement As IElement

        pMxDoc = m_application.Document      ' Get arcmap

        ' The tool needs the map's spatial reference to size grids and to test below for a
        ' geographic system.
        If pMxDoc.FocusMap.SpatialReference Is Nothing Then
            MsgBox("Coordinate System for Active Map has not been set!" & vbCrLf & vbCrLf & "You must set the map's coordinate system before using this tool.", MsgBoxStyle.Critical, "No Spatial Reference")
            pMxDoc = Nothing
            m_bInitializing = False
            Exit Sub
        End If

        SplitContainer1.Panel2Collapsed = False
        ' The bottom panel is opened and given 240 pixels at the bottom of the split container.
        SplitContainer1.SplitterDistance = SplitContainer1.Height - 240

        m_sCurrentTool = "Linear Grid Wizard"

        btnGridToolBack.Visible = True
        btnGridToolNext.Visible = True
        btnGridToolBack.Enabled = False
        btnGridToolNext.Enabled = True

        TabControlLinearGrid.SelectedTab = TabControlLinearGrid.TabPages(0)
        btnGridToolFinish.Text = "Add To Grid List"

        PanelManualGridTool.Visible = False
        PanelEditGridTool.Visible = False
        PanelMergeGridTool.Visible = False
        PanelMoveGridTool.Visible = False
        PanelLayerGridTool.Visible = False
        TabControlSplitGridTool.Visible = False
        TabControlAreaGrid.Visible = False


        TabControlLinearGrid.Visible = True
        TabControlLinearGrid.Dock = DockStyle.Fill

        ' Switching to tab 1 and back to tab 0 changes the index twice, so
        ' TabControlLinearGrid_SelectedIndexChanged runs and leaves Back disabled and Next
        ' enabled.
        TabControlLinearGrid.SelectedTab = TabControlLinearGrid.TabPages(1)
        TabControlLinearGrid.SelectedTab = TabControlLinearGrid.TabPages(0)


        ToolTipGridWizard.SetToolTip(ButtonLGDrawLine, "Draw line on map")
        ToolTipGridWizard.SetToolTip(ButtonLGDrawSize, "Draw rectangle on map")
        ToolTipGridWizard.SetToolTip(ButtonLGPreviewSize, "Preview Size")
        ToolTipGridWizard.SetToolTip(ButtonLGPreviewLine, "Preview Line(s)")
        ToolTipGridWizard.SetToolTip(chkLGMergeFeatures, "Merge connects the end point of one line to the start point of the next line feature.  " & vbCrLf & "Merge assumes the line topology is correct and does not fix line features that are moving in reverse direction.")
        ToolTipGridWizard.SetToolTip(chkLGReverseFeatures, "Reverses the start and end points of imported features")
        ToolTipGridWizard.SetToolTip(chkLGReverseFeatures, "Reverses the start and end points of imported features")

        DataGridViewLGPointList.Rows.Clear()
        cmbLGNewLineOption.Items.Clear()
        cmbLGNewLineOption.Items.Add("Add as new line")
        cmbLGNewLineOption.Items.Add("Extend existing line")
        cmbLGNewLineOption.Items.Add("Overwrite existing line")
        cmbLGNewLineOption.Text = "Add as new line"
        cmbLGLayer.Items.Clear()
        cmbLGSort.Items.Clear()

        LGLoadLayersList()

        chkLGReverseFeatures.Checked= False
        chkLGMergeFeatures.Checked= False
        chkLGSelectedFeaturesOnly.Checked= False
        chkLGAutoMinLine.Checked= chkAutoMinize.Checked
        ' The data frame element supplies the default page-unit size. The map extent comes from
        ' the frame's bounds in layout view, or from the view extent otherwise.
        pDFElement = FindDataFrame(pMxDoc, pMxDoc.FocusMap.Name)
        pCurrentView = pMxDoc.ActiveView
        If TypeOf pCurrentView Is IPageLayout Then
            mapFrameElement = FindDataFrame(pMxDoc, pMxDoc.FocusMap.Name)
            pMapFrame = mapFrameElement
            pEnv = pMapFrame.MapBounds
        Else
            pEnv = pCurrentView.Extent
        End If

        optLGPageUnits.Checked= True
        lblLGMapUnits.Text = "(" & GetUnitsDescription(pMxDoc.FocusMap.MapUnits) & ")"
        ' The default page width and height are the data frame's size on the page, rounded to two
        ' decimals.
        txtLGPageUnitsWidth.Text = Math.Round(pDFElement.Geometry.Envelope.Width, 2)
        txtLGPageUnitsHeight.Text = Math.Round(pDFElement.Geometry.Envelope.Height, 2)

        pPage = pMxDoc.PageLayout.Page
        lblLGPageUnits.Text = "(" & GetUnitsDescription(pPage.Units) & ")"

        ' The default scale is a tenth of the current map scale, so a scale of 24000 gives 2,400.
        txtLGPageUnitsScale.Text = Format(Math.Round(pMxDoc.FocusMap.MapScale / 10, 0), "#,###,##0")
        ' Default map-unit sizes are a tenth of the extent. Widths at or below 360 keep four
        ' decimals; otherwise they are whole numbers, so a 50000-wide extent gives 5,000.
        If pEnv.Width <= 360 Then
            txtLGMapUnitsWidth.Text = Format(Math.Round(pEnv.Width / 10, 4), "#,###,##0.0000")
            txtLGMapUnitsHeight.Text = Format(Math.Round(pEnv.Height / 10, 4), "#,###,##0.0000")
        Else
            txtLGMapUnitsWidth.Text = Format(Math.Round(pEnv.Width / 10, 0), "#,###,##0")
            txtLGMapUnitsHeight.Text = Format(Math.Round(pEnv.Height / 10, 0), "#,###,##0")
        End If

        pSpatialRef = pMxDoc.FocusMap.SpatialReference

        ' A geographic coordinate system disables page-unit sizing and forces map units.
        If TypeOf pSpatialRef Is IGeographicCoordinateSystem Then
            optLGPageUnits.Enabled = False
            optLGMapUnits.Checked = True
            txtLGPageUnitsWidth.Enabled = False
            txtLGPageUnitsHeight.Enabled = False
            txtLGPageUnitsScale.Enabled = False
            lblLGPageUnitsWidth.Enabled = False
            lblLGPageUnitsHeight.Enabled = False
            lblLGPageUnitsScale.Enabled = False
            lblLGPageUnits.Enabled = False
            lblLGPageUnitsDesciption.Text = "(FOR PROJECTED COORDINATE SYSTEMS ONLY)"
        Else
            optLGPageUnits.Enabled = True
            txtLGPageUnitsWidth.Enabled = True
            txtLGPageUnitsHeight.Enabled = True
            txtLGPageUnitsScale.Enabled = True
            lblLGPageUnitsWidth.Enabled = True
            lblLGPageUnitsHeight.Enabled = True
            lblLGPageUnitsScale.Enabled = True
            lblLGPageUnits.Enabled = True
            lblLGPageUnitsDesciption.Text = "- size grid cells using paper dimensions"
        End If

        chkLGSizeAutoMin.Checked= chkAutoMinize.Checked
        chkLGRotatePages.Checked= True

        OptLGCenterStart.Checked= True
        txtLGStartOffest.Text = 0
        lblLGOffsetMapUnits.Text = "(" & GetUnitsDescription(pMxDoc.FocusMap.MapUnits) & ")"


        chkLGAddNames.Checked= True
        optLGPathIDTypeAutomatic.Checked= True
        optLGPageIDTypeNumber.Checked= True
        txtLGStartingPathNumber.Text = 1
        txtLGStartingPageNumber.Text = 1
        txtLGPathPageSeparator.Text = "-"
        ' The main form panels and the grid list are disabled while the wizard is open.
        PanelGridTools.Enabled = False
        PanelGridOrder.Enabled = False
        PanelDestination.Enabled = False
        PanelOutput.Enabled = False
        DataGridViewGridList.Enabled = False

        m_bInitializing= False

    End Sub

    ''' <summary>
    ''' Next is disabled on the last tab and Back on the first, so the wizard cannot step past
    ''' either end.
    ''' </summary>
    Private Sub TabControlLinearGrid_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TabControlLinearGrid.SelectedIndexChanged
        If TabControlLinearGrid.SelectedIndex=  TabControlLinearGrid.TabCount- 1 Then
            btnGridToolNext.Enabled = False

        Else
            btnGridToolNext.Enabled = True

        End If

        If TabControlLinearGrid.SelectedIndex=  0 Then
            btnGridToolBack.Enabled = False
        Else
            btnGridToolBack.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Turns the point list into one polyline per "Break" row and builds grids along each polyline
    ''' with the chosen size, scale and rotation option.
    ''' </summary>
    Private Sub AddLGGridsToGridList()

        Dim height, width, scale As Double
        Dim row As Windows.Forms.DataGridViewRow
        Dim lCount As Integer
        Dim pPoint As IPoint
        Dim pPointCollection As IPointCollection
        Dim pPolyLine As IPolyline
        Dim nPageToMapRatio As Double

        If optLGPageUnits.Checked = True Then

            scale = CDbl(txtLGPageUnitsScale.Text)
            nPageToMapRatio  = CalculatePageToMapRatio()

            ' Page sizes become map units by dividing by the page-to-map ratio and multiplying by
            ' the scale. Page width 10, ratio 2 and scale 1000 give 10 / 2 * 1000 = 5000.
            width = CDbl(txtLGPageUnitsWidth.Text) /  nPageToMapRatio   * scale
            height = CDbl(txtLGPageUnitsHeight.Text) /  nPageToMapRatio   * scale

        Else

            ' Map-unit sizes carry no scale, so the scale column is 0.
            scale = 0
            width = CDbl(txtLGMapUnitsWidth.Text)
            height = CDbl(txtLGMapUnitsHeight.Text)

        End If

        ' If either dimension is at or below 360, four decimals are kept; otherwise two. Format's
        ' text is stored back into the Double, so this rounds the values.
        If width <= 360 Or height <= 360 Then
            width = Format(width, "#,###,##0.0000")
            height = Format(height, "#,###,##0.0000")
        Else
            width = Format(width, "#,###,##0.00")
            height = Format(height, "#,###,##0.00")
        End If

        scale = Format(scale, "#,###,##0.00")
        pPointCollection = New Polyline

        ProgressBarGridWizard.Style = ProgressBarStyle.Marquee
        ProgressBarGridWizard.MarqueeAnimationSpeed = 1
        ProgressBarGridWizard.Visible = True
        ProgressBarGridWizard.Update()
        lCount = 0
        ' Each list row is either an X, Y point or a "Break" row whose second cell holds the path
        ' label. The points since the last break form one polyline.
        For Each row In DataGridViewLGPointList.Rows

            If CStr(row.Cells(0).Value) = "Break" Then
                lblNote.Text = row.Cells(1).Value & "..."
                lblNote.Update()
                ' DoEvents lets the label and the marquee repaint before the grid building for
                ' this path starts.
                System.Windows.Forms.Application.DoEvents()
                pPolyLine = pPointCollection
                ' lCount numbers the paths from 1 in list order and is passed to the builder
                ' together with the label.
                lCount = lCount+ 1
                If chkLGRotatePages.Checked = True Then
                    LGCreatRotatedGridsForPolyline(pPolyLine, width, height, scale, lCount,row.Cells(1).Value)
                Else
                    LGCreatStraightGridsForPolyline(pPolyLine, width, height, scale, lCount, row.Cells(1).Value)
                End If

                ' A new polyline is started so the next path does not include this path's points.
                pPointCollection = New Polyline
            Else
                pPoint = New ESRI.ArcGIS.Geometry.Point
                ' The cell values are converted to Double implicitly when assigned to the point.
                pPoint.X = row.Cells(0).Value
                pPoint.Y = row.Cells(1).Value
                pPointCollection.AddPoint(pPoint)
            End If
        Next

        ProgressBarGridWizard.Visible = False
        ProgressBarGridWizard.Style = ProgressBarStyle.Blocks
        lblNote.Text = "Note: Order of the grids in the list is the order of the pages in the map series."

    End Sub

End Class

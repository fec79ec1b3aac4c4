Option Strict Off
Option Explicit On

Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.SystemUI
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.CatalogUI
Imports ESRI.ArcGIS.GeoDatabaseUI
Imports ESRI.ArcGIS.Display

Imports System.IO
Imports System.Data.OleDb

Partial Public Class GridWizardWindow
    Inherits System.Windows.Forms.Form

#Region "Layer to Grid Tab"

    ''' <summary>
    ''' Imports the vertices of a polyline layer into the point list, one row per vertex, in the
    ''' order of the chosen sort field. Each feature is closed by a "Break" row that carries its
    ''' display-field value. When features are merged, a single "Break" ends the whole run instead.
    ''' Empty shapes and degenerate lines are skipped.
    ''' </summary>
    Private Sub ButtonLGImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLGImport.Click

        If Len(cmbLGLayer.Text) = 0 Then
            MsgBox("Please select a layer to import!", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim MxDoc As IMxDocument
        Dim Map As IMap
        Dim pLayer As IFeatureLayer
        Dim FClass As IFeatureClass
        Dim dLayerExpand, dLastX, dLastY As Double
        Dim blnLineLayer As Boolean
        Dim pActiveView As IActiveView
        Dim objCursor As ICursor
        Dim pFeatureSelection As IFeatureSelection
        Dim dValue As Double
        Dim pRow As IRow
        Dim lngObjectIndex As Long
        Dim Feature As IFeature
        Dim fields As IFields
        Dim intSortIndex As Integer
        Dim sortfield As Object
        Dim geometry As IGeometry
        Dim vPath As Object
        Dim strPathDesc As String
        Dim pClone1 As IClone
        Dim pClone2 As IClone
        Dim pFeatClass As IFeatureClass
        Dim pGeo As IGeoDataset
        Dim pFromSpRef, pToSpRef As ISpatialReference

        MxDoc = m_application.Document
        Map = MxDoc.FocusMap

        pLayer = FindFeatureLayer(cmbLGLayer.Text, Map)
        If pLayer Is Nothing Then
            MsgBox("Selected layer no longer exists in map! Please reopen Layer to Grid tool to refresh.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        If IsNumeric(txtLayerExpand.Text) Then dLayerExpand = txtLayerExpand.Text

        blnLineLayer = (pLayer.FeatureClass.ShapeType = esriGeometryType.esriGeometryPolyline)
        If blnLineLayer = False Then
            MsgBox("Selected layer is not a line layer!", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' The selection is checked before the grid is touched, so an empty selection leaves the
        ' existing list intact.
        If chkLGSelectedFeaturesOnly.Checked = True Then
            pFeatureSelection = pLayer
            If pFeatureSelection.SelectionSet.Count = 0 Then
                MsgBox("There are no selected features to import!", MsgBoxStyle.Critical)
                Exit Sub
            End If
        End If

        lblNote.Text = "Sorting Layer Features..."
        lblNote.Update()
        ' "Extend" drops only the trailing Break row, so new vertices continue the same path.
        ' "Overwrite" empties the list. Any other option appends after the old Break, which starts
        ' a new path.
        If DataGridViewLGPointList.RowCount > 0 Then
            'clear out the grid unless we are extending the existing line
            If cmbLGNewLineOption.Text = "Extend existing line" Then
                'remove the last (unused) row
                DataGridViewLGPointList.Rows.Remove(DataGridViewLGPointList.Rows(DataGridViewLGPointList.RowCount - 1))
            ElseIf cmbLGNewLineOption.Text = "Overwrite existing line" Then
                DataGridViewLGPointList.Rows.Clear()
            End If
        End If

        'need to create new sorted cursor as old one may have been sorted already, so can't use old cursor
        fields = pLayer.FeatureClass.Fields
        intSortIndex = fields.FindField(cmbLGSort.Text)


        'not sure why, but without this test, the Table.Sort Method below sets the query to all, which will
        'cause a low yield result if there are rejected grids near the start of the
        'expanded line, as it is then just comparing every gridtop and find no match
        Dim bShapeSort As Boolean = False
        If pLayer.FeatureClass.ShapeFieldName = cmbLGSort.Text Then bShapeSort = True

        Dim pTable As ITable
        Dim pDispTable As IDisplayTable
        pDispTable = pLayer
        ' The display table includes joined fields, so the sort field may come from a join.
        pTable = pDispTable.DisplayTable

        'Set up a query filter so we can sort only the features being used
        'and get the total number of features to be used as a progress indicator limit
        Dim pQueryFilter As IQueryFilter
        pQueryFilter = New QueryFilter

        'Get the current definition expression
        Dim pFeatClassDef As IFeatureLayerDefinition
        pFeatClassDef = pLayer
        Dim strFilter As String
        strFilter = ""
        ' The layer's definition query is reused as the where clause, so only features the layer
        ' shows are sorted and counted. An empty expression selects every row.
        strFilter = pFeatClassDef.DefinitionExpression

        pFeatClass = pLayer.FeatureClass
        pQueryFilter.WhereClause = strFilter

        Dim pTableSort As ITableSort
        pTableSort = New TableSort
        pTableSort.Table = pTable
        If chkLGSelectedFeaturesOnly.Checked = True Then
            pFeatureSelection = pLayer
            ' from sort help - SelectionSet property is an IEnumIDs (only one method next) where you pass a reference and the other end returns filled in or false as the reference.
            pTableSort.SelectionSet = pFeatureSelection.SelectionSet
        End If
        pTableSort.Ascending(cmbLGSort.Text) = True
        pTableSort.Fields = cmbLGSort.Text
        'Apply the filter to the query
        pTableSort.QueryFilter = pQueryFilter
        ' No cancel tracker is passed, so the sort runs to completion.
        pTableSort.Sort(Nothing)
        objCursor = pTableSort.Rows

        dLastX = 0
        dLastY = 0

        'need to handle cases where the from or to spatial reference for the layer data are undefined
        pGeo = pFeatClass
        pFromSpRef = pGeo.SpatialReference
        pToSpRef = MxDoc.FocusMap.SpatialReference
        pClone1 = pFromSpRef
        pClone2 = pToSpRef
        Dim bProject As Boolean
        ' Projection is done per feature only when the layer and map spatial references differ.
        If pClone1.IsEqual(pClone2) Then
            bProject = False
        Else
            bProject = True
        End If

        Dim count As Object

        If chkLGSelectedFeaturesOnly.Checked = True Then
            ' This count sets the progress bar maximum. PerformStep stops at Maximum, so a low
            ' count does not raise an error.
            count = pFeatureSelection.SelectionSet.Count
        Else
            count = pTable.RowCount(pQueryFilter)
        End If

        lblNote.Text = "Processing.."
        lblNote.Update()
        ProgressBarGridWizard.Minimum = 0
        ProgressBarGridWizard.Maximum = count
        ProgressBarGridWizard.Value = 0
        ProgressBarGridWizard.Step = 1
        ProgressBarGridWizard.Visible = True

        ' This is a priming read. The loop tests pRow before each pass, so an empty cursor skips
        ' the loop entirely.
        pRow = objCursor.NextRow
        If Not pRow Is Nothing Then
            lngObjectIndex = pRow.OID
            Feature = pFeatClass.GetFeature(lngObjectIndex)
        End If
        Dim intRowCount As Object
        intRowCount = 0
        Dim sFeatureName As String
        sFeatureName = ""

        Do Until pRow Is Nothing
            intRowCount = intRowCount + 1
            lngObjectIndex = pRow.OID
            ' Rows come from the display table, so the feature is fetched by OID from the feature
            ' class to get its shape.
            Feature = pFeatClass.GetFeature(lngObjectIndex)

            ' This value names the path in the Break row. When merging, only the last feature's
            ' name survives.
            sFeatureName = Feature.Value(Feature.Fields.FindField(pLayer.DisplayField))

            'can have graphic objects in data with no geometry, so skip them
            If Not (Feature.Shape.IsEmpty) Then
                ' ShapeCopy is used so that projecting and reversing do not alter the feature's
                ' stored shape.
                geometry = Feature.ShapeCopy

                'project the geometry if required
                If bProject Then
                    ' The source reference is assigned before Project so the geometry has a system
                    ' to project from.
                    geometry.SpatialReference = pFromSpRef
                    geometry.Project(pToSpRef)
                End If

                Dim pPolyline As IPolyline
                pPolyline = geometry

                If chkLGReverseFeatures.Checked = True Then
                    ' Reversing flips the vertex order, so the pages run from the other end of the
                    ' line.
                    pPolyline.ReverseOrientation()
                End If

                Dim pPtColl As IPointCollection
                pPtColl = geometry


                Dim blnSkipThisFeature As Boolean
                blnSkipThisFeature = False
                'sometimes there is a line with only one point in the geometry and it messes up - eg obviously need at least two points for a line, and for a two point line, the two
                'points need to be different (multipart to single part lines have this property
                'this avoids debug errors on missing parts, and stops the tool and clear the points when these things happen
                'one problem encountered with multipart lines is that if they are unsplit at the source, then the polyline loses vertices at the join when it comes in as an arcobject polyline (at least they disappear
                'when the multipart polyline is stacked in 3dp)
                If pPtColl.PointCount <= 1 Then
                    ' True here means skip: fewer than two vertices cannot form a path.
                    blnSkipThisFeature = True
                End If

                If pPtColl.PointCount = 2 Then
                    ' A two-point line with identical ends has zero length and is skipped as well.
                    If (pPtColl.Point(0).X = pPtColl.Point(1).X) And (pPtColl.Point(0).Y = pPtColl.Point(1).Y) Then
                        blnSkipThisFeature = True
                    End If
                End If

                If blnSkipThisFeature = False Then


                Dim dX, dY As Double
                Dim iPt As Integer
                For iPt = 0 To pPtColl.PointCount - 1


                    dX = pPtColl.Point(iPt).X
                    dY = pPtColl.Point(iPt).Y
                    'put one extra velocity to '### in case the coordinates are a bit silly, so force at least 4 decimals to enable the locator to
                    'find match.
                    If geometry.Envelope.Width <= 360 Then
                        dX = Format(dX, "#,###,##0.0000")
                        dY = Format(dY, "#,###,##0.0000")
                    Else
                        dX = Format(dX, "#,###,##0.00")
                        dY = Format(dY, "#,###,##0.00")
                    End If
                    ' Vertex rows hold X in cell 0 and Y in cell 1. Break rows reuse cell 0 as the
                    ' marker and cell 1 as the path name.
                    DataGridViewLGPointList.Rows.Add(dX, dY)

                Next iPt

                If chkLGMergeFeatures.Checked = False Then
                    DataGridViewLGPointList.Rows.Add("Break", sFeatureName)
                End If

                End If

            End If

            ProgressBarGridWizard.PerformStep()
            pRow = objCursor.NextRow

        Loop

        ' One Break closes all merged features, named after the last feature read. It is added
        ' only after a vertex, so a run that imports no feature adds none.
        If chkLGMergeFeatures.Checked = True AndAlso DataGridViewLGPointList.RowCount > 0 AndAlso CStr(DataGridViewLGPointList.Rows(DataGridViewLGPointList.RowCount - 1).Cells(0).Value) <> "Break" Then
            DataGridViewLGPointList.Rows.Add("Break", sFeatureName)
        End If

        ProgressBarGridWizard.Visible = False
        lblNote.Text = "Note: Order of the grids in the list is the order of the pages in the map series."


    End Sub

    ''' <summary>
    ''' Imports the vertices of a selected line or polygon graphic as one path. A polygon's point
    ''' collection repeats its first vertex at the end, so that path returns to its start.
    ''' </summary>
    Private Sub ButtonLGGraphicImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLGGraphicImport.Click

        Dim sFeatureName As String
        Dim pElement As IElement
        Dim pGraphicsContainerSelect As IGraphicsContainerSelect
        Dim pPointCollection As IPointCollection
        Dim dX, dY As Double
        Dim iPt As Integer

        Dim pMxDoc As IMxDocument = m_application.Document
        pGraphicsContainerSelect = pMxDoc.FocusMap
        If pGraphicsContainerSelect.ElementSelectionCount = 0 Then
            MsgBox("Please select a graphic to import!", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Only the first selected element is used when several are selected.
        pElement = pGraphicsContainerSelect.SelectedElement(0)
        If TypeOf pElement.Geometry Is IPolygon Or TypeOf pElement.Geometry Is IPolyline Then
            pPointCollection = pElement.Geometry
        Else
            MsgBox("Selected Element must be a line or polygon!", MsgBoxStyle.Critical)
            Exit Sub
        End If

        'need at least two points in collection and if only two points, ensure they are not identical (can happen with multipart to single line feature conversions)
        If pPointCollection.PointCount = 2 Then
            If (pPointCollection.Point(0).X = pPointCollection.Point(1).X) And (pPointCollection.Point(0).Y = pPointCollection.Point(1).Y) Then
                MsgBox("Importing path from this type of geometry is not supported!", MsgBoxStyle.Critical)
                Exit Sub
            End If
        End If


        If DataGridViewLGPointList.RowCount > 0 Then
            'clear out the grid unless we are extending the existing line
            If cmbLGNewLineOption.Text = "Extend existing line" Then
                ' The name is read from the trailing Break row before that row is removed, so the
                ' extended path keeps its name.
                sFeatureName = DataGridViewLGPointList.Rows(DataGridViewLGPointList.RowCount - 1).Cells(1).Value
                'remove the last (unused) row
                DataGridViewLGPointList.Rows.Remove(DataGridViewLGPointList.Rows(DataGridViewLGPointList.RowCount - 1))
            ElseIf cmbLGNewLineOption.Text = "Overwrite existing line" Then
                DataGridViewLGPointList.Rows.Clear()
                sFeatureName = "Path 1"
            Else
                'nonextend option - guess name from last added name unless it alreadt looks like Path 1 or whatever
                sFeatureName = DataGridViewLGPointList.Rows(DataGridViewLGPointList.RowCount - 1).Cells(1).Value
                ' Labels that sort after "Path " are stripped of that text, which is matched
                ' case-sensitively. "Path 3" becomes "Path 4". A label with no numeric remainder
                ' becomes "Path 1".
                If StrComp(sFeatureName, "Path ", CompareMethod.Text) > 0 Then
                    'remove the "path " string from the existing label if present
                    sFeatureName = Replace(sFeatureName, "Path ", "")
                    'if that left us with something that looks good to add 1 to, do so, otherwise, set the name to "Path 1"
                    If IsNumeric(sFeatureName) Then
                        ' + binds tighter than &, so the number is incremented before it is
                        ' joined.
                        sFeatureName = "Path " & CInt(sFeatureName) + 1
                    Else
                        sFeatureName = "Path 1"
                    End If
                Else
                    sFeatureName = "Path 1"
                End If
            End If
        Else
            sFeatureName = "Path 1"
        End If

        For iPt = 0 To pPointCollection.PointCount - 1
            dX = pPointCollection.Point(iPt).X
            dY = pPointCollection.Point(iPt).Y
            'put one extra velocity to '### in case the coordinates are a bit silly, so force at least 4 decimals to enable the locator to
            'find match.
            If pElement.Geometry.Envelope.Width <= 360 Then
                dX = Format(dX, "#,###,##0.0000")
                dY = Format(dY, "#,###,##0.0000")
            Else
                dX = Format(dX, "#,###,##0.00")
                dY = Format(dY, "#,###,##0.00")
            End If

            DataGridViewLGPointList.Rows.Add(dX, dY)

        Next

        DataGridViewLGPointList.Rows.Add("Break", sFeatureName)

    End Sub

    ''' <summary>
    ''' Draws each stored path as a red line, with a green point at its start and a red point at its
    ''' end. Drawing bypasses the screen cache, so the next map refresh erases it.
    ''' </summary>
    Private Sub ButtonLGPreviewLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLGPreviewLine.Click

        Dim pGridRow As DataGridViewRow
        Dim pPolyline As IPolyline
        Dim pGeometry As IGeometry
        Dim pPoint As IPoint
        Dim pPointCollection As IPointCollection
        Dim pActiveView As IActiveView
        Dim MxDoc As IMxDocument
        Dim display As IScreenDisplay

        If chkLGAutoMinLine.Checked = True Then
            ' DoEvents processes the minimize before drawing starts.
            Me.WindowState = FormWindowState.Minimized
            System.Windows.Forms.Application.DoEvents()
        End If

        MxDoc = TryCast(m_application.Document, IMxDocument)
        pActiveView = MxDoc.ActiveView
        display = pActiveView.ScreenDisplay
        display.StartDrawing(display.hDC, esriScreenCache.esriNoScreenCache)

        pPointCollection = New Polyline
        For Each pGridRow In DataGridViewLGPointList.Rows
            ' A path is drawn only when its Break row is reached. Vertex rows after the last Break
            ' are collected but not drawn.
            If CStr(pGridRow.Cells(0).Value) = "Break" Then
                pGeometry = pPointCollection
                display.SetSymbol(SimpleRGBLineSymbol(255, 0, 0, 2))
                display.DrawPolyline(pGeometry)
                display.SetSymbol(SimpleRGBPointSymbol(0, 255, 0, 5))
                display.DrawPoint(pPointCollection.Point(0))
                display.SetSymbol(SimpleRGBPointSymbol(255, 0, 0, 5))
                display.DrawPoint(pPointCollection.Point(pPointCollection.PointCount - 1))
                pPointCollection = New Polyline
            Else
                pPoint = New ESRI.ArcGIS.Geometry.Point
                pPoint.X = pGridRow.Cells(0).Value
                pPoint.Y = pGridRow.Cells(1).Value
                pPointCollection.AddPoint(pPoint)
            End If

        Next

        display.FinishDrawing()


    End Sub

    ''' <summary>
    ''' Lists valid polyline feature layers, including those nested in group layers. Only names are
    ''' kept, and the import looks the layer up again by name.
    ''' </summary>
    Private Sub LGLoadLayersList()

        Dim MxDoc As IMxDocument
        Dim Layer As Long
        Dim pLayer As IFeatureLayer
        Dim pCompositeLayer As ICompositeLayer

        MxDoc = m_application.Document

        cmbLGLayer.Items.Clear()

        For Layer = 0 To MxDoc.FocusMap.LayerCount - 1
            If MxDoc.FocusMap.Layer(Layer).Valid Then
                If TypeOf MxDoc.FocusMap.Layer(Layer) Is IFeatureLayer Then
                    pLayer = MxDoc.FocusMap.Layer(Layer)
                    If pLayer.FeatureClass.ShapeType = esriGeometryType.esriGeometryPolyline Then
                        cmbLGLayer.Items.Add(pLayer.Name)
                    End If
                ElseIf TypeOf MxDoc.FocusMap.Layer(Layer) Is ICompositeLayer Then
                    pCompositeLayer = MxDoc.FocusMap.Layer(Layer)
                    LGAddCompositeLayerLayers(pCompositeLayer)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Recurses into nested composite layers to any depth.
    ''' </summary>
    Private Sub LGAddCompositeLayerLayers(ByVal pCompLayer As ICompositeLayer)

        Dim SubLayer As Long
        Dim pLayer As IFeatureLayer

        For SubLayer = 0 To pCompLayer.Count - 1
            If pCompLayer.Layer(SubLayer).Valid Then
                If TypeOf pCompLayer.Layer(SubLayer) Is ICompositeLayer Then
                    LGAddCompositeLayerLayers(pCompLayer.Layer(SubLayer))
                ElseIf pCompLayer.Layer(SubLayer).Valid Then
                    If TypeOf pCompLayer.Layer(SubLayer) Is IFeatureLayer Then
                        pLayer = pCompLayer.Layer(SubLayer)
                        If pLayer.FeatureClass.ShapeType = esriGeometryType.esriGeometryPolyline Then
                            cmbLGLayer.Items.Add(pLayer.Name)
                        End If
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Makes the command with this UID the current tool when it is found on a toolbar.
    ''' m_ActiveMouseTool tells the map click handling to treat clicks as page sizing. The Popup
    ''' style shows the button as pushed.
    ''' </summary>
    Private Sub ButtonLGDrawSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLGDrawSize.Click

        Dim pUID As UID
        Dim commandItem As ICommandItem

        pUID = New UID
        pUID.Value = "{F062E438-594D-4884-9493-6F9BC48540EE}"

        commandItem = m_application.Document.CommandBars.Find(pUID, False, False)
        If Not commandItem Is Nothing Then
            m_application.CurrentTool = commandItem
        End If

        If chkLGSizeAutoMin.Checked = True Then
            Me.WindowState = FormWindowState.Minimized
            System.Windows.Forms.Application.DoEvents()
        End If

        'set button style to pushed and set active tool so that clicking on map knows
        'which tool to use
        ButtonLGDrawSize.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        m_ActiveMouseTool = "LinearGrid Size"

    End Sub


    ''' <summary>
    ''' Draws the page rectangle at the first point of the path. In page units the size is the page
    ''' dimension divided by the page-to-map factor, times the scale. For example, 20 / 100 * 5000 =
    ''' 1000.
    ''' </summary>
    Private Sub ButtonLGPreviewSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLGPreviewSize.Click

        Dim pEnvelope As IEnvelope
        Dim pPoint As IPoint
        Dim X, Y, dWidth, dHeight As Object
        Dim pGeometry As IGeometry
        Dim pActiveView As IActiveView
        Dim MxDoc As IMxDocument
        Dim display As IScreenDisplay

        If ValidNumericEntries() = False Then Exit Sub

        If chkLGSizeAutoMin.Checked = True Then
            Me.WindowState = FormWindowState.Minimized
            System.Windows.Forms.Application.DoEvents()
        End If

        Dim pRow As DataGridViewRow
        Dim pPolyline As IPolyline

        MxDoc = TryCast(m_application.Document, IMxDocument)
        pActiveView = MxDoc.ActiveView
        display = pActiveView.ScreenDisplay
        display.StartDrawing(display.hDC, esriScreenCache.esriNoScreenCache)

        dWidth = 0
        dHeight = 0
        If optLGPageUnits.Checked = True Then
            Dim dPageCoordinateSystemFactor As Double
            dPageCoordinateSystemFactor = CalculatePageToMapRatio()

            dWidth = (txtLGPageUnitsWidth.Text / dPageCoordinateSystemFactor) * txtLGPageUnitsScale.Text
            dHeight = (txtLGPageUnitsHeight.Text / dPageCoordinateSystemFactor) * txtLGPageUnitsScale.Text

        ElseIf optLGMapUnits.Checked = True Then
            dWidth = txtLGMapUnitsWidth.Text
            dHeight = txtLGMapUnitsHeight.Text
        End If
            If DataGridViewLGPointList.RowCount > 0 Then
                'point along the path so that width and height work from that point.
                'the down side to this is that wizard might be the only way to get lots of irregularily sized small grids, but the up
                'is that since the """ units give enough detail for anyone, then can assume "' units here as I will need accurate
                'click point for grids, which mean ###.###### vs ##.######
                pRow = DataGridViewLGPointList.Rows(0)
                ' The first point is offset by half the size. Point (1000, 500) with size 400 x
                ' 200 gives (800, 400).
                X = pRow.Cells(0).Value - (dWidth / 2)
                Y = pRow.Cells(1).Value - (dHeight / 2)
            Else
                'no lines expect to fall back on map extent for start pojnt

                Dim pExtentElement As IElement
                Dim pMapFrame As IMapFrame
                Dim pView As IActiveView

                Dim pMapEnvelope As IEnvelope
                pExtentElement = FindDataFrame(MxDoc, MxDoc.FocusMap.Name)

                pView = MxDoc.ActiveView
                If TypeOf pView Is IPageLayout Then
                    pExtentElement = FindDataFrame(MxDoc, MxDoc.FocusMap.Name)
                    pMapFrame = pExtentElement
                    pMapEnvelope = pMapFrame.MapBounds
                Else
                    'otherwise just grab the extent of the data view as we have projected it onto a map then
                    pMapEnvelope = pView.Extent
                End If
                ' With no rows, X and Y are the extent centre itself, not offset by half the size.
                ' In layout view the extent is the map frame bounds; otherwise it is the view
                ' extent.
                X = pMapEnvelope.XMin + ((pMapEnvelope.Width) / 2)
                Y = pMapEnvelope.YMin + ((pMapEnvelope.Height) / 2)
            End If


        pGeometry = CreateRectFromOriginAndSize(X, Y, dWidth, dHeight, 0)
        ' In layout view the display draws in page units, so the map rectangle is converted first.
        If TypeOf MxDoc.ActiveView Is IPageLayout Then
            pEnvelope = TransformRectFromMapToPageUnits(pGeometry.Envelope, MxDoc)
            pGeometry = Env2Polygon(pEnvelope)
        End If


        display.SetSymbol(SimpleRGBOutlineSymbol(255, 0, 0, 2))
        display.DrawPolygon(pGeometry)

        display.FinishDrawing()


    End Sub


    ''' <summary>
    ''' Typing a size selects the matching option. m_bInitializing stops values loaded into the form
    ''' from changing that option.
    ''' </summary>
    Private Sub txtLGPageUnitsWidth_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLGPageUnitsWidth.TextChanged
        If m_bInitializing = False Then
            optLGPageUnits.Checked = True
        End If
    End Sub

    Private Sub txtLGPageUnitsHeight_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLGPageUnitsHeight.TextChanged
        If m_bInitializing = False Then
            optLGPageUnits.Checked = True
        End If
    End Sub

    Private Sub txtLGPageUnitsScale_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLGPageUnitsScale.TextChanged
        If m_bInitializing = False Then
            optLGPageUnits.Checked = True
        End If
    End Sub

    Private Sub txtLGMapUnitsWidth_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLGMapUnitsWidth.TextChanged
        If m_bInitializing = False Then
            optLGMapUnits.Checked = True
        End If
    End Sub

    Private Sub txtLGMapUnitsHeight_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLGMapUnitsHeight.TextChanged
        If m_bInitializing = False Then
            optLGMapUnits.Checked = True
        End If
    End Sub

    Private Sub txtLGStartOffest_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLGStartOffest.TextChanged
        If m_bInitializing = False Then
            optLGEdgeStart.Checked = True
        End If
    End Sub

#End Region

End Class

' Builds index rows for one indexing shape, such as a grid cell or page area, and writes them to
' the temporary table m_pIndexTempTable through a single buffered insert cursor. What gets indexed
' depends on the source option: text elements from a graphics layer, text elements generated from
' an annotation layer, or the features of a layer. For every candidate, the code finds a
' representative centre point and applies the centre-only test and the inside-map-series-page
' test. It then builds a collection of page values (page number, row, column, centre, map, layout
' and book names, date) that the expression evaluator can use. Each field in lstListingFields is
' filled from its configured source, and the row buffer is inserted. All exits, including early
' ones, pass through FlushInsertCursor, which flushes and releases the cursor.
Partial Public Class IndexingWizardWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Indexes the candidates that fall in pIndexingShape on the current page and adds one row per
    ''' accepted candidate to m_pIndexTempTable. PageNumber plus SectionPageNumberOffset gives the
    ''' page value that is written, and sRowLabel and sColumnLabel give the grid labels. When
    ''' bIsMapSeries is True, pMapSeriesIndexLayer and pMapSeriesPageFeature must be set, because
    ''' the page feature's shape limits results when chkInsideIndexOnly is checked. When
    ''' m_bIsDoubleIndexing is True, the indexed layer is first cut by m_pPolygonLayer through
    ''' IntersectLayer.
    ''' </summary>
    Private Sub IndexShape(ByRef pIndexingShape As ESRI.ArcGIS.Geometry.IGeometry, ByRef pMapFrame As ESRI.ArcGIS.Carto.IMapFrame, ByRef pIndexedLayer As ESRI.ArcGIS.Carto.IFeatureLayer, ByRef bIsMapSeries As Boolean, ByRef pMapSeriesIndexLayer As ESRI.ArcGIS.Carto.IFeatureLayer, ByRef pMapSeriesPageFeature As ESRI.ArcGIS.Geodatabase.IFeature, ByRef PageNumber As Integer, ByRef SectionPageNumberOffset As Integer, ByRef sRowLabel As String, ByRef sColumnLabel As String)

        Dim bCantPrint As Boolean = True
        ' Starts as False and is never set back to True in the two text-element branches. Only the
        ' feature branch resets it to True for each feature.
        Dim bShowPitWarning As Boolean

        Dim bContainsIsOk As Boolean
        Dim bCrossesIsOk As Boolean
        Dim bOverlapsIsOk As Boolean
        Dim bIsLabel As Boolean
        Dim bCenterPointIsOk As Boolean
        Dim bMapSeriesIsOk As Boolean
        Dim bShowMapSeriesChecks As Boolean
        ' Declared as Object, so the field loops index lstListingFields.Items with a late-bound
        ' counter.
        Dim I As Object
        Dim iPitCount As Integer

        Dim pPropertySet As ESRI.ArcGIS.esriSystem.IPropertySet
        Dim iSourceType As Short
        Dim sFieldName As String
        Dim sExpression As String
        Dim sLabel As String
        Dim sMapLabel As String
        Dim pRowBuffer As ESRI.ArcGIS.Geodatabase.IRowBuffer

        Dim pIndexShapeGeometry As ESRI.ArcGIS.Geometry.IGeometry
        Dim pIndexShapeClone As ESRI.ArcGIS.esriSystem.IClone
        Dim pIndexShapeBounds As ESRI.ArcGIS.Geometry.IPolygon
        Dim pIndexShapeEnvelope As ESRI.ArcGIS.Geometry.IEnvelope
        Dim pIndexShapeArea As ESRI.ArcGIS.Geometry.IArea
        Dim pIndexShapePoint As ESRI.ArcGIS.Geometry.IPoint
        Dim pIndexShapeLine As ESRI.ArcGIS.Geometry.IPolyline
        Dim pIndexShapeRelOp As ESRI.ArcGIS.Geometry.IRelationalOperator

        Dim pPageFeatureShapeGeometry As ESRI.ArcGIS.Geometry.IGeometry
        Dim pPageFeatureShape As ESRI.ArcGIS.Geometry.IPolygon
        Dim pPageFeatureShapeRelOp As ESRI.ArcGIS.Geometry.IRelationalOperator

        Dim pIndexedShapeGeometry As ESRI.ArcGIS.Geometry.IGeometry
        Dim pIndexedShapeClone As ESRI.ArcGIS.esriSystem.IClone

        Dim pIndexedCoverageAnnotation As ESRI.ArcGIS.Carto.ICoverageAnnotationLayer2
        Dim pIndexedCADAnnotation As ESRI.ArcGIS.Carto.IDIMENSIONLayer
        Dim pAnnotationLayer As ESRI.ArcGIS.Carto.IAnnotationLayer
        Dim pIndexedFDOGraphicsLayer As ESRI.ArcGIS.Carto.IFDOGraphicsLayer

        Dim pMxdoc As ESRI.ArcGIS.ArcMapUI.IMxDocument
        Dim pDisplay As ESRI.ArcGIS.Display.IDisplay
        Dim pDisplayTransform As ESRI.ArcGIS.Display.IDisplayTransformation
        Dim pIndexedGraphicsContainer As ESRI.ArcGIS.Carto.IGraphicsContainer
        Dim pIndexedTextElement As ESRI.ArcGIS.Carto.ITextElement
        Dim pIndexedElement As ESRI.ArcGIS.Carto.IElement
        Dim pEnumElement As ESRI.ArcGIS.Carto.IEnumElement
        Dim pIndexEnvelope As ESRI.ArcGIS.Geometry.IEnvelope

        Dim pIndexedFeature As ESRI.ArcGIS.Geodatabase.IFeature
        Dim pIndexedFeatureCursor As ESRI.ArcGIS.Geodatabase.IFeatureCursor
        Dim pIndexedRowCursor As ESRI.ArcGIS.Geodatabase.ICursor

        Dim pQueryTable As ESRI.ArcGIS.Geodatabase.ITable
        Dim pQueryRow As ESRI.ArcGIS.Geodatabase.IRow
        Dim pGrafx As ESRI.ArcGIS.Geometry.IGeometry
        ' A new collection is built for every accepted candidate. Its keys (PAGE_NUMBER, ROW,
        ' COLUMN, CENTERX, CENTERY, MAP_NAME, LAYOUT_NAME, SECTION_NAME, BOOK_NAME, DATE) are
        ' passed to MakeLabel so that expressions can refer to page-level values.
        Dim pPitCollection As Collection
        Dim pPitGeometry As ESRI.ArcGIS.Geometry.IGeometry
        Dim pDisplayTable As ESRI.ArcGIS.Carto.IDisplayTable
        Dim pFeatureClass As ESRI.ArcGIS.Geodatabase.IFeatureClass
        Dim pFeatureLayer As ESRI.ArcGIS.Carto.IFeatureLayer
        Dim pFeatureLayerDefinition As ESRI.ArcGIS.Carto.IFeatureLayerDefinition
        Dim pMapSeriesPageGeometry As ESRI.ArcGIS.Geometry.IGeometry
        Dim pMapSeriesIndexTable As ESRI.ArcGIS.Geodatabase.ITable
        Dim pMapSeriesIndexRow As ESRI.ArcGIS.Geodatabase.IRow
        Dim pMapSeriesIndexFeatureClass As ESRI.ArcGIS.Geodatabase.IFeatureClass
        Dim pMapSeriesIndexDisplayTable As ESRI.ArcGIS.Carto.IDisplayTable
        Dim pMapSeriesPageShape As ESRI.ArcGIS.Geometry.IGeometry
        Dim pSRef As ESRI.ArcGIS.Geometry.ISpatialReference
        Dim pMxdocument As ESRI.ArcGIS.ArcMapUI.IMxDocument
        Dim pCursor As ESRI.ArcGIS.Geodatabase.ICursor
        Dim sMapName As String
        Dim sMapBookTitle As String
        Dim iReturn As Integer

        ' Opens a buffered insert cursor (useBuffering True), so InsertRow calls collect rows
        ' until Flush at FlushInsertCursor. Every branch shares this one cursor, which is why
        ' every early exit jumps to that label instead of returning.
        pCursor = m_pIndexTempTable.Insert(True)

        ' The page's table and row are resolved once, before any candidate is examined. SourceType
        ' 1 fields then evaluate their expressions against the same page row for every candidate
        ' on this page.
        If bIsMapSeries = True Then
            pMapSeriesIndexFeatureClass = pMapSeriesIndexLayer.FeatureClass
            pMapSeriesIndexDisplayTable = pMapSeriesIndexLayer
            ' A layer with a join shows a RelQueryTable as its display table. In that case the row
            ' is fetched from it by the page feature's OID, so joined fields can be used in
            ' expressions. Otherwise the feature class and the page feature itself serve as table
            ' and row.
            If TypeOf pMapSeriesIndexDisplayTable.DisplayTable Is ESRI.ArcGIS.Geodatabase.IRelQueryTable Then
                pMapSeriesIndexTable = pMapSeriesIndexDisplayTable.DisplayTable
                pMapSeriesIndexRow = pMapSeriesIndexTable.GetRow(pMapSeriesPageFeature.OID)
            Else
                pMapSeriesIndexTable = pMapSeriesIndexFeatureClass
                pMapSeriesIndexRow = pMapSeriesPageFeature
            End If
        End If

        ' The map's spatial reference is the common frame for the relational tests. Shapes are
        ' projected into it before they are compared with the page feature.
        pSRef = pMapFrame.Map.SpatialReference

        ' When features are not the listing source, text elements are indexed, and only the FDO
        ' graphics and coverage annotation layer types are handled. A layer of any other type adds
        ' no rows, and the code falls through to the flush.
        If optListingSourceFeature.Checked = False Then ' we have to look at text elements and compare their geometry
            If TypeOf pIndexedLayer Is ESRI.ArcGIS.Carto.IFDOGraphicsLayer Then
                ' this is a FDO graphics layer, return a set of graphic elements   

                If m_bIsDoubleIndexing = True Then
                    ' In double indexing, the indexed layer is replaced by its intersection with
                    ' m_pPolygonLayer inside the indexing shape. A Nothing result means there is
                    ' nothing to index, so the code jumps straight to the flush.
                    pFeatureLayer = IntersectLayer(pIndexedLayer, m_pPolygonLayer, pIndexingShape)
                Else
                    pFeatureLayer = pIndexedLayer
                End If

                If pFeatureLayer Is Nothing Then
                    GoTo FlushInsertCursor
                End If

                pIndexedFDOGraphicsLayer = pFeatureLayer
                pIndexedGraphicsContainer = pIndexedFDOGraphicsLayer
                ' A copy of the envelope is taken so that the Expand below does not change the
                ' indexing shape's own envelope.
                pIndexEnvelope = pIndexingShape.Envelope.Envelope
                ' With asRatio True, the envelope is scaled by 3 about its centre. For example,
                ' 100 by 50 map units becomes 300 by 150. This lets elements whose anchor lies
                ' outside the shape still be found, and the relational tests below then decide
                ' whether they are kept.
                pIndexEnvelope.Expand(3, 3, True)

                ' A Nothing enumeration skips the loop and goes straight to the flush, so the
                ' cursor is still flushed and released.
                pEnumElement = pIndexedGraphicsContainer.LocateElementsByEnvelope(pIndexEnvelope)
                If pEnumElement Is Nothing Then GoTo FlushInsertCursor
                pEnumElement.Reset()
                pIndexedElement = pEnumElement.Next
                Do Until pIndexedElement Is Nothing
                    iPitCount = iPitCount + 1
                    ' Shows a progress dot every 100 candidates, because the last two digits are
                    ' "00" only at 100, 200, 1000 and so on. Counting continues across the whole
                    ' loop whether or not a candidate is accepted.
                    If Strings.Right(CStr(iPitCount), 2) = "00" Then
                        ShowProgress(".", False)
                    End If

                    ' Only non-empty text elements are indexed. Other graphics such as markers or
                    ' frames are skipped without touching the cursor. VB's And evaluates both
                    ' sides, so Geometry is read even for non-text elements.
                    If TypeOf pIndexedElement Is ESRI.ArcGIS.Carto.ITextElement And pIndexedElement.Geometry.IsEmpty = False Then
                        ' The element's geometry is cloned so that the point and centroid work
                        ' below does not alter the element itself.
                        pIndexedShapeClone = pIndexedElement.Geometry
                        pIndexedShapeGeometry = pIndexedShapeClone.Clone
                        pIndexShapePoint = New ESRI.ArcGIS.Geometry.PointClass

                        bIsLabel = True

                        ' The centre point depends on dimension. A point is used as is, a
                        ' multipoint uses its envelope centroid, a line uses the point halfway
                        ' along its length, and a polygon uses its centroid. Any other dimension
                        ' clears bIsLabel, which leaves the point empty and disables the
                        ' centre-only test for that element.
                        If pIndexedShapeGeometry.Dimension = ESRI.ArcGIS.Geometry.esriGeometryDimension.esriGeometry0Dimension Then
                            If pIndexedShapeGeometry.GeometryType = ESRI.ArcGIS.Geometry.esriGeometryType.esriGeometryPoint Then
                                pIndexShapePoint = pIndexedShapeGeometry ' if it is a point, then just make it the center point
                            Else
                                pIndexShapeArea = pIndexedShapeGeometry.Envelope.Envelope
                                pIndexShapePoint = pIndexShapeArea.Centroid
                            End If
                        ElseIf pIndexedShapeGeometry.Dimension = ESRI.ArcGIS.Geometry.esriGeometryDimension.esriGeometry1Dimension Then
                            pIndexShapeLine = pIndexedShapeGeometry
                            ' With asRatio True, 0.5 means half the curve's length, so a 200-unit
                            ' line yields the point 100 units from its start.
                            pIndexShapeLine.QueryPoint(ESRI.ArcGIS.Geometry.esriSegmentExtension.esriNoExtension, 0.5, True, pIndexShapePoint)
                        ElseIf pIndexedShapeGeometry.Dimension = ESRI.ArcGIS.Geometry.esriGeometryDimension.esriGeometry2Dimension Then
                            pIndexShapeArea = pIndexedShapeGeometry
                            pIndexShapePoint = pIndexShapeArea.Centroid
                        Else
                            bIsLabel = False
                        End If

                        bCenterPointIsOk = True
                        ' With centre-only checked, lines and polygons are reduced to their centre
                        ' point, and the indexing shape must contain that point. A label whose
                        ' geometry straddles the cell edge is therefore counted only in the cell
                        ' that holds its centre.
                        If chkCenterOnly.CheckState = CheckState.Checked And bIsLabel = True Then
                            If pIndexedShapeGeometry.Dimension = ESRI.ArcGIS.Geometry.esriGeometryDimension.esriGeometry1Dimension Then
                                pIndexedShapeGeometry = pIndexShapePoint
                            ElseIf pIndexedShapeGeometry.Dimension = ESRI.ArcGIS.Geometry.esriGeometryDimension.esriGeometry2Dimension Then
                                pIndexedShapeGeometry = pIndexShapePoint
                            End If

                            pIndexShapeRelOp = pIndexingShape
                            If pIndexShapeRelOp.Contains(pIndexedShapeGeometry) = False Then
                                bCenterPointIsOk = False
                            End If
                        End If

                        ' Starts as True, so the page test only removes candidates. It is applied
                        ' only for map series pages with chkInsideIndexOnly checked.
                        bMapSeriesIsOk = True
                        If bIsMapSeries = True Then
                            If chkInsideIndexOnly.CheckState = CheckState.Checked Then
                                ' This uses pIndexedShapeGeometry after the centre-only step, so
                                ' with centre-only checked the tested shape is the centre point. A
                                ' copy is projected, leaving the geometry used by later tests in
                                ' its own reference.
                                pIndexShapeClone = pIndexedShapeGeometry
                                pIndexShapeGeometry = pIndexShapeClone.Clone ' here is a good place to check if the shape is inside the Map Series page
                                pIndexShapeGeometry.Project(pSRef)
                                ' ShapeCopy gives a separate geometry, so projecting it does not
                                ' change the stored page feature's shape.
                                pPageFeatureShapeGeometry = pMapSeriesPageFeature.ShapeCopy
                                pPageFeatureShapeGeometry.Project(pSRef)
                                pIndexShapeRelOp = pPageFeatureShapeGeometry
                                ' A candidate is kept only if the page polygon contains or crosses
                                ' it. Overlap alone is not enough here, unlike the feature branch,
                                ' which also accepts Overlaps.
                                If pIndexShapeRelOp.Contains(pIndexShapeGeometry) = True Or pIndexShapeRelOp.Crosses(pIndexShapeGeometry) = True Then
                                Else
                                    bMapSeriesIsOk = False
                                End If
                            End If
                        End If

                        ' The test is reset to the element's original, uncloned geometry, not the
                        ' centre point. The element must contain, cross or overlap the indexing
                        ' shape, or it is dropped even outside map series mode.
                        pIndexedShapeGeometry = pIndexedElement.Geometry
                        pIndexShapeRelOp = pIndexingShape
                        If pIndexShapeRelOp.Contains(pIndexedShapeGeometry) Or pIndexShapeRelOp.Crosses(pIndexedShapeGeometry) Or pIndexShapeRelOp.Overlaps(pIndexedShapeGeometry) Then
                        Else
                            bMapSeriesIsOk = False
                        End If
                        If bMapSeriesIsOk = True And bCenterPointIsOk = True Then
                            pPitCollection = New Collection()
                            ' The page value already includes the section offset. For example,
                            ' page 3 in a section offset by 10 is stored as 13.
                            pPitCollection.Add(PageNumber + SectionPageNumberOffset, "PAGE_NUMBER")
                            pPitCollection.Add(sRowLabel, "ROW")
                            pPitCollection.Add(sColumnLabel, "COLUMN")
                            ' A candidate whose dimension gave no centre point records 0,0 instead
                            ' of failing on an empty point's coordinates.
                            If pIndexShapePoint.IsEmpty = True Then
                                pPitCollection.Add(0, "CENTERX")
                                pPitCollection.Add(0, "CENTERY")
                            Else
                                pPitCollection.Add(pIndexShapePoint.X, "CENTERX")
                                pPitCollection.Add(pIndexShapePoint.Y, "CENTERY")
                            End If
                            pPitCollection.Add(pMapFrame.Map.Name, "MAP_NAME")
                            ' Strips the " (Active)" marker that the layouts manager appends, so
                            ' "Page Layout (Active)" is stored as "Page Layout".
                            pPitCollection.Add(Replace(m_pTOCLayoutsManager.ActiveName, " (Active)", ""), "LAYOUT_NAME")
                            If m_bIsMapBook = True Then
                                ' The active layout key is walked upward: first to its parent
                                ' section key, for the section name, then from that section to its
                                ' parent book key, for the book name.
                                sMapBookTitle = m_pTOCLayoutsManager.ActiveKey
                                sMapBookTitle = m_pBookLayoutManager.ParentSectionKey(sMapBookTitle)
                                pPitCollection.Add(m_pBookLayoutManager.SectionName(sMapBookTitle), "SECTION_NAME")
                                sMapBookTitle = m_pBookLayoutManager.ParentBookKey(sMapBookTitle)
                                pPitCollection.Add(m_pBookLayoutManager.BookName(sMapBookTitle), "BOOK_NAME")
                            End If
                            ' Today holds only the date with no time part, so rows written on the
                            ' same day have equal DATE values.
                            pPitCollection.Add(Today, "DATE")

                            pIndexedTextElement = pIndexedElement
                            ' A text element whose trimmed text is blank produces no row at all,
                            ' whatever the other fields would hold.
                            sLabel = pIndexedTextElement.Text
                            sLabel = Trim(sLabel)

                            If sLabel = "" Then
                            Else
                                ' SourceType picks where a field's value comes from. 0 is the
                                ' element's text. 1 is an expression on the series page. 2 is an
                                ' expression used only when double indexing. Fields are processed
                                ' in list order, all into one row buffer for this element.
                                pRowBuffer = m_pIndexTempTable.CreateRowBuffer
                                For I = 0 To lstListingFields.Items.Count - 1

                                    ' Each listed field name is a key into m_pFieldProperties. Its
                                    ' property set must hold SourceType and Expression, or the
                                    ' conversions below fail.
                                    sFieldName = lstListingFields.Items.Item(I).ToString
                                    pPropertySet = m_pFieldProperties.GetProperty(sFieldName)
                                    iSourceType = CShort(pPropertySet.GetProperty("SourceType"))
                                    sExpression = CStr(pPropertySet.GetProperty("Expression"))
                                    If iSourceType = 0 Then
                                        ' An expression field listed before this one has set
                                        ' sLabel to its own value, so the text is read again.
                                        sLabel = Trim(pIndexedTextElement.Text)
                                        ' The value goes into the temp-table column with the same
                                        ' name as the list entry.
                                        pRowBuffer.Value(m_pIndexTempTable.FindField(sFieldName)) = sLabel
                                        If sLabel <> "" Then
                                            bShowPitWarning = False
                                        End If
                                    ElseIf iSourceType = 1 Then
                                        If bIsMapSeries = True Then
                                            ' An expression is evaluated only if it verifies
                                            ' against the page table. A failing expression yields
                                            ' a blank value rather than an error.
                                            If m_pExpressionEvaluator.VerifyExpression(pMapSeriesIndexTable, sExpression) = True Then
                                                sLabel = m_pExpressionEvaluator.MakeLabel(pMapSeriesIndexTable, pMapSeriesIndexRow, sExpression, pPitCollection)
                                            Else
                                                sLabel = ""
                                            End If
                                            sLabel = Trim(sLabel)
                                            pRowBuffer.Value(m_pIndexTempTable.FindField(sFieldName)) = sLabel
                                            If sLabel <> "" Then
                                                bShowPitWarning = False
                                            End If
                                        Else ' Still want to process expression for Map Scale info
                                            ' Without a map series there is no page table or row,
                                            ' so the expression is evaluated with Nothing for
                                            ' both. It can then use only the values in
                                            ' pPitCollection.
                                            sLabel = m_pExpressionEvaluator.MakeLabel(Nothing, Nothing, sExpression, pPitCollection)
                                            sLabel = Trim(sLabel)
                                            pRowBuffer.Value(m_pIndexTempTable.FindField(sFieldName)) = sLabel
                                            If sLabel <> "" Then
                                                bShowPitWarning = False
                                            End If
                                        End If
                                    ElseIf iSourceType = 2 Then
                                        ' Outside double indexing, SourceType 2 fields are left
                                        ' unset in the row buffer.
                                        If m_bIsDoubleIndexing = True Then
                                            ' pQueryTable and pQueryRow are assigned only in the
                                            ' feature branch, so in this branch they hold no table
                                            ' or row.
                                            If m_pExpressionEvaluator.VerifyExpression(pQueryTable, sExpression) = True Then
                                                sLabel = m_pExpressionEvaluator.MakeLabel(pQueryTable, pQueryRow, sExpression, pPitCollection)
                                            Else
                                                sLabel = ""
                                            End If
                                            sLabel = Trim(sLabel)
                                            pRowBuffer.Value(m_pIndexTempTable.FindField(sFieldName)) = sLabel
                                            If sLabel <> "" Then
                                                bShowPitWarning = False
                                            End If
                                        End If
                                    End If
                                Next

                                ' The whole row buffer is inserted once, after every listed field
                                ' has been filled.
                                If bShowPitWarning = False Then
                                    pCursor.InsertRow(pRowBuffer)
                                End If
                            End If
                        End If
                    End If
                    ' The next element is fetched after every candidate, whether it was accepted,
                    ' rejected or not a text element, so the loop always advances.
                    pIndexedElement = pEnumElement.Next
                Loop
            ElseIf TypeOf pIndexedLayer Is ESRI.ArcGIS.Carto.ICoverageAnnotationLayer2 Then
                ' this is a CAD or Coverage Annotation layer, return a set of graphic elements
                If m_bIsDoubleIndexing = True Then
                    ' The annotation branch follows the graphics-layer branch. It differs in that
                    ' elements are generated from annotation features rather than read from a
                    ' graphics container, and it has no extra contain, cross or overlap test
                    ' against the indexing shape.
                    pFeatureLayer = IntersectLayer(pIndexedLayer, m_pPolygonLayer, pIndexingShape)
                Else
                    pFeatureLayer = pIndexedLayer
                End If

                If pFeatureLayer Is Nothing Then
                    GoTo FlushInsertCursor
                End If

                pIndexedCoverageAnnotation = pFeatureLayer
                ' GenerateGraphics needs a display, so the active view's screen display of the
                ' current document is used.
                pMxdoc = m_application.Document
                pDisplay = pMxdoc.ActiveView.ScreenDisplay

                ' Unlike the graphics-layer branch, this envelope is not expanded, so only
                ' annotation generated inside the shape's own extent is considered.
                pIndexEnvelope = pIndexingShape.Envelope
                pEnumElement = pIndexedCoverageAnnotation.GenerateGraphics(pIndexEnvelope, pDisplay, False)
                ' With no generated graphics, the loop is skipped and the code jumps to the flush.
                If pEnumElement Is Nothing Then GoTo FlushInsertCursor
                pEnumElement.Reset()
                pIndexedElement = pEnumElement.Next
                Do Until pIndexedElement Is Nothing
                    iPitCount = iPitCount + 1
                    If Strings.Right(CStr(iPitCount), 2) = "00" Then
                        ShowProgress(".", False)
                    End If

                    ' As in the graphics-layer branch, only non-empty text elements are indexed,
                    ' with the same centre-point rules.
                    If TypeOf pIndexedElement Is ESRI.ArcGIS.Carto.ITextElement And pIndexedElement.Geometry.IsEmpty = False Then
                        pIndexedShapeClone = pIndexedElement.Geometry
                        pIndexedShapeGeometry = pIndexedShapeClone.Clone
                        pIndexShapePoint = New ESRI.ArcGIS.Geometry.PointClass

                        bIsLabel = True

                        If pIndexedShapeGeometry.Dimension = ESRI.ArcGIS.Geometry.esriGeometryDimension.esriGeometry0Dimension Then
                            If pIndexedShapeGeometry.GeometryType = ESRI.ArcGIS.Geometry.esriGeometryType.esriGeometryPoint Then
                                pIndexShapePoint = pIndexedShapeGeometry ' if it is a point, then just make it the center point
                            Else
                                pIndexShapeArea = pIndexedShapeGeometry.Envelope.Envelope
                                pIndexShapePoint = pIndexShapeArea.Centroid
                            End If
                        ElseIf pIndexedShapeGeometry.Dimension = ESRI.ArcGIS.Geometry.esriGeometryDimension.esriGeometry1Dimension Then
                            pIndexShapeLine = pIndexedShapeGeometry
                            pIndexShapeLine.QueryPoint(ESRI.ArcGIS.Geometry.esriSegmentExtension.esriNoExtension, 0.5, True, pIndexShapePoint)
                        ElseIf pIndexedShapeGeometry.Dimension = ESRI.ArcGIS.Geometry.esriGeometryDimension.esriGeometry2Dimension Then
                            pIndexShapeArea = pIndexedShapeGeometry
                            pIndexShapePoint = pIndexShapeArea.Centroid
                        Else
                            bIsLabel = False
                        End If

                        bCenterPointIsOk = True
                        ' Centre-only checking works as before: lines and polygons are replaced by
                        ' their centre point, which must lie inside the indexing shape.
                        If chkCenterOnly.CheckState = CheckState.Checked And bIsLabel = True Then
                            If pIndexedShapeGeometry.Dimension = ESRI.ArcGIS.Geometry.esriGeometryDimension.esriGeometry1Dimension Then
                                pIndexedShapeGeometry = pIndexShapePoint
                            ElseIf pIndexedShapeGeometry.Dimension = ESRI.ArcGIS.Geometry.esriGeometryDimension.esriGeometry2Dimension Then
                                pIndexedShapeGeometry = pIndexShapePoint
                            End If

                            pIndexShapeRelOp = pIndexingShape
                            If pIndexShapeRelOp.Contains(pIndexedShapeGeometry) = False Then
                                bCenterPointIsOk = False
                            End If
                        End If

                        bMapSeriesIsOk = True
                        If bIsMapSeries = True Then
                            If chkInsideIndexOnly.CheckState = CheckState.Checked Then
                                pIndexShapeClone = pIndexedShapeGeometry
                                pIndexShapeGeometry = pIndexShapeClone.Clone ' here is a good place to check if the shape is inside the Map Series page
                                pIndexShapeGeometry.Project(pSRef)
                                pPageFeatureShapeGeometry = pMapSeriesPageFeature.ShapeCopy
                                pPageFeatureShapeGeometry.Project(pSRef)
                                pIndexShapeRelOp = pPageFeatureShapeGeometry
                                ' Only Contains or Crosses against the projected page polygon keep
                                ' the element.
                                If pIndexShapeRelOp.Contains(pIndexShapeGeometry) = True Or pIndexShapeRelOp.Crosses(pIndexShapeGeometry) = True Then
                                Else
                                    bMapSeriesIsOk = False
                                End If
                            End If
                        End If

                        ' Only the two flags decide here. There is no separate test of the element
                        ' against the indexing shape as in the graphics-layer branch.
                        If bMapSeriesIsOk = True And bCenterPointIsOk = True Then
                            pPitCollection = New Collection()
                            pPitCollection.Add(PageNumber + SectionPageNumberOffset, "PAGE_NUMBER")
                            pPitCollection.Add(sRowLabel, "ROW")
                            pPitCollection.Add(sColumnLabel, "COLUMN")
                            If pIndexShapePoint.IsEmpty = True Then
                                pPitCollection.Add(0, "CENTERX")
                                pPitCollection.Add(0, "CENTERY")
                            Else
                                pPitCollection.Add(pIndexShapePoint.X, "CENTERX")
                                pPitCollection.Add(pIndexShapePoint.Y, "CENTERY")
                            End If
                            pPitCollection.Add(pMapFrame.Map.Name, "MAP_NAME")
                            pPitCollection.Add(Replace(m_pTOCLayoutsManager.ActiveName, " (Active)", ""), "LAYOUT_NAME")
                            If m_bIsMapBook = True Then
                                sMapBookTitle = m_pTOCLayoutsManager.ActiveKey
                                sMapBookTitle = m_pBookLayoutManager.ParentSectionKey(sMapBookTitle)
                                pPitCollection.Add(m_pBookLayoutManager.SectionName(sMapBookTitle), "SECTION_NAME")
                                sMapBookTitle = m_pBookLayoutManager.ParentBookKey(sMapBookTitle)
                                pPitCollection.Add(m_pBookLayoutManager.BookName(sMapBookTitle), "BOOK_NAME")
                            End If
                            pPitCollection.Add(Today, "DATE")

                            pIndexedTextElement = pIndexedElement
                            sLabel = pIndexedTextElement.Text
                            sLabel = Trim(sLabel)

                            ' Blank label text means no row, exactly as in the graphics-layer
                            ' branch.
                            If sLabel = "" Then
                            Else

                                pRowBuffer = m_pIndexTempTable.CreateRowBuffer
                                For I = 0 To lstListingFields.Items.Count - 1

                                    sFieldName = lstListingFields.Items.Item(I).ToString
                                    pPropertySet = m_pFieldProperties.GetProperty(sFieldName)
                                    iSourceType = CShort(pPropertySet.GetProperty("SourceType"))
                                    sExpression = CStr(pPropertySet.GetProperty("Expression"))
                                    ' Text-source fields reread the element text, because an
                                    ' earlier expression field in the list may have left its own
                                    ' result in sLabel.
                                    If iSourceType = 0 Then
                                        sLabel = Trim(pIndexedTextElement.Text)
                                        pRowBuffer.Value(m_pIndexTempTable.FindField(sFieldName)) = sLabel
                                        If sLabel <> "" Then
                                            bShowPitWarning = False
                                        End If
                                    ElseIf iSourceType = 1 Then
                                        If bIsMapSeries = True Then
                                            If m_pExpressionEvaluator.VerifyExpression(pMapSeriesIndexTable, sExpression) = True Then
                                                sLabel = m_pExpressionEvaluator.MakeLabel(pMapSeriesIndexTable, pMapSeriesIndexRow, sExpression, pPitCollection)
                                            Else
                                                sLabel = ""
                                            End If
                                            sLabel = Trim(sLabel)
                                            pRowBuffer.Value(m_pIndexTempTable.FindField(sFieldName)) = sLabel
                                            If sLabel <> "" Then
                                                bShowPitWarning = False
                                            End If
                                        Else ' Still want to process expression for Map Scale info
                                            sLabel = m_pExpressionEvaluator.MakeLabel(Nothing, Nothing, sExpression, pPitCollection)
                                            sLabel = Trim(sLabel)
                                            pRowBuffer.Value(m_pIndexTempTable.FindField(sFieldName)) = sLabel
                                            If sLabel <> "" Then
                                                bShowPitWarning = False
                                            End If
                                        End If
                                    ElseIf iSourceType = 2 Then
                                        ' Outside double indexing, SourceType 2 fields stay unset
                                        ' in this row.
                                        If m_bIsDoubleIndexing = True Then
                                            If m_pExpressionEvaluator.VerifyExpression(pQueryTable, sExpression) = True Then
                                                sLabel = m_pExpressionEvaluator.MakeLabel(pQueryTable, pQueryRow, sExpression, pPitCollection)
                                            Else
                                                sLabel = ""
                                            End If
                                            sLabel = Trim(sLabel)
                                            pRowBuffer.Value(m_pIndexTempTable.FindField(sFieldName)) = sLabel
                                            If sLabel <> "" Then
                                                bShowPitWarning = False
                                            End If
                                        End If
                                    End If
                                Next

                                ' The row is inserted after all fields are filled.
                                If bShowPitWarning = False Then
                                    pCursor.InsertRow(pRowBuffer)
                                End If
                            End If
                        End If
                    End If
                    ' Advances to the next generated graphic, so each candidate is visited once.
                    pIndexedElement = pEnumElement.Next
                Loop
            End If
        ElseIf optListingSourceFeature.Checked = True Then ' look for features with their centerpoint in the pit polygon
            If m_bIsDoubleIndexing = True Then
                ' As in the other branches, double indexing replaces the layer with its
                ' intersection against m_pPolygonLayer. A Nothing result skips straight to the
                ' flush.
                pFeatureLayer = IntersectLayer(pIndexedLayer, m_pPolygonLayer, pIndexingShape)
            Else
                pFeatureLayer = pIndexedLayer
            End If

            If pFeatureLayer Is Nothing Then
                GoTo FlushInsertCursor
            End If
            pFeatureLayerDefinition = pFeatureLayer
            sExpression = ""
            ' The layer's definition expression is passed to the query, so features hidden by the
            ' layer's filter are not indexed.
            sExpression = pFeatureLayerDefinition.DefinitionExpression()
            If m_bIsDoubleIndexing = True Then
                ' When the double-indexing layer is already an intersection result, the
                ' selected-only option is not applied. Otherwise chkSelectedOnly limits the query
                ' to selected features.
                If m_bDoubleIndexingIntersected = True Then
                    pIndexedFeatureCursor = SpatialQuery(pFeatureLayer, pIndexingShape, ESRI.ArcGIS.Geodatabase.esriSpatialRelEnum.esriSpatialRelIntersects, sExpression, False)
                Else
                    pIndexedFeatureCursor = SpatialQuery(pFeatureLayer, pIndexingShape, ESRI.ArcGIS.Geodatabase.esriSpatialRelEnum.esriSpatialRelIntersects, sExpression, chkSelectedOnly.CheckState = CheckState.Checked)
                End If
            Else
                pIndexedFeatureCursor = SpatialQuery(pFeatureLayer, pIndexingShape, ESRI.ArcGIS.Geodatabase.esriSpatialRelEnum.esriSpatialRelIntersects, sExpression, chkSelectedOnly.CheckState = CheckState.Checked)

            End If

            ' A query that returns no cursor skips the loop. The insert cursor is still flushed at
            ' the label.
            If pIndexedFeatureCursor Is Nothing Then
                GoTo FlushInsertCursor
            End If
            pIndexedFeature = pIndexedFeatureCursor.NextFeature

            Do Until pIndexedFeature Is Nothing
                iPitCount = iPitCount + 1
                If Strings.Right(CStr(iPitCount), 2) = "00" Then ' this counts the number of features checked for the center point. Every 100th (00) shows a period in the statusbar as a progress indicator
                    ShowProgress(".", False)
                End If

                ' Empty shapes are skipped, but the loop still advances to the next feature below.
                If pIndexedFeature.Shape.IsEmpty = False Then
                    ' ShapeCopy is projected instead of Shape, so the stored feature geometry is
                    ' never changed by Project.
                    pIndexedShapeGeometry = pIndexedFeature.ShapeCopy
                    pIndexedShapeGeometry.Project(pSRef)
                    pIndexShapePoint = New ESRI.ArcGIS.Geometry.PointClass

                    bIsLabel = True

                    ' The same centre-point rules apply as for text elements: point as is,
                    ' multipoint envelope centroid, line midpoint by length, polygon centroid.
                    If pIndexedShapeGeometry.Dimension = ESRI.ArcGIS.Geometry.esriGeometryDimension.esriGeometry0Dimension Then
                        If pIndexedShapeGeometry.GeometryType = ESRI.ArcGIS.Geometry.esriGeometryType.esriGeometryPoint Then
                            pIndexShapePoint = pIndexedShapeGeometry ' if it is a point, then just make it the center point
                        Else
                            pIndexShapeArea = pIndexedShapeGeometry.Envelope.Envelope
                            pIndexShapePoint = pIndexShapeArea.Centroid
                        End If
                    ElseIf pIndexedShapeGeometry.Dimension = ESRI.ArcGIS.Geometry.esriGeometryDimension.esriGeometry1Dimension Then
                        pIndexShapeLine = pIndexedShapeGeometry
                        pIndexShapeLine.QueryPoint(ESRI.ArcGIS.Geometry.esriSegmentExtension.esriNoExtension, 0.5, True, pIndexShapePoint)
                    ElseIf pIndexedShapeGeometry.Dimension = ESRI.ArcGIS.Geometry.esriGeometryDimension.esriGeometry2Dimension Then
                        pIndexShapeArea = pIndexedShapeGeometry
                        pIndexShapePoint = pIndexShapeArea.Centroid
                    Else
                        bIsLabel = False
                    End If

                    bCenterPointIsOk = True
                    ' With centre-only checked, a feature is counted only in the indexing shape
                    ' that contains its centre. For example, a road crossing two grid cells is
                    ' listed only where its midpoint falls.
                    If chkCenterOnly.CheckState = CheckState.Checked And bIsLabel = True Then
                        If pIndexedShapeGeometry.Dimension = ESRI.ArcGIS.Geometry.esriGeometryDimension.esriGeometry1Dimension Then
                            pIndexedShapeGeometry = pIndexShapePoint
                        ElseIf pIndexedShapeGeometry.Dimension = ESRI.ArcGIS.Geometry.esriGeometryDimension.esriGeometry2Dimension Then
                            pIndexedShapeGeometry = pIndexShapePoint
                        End If

                        pIndexShapeRelOp = pIndexingShape
                        If pIndexShapeRelOp.Contains(pIndexedShapeGeometry) = False Then
                            bCenterPointIsOk = False
                        End If
                    End If

                    bMapSeriesIsOk = True
                    If bIsMapSeries = True Then
                        If chkInsideIndexOnly.CheckState = CheckState.Checked Then
                            ' The geometry was already projected into pSRef above. Setting
                            ' SpatialReference here only tags it and does not move coordinates.
                            pIndexedShapeGeometry.SpatialReference = pSRef
                            pPageFeatureShapeGeometry = pMapSeriesPageFeature.ShapeCopy
                            pPageFeatureShapeGeometry.Project(pSRef)
                            pIndexShapeRelOp = pPageFeatureShapeGeometry
                            bContainsIsOk = True
                            bCrossesIsOk = True
                            bOverlapsIsOk = True
                            ' If a relational test raises an error, its flag keeps the True set
                            ' just above, so the feature is treated as inside the page. The
                            ' handler is turned off again after the three tests.
                            On Error Resume Next
                            bContainsIsOk = pIndexShapeRelOp.Contains(pIndexedShapeGeometry)
                            bCrossesIsOk = pIndexShapeRelOp.Crosses(pIndexedShapeGeometry)
                            bOverlapsIsOk = pIndexShapeRelOp.Overlaps(pIndexedShapeGeometry)
                            On Error GoTo 0
                            ' Contains, crosses or overlaps with the page polygon keeps the
                            ' feature. If none of them is true, the feature is outside the page
                            ' and is dropped.
                            If bContainsIsOk = True Or bCrossesIsOk = True Or bOverlapsIsOk = True Then
                            Else
                                bMapSeriesIsOk = False
                            End If

                        End If
                    End If

                    If bMapSeriesIsOk = True And bCenterPointIsOk = True Then
                        pPitCollection = New Collection()
                        pPitCollection.Add(PageNumber + SectionPageNumberOffset, "PAGE_NUMBER")
                        pPitCollection.Add(sRowLabel, "ROW")
                        pPitCollection.Add(sColumnLabel, "COLUMN")
                        If pIndexShapePoint.IsEmpty = True Then
                            pPitCollection.Add(0, "CENTERX")
                            pPitCollection.Add(0, "CENTERY")
                        Else
                            pPitCollection.Add(pIndexShapePoint.X, "CENTERX")
                            pPitCollection.Add(pIndexShapePoint.Y, "CENTERY")
                        End If
                        pPitCollection.Add(pMapFrame.Map.Name, "MAP_NAME")
                        pPitCollection.Add(Replace(m_pTOCLayoutsManager.ActiveName, " (Active)", ""), "LAYOUT_NAME")
                        If m_bIsMapBook = True Then
                            sMapBookTitle = m_pTOCLayoutsManager.ActiveKey
                            sMapBookTitle = m_pBookLayoutManager.ParentSectionKey(sMapBookTitle)
                            pPitCollection.Add(m_pBookLayoutManager.SectionName(sMapBookTitle), "SECTION_NAME")
                            sMapBookTitle = m_pBookLayoutManager.ParentBookKey(sMapBookTitle)
                            pPitCollection.Add(m_pBookLayoutManager.BookName(sMapBookTitle), "BOOK_NAME")
                        End If
                        pPitCollection.Add(Today, "DATE")
                        ' The table and row used for expressions are chosen per feature. A joined
                        ' layer reads the joined row by the feature's OID, while a plain layer
                        ' uses the feature class and the feature.
                        pFeatureClass = pFeatureLayer.FeatureClass()
                        pDisplayTable = pFeatureLayer 'temporary variables to save code space (under 64K limit)

                        If TypeOf pDisplayTable.DisplayTable Is ESRI.ArcGIS.Geodatabase.IRelQueryTable Then
                            pQueryTable = pDisplayTable.DisplayTable
                            pQueryRow = pQueryTable.GetRow(pIndexedFeature.OID)
                        Else
                            pQueryTable = pFeatureClass
                            pQueryRow = pIndexedFeature
                        End If

                        ' Reset to True for each feature, so a row is written only if at least one
                        ' field gives a non-blank value. For example, three fields that all
                        ' evaluate to "" leave the feature out.
                        bShowPitWarning = True
                        pRowBuffer = m_pIndexTempTable.CreateRowBuffer
                        For I = 0 To lstListingFields.Items.Count - 1

                            sFieldName = lstListingFields.Items.Item(I).ToString
                            pPropertySet = m_pFieldProperties.GetProperty(sFieldName)
                            iSourceType = CShort(pPropertySet.GetProperty("SourceType"))
                            sExpression = CStr(pPropertySet.GetProperty("Expression"))
                            sLabel = "" 'reset back to blank just to be safe (to erase values from previous loops)

                            If iSourceType = 0 Then
                                ' In feature mode, SourceType 0 is an expression on the feature's
                                ' table and row. An expression that fails verification gives a
                                ' blank value.
                                If m_pExpressionEvaluator.VerifyExpression(pQueryTable, sExpression) = True Then
                                    sLabel = m_pExpressionEvaluator.MakeLabel(pQueryTable, pQueryRow, sExpression, pPitCollection)
                                Else
                                    sLabel = ""
                                End If
                                sLabel = Trim(sLabel)
                                pRowBuffer.Value(m_pIndexTempTable.FindField(sFieldName)) = sLabel
                                If sLabel <> "" Then
                                    bShowPitWarning = False
                                End If
                            ElseIf iSourceType = 1 Then
                                If bIsMapSeries = True Then
                                    If m_pExpressionEvaluator.VerifyExpression(pMapSeriesIndexTable, sExpression) = True Then
                                        sLabel = m_pExpressionEvaluator.MakeLabel(pMapSeriesIndexTable, pMapSeriesIndexRow, sExpression, pPitCollection)
                                    Else
                                        sLabel = ""
                                    End If
                                    sLabel = Trim(sLabel)
                                    pRowBuffer.Value(m_pIndexTempTable.FindField(sFieldName)) = sLabel
                                    If sLabel <> "" Then
                                        bShowPitWarning = False
                                    End If
                                Else ' Still want to process expression for Map Scale info
                                    ' Without a map series, the expression sees only
                                    ' pPitCollection, since the table and row are Nothing.
                                    sLabel = m_pExpressionEvaluator.MakeLabel(Nothing, Nothing, sExpression, pPitCollection)
                                    sLabel = Trim(sLabel)
                                    pRowBuffer.Value(m_pIndexTempTable.FindField(sFieldName)) = sLabel
                                    If sLabel <> "" Then
                                        bShowPitWarning = False
                                    End If
                                End If
                            ElseIf iSourceType = 2 Then
                                If m_bIsDoubleIndexing = True Then
                                    ' SourceType 2 uses the same feature table and row as
                                    ' SourceType 0, but only during double indexing. Otherwise the
                                    ' field is left unset.
                                    If m_pExpressionEvaluator.VerifyExpression(pQueryTable, sExpression) = True Then
                                        sLabel = m_pExpressionEvaluator.MakeLabel(pQueryTable, pQueryRow, sExpression, pPitCollection)
                                    Else
                                        sLabel = ""
                                    End If
                                    sLabel = Trim(sLabel)
                                    pRowBuffer.Value(m_pIndexTempTable.FindField(sFieldName)) = sLabel
                                    If sLabel <> "" Then
                                        bShowPitWarning = False
                                    End If
                                End If
                            End If
                        Next

                        ' Features whose listed fields all came out blank are not inserted.
                        If bShowPitWarning = False Then
                            pCursor.InsertRow(pRowBuffer)
                        End If

                    End If

                End If

                ' Fetches the next feature from the spatial query until the cursor is exhausted.
                pIndexedFeature = pIndexedFeatureCursor.NextFeature
            Loop
            Do
                ' Releases the feature cursor's runtime callable wrapper repeatedly until its
                ' reference count reaches zero, so the COM cursor is freed before the method
                ' returns. This is done only on the normal path through the feature loop.
                If System.Runtime.InteropServices.Marshal.IsComObject(pIndexedFeatureCursor) Then iReturn = System.Runtime.InteropServices.Marshal.ReleaseComObject(pIndexedFeatureCursor)
            Loop While iReturn > 0

        End If
        ' Writes the buffered rows to the temporary table. Every early exit above comes here too.
FlushInsertCursor:
        ' Buffered rows are written to the table only here, so any InsertRow done above reaches
        ' the table at this point.
        pCursor.Flush()
        ' iReturn is cleared so the release loop's condition depends only on this cursor's count,
        ' not on the count left from the feature cursor.
        iReturn = 0
        Do
            ' Releases the insert cursor until its wrapper count is zero. This runs once for every
            ' call, whichever branch or early exit led here.
            If System.Runtime.InteropServices.Marshal.IsComObject(pCursor) Then iReturn = System.Runtime.InteropServices.Marshal.ReleaseComObject(pCursor)
        Loop While iReturn > 0

    End Sub

End Class

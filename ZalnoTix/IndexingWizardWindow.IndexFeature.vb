Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.DataSourcesGDB
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.Display
Imports ESRI.ArcGIS.Catalog
Imports ESRI.ArcGIS.CatalogUI
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.GeoDatabaseUI
Imports stdole

Partial Public Class IndexingWizardWindow
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' This indexes one page polygon. Depending on optListingSourceFeature, it finds text elements
    ''' or features on that page and writes one index row per hit, with the listing-field values
    ''' built from the element text, the feature's row, the page polygon's row and the layout
    ''' values. PageNumber is only read.
    ''' </summary>
    Private Sub IndexFeature(ByRef pPolygonFeature As IFeature, ByRef pPolygonLayer As IFeatureLayer, _
                            ByRef pMapFrame As IMapFrame, ByRef pIndexedLayer As IFeatureLayer, _
                            ByRef PageNumber As Integer, ByRef SectionPageNumberOffset As Integer)

        Dim bFlag As Boolean
        bFlag = True


        '-------------------------------------------------------------------------------
        'DIM location variables
        '-------------------------------------------------------------------------------
        Dim j As Object
        ' bEmptyRowAll is not initialised here, so it starts False and only the feature path sets
        ' it True.
        Dim bEmptyRowAll As Boolean
        Dim bGoodCenter As Boolean
        Dim bGoodAnno As Boolean
        Dim bGoodGeometry As Boolean
        Dim nSourceType As Short
        Dim sExpression As String
        ' The page number is read once into a local and reused for every hit on this page.
        Dim PageNumberHold As Integer
        Dim pNewAreaPoint As IPoint
        Dim pArea As IArea
        Dim pRowBuffer As IRowBuffer
        Dim pClone As IClone
        '-------------------------------------------------------------------------------
        'Annotation Layer is a layer
        '-------------------------------------------------------------------------------
        Dim pCoverageAnnotationLayer As ICoverageAnnotationLayer2
        Dim pDisplay As IDisplay
        Dim pElement As IElement
        Dim pElementCollection As IEnumElement
        Dim pEnvelope As IEnvelope
        Dim pGraphicsLayer As IFDOGraphicsLayer
        Dim pMxDoc As IMxDocument
        Dim pTextElement As ITextElement
        '-------------------------------------------------------------------------------
        'Selected Only is a layer
        'Only Label center is a layer
        'Dont know if none selected is a layer yet - its a dataset so NO
        '-------------------------------------------------------------------------------
        Dim pFeature As IFeature
        Dim pFeatureCursor As IFeatureCursor
        Dim pPropertySet As IPropertySet
        Dim pGeometry As IGeometry
        Dim pItemGeometry As IGeometry
        Dim pPolyline As IPolyline
        Dim pRelOp As IRelationalOperator
        Dim pGraphicsContainer As IGraphicsContainer
        Dim pDisplayTable As IDisplayTable
        Dim pFeatureClass As IFeatureClass
        Dim pFeatureLayer As IFeatureLayer
        Dim pFeatureLayerDefinition As IFeatureLayerDefinition
        Dim pTableForFields As ITable
        Dim pRowForFields As IRow
        Dim pPolygonDisplayTable As IDisplayTable
        Dim pPolygonFeatureClass As IFeatureClass
        Dim pPolygonTable As ITable
        Dim pPolygonRow As IRow
        Dim pMapLayoutInfo As Collection
        Dim sPreString As String
        Dim sFieldName As String
        Dim sTOCKey As String
        Dim sAnnoText As String
        '-------------------------------------------------------------------------------
        'Index Layer is a file database or PGdb
        'Used for most things
        '-------------------------------------------------------------------------------
        Dim pIndexTable As ITable
        Dim pRowBufferCursor As ICursor
        Dim MarshalRCount As Integer
        '-------------------------------------------------------------------------------
        'For Section based indexing
        '-------------------------------------------------------------------------------
        PageNumberHold = PageNumber
        '-------------------------------------------------------------------------------
        'Create the rowbuffercursor for the temp index table
        'Set the spatial reference to the map framethat is being indexed
        'Project the polygon feature geometry - project as a copy so data not harmed
        '-------------------------------------------------------------------------------
        pIndexTable = m_pIndexTempTable
        ' ShapeCopy gives an independent geometry, so projecting it into the map's spatial
        ' reference leaves the page feature unchanged. Every later Contains, Crosses and Overlaps
        ' test compares against this projected copy, so candidate geometries must be in the same
        ' reference.
        pGeometry = pPolygonFeature.ShapeCopy
        pGeometry.Project(pMapFrame.Map.SpatialReference)
        ' The insert cursor buffers rows (useBuffering True); buffered rows reach the table only
        ' when Flush is called at the end of this method.
        pRowBufferCursor = pIndexTable.Insert(True)
        'The table and row of the polygon layer that defines the page, which SourceType 2
        'expressions read on both the annotation and the feature path
        pPolygonFeatureClass = pPolygonLayer.FeatureClass
        pPolygonDisplayTable = pPolygonLayer
        If TypeOf pPolygonDisplayTable.DisplayTable Is IRelQueryTable Then
            pPolygonTable = pPolygonDisplayTable.DisplayTable
            pPolygonRow = pPolygonTable.GetRow(pPolygonFeature.OID)
        Else
            pPolygonTable = pPolygonFeatureClass
            pPolygonRow = pPolygonFeature
        End If
        '-------------------------------------------------------------------------------
        'Determine which type of layer we are indexing
        '-------------------------------------------------------------------------------
        If optListingSourceFeature.Checked = False Then
            '===============================================================================
            'Indexing Annotation
            '===============================================================================
            '-------------------------------------------------------------------------------
            'Determine if we are working with a graphic layer or a real layer
            '-------------------------------------------------------------------------------
            If TypeOf pIndexedLayer Is IFDOGraphicsLayer Then
                pFeatureLayer = pIndexedLayer
                If pFeatureLayer Is Nothing Then
                    'No graphics
                    GoTo FlushInsertCursor
                End If
                pGraphicsLayer = pFeatureLayer
                pGraphicsContainer = pGraphicsLayer
                '-------------------------------------------------------------------------------
                'Buffer Map Polygon By Just a little bit
                '-------------------------------------------------------------------------------
                pEnvelope = pGeometry.Envelope.Envelope
                ' Expand with asRatio True scales about the center, so a 200 by 100 envelope
                ' becomes 600 by 300. This only widens the candidate search; the exact relational
                ' tests below decide which elements count.
                pEnvelope.Expand(3, 3, True)
                pElementCollection = pGraphicsContainer.LocateElementsByEnvelope(pEnvelope)
                If pElementCollection Is Nothing Then
                    'No graphics
                    GoTo FlushInsertCursor
                End If
                pElementCollection.Reset()
                pElement = pElementCollection.Next
                Do Until pElement Is Nothing
                    If TypeOf pElement Is ITextElement And pElement.Geometry.IsEmpty = False Then
                        pClone = pElement.Geometry
                        pItemGeometry = pClone.Clone
                        pNewAreaPoint = New PointClass
                        bGoodGeometry = True
                        'Get geometry area of text
                        'Only is geometry has area
                        'Polygon's or geom collection with polygons
                        'otherwise bGoodGeometry will be false
                        If pItemGeometry.Dimension = esriGeometryDimension.esriGeometry0Dimension Then
                            If pItemGeometry.GeometryType = esriGeometryType.esriGeometryPoint Then
                                pNewAreaPoint = pItemGeometry
                            Else
                                pArea = pItemGeometry.Envelope.Envelope
                                pNewAreaPoint = pArea.Centroid
                            End If
                        ElseIf pItemGeometry.Dimension = esriGeometryDimension.esriGeometry1Dimension Then
                            pPolyline = pItemGeometry
                            ' QueryPoint with asRatio True and 0.5 gives the point halfway along
                            ' the line's length. It fills the point passed in, which is why
                            ' pNewAreaPoint is created as a new PointClass first.
                            pPolyline.QueryPoint(esriSegmentExtension.esriNoExtension, 0.5, True, pNewAreaPoint)
                        ElseIf pItemGeometry.Dimension = esriGeometryDimension.esriGeometry2Dimension Then
                            pArea = pItemGeometry
                            pNewAreaPoint = pArea.Centroid
                        Else
                            bGoodGeometry = False
                        End If
                        'If we set the annotations position to be center only
                        'We need to take the old geometry and replace it with
                        'the center point.
                        'bGoodCenter is False for text whose center is not IN the polygon,
                        'When chkCenterOnly.CheckState = CheckState.Checked
                        bGoodCenter = True
                        ' This runs only when center-only is checked and a center was found. The
                        ' item then passes only if the page polygon contains its center point.
                        If chkCenterOnly.CheckState = CheckState.Checked And bGoodGeometry = True Then
                            If pItemGeometry.Dimension = esriGeometryDimension.esriGeometry1Dimension Then
                                pItemGeometry = pNewAreaPoint
                            ElseIf pItemGeometry.Dimension = esriGeometryDimension.esriGeometry2Dimension Then
                                pItemGeometry = pNewAreaPoint
                            End If
                            pRelOp = pGeometry
                            If pRelOp.Contains(pItemGeometry) = False Then
                                bGoodCenter = False
                            End If
                        End If
                        'Relationship Operator
                        'bGoodAnno is False for text that is not IN the polygon,
                        'We do this to make sure we are not missing any annotions that
                        'are labled inside - but have their center point's outside a polygon
                        bGoodAnno = True
                        ' The center-only test may have swapped pItemGeometry for the center
                        ' point, so the element's own geometry is restored before the containment
                        ' test.
                        pItemGeometry = pElement.Geometry
                        pRelOp = pGeometry
                        ' An element counts if it lies wholly inside the page polygon, crosses its
                        ' edge or overlaps it. Text partly on the page is therefore indexed,
                        ' unless center-only is on and its center falls outside.
                        If pRelOp.Contains(pItemGeometry) Or pRelOp.Crosses(pItemGeometry) Or pRelOp.Overlaps(pItemGeometry) Then
                        Else
                            bGoodAnno = False
                        End If
                        'This Annotation in this Polygon
                        If bGoodAnno = True And bGoodCenter = True Then
                            'Add Auto General Field values
                            pMapLayoutInfo = New Collection
                            ' A fresh Collection is built for every hit because Collection.Add
                            ' raises an error on a duplicate key. Each key may appear only once
                            ' per row. The page value is PageNumberHold plus the section offset;
                            ' page 4 with offset 20 is written as 24.
                            pMapLayoutInfo.Add(PageNumberHold + SectionPageNumberOffset, "PAGE_NUMBER")
                            'Center Geometry
                            'Make sure there is valid geometry before trying to set
                            'center, will be valid always when indexing all annotation
                            If pNewAreaPoint.IsEmpty = True Then
                                pMapLayoutInfo.Add(0, "CENTERX")
                                pMapLayoutInfo.Add(0, "CENTERY")
                            Else
                                pMapLayoutInfo.Add(pNewAreaPoint.X, "CENTERX")
                                pMapLayoutInfo.Add(pNewAreaPoint.Y, "CENTERY")
                            End If
                            pMapLayoutInfo.Add(pMapFrame.Map.Name, "MAP_NAME")
                            ' The layout name is the active layout's display name with the "
                            ' (Active)" marker removed.
                            pMapLayoutInfo.Add(Replace(m_pTOCLayoutsManager.ActiveName, " (Active)", ""), "LAYOUT_NAME")
                            ' The active layout key is walked up to its section key, then to its
                            ' book key. SECTION_NAME and BOOK_NAME exist in the collection only in
                            ' map book mode, so expressions that use them have no value otherwise.
                            If m_bIsMapBook = True Then
                                sTOCKey = m_pTOCLayoutsManager.ActiveKey
                                sTOCKey = m_pBookLayoutManager.ParentSectionKey(sTOCKey)
                                pMapLayoutInfo.Add(m_pBookLayoutManager.SectionName(sTOCKey), "SECTION_NAME")
                                sTOCKey = m_pBookLayoutManager.ParentBookKey(sTOCKey)
                                pMapLayoutInfo.Add(m_pBookLayoutManager.BookName(sTOCKey), "BOOK_NAME")
                            End If
                            ' Today holds the date only, with the time part at midnight.
                            pMapLayoutInfo.Add(Today, "DATE")
                            'Add Each of the listed fields to the table
                            pTextElement = pElement
                            sAnnoText = pTextElement.Text
                            sAnnoText = Trim(sAnnoText)
                            ' Text that is blank after trimming produces no row at all, whatever
                            ' the other listing fields would hold.
                            If sAnnoText <> "" Then
                                pRowBuffer = pIndexTable.CreateRowBuffer()
                                ' Every name in lstListingFields must be a key in
                                ' m_pFieldProperties and a field of the index table. FindField
                                ' returns -1 for a missing field. SourceType 0 is the element
                                ' text, 1 is an expression over the layout values only, and 2 is
                                ' an expression over the page polygon's row. Any other SourceType
                                ' leaves the field unset.
                                For j = 0 To lstListingFields.Items.Count - 1
                                    sFieldName = lstListingFields.Items.Item(j).ToString()
                                    pPropertySet = m_pFieldProperties.GetProperty(sFieldName)
                                    nSourceType = pPropertySet.GetProperty("SourceType")
                                    sExpression = pPropertySet.GetProperty("Expression")
                                    If nSourceType = 0 Then
                                        'Normal Annotation - the text is the table value
                                        sAnnoText = Trim(pTextElement.Text)
                                        pRowBuffer.Value(pIndexTable.FindField(sFieldName)) = sAnnoText
                                        If sAnnoText <> "" Then bEmptyRowAll = False
                                    ElseIf nSourceType = 1 Then
                                        'The table value for that field is an expression using the data, not the annotation text
                                        sAnnoText = m_pExpressionEvaluator.MakeLabel(Nothing, Nothing, sExpression, pMapLayoutInfo)
                                        sAnnoText = Trim(sAnnoText)
                                        pRowBuffer.Value(pIndexTable.FindField(sFieldName)) = sAnnoText
                                        If sAnnoText <> "" Then bEmptyRowAll = False
                                    ElseIf nSourceType = 2 Then
                                        'The table field is the same for every record - a static
                                        If m_pExpressionEvaluator.VerifyExpression(pPolygonTable, sExpression) = True Then
                                            ' A SourceType 2 expression is evaluated against the
                                            ' page polygon's table and row, so its value is the
                                            ' same for every hit on this page.
                                            sAnnoText = m_pExpressionEvaluator.MakeLabel(pPolygonTable, pPolygonRow, sExpression, pMapLayoutInfo)
                                        Else
                                            sAnnoText = ""
                                        End If
                                        sAnnoText = Trim(sAnnoText)
                                        pRowBuffer.Value(pIndexTable.FindField(sFieldName)) = sAnnoText
                                        If sAnnoText <> "" Then bEmptyRowAll = False
                                    End If
                                Next
                                ' bEmptyRowAll is never set True on this path and starts False, so
                                ' every row built here is inserted.
                                If bEmptyRowAll = False Then pRowBufferCursor.InsertRow(pRowBuffer)
                            End If
                        End If
                    End If
                    'End if - get next element
                    pElement = pElementCollection.Next
                Loop
            ElseIf TypeOf pIndexedLayer Is ICoverageAnnotationLayer2 Then
                'Actual Annotation Layer - could be Coverage or Geodatabase
                pFeatureLayer = pIndexedLayer
                If pFeatureLayer Is Nothing Then
                    'No graphics
                    GoTo FlushInsertCursor
                End If
                ' A real annotation layer has no stored elements to search. Text elements are
                ' generated for the polygon's envelope using the active view's screen display, and
                ' they are then filtered exactly as in the graphics-layer branch.
                pCoverageAnnotationLayer = pFeatureLayer
                pMxDoc = m_application.Document
                pDisplay = pMxDoc.ActiveView.ScreenDisplay

                ' Here the envelope is not expanded, unlike the graphics-layer branch.
                pEnvelope = pGeometry.Envelope
                pElementCollection = pCoverageAnnotationLayer.GenerateGraphics(pEnvelope, pDisplay, False)
                If pElementCollection Is Nothing Then
                    'No graphics
                    GoTo FlushInsertCursor
                End If
                pElementCollection.Reset()
                pElement = pElementCollection.Next
                Do Until pElement Is Nothing
                    If TypeOf pElement Is ITextElement And pElement.Geometry.IsEmpty = False Then
                        pClone = pElement.Geometry
                        pItemGeometry = pClone.Clone
                        pNewAreaPoint = New PointClass
                        bGoodGeometry = True
                        'Get geometry area of text
                        'Only is geometry has area
                        'Polygon's or geom collection with polygons
                        'otherwise bGoodGeometry will be false
                        If pItemGeometry.Dimension = esriGeometryDimension.esriGeometry0Dimension Then
                            If pItemGeometry.GeometryType = esriGeometryType.esriGeometryPoint Then
                                pNewAreaPoint = pItemGeometry
                            Else
                                pArea = pItemGeometry.Envelope.Envelope
                                pNewAreaPoint = pArea.Centroid
                            End If
                        ElseIf pItemGeometry.Dimension = esriGeometryDimension.esriGeometry1Dimension Then
                            pPolyline = pItemGeometry
                            pPolyline.QueryPoint(esriSegmentExtension.esriNoExtension, 0.5, True, pNewAreaPoint)
                        ElseIf pItemGeometry.Dimension = esriGeometryDimension.esriGeometry2Dimension Then
                            pArea = pItemGeometry
                            pNewAreaPoint = pArea.Centroid
                        Else
                            bGoodGeometry = False
                        End If
                        'If we set the annotations position to be center only
                        'We need to take the old geometry and replace it with
                        'the center point.
                        'bGoodCenter is False for text whose center is not IN the polygon,
                        'When chkCenterOnly.CheckState = CheckState.Checked
                        bGoodCenter = True
                        If chkCenterOnly.CheckState = CheckState.Checked And bGoodGeometry = True Then
                            If pItemGeometry.Dimension = esriGeometryDimension.esriGeometry1Dimension Then
                                pItemGeometry = pNewAreaPoint
                            ElseIf pItemGeometry.Dimension = esriGeometryDimension.esriGeometry2Dimension Then
                                pItemGeometry = pNewAreaPoint
                            End If
                            pRelOp = pGeometry
                            If pRelOp.Contains(pItemGeometry) = False Then
                                bGoodCenter = False
                            End If
                        End If
                        'Relationship Operator
                        'bGoodAnno is False for text that is not IN the polygon,
                        'We do this to make sure we are not missing any annotions that
                        'are labled inside - but have their center point's outside a polygon
                        bGoodAnno = True
                        pItemGeometry = pElement.Geometry
                        pRelOp = pGeometry
                        ' As above, an element counts if it lies within, crosses or overlaps the
                        ' page polygon.
                        If pRelOp.Contains(pItemGeometry) Or pRelOp.Crosses(pItemGeometry) Or pRelOp.Overlaps(pItemGeometry) Then
                        Else
                            bGoodAnno = False
                        End If
                        'This Annotation in this Polygon
                        If bGoodAnno = True And bGoodCenter = True Then
                            'Add Auto General Field values
                            pMapLayoutInfo = New Collection
                            ' A new Collection is built per hit, so its keys never repeat; the
                            ' page value is PageNumberHold plus the section offset.
                            pMapLayoutInfo.Add(PageNumberHold + SectionPageNumberOffset, "PAGE_NUMBER")
                            'Center Geometry
                            'Make sure there is valid geometry before trying to set
                            'center, will be valid always when indexing all annotation
                            If pNewAreaPoint.IsEmpty = True Then
                                pMapLayoutInfo.Add(0, "CENTERX")
                                pMapLayoutInfo.Add(0, "CENTERY")
                            Else
                                pMapLayoutInfo.Add(pNewAreaPoint.X, "CENTERX")
                                pMapLayoutInfo.Add(pNewAreaPoint.Y, "CENTERY")
                            End If
                            pMapLayoutInfo.Add(pMapFrame.Map.Name, "MAP_NAME")
                            pMapLayoutInfo.Add(Replace(m_pTOCLayoutsManager.ActiveName, " (Active)", ""), "LAYOUT_NAME")
                            If m_bIsMapBook = True Then
                                sTOCKey = m_pTOCLayoutsManager.ActiveKey
                                sTOCKey = m_pBookLayoutManager.ParentSectionKey(sTOCKey)
                                pMapLayoutInfo.Add(m_pBookLayoutManager.SectionName(sTOCKey), "SECTION_NAME")
                                sTOCKey = m_pBookLayoutManager.ParentBookKey(sTOCKey)
                                pMapLayoutInfo.Add(m_pBookLayoutManager.BookName(sTOCKey), "BOOK_NAME")
                            End If
                            pMapLayoutInfo.Add(Today, "DATE")
                            'Add Each of the listed fields to the table
                            pTextElement = pElement
                            sAnnoText = pTextElement.Text
                            sAnnoText = Trim(sAnnoText)
                            ' Blank annotation text produces no row.
                            If sAnnoText <> "" Then
                                pRowBuffer = pIndexTable.CreateRowBuffer()
                                For j = 0 To lstListingFields.Items.Count - 1
                                    sFieldName = lstListingFields.Items.Item(j).ToString()
                                    pPropertySet = m_pFieldProperties.GetProperty(sFieldName)
                                    nSourceType = pPropertySet.GetProperty("SourceType")
                                    sExpression = pPropertySet.GetProperty("Expression")
                                    If nSourceType = 0 Then
                                        'Normal Annotation - the text is the table value
                                        sAnnoText = Trim(pTextElement.Text)
                                        pRowBuffer.Value(pIndexTable.FindField(sFieldName)) = sAnnoText
                                        If sAnnoText <> "" Then bEmptyRowAll = False
                                    ElseIf nSourceType = 1 Then
                                        'The table value for that field is an expression using the data, not the annotation text
                                        sAnnoText = m_pExpressionEvaluator.MakeLabel(Nothing, Nothing, sExpression, pMapLayoutInfo)
                                        sAnnoText = Trim(sAnnoText)
                                        pRowBuffer.Value(pIndexTable.FindField(sFieldName)) = sAnnoText
                                        If sAnnoText <> "" Then bEmptyRowAll = False
                                    ElseIf nSourceType = 2 Then
                                        'The table field is the same for every record - a static
                                        If m_pExpressionEvaluator.VerifyExpression(pPolygonTable, sExpression) = True Then
                                            sAnnoText = m_pExpressionEvaluator.MakeLabel(pPolygonTable, pPolygonRow, sExpression, pMapLayoutInfo)
                                        Else
                                            sAnnoText = ""
                                        End If
                                        sAnnoText = Trim(sAnnoText)
                                        pRowBuffer.Value(pIndexTable.FindField(sFieldName)) = sAnnoText
                                        If sAnnoText <> "" Then bEmptyRowAll = False
                                    End If
                                Next
                                ' bEmptyRowAll stays False on this path, so the row is always
                                ' inserted.
                                If bEmptyRowAll = False Then pRowBufferCursor.InsertRow(pRowBuffer)
                            End If
                        End If
                    End If
                    'End if - get next element
                    pElement = pElementCollection.Next
                Loop
            End If
        Else
            '===============================================================================
            'Indexing Feature
            '===============================================================================
            pFeatureLayer = pIndexedLayer
            If pFeatureLayer Is Nothing Then GoTo FlushInsertCursor
            pFeatureLayerDefinition = pFeatureLayer
            'Definition and or subset expression of layer - preSQL
            sPreString = ""
            ' The layer's definition expression becomes the where clause, so features hidden by
            ' the layer's definition query are not indexed.
            sPreString = pFeatureLayerDefinition.DefinitionExpression
            'Include selected Only Layers
            pFeatureCursor = SpatialQuery(pFeatureLayer, pGeometry, esriSpatialRelEnum.esriSpatialRelIntersects, sPreString, chkSelectedOnly.CheckState = CheckState.Checked)
            If pFeatureCursor Is Nothing Then
                GoTo FlushInsertCursor
            End If
            pFeature = pFeatureCursor.NextFeature
            Do Until pFeature Is Nothing
                If pFeature.Shape.IsEmpty = False Then
                    'Only do this if the shape is not empty
                    pItemGeometry = pFeature.ShapeCopy
                    ' The feature's shape is copied before projecting so the stored feature is
                    ' unchanged. The copy lands in the same reference as the projected page
                    ' polygon.
                    pItemGeometry.Project(pMapFrame.Map.SpatialReference)
                    'pNewAreaPoint points to center point of future symbol
                    pNewAreaPoint = New PointClass
                    bGoodGeometry = True
                    'Get geometry area of feature
                    'Only is geometry has area
                    'Polygon's or geom collection with polygons
                    'otherwise bGoodGeometry will be false
                    If pItemGeometry.Dimension = esriGeometryDimension.esriGeometry0Dimension Then
                        If pItemGeometry.GeometryType = esriGeometryType.esriGeometryPoint Then
                            pNewAreaPoint = pItemGeometry
                        Else
                            pArea = pItemGeometry.Envelope.Envelope
                            pNewAreaPoint = pArea.Centroid
                        End If
                    ElseIf pItemGeometry.Dimension = esriGeometryDimension.esriGeometry1Dimension Then
                        pPolyline = pItemGeometry
                        ' The midpoint along the line's length becomes the feature's center;
                        ' pNewAreaPoint must exist before QueryPoint fills it.
                        pPolyline.QueryPoint(esriSegmentExtension.esriNoExtension, 0.5, True, pNewAreaPoint)
                    ElseIf pItemGeometry.Dimension = esriGeometryDimension.esriGeometry2Dimension Then
                        pArea = pItemGeometry
                        pNewAreaPoint = pArea.Centroid
                    Else
                        ' Geometries of no handled dimension skip the center-only test, so they
                        ' pass it and get 0,0 as their center.
                        bGoodGeometry = False
                    End If
                    'If we set the annotations position to be center only
                    'We need to take the old geometry and replace it with
                    'the center point.
                    'Relationship Operator
                    'bGoodCenter is False for features that dont have their center in the
                    'polygon
                    bGoodCenter = True
                    If chkCenterOnly.CheckState = CheckState.Checked And bGoodGeometry = True Then
                        If pItemGeometry.Dimension = esriGeometryDimension.esriGeometry1Dimension Then
                            pItemGeometry = pNewAreaPoint
                        ElseIf pItemGeometry.Dimension = esriGeometryDimension.esriGeometry2Dimension Then
                            pItemGeometry = pNewAreaPoint
                        End If
                        pRelOp = pGeometry
                        If pRelOp.Contains(pItemGeometry) = False Then
                            bGoodCenter = False
                        End If
                    End If
                    ' There is no separate within-or-overlaps test here, since the spatial query
                    ' already returned only intersecting features.
                    If bGoodCenter = True Then
                        'Add Predefined Map Fields to the layout information collection
                        'Add Auto General Field values
                        pMapLayoutInfo = New Collection
                        pMapLayoutInfo.Add(PageNumberHold + SectionPageNumberOffset, "PAGE_NUMBER")
                        'Center Geometry
                        'Make sure there is valid geometry before trying to set
                        'center, will be valid always when indexing all annotation
                        If pNewAreaPoint.IsEmpty = True Then
                            pMapLayoutInfo.Add(0, "CENTERX")
                            pMapLayoutInfo.Add(0, "CENTERY")
                        Else
                            pMapLayoutInfo.Add(pNewAreaPoint.X, "CENTERX")
                            pMapLayoutInfo.Add(pNewAreaPoint.Y, "CENTERY")
                        End If
                        ' A layout value that no expression refers to is simply unused.
                        pMapLayoutInfo.Add(pMapFrame.Map.Name, "MAP_NAME")
                        pMapLayoutInfo.Add(Replace(m_pTOCLayoutsManager.ActiveName, " (Active)", ""), "LAYOUT_NAME")
                        If m_bIsMapBook = True Then
                            sTOCKey = m_pTOCLayoutsManager.ActiveKey
                            sTOCKey = m_pBookLayoutManager.ParentSectionKey(sTOCKey)
                            pMapLayoutInfo.Add(m_pBookLayoutManager.SectionName(sTOCKey), "SECTION_NAME")
                            sTOCKey = m_pBookLayoutManager.ParentBookKey(sTOCKey)
                            pMapLayoutInfo.Add(m_pBookLayoutManager.BookName(sTOCKey), "BOOK_NAME")
                        End If
                        pMapLayoutInfo.Add(Today, "DATE")
                        'Figure out which table FOR THE ROW we want to use
                        'Layer Name with Join - use the join table
                        'Layer Name without a Join - use the feature class table
                        pFeatureClass = pFeatureLayer.FeatureClass
                        pDisplayTable = pFeatureLayer
                        ' With a join, the layer's display table is a RelQueryTable. Reading the
                        ' row by the feature's OID gives expressions access to the joined fields
                        ' as well as the feature class fields.
                        If TypeOf pDisplayTable.DisplayTable Is IRelQueryTable Then
                            pTableForFields = pDisplayTable.DisplayTable
                            pRowForFields = pTableForFields.GetRow(pFeature.OID)
                        Else
                            pTableForFields = pFeatureClass
                            pRowForFields = pFeature
                        End If
                        '-------------------------------------------------------------------------------
                        'For this feature we need to get the value of the fields
                        'to be indexed.  We get that by using the expression stored
                        'in the field properties dictionary for that field
                        'For normal expressions, the field will have an expression
                        'of a field name.  This is done when the user selects a field.
                        'An expression is created to be = or : that field name.
                        'When the user makes a FENDEVEX expression, the check for the need
                        'of all key fields has to take place in the verify expression
                        'call
                        'NOTE ABOUT concatination expressions, the bad expression function
                        'will be called.  If the expressions has the same field from the
                        'same table more than once, then an error will be generated.
                        '-------------------------------------------------------------------------------
                        'Set a variable to TRUE before we do the checking of the fields in the loop below
                        bEmptyRowAll = True
                        pRowBuffer = pIndexTable.CreateRowBuffer()
                        For j = 0 To lstListingFields.Items.Count - 1
                            sFieldName = lstListingFields.Items.Item(j).ToString()
                            pPropertySet = m_pFieldProperties.GetProperty(sFieldName)
                            nSourceType = pPropertySet.GetProperty("SourceType")
                            sExpression = pPropertySet.GetProperty("Expression")
                            ' sAnnoText is cleared for each field, so an unknown SourceType cannot
                            ' carry the previous field's text forward.
                            sAnnoText = ""
                            If nSourceType = 0 Then
                                'Feature Data - use pRowForFields and pTableForFields
                                'Actual value is coming from a table in the file geodatabase
                                '(either the feature class table or the join table if a join in is on the layer)
                                '- extract the information from the table
                                If m_pExpressionEvaluator.VerifyExpression(pTableForFields, sExpression) = True Then
                                    sAnnoText = m_pExpressionEvaluator.MakeLabel(pTableForFields, pRowForFields, sExpression, pMapLayoutInfo)
                                Else
                                    sAnnoText = ""
                                End If
                                sAnnoText = Trim(sAnnoText)
                                pRowBuffer.Value(pIndexTable.FindField(sFieldName)) = sAnnoText
                                If sAnnoText <> "" Then bEmptyRowAll = False
                            ElseIf nSourceType = 1 Then
                                '---------------------------------------------------------------------
                                'The table value for that field is an expression, not the annotation
                                'This expression has no fields to be evaluated locally
                                'The field has a value from MASTER2 such as PAGENUM
                                'OR it has a value from the map layout_info collection
                                'AN expression that does not require dynamic data from the DB or the
                                'Annotation
                                'so we can call - makelabel
                                '---------------------------------------------------------------------
                                sAnnoText = m_pExpressionEvaluator.MakeLabel(Nothing, Nothing, sExpression, pMapLayoutInfo)
                                sAnnoText = Trim(sAnnoText)
                                pRowBuffer.Value(pIndexTable.FindField(sFieldName)) = sAnnoText
                                If sAnnoText <> "" Then bEmptyRowAll = False
                            ElseIf nSourceType = 2 Then
                                '---------------------------------------------------------------------
                                'The table field is the same for every record - a static
                                '---------------------------------------------------------------------
                                If m_pExpressionEvaluator.VerifyExpression(pPolygonTable, sExpression) = True Then
                                    sAnnoText = m_pExpressionEvaluator.MakeLabel(pPolygonTable, pPolygonRow, sExpression, pMapLayoutInfo)
                                Else
                                    sAnnoText = ""
                                End If
                                sAnnoText = Trim(sAnnoText)
                                pRowBuffer.Value(pIndexTable.FindField(sFieldName)) = sAnnoText
                                If sAnnoText <> "" Then bEmptyRowAll = False
                            End If
                        Next
                        ' An all-blank row is dropped here and never reaches the insert cursor.
                        If bEmptyRowAll = False Then pRowBufferCursor.InsertRow(pRowBuffer)
                    End If
                End If
                pFeature = pFeatureCursor.NextFeature
            Loop
            Do
                If System.Runtime.InteropServices.Marshal.IsComObject(pFeatureCursor) Then MarshalRCount = System.Runtime.InteropServices.Marshal.ReleaseComObject(pFeatureCursor)
            Loop While MarshalRCount > 0
        End If

        ' Flush writes the buffered rows. ReleaseComObject returns the remaining reference count,
        ' so the loop runs until the cursor's wrapper holds none. The cursor's hold on the index
        ' table then ends now rather than at garbage collection. Every early exit above comes here
        ' too.
FlushInsertCursor:
        pRowBufferCursor.Flush()

        MarshalRCount = 0
        Do
            If System.Runtime.InteropServices.Marshal.IsComObject(pRowBufferCursor) Then MarshalRCount = System.Runtime.InteropServices.Marshal.ReleaseComObject(pRowBufferCursor)
        Loop While MarshalRCount > 0

    End Sub
    '------------------------------------
    'spatialQuery
    'Purpose: Given a feature layer, a shape field name, and a search geometry,
    'perform a spatial query that returns a feature cursor with all matching
    'features.
    '-------------------------
    Private Function SpatialQuery(ByRef pFeatureLayer As IFeatureLayer, _
                     ByRef searchGeometry As IGeometry, _
                      ByRef spatialRelation As esriSpatialRelEnum, _
                      Optional ByRef whereClause As String = "", Optional ByRef SelectedOnly As Boolean = False) _
                      As IFeatureCursor

        Dim FeatureClass As IFeatureClass
        FeatureClass = pFeatureLayer.FeatureClass

        Dim pSpatialFilter As ISpatialFilter
        pSpatialFilter = New SpatialFilterClass
        pSpatialFilter.Geometry = searchGeometry
        ' The filter tests the layer's own shape field.
        pSpatialFilter.GeometryField = FeatureClass.ShapeFieldName
        pSpatialFilter.SpatialRel = spatialRelation
        pSpatialFilter.WhereClause = whereClause

        Dim pQueryFilter As IQueryFilter
        pQueryFilter = pSpatialFilter

        ' With SelectedOnly, only features in the layer's current selection are searched; the
        ' where clause and spatial test still apply to them.
        If SelectedOnly = True Then
            'Return only selected features
            Dim pFeatureSelection As IFeatureSelection
            pFeatureSelection = pFeatureLayer
            Dim pSelectionSet As ISelectionSet
            Dim pFeatureCursor As IFeatureCursor
            pSelectionSet = pFeatureSelection.SelectionSet
            ' The cursor is non-recycling, so each NextFeature returns its own feature object. The
            ' caller keeps the feature as the row for expressions.
            pSelectionSet.Search(pQueryFilter, False, pFeatureCursor)
            SpatialQuery = pFeatureCursor
        Else
            'Return all features including deselected ones
            'Consider any definition queries.
            Dim pFeatureLayerDefinition As IFeatureLayerDefinition
            pFeatureLayerDefinition = pFeatureLayer
            Dim pSelectionSet As ISelectionSet
            Dim pFeatureCursor As IFeatureCursor
            ' When the layer has a definition selection set, the search runs inside that set.
            ' Otherwise it runs on the whole feature class.
            If pFeatureLayerDefinition.DefinitionSelectionSet Is Nothing Then
                'No join present
                pFeatureCursor = FeatureClass.Search(pQueryFilter, False)
            Else
                'join present
                pSelectionSet = pFeatureLayerDefinition.DefinitionSelectionSet
                pSelectionSet.Search(pQueryFilter, False, pFeatureCursor)
            End If

            SpatialQuery = pFeatureCursor
        End If
    End Function
End Class

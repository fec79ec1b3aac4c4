' IndexMap runs the indexing for one map frame, against one kind of shape at a time. It takes the
' layer tree nodes whose ImageIndex is 13 and looks each one up by name in the frame's map. With
' the visible-only box ticked, it keeps only visible layers. The boundary option uses each cell of
' the first visible index grid, or the frame's own page rectangle, converted to map units. A
' rotation-aware conversion is used when the display is rotated, and each shape goes to
' IndexShape. The polygon option walks a cursor over m_pPolygonLayer and hands each feature to
' IndexFeature instead. SampleSizeReached is polled after every call so all nested loops stop
' together. Editing the sample size text ticks the sample-only box outside form initialization.
Imports VB = Microsoft.VisualBasic
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.ADF
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Catalog
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.CatalogUI
Imports ESRI.ArcGIS.GeoDatabaseUI
Imports ESRI.ArcGIS.Display

Partial Public Class IndexingWizardWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Indexes the chosen layers against one map frame. It works against each visible index grid
    ''' cell, the whole frame boundary, or each feature of the polygon layer. The boundary option
    ''' takes precedence over the polygon option.
    ''' </summary>
    Private Sub IndexMap(ByRef pMapFrame As IMapFrame, ByRef PageNumber As Integer, ByRef SectionPageNumberOffset As Integer, ByRef bIsMapSeries As Boolean, ByRef pMapSeriesIndexLayer As IFeatureLayer, ByRef pMapSeriesPageFeature As IFeature)
        Dim nLayer As Integer
        Dim pMap As IMap
        Dim pActiveView As IActiveView
        Dim pScreenDisplay As IDisplay
        Dim i As Integer

        Dim bIndexGridVisible As Boolean

        Dim pLayers As Collection

        Dim pFrameClone As IClone
        Dim pFrameElement As IElement

        Dim pFrameEnvelope As IEnvelope
        Dim found As Boolean
        Dim pFeature As IFeature
        Dim pFeatureClass As IFeatureClass
        Dim pCursor As IFeatureCursor
        Dim pLayer As IFeatureLayer
        Dim pFeatureLayerDef As IFeatureLayerDefinition
        Dim pFeatureSelection As IFeatureSelection
        Dim pElementFrameEnvelope As IEnvelope
        Dim pIndexGrid As IIndexGrid
        Dim pMapGrid As IMapGrid

        Dim pMapGrids As IMapGrids

        Dim pGeom As ESRI.ArcGIS.Geometry.IGeometry
        Dim pGeom2 As IGeometry
        Dim pMouseCursor As IMouseCursor
        Dim intRow As Integer
        Dim intCol As Integer

        Dim pSelectionSet As ISelectionSet
        Dim strWhereClause As String
        Dim CurFilter As IQueryFilter

        ' found stays False unless the pre-scan below meets at least one layer that would actually
        ' be indexed.
        pMap = pMapFrame.Map
        found = False
        'find out if any indexing layers are visible

        pLayers = MakeNodeCollection(tvwLayers.Nodes)
        ' This pre-scan stops at the first qualifying layer. When there is none, the method
        ' returns before the cursor is changed or any shape is built. The Collection is 1-based,
        ' hence the loop from 1 to Count.
        For nLayer = 1 To pLayers.Count

            ' Every loop in this method repeats the same test: ImageIndex 13, a name that resolves
            ' to a feature layer in this map, and a layer that reports Valid.
            If pLayers.Item(nLayer).ImageIndex = 13 Then
                pLayer = General_Functions.FindFeatureLayer(pLayers.Item(nLayer).Text, pMap)
                If pLayer IsNot Nothing AndAlso pLayer.Valid Then
                    ' With visible-only unticked, any valid layer qualifies even when it is
                    ' hidden.
                    If chkVisibleOnly.CheckState = System.Windows.Forms.CheckState.Checked Then
                        If pLayer.Visible = True Then
                            'found a visible layer
                            found = True
                            Exit For
                        End If
                    Else
                        ' not doing visible only; automatically have a valid layer
                        found = True
                        Exit For
                    End If
                End If
            End If
        Next nLayer
        If found = False Then Exit Sub 'no layers are visible

        Dim pDoc As IMxDocument
        ' The document supplies the PageLayout that the rotated page-to-map conversions need.
        pDoc = m_application.Document

        ' The map is read through IActiveView because the screen display's rotation decides which
        ' conversion path is taken later.
        pActiveView = pMap
        pScreenDisplay = pActiveView.ScreenDisplay
        ' The map frame is queried as IMapGrids to reach its grids. The loop below skips grids
        ' that are not index grids and stops at the first visible one.
        pMapGrids = pMapFrame

        'first, determine if an index grid is turned on
        bIndexGridVisible = False
        ' Only the first visible index grid is used. pIndexGrid is assigned only when bIndexGridVisible
        ' becomes True, and the grid branch below reads it only in that case.
        If chkIndexGrid.CheckState = System.Windows.Forms.CheckState.Checked AndAlso pMapGrids.MapGridCount > 0 Then
            For i = 0 To pMapGrids.MapGridCount - 1
                pMapGrid = pMapGrids.MapGrid(i)
                If TypeOf pMapGrid Is IIndexGrid Then
                    'found index grid; is it visible?
                    pIndexGrid = pMapGrid
                    If pIndexGrid.Visible = True Then
                        bIndexGridVisible = True
                        'found visible grid
                        Exit For
                    End If
                End If
            Next i

        End If

        ' The busy cursor is set here, before any of the long indexing loops start.
        pMouseCursor = New MouseCursor
        pMouseCursor.SetCursor(2)

        ' intRow and intCol only matter in grid mode. There they hold the cell whose labels are
        ' passed on.
        intCol = 0
        intRow = 0

        ' Because the polygon option sits in an ElseIf, ticking both boxes runs only the boundary
        ' indexing.
        If chkIndexBoundary.CheckState = System.Windows.Forms.CheckState.Checked Then
            'draw boundaries
            If bIndexGridVisible Then
                ' Cells are visited row by row, each row left through every column. For example, 3
                ' rows by 4 columns gives 12 cells and 12 progress messages of XLabel followed by
                ' YLabel.
                For intRow = 0 To pIndexGrid.RowCount - 1
                    For intCol = 0 To pIndexGrid.ColumnCount - 1

                        'show which cell is being processed
                        ShowProgress(pIndexGrid.XLabel(intCol) & pIndexGrid.YLabel(intRow) & ".", False)

                        'get the extent of the pageRect
                        pElementFrameEnvelope = New Envelope
                        ' QueryCellExtent fills the fresh envelope with the cell's extent. The
                        ' code then treats that extent as page units and converts it to map units
                        ' below.
                        pIndexGrid.QueryCellExtent(intRow, intCol, pMapFrame, pElementFrameEnvelope)


                        'clone the frame
                        pFrameClone = pElementFrameEnvelope
                        ' The conversions work on a clone, so the envelope returned by the grid is
                        ' not altered.
                        pFrameEnvelope = pFrameClone.Clone
                        ' A rotated display turns the rectangle into a polygon, because the
                        ' rotated result is no longer axis-aligned. The rotated conversion is also
                        ' given the cell's row and column and the grid's row and column counts.
                        If pScreenDisplay.DisplayTransformation.Rotation <> 0 Then
                            'transform unrotated page rectangle (designed on side of page) to rotated page rectangle
                            pGeom = Env2Polygon(pFrameEnvelope)
                            pGeom2 = TransformRotatedPageUnitsToMapUnits(pGeom, pDoc.PageLayout, pMapFrame, True, intRow, intCol, pIndexGrid.RowCount, pIndexGrid.ColumnCount)
                            ' The shape takes the map's spatial reference, so IndexShape compares
                            ' it with layer features in the same reference system.
                            pGeom2.SpatialReference = pMapFrame.Map.SpatialReference

                            For nLayer = 1 To pLayers.Count

                                If pLayers.Item(nLayer).ImageIndex = 13 Then
                                    pLayer = General_Functions.FindFeatureLayer(pLayers.Item(nLayer).Text, pMap)
                                    If pLayer IsNot Nothing AndAlso pLayer.Valid Then
                                        If chkVisibleOnly.CheckState = System.Windows.Forms.CheckState.Checked Then
                                            If pLayer.Visible = True Then
                                                'found a visible layer
                                                IndexShape(pGeom2, pMapFrame, pLayer, bIsMapSeries, pMapSeriesIndexLayer, pMapSeriesPageFeature, PageNumber, SectionPageNumberOffset, pIndexGrid.YLabel(intRow), pIndexGrid.XLabel(intCol))
                                            End If
                                        Else
                                            ' not doing visible only; automatically have a valid layer
                                            IndexShape(pGeom2, pMapFrame, pLayer, bIsMapSeries, pMapSeriesIndexLayer, pMapSeriesPageFeature, PageNumber, SectionPageNumberOffset, pIndexGrid.YLabel(intRow), pIndexGrid.XLabel(intCol))
                                        End If
                                    End If
                                End If
                                ' Breaking here leaves the layer loop; the checks after it also
                                ' leave the column and row loops. After the sample limit, no
                                ' further cell or layer is processed.
                                If SampleSizeReached Then
                                    Exit For
                                End If
                            Next nLayer
                        Else
                            'no rotation
                            'transform page rectangle to map rectangle
                            TransformRectFromPageToMapUnits(pFrameEnvelope, pMapFrame)
                            pGeom = pFrameEnvelope
                            For nLayer = 1 To pLayers.Count

                                If pLayers.Item(nLayer).ImageIndex = 13 Then
                                    pLayer = General_Functions.FindFeatureLayer(pLayers.Item(nLayer).Text, pMap)
                                    If pLayer IsNot Nothing AndAlso pLayer.Valid Then
                                        If chkVisibleOnly.CheckState = System.Windows.Forms.CheckState.Checked Then
                                            If pLayer.Visible = True Then
                                                'found a visible layer
                                                IndexShape(pGeom, pMapFrame, pLayer, bIsMapSeries, pMapSeriesIndexLayer, pMapSeriesPageFeature, PageNumber, SectionPageNumberOffset, pIndexGrid.YLabel(intRow), pIndexGrid.XLabel(intCol))
                                            End If
                                        Else
                                            ' not doing visible only; automatically have a valid layer
                                            IndexShape(pGeom, pMapFrame, pLayer, bIsMapSeries, pMapSeriesIndexLayer, pMapSeriesPageFeature, PageNumber, SectionPageNumberOffset, pIndexGrid.YLabel(intRow), pIndexGrid.XLabel(intCol))
                                        End If
                                    End If
                                End If
                                If SampleSizeReached Then
                                    Exit For
                                End If
                            Next nLayer
                        End If
                        If SampleSizeReached Then
                            Exit For
                        End If
                    Next intCol
                    If SampleSizeReached Then
                        Exit For
                    End If
                Next intRow
            Else
                'index boundary
                pFrameElement = pMapFrame
                ' The map frame is also an element. Its geometry's envelope is its rectangle on
                ' the page, so the whole frame is treated like a single cell.
                pFrameClone = pFrameElement.Geometry.Envelope
                pFrameEnvelope = pFrameClone.Clone
                If pScreenDisplay.DisplayTransformation.Rotation <> 0 Then
                    'transform unrotated page rectangle (designed on side of page) to rotated page rectangle
                    pGeom = Env2Polygon(pFrameEnvelope)
                    ' False with no row or column tells the rotated conversion that this is a
                    ' whole-frame rectangle rather than a grid cell; both counts are 0.
                    pGeom2 = TransformRotatedPageUnitsToMapUnits(pGeom, pDoc.PageLayout, pMapFrame, False, Nothing, Nothing, 0, 0)
                    pGeom2.SpatialReference = pMapFrame.Map.SpatialReference
                    For nLayer = 1 To pLayers.Count

                        If pLayers.Item(nLayer).ImageIndex = 13 Then
                            pLayer = General_Functions.FindFeatureLayer(pLayers.Item(nLayer).Text, pMap)
                            If pLayer IsNot Nothing AndAlso pLayer.Valid Then
                                If chkVisibleOnly.CheckState = System.Windows.Forms.CheckState.Checked Then
                                    If pLayer.Visible = True Then
                                        'found a visible layer
                                        IndexShape(pGeom2, pMapFrame, pLayer, bIsMapSeries, pMapSeriesIndexLayer, pMapSeriesPageFeature, PageNumber, SectionPageNumberOffset, "", "")
                                    End If
                                Else
                                    ' not doing visible only; automatically have a valid layer
                                    IndexShape(pGeom2, pMapFrame, pLayer, bIsMapSeries, pMapSeriesIndexLayer, pMapSeriesPageFeature, PageNumber, SectionPageNumberOffset, "", "")
                                End If
                            End If
                        End If
                        If SampleSizeReached Then
                            Exit For
                        End If
                    Next nLayer
                Else
                    'no rotation
                    'transform page rectangle to map rectangle
                    TransformRectFromPageToMapUnits(pFrameEnvelope, pMapFrame)
                    pGeom = pFrameEnvelope
                    For nLayer = 1 To pLayers.Count

                        If pLayers.Item(nLayer).ImageIndex = 13 Then

                            pLayer = General_Functions.FindFeatureLayer(pLayers.Item(nLayer).Text, pMap)
                            If pLayer IsNot Nothing AndAlso pLayer.Valid Then
                                If chkVisibleOnly.CheckState = System.Windows.Forms.CheckState.Checked Then
                                    If pLayer.Visible = True Then
                                        'found a visible layer
                                        IndexShape(pGeom, pMapFrame, pLayer, bIsMapSeries, pMapSeriesIndexLayer, pMapSeriesPageFeature, PageNumber, SectionPageNumberOffset, "", "")
                                    End If
                                Else
                                    'not doing visible only; automatically have a valid layer
                                    IndexShape(pGeom, pMapFrame, pLayer, bIsMapSeries, pMapSeriesIndexLayer, pMapSeriesPageFeature, PageNumber, SectionPageNumberOffset, "", "")
                                End If
                            End If
                        End If
                        ' Only the layer loop exists in this branch, so this single check ends the
                        ' boundary indexing.
                        If SampleSizeReached Then
                            Exit For
                        End If
                    Next nLayer
                End If
            End If
        ElseIf chkIndexPolygonLayer.CheckState = System.Windows.Forms.CheckState.Checked Then
            ' Without a chosen polygon layer, polygon mode does nothing and returns quietly.
            If m_pPolygonLayer Is Nothing Then
                Exit Sub
            End If
            'draw features in polygon layer
            pFeatureLayerDef = m_pPolygonLayer
            strWhereClause = ""
            ' The layer's definition expression becomes the where clause, so features the layer
            ' hides by definition are not indexed.
            strWhereClause = pFeatureLayerDef.DefinitionExpression

            CurFilter = New QueryFilter
            CurFilter.WhereClause = strWhereClause

            ' The cursor source is chosen in order. The current selection is used if selected-only
            ' is ticked, then the layer's definition selection set, otherwise the whole feature
            ' class, each filtered by the same where clause.
            If chkSelectedPolygonsOnly.CheckState = System.Windows.Forms.CheckState.Checked Then
                pFeatureSelection = m_pPolygonLayer
                pSelectionSet = pFeatureSelection.SelectionSet
                ' True requests a recycling cursor: the feature object may be reused on the next
                ' NextFeature call, so each feature is used only before advancing.
                pSelectionSet.Search(CurFilter, True, pCursor)
            ElseIf pFeatureLayerDef.DefinitionSelectionSet IsNot Nothing Then
                pSelectionSet = pFeatureLayerDef.DefinitionSelectionSet
                pSelectionSet.Search(CurFilter, True, pCursor)
            Else
                pFeatureClass = m_pPolygonLayer.FeatureClass
                pCursor = pFeatureClass.Search(CurFilter, True)
            End If

            ' A search that produced no cursor leaves nothing to index, and nothing needs
            ' releasing.
            If pCursor Is Nothing Then
                Return
            End If


            pFeature = pCursor.NextFeature
            ' Every polygon feature is indexed against every qualifying layer. For example, 5
            ' polygons and 2 layers lead to 10 IndexFeature calls unless the sample limit stops
            ' earlier.
            While (Not pFeature Is Nothing)
                For nLayer = 1 To pLayers.Count
                    If pLayers.Item(nLayer).ImageIndex = 13 Then
                        pLayer = General_Functions.FindFeatureLayer(pLayers.Item(nLayer).Text, pMap)
                        If pLayer IsNot Nothing AndAlso pLayer.Valid Then
                            If chkVisibleOnly.CheckState = System.Windows.Forms.CheckState.Checked Then
                                If pLayer.Visible = True Then
                                    ' The progress message is built from the feature's OID and the
                                    ' polygon layer name, before the feature is indexed.
                                    ShowProgress(" Indexing features in polygon " & pFeature.OID & " of " & m_pPolygonLayer.Name & "...", True)
                                    IndexFeature(pFeature, m_pPolygonLayer, pMapFrame, pLayer, PageNumber, SectionPageNumberOffset)
                                End If
                            Else
                                ShowProgress(" Indexing features in polygon ID #" & pFeature.OID & " of " & m_pPolygonLayer.Name & "...", True)
                                IndexFeature(pFeature, m_pPolygonLayer, pMapFrame, pLayer, PageNumber, SectionPageNumberOffset)
                            End If
                        End If
                    End If
                    ' This check leaves the layer loop for the current polygon; the one below
                    ' stops the polygon loop as well.
                    If SampleSizeReached Then
                        Exit For
                    End If
                Next nLayer
                ' Leaving the While here stops the cursor from being advanced after the sample
                ' limit is reached.
                If SampleSizeReached Then
                    Exit While
                End If


                pFeature = pCursor.NextFeature
            End While

            ' ReleaseComObject returns the remaining reference count, so it is repeated until that
            ' reaches zero. This frees the cursor's COM object at once rather than waiting for
            ' garbage collection. The loop body runs at least once.
            Dim MarshalRCount As Integer = 0
            Do
                If System.Runtime.InteropServices.Marshal.IsComObject(pCursor) Then MarshalRCount = System.Runtime.InteropServices.Marshal.ReleaseComObject(pCursor)
            Loop While MarshalRCount > 0

        End If

    End Sub
    ''' <summary>
    ''' Typing a sample size ticks the sample-only box. m_bInitializing keeps this from happening
    ''' while the form fills its own controls.
    ''' </summary>
    Private Sub txtSampleSize_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSampleSize.TextChanged
        If m_bInitializing Then Exit Sub
        chkSampleOnly.CheckState = System.Windows.Forms.CheckState.Checked
    End Sub

End Class

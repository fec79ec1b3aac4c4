Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Drawing
Imports ESRI.ArcGIS.ADF
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.Catalog
Imports ESRI.ArcGIS.CatalogUI
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.GeoDatabaseUI
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.DataSourcesGDB
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.Display
Imports System.Windows.Forms
Imports FENDEVEXExpressions
Partial Public Class IndexingWizardWindow
	Inherits System.Windows.Forms.Form
#Region "Class Level variables"
#End Region

#Region "Helper Functions to be moved"
    Private Function CreateDBF(ByRef sFileName As String, Optional ByRef pFields As IFields = Nothing) As ITable

        ' Any existing file of that name is deleted before the table is created.
        If Dir(sFileName) <> "" Then
            Kill(sFileName)
        End If

        Dim i As Object
        Dim pField As IField
        Dim pFieldEdit As IFieldEdit
        Dim pFieldsEdit As IFieldsEdit
        Dim pFWsp As IFeatureWorkspace
        Dim pWsf As IWorkspaceFactory

        Dim sPath As String = RemoveFileName(sFileName)
        Dim sTableName As String = GetFileName(sFileName)
        ' The table name is the file name without ".dbf". The replace is case-sensitive, so ".DBF"
        ' stays in the name.
        sTableName = VB.Replace(sTableName, ".dbf", "")

        pWsf = New ShapefileWorkspaceFactory

        ' When the folder is missing, a message is shown and the function returns Nothing.
        If Not IO.Directory.Exists(sPath.Replace("\"c, IO.Path.DirectorySeparatorChar)) Then
            MsgBox("Folder does not exist: " & vbCr & sPath)
            Exit Function
        End If

        pFWsp = pWsf.OpenFromFile(sPath, 0)

        ' pFields is ByRef, so when it is Nothing the collection built here is also handed back to
        ' the caller.
        If pFields Is Nothing Then
            pFields = New Fields
            pFieldsEdit = pFields
            pFieldsEdit.FieldCount = lstListingFields.Items.Count + 1

            pField = New Field
            pFieldEdit = pField

            With pFieldEdit
                .Name = "OID"
                .Type = esriFieldType.esriFieldTypeOID
            End With

            pFieldsEdit.Field(0) = pField
            For i = 0 To lstListingFields.Items.Count - 1
                pField = New Field
                pFieldEdit = pField
                With pFieldEdit
                    ' Each listing field becomes a text field of 255 characters.
                    .Length = 255
                    .Name = lstListingFields.Items.Item(i).ToString
                    .Type = esriFieldType.esriFieldTypeString
                End With

                pFieldsEdit.Field(i + 1) = pField
            Next i

        End If

        CreateDBF = pFWsp.CreateTable(sTableName, pFields, Nothing, Nothing, "")

    End Function
    Private Function GetFileName(ByVal sPath As String) As String

        Dim sNames() As String
        sNames = Split(sPath, "\")

        ' Returns the text after the last backslash, or the whole string when there is none.
        GetFileName = sNames(UBound(sNames))
    End Function

    Private Function RemoveFileName(ByVal sPath As String) As String
        '--- Remove File name from path
        Dim sNames() As String
        Dim i As Short
        Dim sNewpath As String

        sNames = Split(sPath, "\")

        sNewpath = ""

        ' The last segment is dropped. For "C:\data\t.dbf" the result is "C:\data\".
        For i = 0 To UBound(sNames) - 1
            If sNewpath = "" Then
                sNewpath = sNames(i)
            Else
                sNewpath = sNewpath & "\" & sNames(i)
            End If
        Next i

        ' Splitting "\\srv\share\t.dbf" gives two empty leading parts that the loop skips. The
        ' prefix restores them, giving "\\srv\share\".
        If VB.Left(sPath, 2) = "\\" Then
            sNewpath = "\\" & sNewpath
        End If

        ' The result always ends in a backslash. A bare file name gives just "\".
        If VB.Right(sNewpath, 1) <> "\" Then
            sNewpath = sNewpath & "\"
        End If

        RemoveFileName = sNewpath

    End Function
#End Region

#Region "External Functions - to be moved"
    Private Function MapIsOnLayout(ByRef pMapFrame As IMapFrame) As Boolean
        'This function checks if the map is completely on the layout
        'if it is, it returns True, otherwise, it returns false
        Dim bContains, bCrosses, bOverlaps As Boolean
        Dim dPageH, dPageW As Double
        Dim pActiveView As IActiveView
        Dim pPageLayout As IPageLayout
        Dim pPage As IPage
        Dim pElement As IElement
        Dim pPoly As IPolygon
        Dim pRelOP As IRelationalOperator
        Dim pPointCollection As IPointCollection
        Dim pPoint As IPoint
        Dim pDoc As IMxDocument


        'Assume everything is fine
        MapIsOnLayout = True

        'Check if the user wants to check the index to make sure it is all on the layout
        If chkMapOnLayout.CheckState = CheckState.Checked Then 'User wants to make sure everything's on

            pDoc = m_application.Document
            pElement = pMapFrame
            pPageLayout = pDoc.PageLayout
            pPage = pPageLayout.Page
            pActiveView = pDoc.ActiveView
            'Get the size of the page
            pPage.QuerySize(dPageW, dPageH)

            'Create a rectangle on the pagelayout
            pPointCollection = New Polygon
            pPoint = New ESRI.ArcGIS.Geometry.Point
            pPoint.X = 0
            pPoint.Y = 0
            pPointCollection.AddPoint(pPoint)

            pPoint = New ESRI.ArcGIS.Geometry.Point
            pPoint.X = 0
            pPoint.Y = dPageH
            pPointCollection.AddPoint(pPoint)

            pPoint = New ESRI.ArcGIS.Geometry.Point
            pPoint.X = dPageW
            pPoint.Y = dPageH
            pPointCollection.AddPoint(pPoint)

            pPoint = New ESRI.ArcGIS.Geometry.Point
            pPoint.X = dPageW
            pPoint.Y = 0
            pPointCollection.AddPoint(pPoint)

            'Close the polygon
            pPoint = New ESRI.ArcGIS.Geometry.Point
            pPoint.X = 0
            pPoint.Y = 0
            pPointCollection.AddPoint(pPoint)

            pPoly = New ESRI.ArcGIS.Geometry.Polygon

            'Put the map's outline on this rectangle
            pElement.QueryOutline(pActiveView.ScreenDisplay, pPoly)

            'Check if the page's rectangle contains the map's rectangle
            pRelOP = pPointCollection

            bContains = True
            bCrosses = True
            bOverlaps = True

            ' A relational call that fails leaves its flag True, so an error counts as the map
            ' being on the page.
            On Error Resume Next
            bContains = pRelOP.Contains(pPoly)
            bCrosses = pRelOP.Crosses(pPoly)
            bOverlaps = pRelOP.Overlaps(pPoly)

            'If the rectangle (polygon) contains the map, this will be True
            'and it will exit, returning a False value only if all of them are False
            If bContains = False And bCrosses = False And bOverlaps = False Then
                MapIsOnLayout = False
            End If
        End If

    End Function

    Private Function SampleSizeReached() As Boolean

        SampleSizeReached = False

        If chkSampleOnly.CheckState = CheckState.Checked Then

            ' Strictly greater: with a sample size of 10 this turns True at the 11th row.
            ' Non-numeric text in txtSampleSize makes CLng throw. m_pIndexTempTable must already
            ' be set.
            If m_pIndexTempTable.RowCount(Nothing) > CLng(txtSampleSize.Text) Then
                SampleSizeReached = True
            End If
        End If

    End Function

    Public Function Env2Polygon(ByRef pEnv As IEnvelope) As IPolygon
        Dim pPolygon As ISegmentCollection

        pPolygon = New ESRI.ArcGIS.Geometry.Polygon
        pPolygon.SetRectangle(pEnv)

        Env2Polygon = pPolygon

    End Function

    Private Sub TransformRectFromPageToMapUnits(ByRef pEnv As IEnvelope, ByRef pMapFrame As IMapFrame)

        Dim pDisplayTransformation As IDisplayTransformation
        Dim pMapDisplayTransformation As IDisplayTransformation
        Dim pMxDoc As IMxDocument
        Dim pActiveView As IActiveView
        Dim pMap As IMap
        Dim pSRActiveView As IActiveView

        pMxDoc = m_application.Document
        pMap = pMapFrame.Map

        pActiveView = pMxDoc.PageLayout
        pSRActiveView = pMap

        pDisplayTransformation = pActiveView.ScreenDisplay.DisplayTransformation()
        pMapDisplayTransformation = pSRActiveView.ScreenDisplay.DisplayTransformation()

        'transform the Envelope from a From Page Coordinate System to a To Screen Coordinate System
        pDisplayTransformation.TransformRect(pEnv, Nothing, esriDisplayTransformationEnum.esriTransformPosition + esriDisplayTransformationEnum.esriTransformToDevice)
        pMapDisplayTransformation.TransformRect(pEnv, Nothing, esriDisplayTransformationEnum.esriTransformPosition + esriDisplayTransformationEnum.esriTransformFromDevice)

    End Sub

    Public Function TransformRotatedPageUnitsToMapUnits(ByRef pPolygon As ESRI.ArcGIS.Geometry.IPolygon, ByRef pPageLayout As IPageLayout, ByRef pMapFrame As IMapFrame, Optional ByRef IsIndexGrid As Boolean = False, Optional ByRef Row As Object = Nothing, Optional ByRef Col As Object = Nothing, Optional ByRef RowCount As Short = Nothing, Optional ByRef ColCount As Short = Nothing) As ESRI.ArcGIS.Geometry.IPolygon
        Dim pActiveView As IActiveView
        Dim pArea As IArea
        Dim pPoint As IPoint
        Dim pExtent As IEnvelope
        Dim pMap As IMap
        Dim pCentralPointOld, pCentralPointNew As IPoint
        Dim pTransform2D As ITransform2D
        Dim dRotateAngle, dScaleFactor As Double

        TransformRotatedPageUnitsToMapUnits = Nothing

        pTransform2D = pPolygon

        pArea = pTransform2D
        pPoint = pArea.Centroid

        pMap = pMapFrame.Map
        pActiveView = pMap
        pExtent = pActiveView.Extent

        pCentralPointOld = New ESRI.ArcGIS.Geometry.Point
        pCentralPointNew = New ESRI.ArcGIS.Geometry.Point

        ' With IsIndexGrid set, RowCount and ColCount must be non-zero, since both are divisors
        ' below.
        If IsIndexGrid = True Then
            pCentralPointOld.X = (pExtent.LowerLeft.X + pExtent.UpperRight.X) / 2
            pCentralPointOld.Y = (pExtent.LowerLeft.Y + pExtent.UpperRight.Y) / 2

            ' Col is zero-based and the cell centre sits at Col + 0.5. With an extent of 0 to
            ' 1000, ColCount 4 and Col 1, X = 1000 * 1.5 / 4 = 375.
            pCentralPointNew.X = pExtent.LowerLeft.X + (pExtent.UpperRight.X - pExtent.LowerLeft.X) * ((Col + 0.5) / ColCount)
            ' Rows count down from the top of the extent. With RowCount 4 and Row 0 the factor is
            ' 3.5 / 4 = 0.875, the top cell.
            pCentralPointNew.Y = pExtent.LowerLeft.Y + (pExtent.UpperRight.Y - pExtent.LowerLeft.Y) * ((RowCount - Row - 0.5) / RowCount)
        Else
            'Set the new central point to be the map's central point
            'For index grid, you only want one so you can create it in one pass
            pCentralPointNew.X = (pExtent.LowerLeft.X + pExtent.UpperRight.X) / 2
            pCentralPointNew.Y = (pExtent.LowerLeft.Y + pExtent.UpperRight.Y) / 2

            'For a single index, you want the index to be centered in the layout
            pCentralPointOld.X = (pExtent.LowerLeft.X + pExtent.UpperRight.X) / 2
            pCentralPointOld.Y = (pExtent.LowerLeft.Y + pExtent.UpperRight.Y) / 2
        End If

        'Find out the rotation angle
        dRotateAngle = Deg2Rad(pActiveView.ScreenDisplay.DisplayTransformation.Rotation)

        'Now the difficult part, convert page units to map units
        dScaleFactor = PageUnitsToMapUnits(pPageLayout, pMap)

        With pTransform2D
            'Move the zone to the origin
            .Move(-pPoint.X, -pPoint.Y)

            'Move the zone to the center for this passthrough
            .Move(pCentralPointNew.X, pCentralPointNew.Y)

            'Scale so that the polygon will have the same size of the layout
            .Scale(pCentralPointNew, pMapFrame.Map.MapScale * dScaleFactor, pMapFrame.Map.MapScale * dScaleFactor)

            'Rotate the polygon
            .Rotate(pCentralPointOld, -dRotateAngle)
        End With

        ' The transforms change pPolygon itself, so the caller's polygon is also the returned one.
        TransformRotatedPageUnitsToMapUnits = pTransform2D

    End Function

    Public Function PageUnitsToMapUnits(ByRef pPageLayout As IPageLayout, ByRef pMap As IMap) As Double
        'This function will return the scale difference between page units and map units
        Dim pActiveViewPage As IActiveView
        Dim pActiveViewData As IActiveView
        Dim pUnitConverter As IUnitConverter

        pActiveViewPage = pPageLayout
        pActiveViewData = pMap

        pUnitConverter = New UnitConverter

        ' Gives the size of one page unit in map units with no map scale applied. Inches to metres
        ' gives 0.0254.
        PageUnitsToMapUnits = pUnitConverter.ConvertUnits(1, pActiveViewPage.ScreenDisplay.DisplayTransformation.Units, pActiveViewData.ScreenDisplay.DisplayTransformation.Units)

    End Function

    Public Function Deg2Rad(ByRef dDeg As Double) As Double
        Dim dPI As Double

        ' Atan(1) * 4 is pi, so 90 degrees gives about 1.5708.
        dPI = Math.Atan(1) * 4
        Deg2Rad = dDeg / 180 * dPI
    End Function

    Public Function IntersectLayer(ByRef pFeatureLayer As IFeatureLayer, ByRef pPolygonLayer As IFeatureLayer, ByRef pLimitShape As IGeometry) As IFeatureLayer

        Dim pOutPutFeatureClass As IFeatureClass
        Dim pPointFeatureClass As IFeatureClass
        Dim pPolygonFeatureClass As IFeatureClass
        Dim pFeatureIntersectLayer As IFeatureLayer
        Dim pSpatialFilter As ISpatialFilter
        Dim pPointsSelectionSet As ISelectionSet
        Dim bPolygonSelection, bPointsSelection As Boolean
        Dim pSelectionSet As ISelectionSet
        Dim pFeatureSelection As IFeatureSelection
        Dim pPolygonLayerSelect As IFeatureSelection
        Dim pTable As ITable
        Dim pPolygonTable As ITable
        Dim pLayer As ILayer
        Dim pFeatureLayerClone As IFeatureLayer
        Dim pPolygonLayerClone As IFeatureLayer
        Dim pBasicGeoProc As IBasicGeoprocessor
        Dim pClipFC As IFeatureClass
        Dim pGeoSpatialJoin As ISpatialJoin
        Dim pObjCopy As IObjectCopy
        Dim pIntersectName, pClipName As IFeatureClassName

        IntersectLayer = Nothing
        'Reset the Double Indexing Variable
        m_bDoubleIndexingIntersected = False

        ' The selections below are made on ObjectCopy copies rather than on the caller's layers.
        pObjCopy = New ObjectCopy
        pFeatureLayerClone = pObjCopy.Copy(pFeatureLayer)

        pPointFeatureClass = pFeatureLayerClone.FeatureClass

        pObjCopy = New ObjectCopy
        pPolygonLayerClone = pObjCopy.Copy(pPolygonLayer)

        pPolygonFeatureClass = pPolygonLayerClone.FeatureClass

        pFeatureSelection = pFeatureLayerClone
        pPointsSelectionSet = pFeatureSelection.SelectionSet
        bPointsSelection = False
        If chkSelectedOnly.CheckState = CheckState.Checked And pPointsSelectionSet.Count > 0 Then
            bPointsSelection = True
        End If

        pSpatialFilter = New SpatialFilter
        pSpatialFilter.Geometry = pLimitShape
        pSpatialFilter.SpatialRel = esriSpatialRelEnum.esriSpatialRelIntersects

        pSpatialFilter.GeometryField = pPointFeatureClass.ShapeFieldName

        ' With "selected only" checked and an existing selection, the selection is narrowed to the
        ' limit shape. Otherwise it is replaced by every feature that intersects the shape.
        If bPointsSelection Then
            pFeatureSelection.SelectFeatures(pSpatialFilter, esriSelectionResultEnum.esriSelectionResultAnd, False)
        Else
            pFeatureSelection.SelectFeatures(pSpatialFilter, esriSelectionResultEnum.esriSelectionResultNew, False)
        End If

        pPolygonLayerSelect = pPolygonLayerClone
        pSelectionSet = pPolygonLayerSelect.SelectionSet

        bPolygonSelection = False
        If chkSelectedPolygonsOnly.CheckState = CheckState.Checked And pSelectionSet.Count > 0 Then
            bPolygonSelection = True
        End If

        pSpatialFilter = New SpatialFilter
        pSpatialFilter.Geometry = pLimitShape
        pSpatialFilter.SpatialRel = esriSpatialRelEnum.esriSpatialRelIntersects
        pSpatialFilter.GeometryField = pPolygonFeatureClass.ShapeFieldName
        If bPolygonSelection Then
            pPolygonLayerSelect.SelectFeatures(pSpatialFilter, esriSelectionResultEnum.esriSelectionResultAnd, False)
        Else
            pPolygonLayerSelect.SelectFeatures(pSpatialFilter, esriSelectionResultEnum.esriSelectionResultNew, False)
        End If

        'This function has been modifed to handle situations when no polygon layer is to intersect or double indexing
        '   is wanted.

        'First test to see if point features (e.g., LandParcel) should be intersected.
        If pFeatureSelection.SelectionSet.Count > 0 Then

            'Second test to see if polygon feature (e.g., Town) should be intersected.  If not, then
            '   test to see if other indexing is wanted (e.g, ElderlyHousing point
            'No polygon selected & No polygon layer is going to perform the intersect
            '------------------------------------------------------------------------------------------
            If (pFeatureSelection.SelectionSet.Count > 0 And pPolygonLayerSelect.SelectionSet.Count <= 0) Then
                'This is to get around the problem that was assumed to be a bug in ArcGIS, with
                '------------------------------------------------------------------------------------------
                'No Polygon Selected & No Layer Was Selected for the "Add Data" Wizard
                '------------------------------------------------------------------------------------------
                'This problem also occurs when Spatial join is used to intersect point (e.g., LandParcel) 
                '   to a polygon (e.g., Town)
                'If no polygon is selected, then ArcGIS returns 0 result. Check joined result with 
                '   ArcMap - Spatial Join (NOTE: Spatial Join is poorly written and takes forever)
                '------------------------------------------------------------------------------------------
                'Changes in Program to Avoid the Error Shown Above
                '------------------------------------------------------------------------------------------
                'Because BasicGeoprocessor is not dependent on feature layer, it can only create 
                '   either a feature class (e.g., landParcel) or a table (e.g., Assessor Table)
                'Spatial Join is used to join attribute table (if land parcel.dbf) to the feature class
                '   if joining to a point (e.g., land parcel)
                'However, the join attribute is not created in that case.  Additional code has to change
                '   attribtue to that table, therefore, Spatial Join is also used to join to the attribute
                '   table for other situations.
                '------------------------------------------------------------------------------------------

                'THIS CODE WILL HANDLE NO POLYGON LAYER TO BE INTERSECTED
                'THE FEATURE SELECT NEEDS TO BE DONE THIS WAY THOUGH
                '------------------------------------------------------------------------------------------
                'Change the flag on double indexing to false - nothing selected
                m_bDoubleIndexingIntersected = False

                'This is needed so that the layers previously changed to selected layers can go back to unselected
                IntersectLayer = pFeatureLayer

            Else
                pLayer = pFeatureLayerClone
                pTable = pLayer

                pLayer = pPolygonLayerClone
                pPolygonTable = pLayer

                ' Fixed names with delete-existing mean each call replaces the previous output in
                ' the scratch workspace.
                pIntersectName = CreateTemporaryDataSetName("FENDEVEX_Intersect", _
                                pPointFeatureClass.ShapeType, True)

                ' Points and multipoints are clipped to the selected polygons and then joined to
                ' the polygon attributes. Lines and polygons go straight through Intersect.
                If pPointFeatureClass.ShapeType = esriGeometryType.esriGeometryPoint Or _
                        pPointFeatureClass.ShapeType = esriGeometryType.esriGeometryMultipoint Then
                    'It is either a point or a multipoint

                    pClipName = CreateTemporaryDataSetName("FENDEVEX_Clip", _
                                pPointFeatureClass.ShapeType, True)

                    pBasicGeoProc = New BasicGeoprocessor
                    pClipFC = pBasicGeoProc.Clip(pFeatureLayerClone, True, _
                                pPolygonLayerClone, True, 0, pClipName)

                    pGeoSpatialJoin = New SpatialJoin
                    With pGeoSpatialJoin
                        ' An inner join, so a clipped point not within any polygon is left out of
                        ' the output.
                        .LeftOuterJoin = False
                        .SourceTable = pClipFC
                        .JoinTable = pPolygonFeatureClass
                        pOutPutFeatureClass = .JoinWithin(pIntersectName)
                    End With
                Else
                    'It is either a line or a polygon

                    pBasicGeoProc = New BasicGeoprocessor
                    pOutPutFeatureClass = pBasicGeoProc.Intersect(pTable, True, _
                                pPolygonTable, True, 0, pIntersectName)
                End If

                pFeatureIntersectLayer = New FeatureLayer

                pFeatureIntersectLayer.FeatureClass = pOutPutFeatureClass
                pFeatureIntersectLayer.Name = pOutPutFeatureClass.AliasName

                'Set the Double Indexing Variable
                m_bDoubleIndexingIntersected = True

                IntersectLayer = pFeatureIntersectLayer
            End If
        End If

    End Function

    Private Function CreateTemporaryDataSetName(ByVal sName As String, ByVal pShapeType As esriGeometryType, ByVal bDeleteExisting As Boolean) As IDatasetName

        Dim pFeatureClassName As IFeatureClassName
        Dim pWorkspaceName As IWorkspaceName
        Dim pDatasetName As IDatasetName
        Dim pDataset As ESRI.ArcGIS.Geodatabase.IDataset
        Dim pDatasets As ESRI.ArcGIS.Geodatabase.IEnumDataset
        Dim pCurrentDataset As ESRI.ArcGIS.Geodatabase.IDataset
        Dim pSWF As IScratchWorkspaceFactory
        Dim pWS As IWorkspace

        CreateTemporaryDataSetName = Nothing

        pFeatureClassName = New FeatureClassName
        With pFeatureClassName
            .FeatureType = esriFeatureType.esriFTSimple
            .ShapeFieldName = "Shape"
            .ShapeType = pShapeType
        End With

        pSWF = New ScratchWorkspaceFactory
        pWS = pSWF.DefaultScratchWorkspace

        pDataset = pWS
        pWorkspaceName = pDataset.FullName

        pDatasetName = pFeatureClassName
        pDatasetName.Name = sName
        pDatasetName.WorkspaceName = pWorkspaceName

        ' The name carries only the shape type and shape field. The geoprocessor that writes to it
        ' decides the fields.
        CreateTemporaryDataSetName = pFeatureClassName

        'This part of the code will delete the feature class
        If bDeleteExisting = True Then

            pDatasets = pWS.Datasets(esriDatasetType.esriDTFeatureClass)

            pCurrentDataset = pDatasets.Next

            ' At most the first feature class whose name equals sName is deleted. The comparison
            ' is case-sensitive.
            While Not pCurrentDataset Is Nothing

                If pCurrentDataset.Name = sName Then
                    pCurrentDataset.Delete()
                    Exit While
                End If
                pCurrentDataset = pDatasets.Next

            End While

        End If

    End Function
#End Region

#Region "Form Control Property Attributes"
#Region "chkMapOnLayout"
#End Region
#Region "chkSelectedOnly"
#End Region
#Region "chkSelectedPolygonsOnly"
#End Region
#Region "lstListingFields"
#End Region
#Region "txtSampleSize"
#End Region
#Region "chkSampleOnly"
#End Region
#End Region

#Region "Control Events"
	Private Sub optListingSourceFeature_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optListingSourceFeature.CheckedChanged
		' Unchecking a radio button also raises this event, so only the newly checked one acts.
		If sender.Checked Then
			' Skipped while the form is being filled, so setting defaults does not rebuild the
			' tree.
			If m_bInitializing Then Exit Sub
			Call PopulateLayersTreeView(False)
			UpdateControls()
		End If
	End Sub
	Private Sub optListingSourceAnno_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optListingSourceAnno.CheckedChanged
		If sender.Checked Then
			If m_bInitializing Then Exit Sub
			Call PopulateLayersTreeView(True)
			UpdateControls()
		End If
	End Sub
	Private Sub optDataSourceLayer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDataSourceLayer.CheckedChanged
		If sender.Checked Then
			If m_bInitializing Then Exit Sub

			' SourceType codes: 0 layer, 1 map, 2 polygon layer.
			m_iTmpSourceType = 0
			' No entry is written until a listing field has been chosen.
			If Not m_sLastFieldName = "" Then
				Dim psetTmp As ESRI.ArcGIS.esriSystem.IPropertySet
				psetTmp = New ESRI.ArcGIS.esriSystem.PropertySet
				psetTmp.SetProperty("Expression", m_sTmpExpression)
				psetTmp.SetProperty("SourceType", m_iTmpSourceType)
				' A new property set replaces the stored entry for this field, keeping the current
				' expression with the new source type.
				m_pFieldProperties.SetProperty(m_sLastFieldName, psetTmp)
			End If
		End If
	End Sub
	Private Sub optDataSourceMap_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDataSourceMap.CheckedChanged
		If sender.Checked Then
			If m_bInitializing Then Exit Sub

			' Same pattern as the layer option, with source type 1.
			m_iTmpSourceType = 1
			If Not m_sLastFieldName = "" Then
				Dim psetTmp As ESRI.ArcGIS.esriSystem.IPropertySet
				psetTmp = New ESRI.ArcGIS.esriSystem.PropertySet
				psetTmp.SetProperty("Expression", m_sTmpExpression)
				psetTmp.SetProperty("SourceType", m_iTmpSourceType)
				m_pFieldProperties.SetProperty(m_sLastFieldName, psetTmp)
			End If
		End If
	End Sub
	Private Sub optDataSourcePolyLayer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDataSourcePolyLayer.CheckedChanged
		If sender.Checked Then
			If m_bInitializing Then Exit Sub

			' Same pattern as the layer option, with source type 2.
			m_iTmpSourceType = 2
			If Not m_sLastFieldName = "" Then
				Dim psetTmp As ESRI.ArcGIS.esriSystem.IPropertySet
				psetTmp = New ESRI.ArcGIS.esriSystem.PropertySet
				psetTmp.SetProperty("Expression", m_sTmpExpression)
				psetTmp.SetProperty("SourceType", m_iTmpSourceType)
				m_pFieldProperties.SetProperty(m_sLastFieldName, psetTmp)
			End If
		End If
	End Sub
#End Region
End Class

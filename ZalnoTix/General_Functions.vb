Imports System.IO
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Display
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Catalog
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.DataSourcesGDB

''' <summary>
''' Functions shared by the Grid and Indexing wizards: output datasets, grid rectangles, page and
''' map unit transforms, display symbols, cell names and line measures.
''' </summary>
Public Module General_Functions

#Region "Output dataset"

    ''' <summary>
    ''' Fields of a grid class: OID, a polygon Shape in the given spatial reference, PageNumber,
    ''' Name, Scale and Rotation.
    ''' </summary>
    Public Function CreateGridFields(ByVal pSpatialReference As ISpatialReference) As IFields
        Dim pFields As IFields = New Fields
        Dim pFieldsEdit As IFieldsEdit = pFields
        pFieldsEdit.FieldCount = 6

        pFieldsEdit.Field(0) = NewField("OBJECTID", esriFieldType.esriFieldTypeOID, 0)

        Dim pGeometryDef As IGeometryDef = New GeometryDef
        Dim pGeometryDefEdit As IGeometryDefEdit = pGeometryDef
        pGeometryDefEdit.GeometryType = esriGeometryType.esriGeometryPolygon
        pGeometryDefEdit.SpatialReference = pSpatialReference
        Dim pShapeField As IField = NewField("Shape", esriFieldType.esriFieldTypeGeometry, 0)
        Dim pShapeFieldEdit As IFieldEdit = pShapeField
        pShapeFieldEdit.GeometryDef = pGeometryDef
        pFieldsEdit.Field(1) = pShapeField

        pFieldsEdit.Field(2) = NewField("PageNumber", esriFieldType.esriFieldTypeInteger, 0)
        pFieldsEdit.Field(3) = NewField("Name", esriFieldType.esriFieldTypeString, 50)
        pFieldsEdit.Field(4) = NewField("Scale", esriFieldType.esriFieldTypeDouble, 0)
        pFieldsEdit.Field(5) = NewField("Rotation", esriFieldType.esriFieldTypeDouble, 0)
        Return pFields
    End Function

    Private Function NewField(ByVal sName As String, ByVal eType As esriFieldType, ByVal iLength As Integer) As IField
        Dim pField As IField = New Field
        Dim pFieldEdit As IFieldEdit = pField
        pFieldEdit.Name = sName
        pFieldEdit.Type = eType
        If iLength > 0 Then pFieldEdit.Length = iLength
        Return pField
    End Function

    ''' <summary>
    ''' Creates shapefile sName in the folder chosen in the dialog; an existing one is replaced when
    ''' bReplacing. Returns Nothing when the shapefile cannot be made.
    ''' </summary>
    Public Function NewShapeFile(ByVal sName As String, ByVal bReplacing As Boolean, ByVal pLocation As IGxObject, ByVal pFields As IFields) As IFeatureClass
        Try
            If sName.ToLower.EndsWith(".shp") Then sName = sName.Substring(0, sName.Length - 4)
            Dim pWorkspaceFactory As IWorkspaceFactory = New ShapefileWorkspaceFactory
            Dim pFeatureWorkspace As IFeatureWorkspace = pWorkspaceFactory.OpenFromFile(pLocation.FullName, 0)
            If File.Exists(Path.Combine(pLocation.FullName, sName & ".shp")) Then
                If Not bReplacing Then
                    MsgBox("Shapefile " & sName & " already exists!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
                    Return Nothing
                End If
                Dim pDataset As IDataset = pFeatureWorkspace.OpenFeatureClass(sName)
                pDataset.Delete()
            End If
            Return pFeatureWorkspace.CreateFeatureClass(sName, pFields, Nothing, Nothing, esriFeatureType.esriFTSimple, "Shape", "")
        Catch ex As Exception
            MsgBox("Unable to create shapefile: " & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Creates feature class sName in the file or personal geodatabase, or in the feature dataset
    ''' inside one, chosen in the dialog. Returns Nothing when it cannot be made.
    ''' </summary>
    Public Function NewGeodatabaseFeatureClass(ByVal sName As String, ByVal bReplacing As Boolean, ByVal pLocation As IGxObject, ByVal pFields As IFields) As IFeatureClass
        Try
            Dim sDatabase As String = pLocation.FullName
            Dim sFeatureDataset As String = ""
            If pLocation.Category.EndsWith("Feature Dataset") Then
                sDatabase = Path.GetDirectoryName(pLocation.FullName)
                sFeatureDataset = Path.GetFileName(pLocation.FullName)
            End If
            Dim pWorkspaceFactory As IWorkspaceFactory
            If pLocation.Category.StartsWith("File") Then
                pWorkspaceFactory = New FileGDBWorkspaceFactory
            Else
                pWorkspaceFactory = New AccessWorkspaceFactory
            End If
            Dim pFeatureWorkspace As IFeatureWorkspace = pWorkspaceFactory.OpenFromFile(sDatabase, 0)
            Dim pWorkspace2 As IWorkspace2 = pFeatureWorkspace
            If pWorkspace2.NameExists(esriDatasetType.esriDTFeatureClass, sName) Then
                If Not bReplacing Then
                    MsgBox("Feature class " & sName & " already exists!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
                    Return Nothing
                End If
                Dim pDataset As IDataset = pFeatureWorkspace.OpenFeatureClass(sName)
                pDataset.Delete()
            End If
            If sFeatureDataset = "" Then
                Return pFeatureWorkspace.CreateFeatureClass(sName, pFields, Nothing, Nothing, esriFeatureType.esriFTSimple, "Shape", "")
            End If
            Dim pFeatureDataset As IFeatureDataset = pFeatureWorkspace.OpenFeatureDataset(sFeatureDataset)
            Return pFeatureDataset.CreateFeatureClass(sName, pFields, Nothing, Nothing, esriFeatureType.esriFTSimple, "Shape", "")
        Catch ex As Exception
            MsgBox("Unable to create feature class: " & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function

#End Region

#Region "Grid geometry"

    ''' <summary>
    ''' The rectangle with lower-left corner (X, Y), width and height, turned by Rotation degrees
    ''' (counter-clockwise) about that corner. Point(0) is the origin and Point(0) to Point(3) the
    ''' width edge.
    ''' </summary>
    Public Function CreateRectFromOriginAndSize(ByVal X As Double, ByVal Y As Double, ByVal Width As Double, ByVal Height As Double, ByVal Rotation As Double) As IPolygon
        Dim dAngle As Double = Rotation * Math.PI / 180
        Dim dCos As Double = Math.Cos(dAngle)
        Dim dSin As Double = Math.Sin(dAngle)
        Dim pPointCollection As IPointCollection = New Polygon
        Dim dCorners(,) As Double = {{0, 0}, {0, Height}, {Width, Height}, {Width, 0}, {0, 0}}
        For i As Integer = 0 To 4
            Dim pPoint As IPoint = New ESRI.ArcGIS.Geometry.Point
            pPoint.PutCoords(X + dCorners(i, 0) * dCos - dCorners(i, 1) * dSin, Y + dCorners(i, 0) * dSin + dCorners(i, 1) * dCos)
            pPointCollection.AddPoint(pPoint)
        Next
        Return pPointCollection
    End Function

    ''' <summary>
    ''' A rectangle whose width edge runs from pFromPoint to pToPoint, with the given height centred
    ''' on that line. Point(0) is the origin and Point(0) to Point(3) the width edge.
    ''' </summary>
    Public Function CreateAngledGridPolygonFromPoints(ByVal pFromPoint As IPoint, ByVal pToPoint As IPoint, ByVal Height As Double) As IPolygon
        Dim dAngle As Double = Math.Atan2(pToPoint.Y - pFromPoint.Y, pToPoint.X - pFromPoint.X)
        Dim dX As Double = pFromPoint.X + Math.Sin(dAngle) * Height / 2
        Dim dY As Double = pFromPoint.Y - Math.Cos(dAngle) * Height / 2
        Return CreateRectFromOriginAndSize(dX, dY, ReturnDistanceBetweenPoints(pFromPoint, pToPoint), Height, dAngle * 180 / Math.PI)
    End Function

    Public Function Env2Polygon(ByRef pEnv As IEnvelope) As IPolygon
        Dim pPolygon As ISegmentCollection

        pPolygon = New ESRI.ArcGIS.Geometry.Polygon
        pPolygon.SetRectangle(pEnv)

        Env2Polygon = pPolygon

    End Function

#End Region

#Region "Page and map units"

    ''' <summary>
    ''' The layout's map frame element whose map has the given name, wherever it lies on the
    ''' layout, or Nothing.
    ''' </summary>
    Public Function FindDataFrame(ByVal pMxDoc As IMxDocument, ByVal sMapName As String) As IMapFrame
        Dim pGraphicsContainer As IGraphicsContainer = pMxDoc.PageLayout
        pGraphicsContainer.Reset()
        Dim pElement As IElement = pGraphicsContainer.Next
        Do While Not pElement Is Nothing
            If TypeOf pElement Is IMapFrame Then
                Dim pMapFrame As IMapFrame = pElement
                If pMapFrame.Map.Name = sMapName Then Return pMapFrame
            End If
            pElement = pGraphicsContainer.Next
        Loop
        Return Nothing
    End Function

    ''' <summary>
    ''' A map-unit envelope drawn in layout page units, through the focus map's data frame.
    ''' </summary>
    Public Function TransformRectFromMapToPageUnits(ByVal pEnv As IEnvelope, ByVal pMxDoc As IMxDocument) As IEnvelope
        Dim pMapView As IActiveView = pMxDoc.FocusMap
        Dim pPageView As IActiveView = pMxDoc.PageLayout
        Return TransformRect(pEnv, pMapView.ScreenDisplay.DisplayTransformation, pPageView.ScreenDisplay.DisplayTransformation)
    End Function

    ''' <summary>
    ''' A layout page-unit envelope in the focus map's units, through its data frame.
    ''' </summary>
    Public Function TransformRectFromPageToMapUnits(ByVal pEnv As IEnvelope, ByVal pMxDoc As IMxDocument) As IEnvelope
        Dim pMapView As IActiveView = pMxDoc.FocusMap
        Dim pPageView As IActiveView = pMxDoc.PageLayout
        Return TransformRect(pEnv, pPageView.ScreenDisplay.DisplayTransformation, pMapView.ScreenDisplay.DisplayTransformation)
    End Function

    ' The same transform as the Indexing Wizard's: from one display's units to the device, and from
    ' the device to the other display's units, on a copy of the envelope.
    Private Function TransformRect(ByVal pEnv As IEnvelope, ByVal pFrom As IDisplayTransformation, ByVal pTo As IDisplayTransformation) As IEnvelope
        Dim pClone As IClone = pEnv
        Dim pNewEnv As IEnvelope = pClone.Clone
        pFrom.TransformRect(pNewEnv, Nothing, esriDisplayTransformationEnum.esriTransformPosition + esriDisplayTransformationEnum.esriTransformToDevice)
        pTo.TransformRect(pNewEnv, Nothing, esriDisplayTransformationEnum.esriTransformPosition + esriDisplayTransformationEnum.esriTransformFromDevice)
        Return pNewEnv
    End Function

    Public Function GetUnitsDescription(ByVal eUnits As esriUnits) As String
        Select Case eUnits
            Case esriUnits.esriInches : Return "Inches"
            Case esriUnits.esriPoints : Return "Points"
            Case esriUnits.esriFeet : Return "Feet"
            Case esriUnits.esriYards : Return "Yards"
            Case esriUnits.esriMiles : Return "Miles"
            Case esriUnits.esriNauticalMiles : Return "Nautical Miles"
            Case esriUnits.esriMillimeters : Return "Millimeters"
            Case esriUnits.esriCentimeters : Return "Centimeters"
            Case esriUnits.esriMeters : Return "Meters"
            Case esriUnits.esriKilometers : Return "Kilometers"
            Case esriUnits.esriDecimalDegrees : Return "Decimal Degrees"
            Case esriUnits.esriDecimeters : Return "Decimeters"
            Case Else : Return "Unknown Units"
        End Select
    End Function

#End Region

#Region "Layers and properties"

    ''' <summary>
    ''' The feature layer of the map with the given name, also inside group layers, or Nothing.
    ''' </summary>
    Public Function FindFeatureLayer(ByVal sLayerName As String, ByVal pMap As IMap) As IFeatureLayer
        For i As Integer = 0 To pMap.LayerCount - 1
            Dim pLayer As IFeatureLayer = FindFeatureLayerIn(sLayerName, pMap.Layer(i))
            If Not pLayer Is Nothing Then Return pLayer
        Next
        Return Nothing
    End Function

    Private Function FindFeatureLayerIn(ByVal sLayerName As String, ByVal pLayer As ILayer) As IFeatureLayer
        If TypeOf pLayer Is ICompositeLayer Then
            Dim pCompositeLayer As ICompositeLayer = pLayer
            For i As Integer = 0 To pCompositeLayer.Count - 1
                Dim pFound As IFeatureLayer = FindFeatureLayerIn(sLayerName, pCompositeLayer.Layer(i))
                If Not pFound Is Nothing Then Return pFound
            Next
        ElseIf TypeOf pLayer Is IFeatureLayer AndAlso pLayer.Name = sLayerName Then
            Return pLayer
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Whether sValue is among the values of the set. The sets hold their values either under
    ''' the counters "1" to Count, or, with bByName, under the values themselves.
    ''' </summary>
    Public Function ExistsInProperties(ByVal pPropertySet As IPropertySet, ByVal sValue As String, Optional ByVal bByName As Boolean = False) As Boolean
        If pPropertySet Is Nothing Then Return False
        If bByName Then
            Try
                Return Not pPropertySet.GetProperty(sValue) Is Nothing
            Catch
                Return False
            End Try
        End If
        For i As Integer = 1 To pPropertySet.Count
            If CStr(pPropertySet.GetProperty(CStr(i))) = sValue Then Return True
        Next
        Return False
    End Function

#End Region

#Region "Symbols"

    ''' <summary>A hollow fill with an outline of the given colour and width.</summary>
    Public Function SimpleRGBOutlineSymbol(ByVal Red As Integer, ByVal Green As Integer, ByVal Blue As Integer, ByVal Width As Double) As ISymbol
        Dim pFillSymbol As ISimpleFillSymbol = New SimpleFillSymbol
        pFillSymbol.Style = esriSimpleFillStyle.esriSFSHollow
        pFillSymbol.Outline = SimpleRGBLineSymbol(Red, Green, Blue, Width)
        Return pFillSymbol
    End Function

    Public Function SimpleRGBLineSymbol(ByVal Red As Integer, ByVal Green As Integer, ByVal Blue As Integer, ByVal Width As Double) As ISymbol
        Dim pLineSymbol As ISimpleLineSymbol = New SimpleLineSymbol
        pLineSymbol.Color = RGBColor(Red, Green, Blue)
        pLineSymbol.Width = Width
        Return pLineSymbol
    End Function

    Public Function SimpleRGBPointSymbol(ByVal Red As Integer, ByVal Green As Integer, ByVal Blue As Integer, ByVal Size As Double) As ISymbol
        Dim pMarkerSymbol As ISimpleMarkerSymbol = New SimpleMarkerSymbol
        pMarkerSymbol.Color = RGBColor(Red, Green, Blue)
        pMarkerSymbol.Size = Size
        Return pMarkerSymbol
    End Function

    Private Function RGBColor(ByVal Red As Integer, ByVal Green As Integer, ByVal Blue As Integer) As IRgbColor
        Dim pColor As IRgbColor = New RgbColor
        pColor.Red = Red
        pColor.Green = Green
        pColor.Blue = Blue
        Return pColor
    End Function

#End Region

#Region "Cell names"

    ''' <summary>
    ''' Characters needed to write the highest label in letters (Base 26: A is the first, AA the
    ''' padded first) or digits (Base 10, zero padded), so that all names have one length.
    ''' </summary>
    Public Function CalculateGridMinimumCellNameLength(ByVal HighestLabel As Double, ByVal Base As Long) As Integer
        Dim iLength As Integer = 1
        If Base = 26 Then
            Do While Base ^ iLength < HighestLabel
                iLength += 1
            Loop
        Else
            Do While Base ^ iLength <= HighestLabel
                iLength += 1
            Loop
        End If
        Return iLength
    End Function

    ''' <summary>
    ''' The cell's name: its row and column labels (counted from the start numbers), in letters or
    ''' digits padded to their lengths, row first or column first, joined by the separator.
    ''' </summary>
    Public Function CalculateGridCellName(ByVal Row As Long, ByVal Column As Long, ByVal RowLength As Integer, ByVal ColumnLength As Integer, ByVal StartRow As Integer, ByVal StartColumn As Integer, ByVal RowAlpha As Boolean, ByVal ColumnAlpha As Boolean, ByVal Separator As String, ByVal RowFirst As Boolean) As String
        Dim sRow As String = CellLabel(Row + StartRow - 1, RowLength, RowAlpha)
        Dim sColumn As String = CellLabel(Column + StartColumn - 1, ColumnLength, ColumnAlpha)
        If RowFirst Then Return sRow & Separator & sColumn
        Return sColumn & Separator & sRow
    End Function

    ''' <summary>
    ''' A linear grid page name: the path name when one is given, else the path number in letters
    ''' or digits; then the separator and the page number in letters or digits.
    ''' </summary>
    Public Function CalculateLinearGridCellName(ByVal PathNumber As Integer, ByVal PageNumber As Integer, ByVal StartPath As Integer, ByVal StartPage As Integer, ByVal PathAlpha As Boolean, ByVal PageAlpha As Boolean, ByVal Separator As String, ByVal PathName As String) As String
        Dim sPath As String = PathName
        If sPath = "" Then sPath = CellLabel(PathNumber + StartPath - 1, 1, PathAlpha)
        Return sPath & Separator & CellLabel(PageNumber + StartPage - 1, 1, PageAlpha)
    End Function

    ' Label 1 is "A" (or "1"); letters count A = 0 as a digit, so padding with "A" keeps names sortable.
    Private Function CellLabel(ByVal Label As Long, ByVal Length As Integer, ByVal Alpha As Boolean) As String
        If Not Alpha Then Return Label.ToString.PadLeft(Length, "0"c)
        Dim sLabel As String = ""
        Dim n As Long = Label - 1
        Do
            sLabel = Chr(65 + CInt(n Mod 26)) & sLabel
            n \= 26
        Loop While n > 0
        Return sLabel.PadLeft(Length, "A"c)
    End Function

#End Region

#Region "Points and lines"

    Public Function ReturnDistanceBetweenPoints(ByVal pPoint1 As IPoint, ByVal pPoint2 As IPoint) As Double
        Return Math.Sqrt((pPoint2.X - pPoint1.X) ^ 2 + (pPoint2.Y - pPoint1.Y) ^ 2)
    End Function

    ''' <summary>
    ''' Direction from the first point to the second in degrees: 0 along +X, counter-clockwise,
    ''' 0 to 360.
    ''' </summary>
    Public Function ReturnAngleBetweenPoints(ByVal pPoint1 As IPoint, ByVal pPoint2 As IPoint) As Double
        Dim dAngle As Double = Math.Atan2(pPoint2.Y - pPoint1.Y, pPoint2.X - pPoint1.X) * 180 / Math.PI
        If dAngle < 0 Then dAngle += 360
        Return dAngle
    End Function

    ''' <summary>Position of the point along the curve, as a percentage 0 to 100.</summary>
    Public Function ReturnPercentageAlong(ByVal pCurve As ICurve, ByVal pPoint As IPoint) As Double
        Return MeasureAlong(pCurve, pPoint, True) * 100
    End Function

    ''' <summary>Distance of the point along the line from its start.</summary>
    Public Function DistanceAlongPolyline(ByVal pPoint As IPoint, ByVal pPolyline As IPolyline) As Double
        Return MeasureAlong(pPolyline, pPoint, False)
    End Function

    Private Function MeasureAlong(ByVal pCurve As ICurve, ByVal pPoint As IPoint, ByVal bAsRatio As Boolean) As Double
        Dim pOutPoint As IPoint = New ESRI.ArcGIS.Geometry.Point
        Dim dAlong As Double
        Dim dFrom As Double
        Dim bRightSide As Boolean
        pCurve.QueryPointAndDistance(esriSegmentExtension.esriNoExtension, pPoint, bAsRatio, pOutPoint, dAlong, dFrom, bRightSide)
        Return dAlong
    End Function

    ''' <summary>
    ''' Of the points, the one furthest along the line beyond the distance already walked, or
    ''' Nothing.
    ''' </summary>
    Public Function FindFurthestPoint(ByVal pPoints As IGeometryCollection, ByVal pPolyline As IPolyline, ByVal LastDistanceAlong As Double) As IPoint
        Dim pFurthest As IPoint = Nothing
        Dim dFurthest As Double = LastDistanceAlong
        For i As Integer = 0 To pPoints.GeometryCount - 1
            Dim pPoint As IPoint = pPoints.Geometry(i)
            Dim dAlong As Double = DistanceAlongPolyline(pPoint, pPolyline)
            If dAlong > dFurthest Then
                dFurthest = dAlong
                pFurthest = pPoint
            End If
        Next
        Return pFurthest
    End Function

    ''' <summary>
    ''' The line is extended beyond its end, in the direction of its last segment, by ExtendBy; the
    ''' crossing of that extended line with the circle's edge furthest along it is returned (Nothing
    ''' when they do not meet).
    ''' </summary>
    Public Function IntersectPointExtendedTo(ByVal pPolyline As IPolyline, ByVal pCircle As IPolygon, ByVal ExtendBy As Double) As IPoint
        Dim pPoints As IPointCollection = pPolyline
        Dim n As Integer = pPoints.PointCount
        Dim X(n) As Double
        Dim Y(n) As Double
        For i As Integer = 0 To n - 1
            X(i) = pPoints.Point(i).X
            Y(i) = pPoints.Point(i).Y
        Next
        Dim dLast As Double = Math.Sqrt((X(n - 1) - X(n - 2)) ^ 2 + (Y(n - 1) - Y(n - 2)) ^ 2)
        X(n) = X(n - 1) + (X(n - 1) - X(n - 2)) / dLast * ExtendBy
        Y(n) = Y(n - 1) + (Y(n - 1) - Y(n - 2)) / dLast * ExtendBy

        Dim pEnvelope As IEnvelope = pCircle.Envelope
        Dim cX As Double = (pEnvelope.XMin + pEnvelope.XMax) / 2
        Dim cY As Double = (pEnvelope.YMin + pEnvelope.YMax) / 2
        Dim dRadius As Double = pEnvelope.Width / 2

        ' The segments are tried from the end back, so the first crossing found is the furthest.
        For i As Integer = n - 1 To 0 Step -1
            Dim dX As Double = X(i + 1) - X(i)
            Dim dY As Double = Y(i + 1) - Y(i)
            Dim a As Double = dX * dX + dY * dY
            If a = 0 Then Continue For
            Dim b As Double = 2 * (dX * (X(i) - cX) + dY * (Y(i) - cY))
            Dim c As Double = (X(i) - cX) ^ 2 + (Y(i) - cY) ^ 2 - dRadius * dRadius
            Dim dDiscriminant As Double = b * b - 4 * a * c
            If dDiscriminant < 0 Then Continue For
            For Each t As Double In {(-b + Math.Sqrt(dDiscriminant)) / (2 * a), (-b - Math.Sqrt(dDiscriminant)) / (2 * a)}
                If t >= 0 And t <= 1 Then
                    Dim pPoint As IPoint = New ESRI.ArcGIS.Geometry.Point
                    pPoint.PutCoords(X(i) + t * dX, Y(i) + t * dY)
                    Return pPoint
                End If
            Next
        Next
        Return Nothing
    End Function

#End Region

End Module

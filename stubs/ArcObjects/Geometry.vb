' Stand-in for ArcObjects (ESRI.ArcGIS.Geometry): ArcMap's object library cannot be had here.
' Only the types and members that the add-in calls, doing their work for real.
Namespace ESRI.ArcGIS.Geometry
    Public Enum esriGeometryType
        esriGeometryNull = 0
        esriGeometryPoint = 1
        esriGeometryMultipoint = 2
        esriGeometryPolyline = 3
        esriGeometryPolygon = 4
    End Enum
    Public Enum esriGeometryDimension
        esriGeometry0Dimension = 1
        esriGeometry1Dimension = 2
        esriGeometry2Dimension = 4
    End Enum
    Public Enum esriSegmentExtension
        esriNoExtension = 0
    End Enum
    Public Interface ISpatialReference
    End Interface
    Public Interface ILinearUnit
        ReadOnly Property MetersPerUnit As Double
    End Interface
    Public Interface IGeographicCoordinateSystem
        Inherits ISpatialReference
    End Interface
    Public Interface IProjectedCoordinateSystem
        Inherits ISpatialReference
        ReadOnly Property CoordinateUnit As ILinearUnit
    End Interface
    Public Interface IGeometry
        ReadOnly Property Envelope As IEnvelope
        ReadOnly Property IsEmpty As Boolean
        Property SpatialReference As ISpatialReference
        Sub Project(ByVal newReferenceSystem As ISpatialReference)
        ReadOnly Property Dimension As esriGeometryDimension
        ReadOnly Property GeometryType As esriGeometryType
    End Interface
    Public Interface IPoint
        Inherits IGeometry
        Property X As Double
        Property Y As Double
        Sub PutCoords(ByVal X As Double, ByVal Y As Double)
    End Interface
    Public Interface IEnvelope
        Inherits IGeometry
        ReadOnly Property Width As Double
        ReadOnly Property Height As Double
        ReadOnly Property LowerLeft As IPoint
        ReadOnly Property UpperRight As IPoint
        ReadOnly Property XMin As Double
        ReadOnly Property YMin As Double
        ReadOnly Property XMax As Double
        ReadOnly Property YMax As Double
        Sub Intersect(ByVal inEnvelope As IEnvelope)
        Sub Union(ByVal inEnvelope As IEnvelope)
        Sub Expand(ByVal dx As Double, ByVal dy As Double, ByVal asRatio As Boolean)
    End Interface
    Public Interface ICurve
        Inherits IGeometry
        Property FromPoint As IPoint
        Property ToPoint As IPoint
        Sub QueryPoint(ByVal extension As esriSegmentExtension, ByVal DistanceAlongCurve As Double, ByVal asRatio As Boolean, ByVal outPoint As IPoint)
        Sub QueryPointAndDistance(ByVal extension As esriSegmentExtension, ByVal inPoint As IPoint, ByVal asRatio As Boolean, ByVal outPoint As IPoint, ByRef DistanceAlongCurve As Double, ByRef distanceFromCurve As Double, ByRef bRightSide As Boolean)
        Sub GetSubcurve(ByVal fromDistance As Double, ByVal toDistance As Double, ByVal asRatio As Boolean, ByRef outSubcurve As ICurve)
        Sub ReverseOrientation()
    End Interface
    Public Interface IPolycurve
        Inherits ICurve
    End Interface
    Public Interface IPolyline
        Inherits IPolycurve
    End Interface
    Public Interface IPolygon
        Inherits IPolycurve
    End Interface
    Public Interface ISegment
        Inherits ICurve
    End Interface
    Public Interface IArea
        ReadOnly Property Centroid As IPoint
    End Interface
    Public Interface IPointCollection
        ReadOnly Property PointCount As Integer
        ReadOnly Property Point(ByVal i As Integer) As IPoint
        Sub AddPoint(ByVal inPoint As IPoint, Optional ByRef before As Object = Nothing, Optional ByRef after As Object = Nothing)
    End Interface
    Public Interface ISegmentCollection
        Sub AddSegment(ByVal inSegment As ISegment, Optional ByRef before As Object = Nothing, Optional ByRef after As Object = Nothing)
        Sub SetRectangle(ByVal inEnvelope As IEnvelope)
    End Interface
    Public Interface IGeometryCollection
        ReadOnly Property GeometryCount As Integer
        ReadOnly Property Geometry(ByVal Index As Integer) As IGeometry
    End Interface
    Public Interface ITopologicalOperator
        Function Intersect(ByVal other As IGeometry, ByVal resultDimension As esriGeometryDimension) As IGeometry
        ReadOnly Property Boundary As IGeometry
    End Interface
    Public Interface IRelationalOperator
        Function Contains(ByVal other As IGeometry) As Boolean
        Function Crosses(ByVal other As IGeometry) As Boolean
        Function Overlaps(ByVal other As IGeometry) As Boolean
    End Interface
    Public Interface ITransform2D
        Sub Move(ByVal dx As Double, ByVal dy As Double)
        Sub Scale(ByVal Origin As IPoint, ByVal sx As Double, ByVal sy As Double)
        Sub Rotate(ByVal Origin As IPoint, ByVal rotationAngle As Double)
    End Interface
    Public Interface IConstructCircularArc
        Sub ConstructCircle(ByVal CenterPoint As IPoint, ByVal radius As Double, ByVal isCCW As Boolean)
    End Interface
    Public Class Point
    End Class
    Public Class PointClass
    End Class
    Public Class Polygon
    End Class
    Public Class Polyline
    End Class
    Public Class Envelope
    End Class
    Public Class EnvelopeClass
    End Class
    Public Class GeometryBag
    End Class
    Public Class CircularArc
    End Class
End Namespace

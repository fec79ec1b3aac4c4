' Stand-in for ArcObjects (ESRI.ArcGIS.Geometry): ArcMap's object library cannot be had here.
' Only the types and members that the add-in calls, doing their work for real: coordinates are kept
' here, topology and relations are computed by NetTopologySuite (NtsBridge converts both ways).
Imports NTS = NetTopologySuite.Geometries
Imports PN = ProjNet.CoordinateSystems

Namespace ESRI.ArcGIS.Geometry
    ''' <summary>
    ''' Imitates the ArcObjects geometry and spatial-reference types, keeping coordinates as
    ''' NetTopologySuite Coordinate objects and reading coordinate systems from well-known text
    ''' through ProjNET. GeometryBase keeps the spatial reference and drives projection, cloning,
    ''' comparison and the 2D transforms through each subclass's live coordinate list, so those
    ''' calls change the geometry in place. The topological and relational operators first turn both
    ''' operands into NetTopologySuite geometries, then call NetTopologySuite, and NtsBridge builds
    ''' the answer back into a Point, Multipoint, Polyline, Polygon or GeometryBag. Envelopes
    ''' instead transform their four corners and take the bounds again, so they stay axis-aligned.
    ''' </summary>
    Public Enum esriGeometryType
        esriGeometryNull = 0
        esriGeometryPoint = 1
        esriGeometryMultipoint = 2
        esriGeometryPolyline = 3
        esriGeometryPolygon = 4
        esriGeometryEnvelope = 5
        esriGeometryCircularArc = 14
        esriGeometryBag = 17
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
        Sub PutCoords(ByVal XMin As Double, ByVal YMin As Double, ByVal XMax As Double, ByVal YMax As Double)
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
    Public Interface IPolyline
        Inherits ICurve
    End Interface
    Public Interface IPolygon
        Inherits ICurve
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
    ''' <summary>
    ''' This interface here can only read its members; the ArcObjects IGeometryCollection also
    ''' declares AddGeometry, which in this stub exists only as a public method of GeometryBag.
    ''' </summary>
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

    ''' <summary>What every geometry shares: its spatial reference, its coordinates (live, so that
    ''' moving or projecting changes them in place), and the operators computed through NetTopologySuite.</summary>
    Public MustInherit Class GeometryBase
        Implements IGeometry, ESRI.ArcGIS.esriSystem.IClone, ITopologicalOperator, IRelationalOperator, ITransform2D

        Private m_spatialReference As ISpatialReference

        ''' <summary>The geometry's own coordinate objects, in order (none when empty).</summary>
        Friend MustOverride Function Coords() As IEnumerable(Of NTS.Coordinate)
        Friend MustOverride Function ToNtsGeometry() As NTS.Geometry
        Friend MustOverride Function CopyCore() As GeometryBase
        Public MustOverride ReadOnly Property Dimension As esriGeometryDimension Implements IGeometry.Dimension
        Public MustOverride ReadOnly Property GeometryType As esriGeometryType Implements IGeometry.GeometryType

        ''' <summary>Changes every coordinate through f (envelopes override it to stay axis-aligned).</summary>
        Friend Overridable Sub ApplyToCoords(ByVal f As Action(Of NTS.Coordinate))
            For Each c As NTS.Coordinate In Coords()
                f(c)
            Next
        End Sub

        Public Overridable ReadOnly Property Envelope As IEnvelope Implements IGeometry.Envelope
            Get
                Dim env As New Envelope
                For Each c As NTS.Coordinate In Coords()
                    env.ExpandToInclude(c.X, c.Y)
                Next
                env.SpatialReference = m_spatialReference
                Return env
            End Get
        End Property

        Public Overridable ReadOnly Property IsEmpty As Boolean Implements IGeometry.IsEmpty
            Get
                Return Not Coords().Any()
            End Get
        End Property

        Public Property SpatialReference As ISpatialReference Implements IGeometry.SpatialReference
            Get
                Return m_spatialReference
            End Get
            Set(ByVal value As ISpatialReference)
                m_spatialReference = value
            End Set
        End Property

        Public Sub Project(ByVal newReferenceSystem As ISpatialReference) Implements IGeometry.Project
            If newReferenceSystem Is Nothing Then Return
            If m_spatialReference IsNot Nothing AndAlso Not SpatialReferences.AreEqual(m_spatialReference, newReferenceSystem) Then
                Dim transform As Action(Of NTS.Coordinate) = SpatialReferences.Transformation(m_spatialReference, newReferenceSystem)
                If transform IsNot Nothing Then ApplyToCoords(transform)
            End If
            m_spatialReference = newReferenceSystem
        End Sub

        Public Function Clone() As ESRI.ArcGIS.esriSystem.IClone Implements ESRI.ArcGIS.esriSystem.IClone.Clone
            Dim copy As GeometryBase = CopyCore()
            copy.m_spatialReference = m_spatialReference
            Return copy
        End Function

        Public Function IsEqual(ByVal other As ESRI.ArcGIS.esriSystem.IClone) As Boolean Implements ESRI.ArcGIS.esriSystem.IClone.IsEqual
            Dim g As GeometryBase = TryCast(other, GeometryBase)
            If g Is Nothing OrElse g.GeometryType <> GeometryType Then Return False
            Dim a As NTS.Coordinate() = Coords().ToArray()
            Dim b As NTS.Coordinate() = g.Coords().ToArray()
            If a.Length <> b.Length Then Return False
            For i As Integer = 0 To a.Length - 1
                If a(i).X <> b(i).X OrElse a(i).Y <> b(i).Y Then Return False
            Next
            Return True
        End Function

        Public Function Intersect(ByVal other As IGeometry, ByVal resultDimension As esriGeometryDimension) As IGeometry Implements ITopologicalOperator.Intersect
            Dim a As NTS.Geometry = ToNtsGeometry()
            Dim b As NTS.Geometry = NtsBridge.ToNts(other)
            Dim pointLike As Boolean = a.Dimension = NTS.Dimension.Point OrElse b.Dimension = NTS.Dimension.Point
            Select Case resultDimension
                Case esriGeometryDimension.esriGeometry0Dimension
                    ' Where lines and area edges meet: areas count by their boundary.
                    If Not pointLike Then
                        If a.Dimension = NTS.Dimension.Surface Then a = a.Boundary
                        If b.Dimension = NTS.Dimension.Surface Then b = b.Boundary
                    End If
                    Dim result As New Multipoint
                    result.SpatialReference = m_spatialReference
                    Dim r As NTS.Geometry = a.Intersection(b)
                    For i As Integer = 0 To r.NumGeometries - 1
                        Dim part As NTS.Geometry = r.GetGeometryN(i)
                        If TypeOf part Is NTS.Point Then
                            result.AddCoord(part.Coordinate)
                        ElseIf TypeOf part Is NTS.LineString AndAlso Not part.IsEmpty Then
                            Dim ls As NTS.LineString = CType(part, NTS.LineString)
                            result.AddCoord(ls.StartPoint.Coordinate)
                            result.AddCoord(ls.EndPoint.Coordinate)
                        End If
                    Next
                    Return result
                Case esriGeometryDimension.esriGeometry1Dimension
                    If a.Dimension = NTS.Dimension.Surface AndAlso b.Dimension = NTS.Dimension.Surface Then
                        a = a.Boundary
                        b = b.Boundary
                    End If
                    Return NtsBridge.FromNts(Components(a.Intersection(b), NTS.Dimension.Curve), m_spatialReference)
                Case Else
                    Return NtsBridge.FromNts(Components(a.Intersection(b), NTS.Dimension.Surface), m_spatialReference)
            End Select
        End Function

        ''' <summary>The parts of g of one dimension, as a line or area geometry.</summary>
        Private Shared Function Components(ByVal g As NTS.Geometry, ByVal d As NTS.Dimension) As NTS.Geometry
            Dim parts As New List(Of NTS.Geometry)
            For i As Integer = 0 To g.NumGeometries - 1
                If g.GetGeometryN(i).Dimension = d AndAlso Not g.GetGeometryN(i).IsEmpty Then parts.Add(g.GetGeometryN(i))
            Next
            If d = NTS.Dimension.Curve Then
                Return NtsBridge.Factory.CreateMultiLineString(parts.Cast(Of NTS.LineString).ToArray())
            End If
            Return NtsBridge.Factory.CreateMultiPolygon(parts.Cast(Of NTS.Polygon).ToArray())
        End Function

        Public ReadOnly Property Boundary As IGeometry Implements ITopologicalOperator.Boundary
            Get
                Return NtsBridge.FromNts(ToNtsGeometry().Boundary, m_spatialReference)
            End Get
        End Property

        Public Function Contains(ByVal other As IGeometry) As Boolean Implements IRelationalOperator.Contains
            Return ToNtsGeometry().Contains(NtsBridge.ToNts(other))
        End Function

        Public Function Crosses(ByVal other As IGeometry) As Boolean Implements IRelationalOperator.Crosses
            Return ToNtsGeometry().Crosses(NtsBridge.ToNts(other))
        End Function

        Public Function Overlaps(ByVal other As IGeometry) As Boolean Implements IRelationalOperator.Overlaps
            Return ToNtsGeometry().Overlaps(NtsBridge.ToNts(other))
        End Function

        Public Sub Move(ByVal dx As Double, ByVal dy As Double) Implements ITransform2D.Move
            ApplyToCoords(Sub(c)
                              c.X += dx
                              c.Y += dy
                          End Sub)
        End Sub

        Public Sub Scale(ByVal Origin As IPoint, ByVal sx As Double, ByVal sy As Double) Implements ITransform2D.Scale
            Dim ox As Double = Origin.X, oy As Double = Origin.Y
            ApplyToCoords(Sub(c)
                              c.X = ox + (c.X - ox) * sx
                              c.Y = oy + (c.Y - oy) * sy
                          End Sub)
        End Sub

        ''' <summary>Turns counter-clockwise by rotationAngle radians about Origin.</summary>
        Public Sub Rotate(ByVal Origin As IPoint, ByVal rotationAngle As Double) Implements ITransform2D.Rotate
            Dim ox As Double = Origin.X, oy As Double = Origin.Y
            Dim cos As Double = Math.Cos(rotationAngle), sin As Double = Math.Sin(rotationAngle)
            ApplyToCoords(Sub(c)
                              Dim x As Double = c.X - ox, y As Double = c.Y - oy
                              c.X = ox + x * cos - y * sin
                              c.Y = oy + x * sin + y * cos
                          End Sub)
        End Sub
    End Class

    Public Class PointClass
        Inherits GeometryBase
        Implements IPoint

        Private ReadOnly m_coord As New NTS.Coordinate(Double.NaN, Double.NaN)

        Public Property X As Double Implements IPoint.X
            Get
                Return m_coord.X
            End Get
            Set(ByVal value As Double)
                m_coord.X = value
            End Set
        End Property

        Public Property Y As Double Implements IPoint.Y
            Get
                Return m_coord.Y
            End Get
            Set(ByVal value As Double)
                m_coord.Y = value
            End Set
        End Property

        Public Sub PutCoords(ByVal X As Double, ByVal Y As Double) Implements IPoint.PutCoords
            m_coord.X = X
            m_coord.Y = Y
        End Sub

        Friend Overrides Function Coords() As IEnumerable(Of NTS.Coordinate)
            If Double.IsNaN(m_coord.X) OrElse Double.IsNaN(m_coord.Y) Then Return New NTS.Coordinate() {}
            Return New NTS.Coordinate() {m_coord}
        End Function

        Friend Overrides Function ToNtsGeometry() As NTS.Geometry
            If IsEmpty Then Return NtsBridge.Factory.CreatePoint()
            Return NtsBridge.Factory.CreatePoint(m_coord.Copy())
        End Function

        Friend Overrides Function CopyCore() As GeometryBase
            Dim p As New Point
            p.PutCoords(X, Y)
            Return p
        End Function

        Public Overrides ReadOnly Property Dimension As esriGeometryDimension
            Get
                Return esriGeometryDimension.esriGeometry0Dimension
            End Get
        End Property

        Public Overrides ReadOnly Property GeometryType As esriGeometryType
            Get
                Return esriGeometryType.esriGeometryPoint
            End Get
        End Property
    End Class

    Public Class Point
        Inherits PointClass
    End Class

    Public Class EnvelopeClass
        Inherits GeometryBase
        Implements IEnvelope, IArea

        Private m_min As New NTS.Coordinate(Double.NaN, Double.NaN)
        Private m_max As New NTS.Coordinate(Double.NaN, Double.NaN)

        Friend Sub ExpandToInclude(ByVal x As Double, ByVal y As Double)
            If IsEmpty Then
                PutCoords(x, y, x, y)
            Else
                PutCoords(Math.Min(m_min.X, x), Math.Min(m_min.Y, y), Math.Max(m_max.X, x), Math.Max(m_max.Y, y))
            End If
        End Sub

        Public Sub PutCoords(ByVal XMin As Double, ByVal YMin As Double, ByVal XMax As Double, ByVal YMax As Double) Implements IEnvelope.PutCoords
            m_min.X = Math.Min(XMin, XMax) : m_max.X = Math.Max(XMin, XMax)
            m_min.Y = Math.Min(YMin, YMax) : m_max.Y = Math.Max(YMin, YMax)
        End Sub

        Public ReadOnly Property XMin As Double Implements IEnvelope.XMin
            Get
                Return m_min.X
            End Get
        End Property
        Public ReadOnly Property YMin As Double Implements IEnvelope.YMin
            Get
                Return m_min.Y
            End Get
        End Property
        Public ReadOnly Property XMax As Double Implements IEnvelope.XMax
            Get
                Return m_max.X
            End Get
        End Property
        Public ReadOnly Property YMax As Double Implements IEnvelope.YMax
            Get
                Return m_max.Y
            End Get
        End Property
        Public ReadOnly Property Width As Double Implements IEnvelope.Width
            Get
                Return m_max.X - m_min.X
            End Get
        End Property
        Public ReadOnly Property Height As Double Implements IEnvelope.Height
            Get
                Return m_max.Y - m_min.Y
            End Get
        End Property

        Public ReadOnly Property LowerLeft As IPoint Implements IEnvelope.LowerLeft
            Get
                Return MakePoint(m_min.X, m_min.Y)
            End Get
        End Property

        Public ReadOnly Property UpperRight As IPoint Implements IEnvelope.UpperRight
            Get
                Return MakePoint(m_max.X, m_max.Y)
            End Get
        End Property

        Private Function MakePoint(ByVal x As Double, ByVal y As Double) As IPoint
            Dim p As New Point
            If Not IsEmpty Then p.PutCoords(x, y)
            p.SpatialReference = SpatialReference
            Return p
        End Function

        Public Sub Intersect(ByVal inEnvelope As IEnvelope) Implements IEnvelope.Intersect
            If IsEmpty Then Return
            If inEnvelope.IsEmpty OrElse inEnvelope.XMin > m_max.X OrElse inEnvelope.XMax < m_min.X OrElse inEnvelope.YMin > m_max.Y OrElse inEnvelope.YMax < m_min.Y Then
                SetEmpty()
            Else
                PutCoords(Math.Max(m_min.X, inEnvelope.XMin), Math.Max(m_min.Y, inEnvelope.YMin), Math.Min(m_max.X, inEnvelope.XMax), Math.Min(m_max.Y, inEnvelope.YMax))
            End If
        End Sub

        Public Sub Union(ByVal inEnvelope As IEnvelope) Implements IEnvelope.Union
            If inEnvelope Is Nothing OrElse inEnvelope.IsEmpty Then Return
            If IsEmpty AndAlso SpatialReference Is Nothing Then SpatialReference = inEnvelope.SpatialReference
            ExpandToInclude(inEnvelope.XMin, inEnvelope.YMin)
            ExpandToInclude(inEnvelope.XMax, inEnvelope.YMax)
        End Sub

        ''' <summary>Grows (or shrinks) about the centre: by dx/dy on each side, or to dx/dy times the size when asRatio.</summary>
        Public Sub Expand(ByVal dx As Double, ByVal dy As Double, ByVal asRatio As Boolean) Implements IEnvelope.Expand
            If IsEmpty Then Return
            If asRatio Then
                Dim cx As Double = (m_min.X + m_max.X) / 2, cy As Double = (m_min.Y + m_max.Y) / 2
                Dim hw As Double = Width * dx / 2, hh As Double = Height * dy / 2
                PutCoords(cx - hw, cy - hh, cx + hw, cy + hh)
            Else
                PutCoords(m_min.X - dx, m_min.Y - dy, m_max.X + dx, m_max.Y + dy)
            End If
        End Sub

        Private Sub SetEmpty()
            m_min = New NTS.Coordinate(Double.NaN, Double.NaN)
            m_max = New NTS.Coordinate(Double.NaN, Double.NaN)
        End Sub

        Public ReadOnly Property Centroid As IPoint Implements IArea.Centroid
            Get
                Return MakePoint((m_min.X + m_max.X) / 2, (m_min.Y + m_max.Y) / 2)
            End Get
        End Property

        ''' <summary>An envelope stays axis-aligned: it becomes the bounds of its turned corners.</summary>
        Friend Overrides Sub ApplyToCoords(ByVal f As Action(Of NTS.Coordinate))
            If IsEmpty Then Return
            Dim corners As NTS.Coordinate() = {New NTS.Coordinate(m_min.X, m_min.Y), New NTS.Coordinate(m_min.X, m_max.Y), New NTS.Coordinate(m_max.X, m_max.Y), New NTS.Coordinate(m_max.X, m_min.Y)}
            For Each c As NTS.Coordinate In corners
                f(c)
            Next
            SetEmpty()
            For Each c As NTS.Coordinate In corners
                ExpandToInclude(c.X, c.Y)
            Next
        End Sub

        Friend Overrides Function Coords() As IEnumerable(Of NTS.Coordinate)
            If Double.IsNaN(m_min.X) OrElse Double.IsNaN(m_min.Y) Then Return New NTS.Coordinate() {}
            Return New NTS.Coordinate() {m_min, m_max}
        End Function

        Friend Overrides Function ToNtsGeometry() As NTS.Geometry
            If IsEmpty Then Return NtsBridge.Factory.CreatePolygon()
            Return NtsBridge.Factory.ToGeometry(New NTS.Envelope(m_min.X, m_max.X, m_min.Y, m_max.Y))
        End Function

        Friend Overrides Function CopyCore() As GeometryBase
            Dim e As New Envelope
            If Not IsEmpty Then e.PutCoords(XMin, YMin, XMax, YMax)
            Return e
        End Function

        Public Overrides ReadOnly Property Dimension As esriGeometryDimension
            Get
                Return esriGeometryDimension.esriGeometry2Dimension
            End Get
        End Property

        Public Overrides ReadOnly Property GeometryType As esriGeometryType
            Get
                Return esriGeometryType.esriGeometryEnvelope
            End Get
        End Property
    End Class

    Public Class Envelope
        Inherits EnvelopeClass
    End Class

    ''' <summary>Lines and rings: parts of vertices, measured along their segments in order.</summary>
    Public MustInherit Class PolycurveBase
        Inherits GeometryBase
        Implements ICurve, IPointCollection, ISegmentCollection

        Friend ReadOnly Parts As New List(Of List(Of NTS.Coordinate))

        ''' <summary>True for rings: each part is walked back to its first vertex.</summary>
        Friend Overridable ReadOnly Property Closed As Boolean
            Get
                Return False
            End Get
        End Property

        Friend Overrides Function Coords() As IEnumerable(Of NTS.Coordinate)
            Return Parts.SelectMany(Function(p) p)
        End Function

        Friend Overrides Function CopyCore() As GeometryBase
            Dim copy As PolycurveBase = CType(Activator.CreateInstance(Me.GetType()), PolycurveBase)
            For Each p As List(Of NTS.Coordinate) In Parts
                copy.Parts.Add(p.Select(Function(c) c.Copy()).ToList())
            Next
            Return copy
        End Function

        ''' <summary>The vertices of a part as walked (a ring ends on its first vertex again).</summary>
        Private Function Walk(ByVal part As List(Of NTS.Coordinate)) As List(Of NTS.Coordinate)
            If Closed AndAlso part.Count > 1 AndAlso Not part(0).Equals2D(part(part.Count - 1)) Then
                Dim ring As New List(Of NTS.Coordinate)(part)
                ring.Add(part(0))
                Return ring
            End If
            Return part
        End Function

        Private Function NewPoint(ByVal x As Double, ByVal y As Double) As Point
            Dim p As New Point
            p.PutCoords(x, y)
            p.SpatialReference = SpatialReference
            Return p
        End Function

        Public Property FromPoint As IPoint Implements ICurve.FromPoint
            Get
                If IsEmpty Then Return New Point With {.SpatialReference = SpatialReference}
                Dim c As NTS.Coordinate = Coords().First()
                Return NewPoint(c.X, c.Y)
            End Get
            Set(ByVal value As IPoint)
                If Parts.Count = 0 Then Parts.Add(New List(Of NTS.Coordinate))
                Dim c As New NTS.Coordinate(value.X, value.Y)
                If Parts(0).Count = 0 Then Parts(0).Add(c) Else Parts(0)(0) = c
            End Set
        End Property

        Public Property ToPoint As IPoint Implements ICurve.ToPoint
            Get
                If IsEmpty Then Return New Point With {.SpatialReference = SpatialReference}
                Dim last As List(Of NTS.Coordinate) = Walk(Parts.Last(Function(p) p.Count > 0))
                Return NewPoint(last(last.Count - 1).X, last(last.Count - 1).Y)
            End Get
            Set(ByVal value As IPoint)
                If Parts.Count = 0 Then Parts.Add(New List(Of NTS.Coordinate))
                Dim part As List(Of NTS.Coordinate) = Parts(Parts.Count - 1)
                Dim c As New NTS.Coordinate(value.X, value.Y)
                If part.Count < 2 Then part.Add(c) Else part(part.Count - 1) = c
            End Set
        End Property

        Public ReadOnly Property Length As Double
            Get
                Dim total As Double = 0
                For Each part As List(Of NTS.Coordinate) In Parts
                    Dim w As List(Of NTS.Coordinate) = Walk(part)
                    For i As Integer = 1 To w.Count - 1
                        total += w(i - 1).Distance(w(i))
                    Next
                Next
                Return total
            End Get
        End Property

        ''' <summary>The vertex at distance d along the curve, kept within its two ends.</summary>
        Private Function PointAlong(ByVal d As Double) As NTS.Coordinate
            Dim walked As Double = 0
            Dim last As NTS.Coordinate = Nothing
            For Each part As List(Of NTS.Coordinate) In Parts
                Dim w As List(Of NTS.Coordinate) = Walk(part)
                For i As Integer = 1 To w.Count - 1
                    Dim segLength As Double = w(i - 1).Distance(w(i))
                    If d <= walked + segLength Then
                        Dim t As Double = If(segLength = 0, 0, Math.Max(0, d - walked) / segLength)
                        Return New NTS.Coordinate(w(i - 1).X + t * (w(i).X - w(i - 1).X), w(i - 1).Y + t * (w(i).Y - w(i - 1).Y))
                    End If
                    walked += segLength
                    last = w(i)
                Next
                If last Is Nothing AndAlso w.Count > 0 Then last = w(0)
            Next
            Return last
        End Function

        Public Sub QueryPoint(ByVal extension As esriSegmentExtension, ByVal DistanceAlongCurve As Double, ByVal asRatio As Boolean, ByVal outPoint As IPoint) Implements ICurve.QueryPoint
            If asRatio Then DistanceAlongCurve *= Length
            Dim c As NTS.Coordinate = PointAlong(DistanceAlongCurve)
            If c IsNot Nothing Then outPoint.PutCoords(c.X, c.Y)
            outPoint.SpatialReference = SpatialReference
        End Sub

        ''' <summary>Finds the nearest point of the curve to inPoint, how far along it lies, how far
        ''' away inPoint is, and whether inPoint lies right of the curve's direction.</summary>
        Public Sub QueryPointAndDistance(ByVal extension As esriSegmentExtension, ByVal inPoint As IPoint, ByVal asRatio As Boolean, ByVal outPoint As IPoint, ByRef DistanceAlongCurve As Double, ByRef distanceFromCurve As Double, ByRef bRightSide As Boolean) Implements ICurve.QueryPointAndDistance
            Dim p As New NTS.Coordinate(inPoint.X, inPoint.Y)
            Dim best As Double = Double.MaxValue, walked As Double = 0
            For Each part As List(Of NTS.Coordinate) In Parts
                Dim w As List(Of NTS.Coordinate) = Walk(part)
                For i As Integer = 1 To w.Count - 1
                    Dim seg As New NTS.LineSegment(w(i - 1), w(i))
                    Dim t As Double = Math.Max(0, Math.Min(1, seg.ProjectionFactor(p)))
                    Dim onSeg As NTS.Coordinate = seg.PointAlong(t)
                    Dim dist As Double = onSeg.Distance(p)
                    If dist < best Then
                        best = dist
                        DistanceAlongCurve = walked + t * seg.Length
                        distanceFromCurve = dist
                        bRightSide = seg.OrientationIndex(p) < 0
                        outPoint.PutCoords(onSeg.X, onSeg.Y)
                    End If
                    walked += seg.Length
                Next
            Next
            If asRatio AndAlso walked > 0 Then DistanceAlongCurve /= walked
            outPoint.SpatialReference = SpatialReference
        End Sub

        ''' <summary>The part of the curve between two distances along it, as a polyline.</summary>
        Public Sub GetSubcurve(ByVal fromDistance As Double, ByVal toDistance As Double, ByVal asRatio As Boolean, ByRef outSubcurve As ICurve) Implements ICurve.GetSubcurve
            If asRatio Then
                Dim total As Double = Length
                fromDistance *= total
                toDistance *= total
            End If
            Dim result As New Polyline With {.SpatialReference = SpatialReference}
            Dim walked As Double = 0
            For Each part As List(Of NTS.Coordinate) In Parts
                Dim w As List(Of NTS.Coordinate) = Walk(part)
                Dim piece As New List(Of NTS.Coordinate)
                For i As Integer = 1 To w.Count - 1
                    Dim seg As New NTS.LineSegment(w(i - 1), w(i))
                    Dim s0 As Double = walked, s1 As Double = walked + seg.Length
                    If s1 >= fromDistance AndAlso s0 <= toDistance AndAlso seg.Length > 0 Then
                        Dim a As NTS.Coordinate = seg.PointAlong(Math.Max(0, (fromDistance - s0) / seg.Length))
                        Dim b As NTS.Coordinate = seg.PointAlong(Math.Min(1, (toDistance - s0) / seg.Length))
                        If piece.Count = 0 OrElse Not piece(piece.Count - 1).Equals2D(a) Then piece.Add(a)
                        piece.Add(b)
                    End If
                    walked = s1
                Next
                If piece.Count > 0 Then result.Parts.Add(piece)
            Next
            outSubcurve = result
        End Sub

        Public Sub ReverseOrientation() Implements ICurve.ReverseOrientation
            Parts.Reverse()
            For Each part As List(Of NTS.Coordinate) In Parts
                part.Reverse()
            Next
        End Sub

        Public ReadOnly Property PointCount As Integer Implements IPointCollection.PointCount
            Get
                Return Parts.Sum(Function(p) p.Count)
            End Get
        End Property

        Public ReadOnly Property Point(ByVal i As Integer) As IPoint Implements IPointCollection.Point
            Get
                Dim c As NTS.Coordinate = Coords().ElementAt(i)
                Return NewPoint(c.X, c.Y)
            End Get
        End Property

        Public Sub AddPoint(ByVal inPoint As IPoint, Optional ByRef before As Object = Nothing, Optional ByRef after As Object = Nothing) Implements IPointCollection.AddPoint
            If Parts.Count = 0 Then Parts.Add(New List(Of NTS.Coordinate))
            ' The before and after arguments are ignored, and the point always goes at the end of
            ' the last part; ArcObjects inserts it before or after the given index when one of
            ' them is passed.
            Parts(Parts.Count - 1).Add(New NTS.Coordinate(inPoint.X, inPoint.Y))
        End Sub

        ''' <summary>Appends a segment's vertices to the last part; a closed segment (a circle) makes a part of its own.</summary>
        Public Sub AddSegment(ByVal inSegment As ISegment, Optional ByRef before As Object = Nothing, Optional ByRef after As Object = Nothing) Implements ISegmentCollection.AddSegment
            ' The before and after arguments are ignored here as well, unlike in ArcObjects, so a
            ' segment can only be appended at the end and never inserted.
            Dim verts As List(Of NTS.Coordinate) = CType(inSegment, PolycurveBase).Coords().Select(Function(c) c.Copy()).ToList()
            If verts.Count = 0 Then Return
            Dim isClosed As Boolean = verts.Count > 2 AndAlso verts(0).Equals2D(verts(verts.Count - 1))
            If Parts.Count = 0 OrElse Parts(Parts.Count - 1).Count = 0 OrElse isClosed Then
                If Parts.Count > 0 AndAlso Parts(Parts.Count - 1).Count = 0 Then Parts.RemoveAt(Parts.Count - 1)
                Parts.Add(verts)
            Else
                Dim part As List(Of NTS.Coordinate) = Parts(Parts.Count - 1)
                If part(part.Count - 1).Equals2D(verts(0)) Then verts.RemoveAt(0)
                part.AddRange(verts)
            End If
        End Sub

        ''' <summary>Replaces the curve by the envelope's outline: lower left, upper left, upper right, lower right, lower left.</summary>
        Public Sub SetRectangle(ByVal inEnvelope As IEnvelope) Implements ISegmentCollection.SetRectangle
            Parts.Clear()
            Parts.Add(New List(Of NTS.Coordinate) From {
                New NTS.Coordinate(inEnvelope.XMin, inEnvelope.YMin), New NTS.Coordinate(inEnvelope.XMin, inEnvelope.YMax),
                New NTS.Coordinate(inEnvelope.XMax, inEnvelope.YMax), New NTS.Coordinate(inEnvelope.XMax, inEnvelope.YMin),
                New NTS.Coordinate(inEnvelope.XMin, inEnvelope.YMin)})
        End Sub

        ''' <summary>The parts as NetTopologySuite line strings (parts of fewer than two vertices are left out).</summary>
        Friend Function NtsLines() As List(Of NTS.LineString)
            Dim lines As New List(Of NTS.LineString)
            For Each part As List(Of NTS.Coordinate) In Parts
                Dim w As List(Of NTS.Coordinate) = Walk(part)
                If w.Count >= 2 Then lines.Add(NtsBridge.Factory.CreateLineString(w.Select(Function(c) c.Copy()).ToArray()))
            Next
            Return lines
        End Function
    End Class

    Public Class Polyline
        Inherits PolycurveBase
        Implements IPolyline

        Friend Overrides Function ToNtsGeometry() As NTS.Geometry
            Dim lines As List(Of NTS.LineString) = NtsLines()
            If lines.Count = 1 Then Return lines(0)
            Return NtsBridge.Factory.CreateMultiLineString(lines.ToArray())
        End Function

        Public Overrides ReadOnly Property Dimension As esriGeometryDimension
            Get
                Return esriGeometryDimension.esriGeometry1Dimension
            End Get
        End Property

        Public Overrides ReadOnly Property GeometryType As esriGeometryType
            Get
                Return esriGeometryType.esriGeometryPolyline
            End Get
        End Property
    End Class

    Public Class Polygon
        Inherits PolycurveBase
        Implements IPolygon, IArea

        Friend Overrides ReadOnly Property Closed As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>Rings are combined even-odd: a ring inside another is a hole, one inside a hole an island.</summary>
        Friend Overrides Function ToNtsGeometry() As NTS.Geometry
            ' Ring orientation plays no part here, only how the rings nest; ArcObjects uses
            ' orientation to tell rings apart, with outer rings clockwise and holes
            ' counter-clockwise.
            Dim result As NTS.Geometry = NtsBridge.Factory.CreatePolygon()
            For Each line As NTS.LineString In NtsLines()
                If line.NumPoints < 4 Then Continue For
                Dim ring As NTS.Polygon = NtsBridge.Factory.CreatePolygon(line.Coordinates)
                result = If(result.IsEmpty, ring, result.SymmetricDifference(ring))
            Next
            Return result
        End Function

        Public ReadOnly Property Centroid As IPoint Implements IArea.Centroid
            Get
                Dim p As IPoint = New Point
                Dim c As NTS.Point = ToNtsGeometry().Centroid
                If Not c.IsEmpty Then p.PutCoords(c.X, c.Y)
                p.SpatialReference = SpatialReference
                Return p
            End Get
        End Property

        Public Overrides ReadOnly Property Dimension As esriGeometryDimension
            Get
                Return esriGeometryDimension.esriGeometry2Dimension
            End Get
        End Property

        Public Overrides ReadOnly Property GeometryType As esriGeometryType
            Get
                Return esriGeometryType.esriGeometryPolygon
            End Get
        End Property
    End Class

    ''' <summary>A circular arc, kept as its densified outline (closed when it is a whole circle).</summary>
    Public Class CircularArc
        Inherits PolycurveBase
        Implements ISegment, IConstructCircularArc

        ''' <summary>Chords per whole circle: within 3e-7 of the radius of the true arc (a multiple
        ''' of 4, so the outline reaches the circle's envelope exactly).</summary>
        Private Const Chords As Integer = 4096

        ''' <summary>A whole circle starting east of the centre, clockwise unless isCCW.</summary>
        Public Sub ConstructCircle(ByVal CenterPoint As IPoint, ByVal radius As Double, ByVal isCCW As Boolean) Implements IConstructCircularArc.ConstructCircle
            ' ArcObjects keeps a circular arc as a true curve, but this stub stores 4096 chords.
            ' Length, QueryPoint and the relational tests therefore work on the inscribed polygon.
            ' For example, at radius 1000 the length comes out about 0.0006 short of 2π·1000 ≈
            ' 6283.1853.
            Parts.Clear()
            Dim ring As New List(Of NTS.Coordinate)
            Dim direction As Double = If(isCCW, 1, -1)
            For i As Integer = 0 To Chords - 1
                Dim a As Double = direction * 2 * Math.PI * i / Chords
                ring.Add(New NTS.Coordinate(CenterPoint.X + radius * Math.Cos(a), CenterPoint.Y + radius * Math.Sin(a)))
            Next
            ring.Add(ring(0).Copy())
            Parts.Add(ring)
            SpatialReference = CenterPoint.SpatialReference
        End Sub

        Friend Overrides Function ToNtsGeometry() As NTS.Geometry
            Dim lines As List(Of NTS.LineString) = NtsLines()
            If lines.Count = 0 Then Return NtsBridge.Factory.CreateLineString()
            Return lines(0)
        End Function

        Public Overrides ReadOnly Property Dimension As esriGeometryDimension
            Get
                Return esriGeometryDimension.esriGeometry1Dimension
            End Get
        End Property

        Public Overrides ReadOnly Property GeometryType As esriGeometryType
            Get
                Return esriGeometryType.esriGeometryCircularArc
            End Get
        End Property
    End Class

    Public Class Multipoint
        Inherits GeometryBase
        Implements IPointCollection, IGeometryCollection

        Private ReadOnly m_coords As New List(Of NTS.Coordinate)

        ''' <summary>Adds a vertex unless the same one is already there.</summary>
        Friend Sub AddCoord(ByVal c As NTS.Coordinate)
            If c Is Nothing OrElse m_coords.Any(Function(k) k.Equals2D(c)) Then Return
            m_coords.Add(New NTS.Coordinate(c.X, c.Y))
        End Sub

        Public ReadOnly Property PointCount As Integer Implements IPointCollection.PointCount, IGeometryCollection.GeometryCount
            Get
                Return m_coords.Count
            End Get
        End Property

        Public ReadOnly Property Point(ByVal i As Integer) As IPoint Implements IPointCollection.Point
            Get
                Dim p As New Point With {.SpatialReference = SpatialReference}
                p.PutCoords(m_coords(i).X, m_coords(i).Y)
                Return p
            End Get
        End Property

        Public ReadOnly Property Geometry(ByVal Index As Integer) As IGeometry Implements IGeometryCollection.Geometry
            Get
                Return Point(Index)
            End Get
        End Property

        Public Sub AddPoint(ByVal inPoint As IPoint, Optional ByRef before As Object = Nothing, Optional ByRef after As Object = Nothing) Implements IPointCollection.AddPoint
            ' The before and after arguments are ignored, unlike in ArcObjects, and unlike
            ' AddCoord this method also keeps duplicate vertices.
            m_coords.Add(New NTS.Coordinate(inPoint.X, inPoint.Y))
        End Sub

        Friend Overrides Function Coords() As IEnumerable(Of NTS.Coordinate)
            Return m_coords
        End Function

        Friend Overrides Function ToNtsGeometry() As NTS.Geometry
            Return NtsBridge.Factory.CreateMultiPointFromCoords(m_coords.Select(Function(c) c.Copy()).ToArray())
        End Function

        Friend Overrides Function CopyCore() As GeometryBase
            Dim copy As New Multipoint
            copy.m_coords.AddRange(m_coords.Select(Function(c) c.Copy()))
            Return copy
        End Function

        Public Overrides ReadOnly Property Dimension As esriGeometryDimension
            Get
                Return esriGeometryDimension.esriGeometry0Dimension
            End Get
        End Property

        Public Overrides ReadOnly Property GeometryType As esriGeometryType
            Get
                Return esriGeometryType.esriGeometryMultipoint
            End Get
        End Property
    End Class

    Public Class GeometryBag
        Inherits GeometryBase
        Implements IGeometryCollection

        Private ReadOnly m_items As New List(Of IGeometry)

        Public ReadOnly Property GeometryCount As Integer Implements IGeometryCollection.GeometryCount
            Get
                Return m_items.Count
            End Get
        End Property

        Public ReadOnly Property Geometry(ByVal Index As Integer) As IGeometry Implements IGeometryCollection.Geometry
            Get
                Return m_items(Index)
            End Get
        End Property

        Public Sub AddGeometry(ByVal inGeometry As IGeometry, Optional ByRef before As Object = Nothing, Optional ByRef after As Object = Nothing)
            ' The before and after arguments are ignored, unlike in ArcObjects, so every geometry
            ' is appended at the end of the bag.
            m_items.Add(inGeometry)
        End Sub

        Friend Overrides Function Coords() As IEnumerable(Of NTS.Coordinate)
            Return m_items.SelectMany(Function(g) CType(g, GeometryBase).Coords())
        End Function

        Friend Overrides Function ToNtsGeometry() As NTS.Geometry
            Return NtsBridge.Factory.CreateGeometryCollection(m_items.Select(Function(g) NtsBridge.ToNts(g)).ToArray())
        End Function

        Friend Overrides Function CopyCore() As GeometryBase
            Dim copy As New GeometryBag
            copy.m_items.AddRange(m_items.Select(Function(g) CType(CType(g, ESRI.ArcGIS.esriSystem.IClone).Clone(), IGeometry)))
            Return copy
        End Function

        Public Overrides ReadOnly Property Dimension As esriGeometryDimension
            Get
                If m_items.Count = 0 Then Return esriGeometryDimension.esriGeometry0Dimension
                Return m_items.Max(Function(g) g.Dimension)
            End Get
        End Property

        Public Overrides ReadOnly Property GeometryType As esriGeometryType
            Get
                Return esriGeometryType.esriGeometryBag
            End Get
        End Property
    End Class

    Public Class LinearUnit
        Implements ILinearUnit

        Private ReadOnly m_metersPerUnit As Double

        Public Sub New(ByVal metersPerUnit As Double)
            m_metersPerUnit = metersPerUnit
        End Sub

        Public ReadOnly Property MetersPerUnit As Double Implements ILinearUnit.MetersPerUnit
            Get
                Return m_metersPerUnit
            End Get
        End Property
    End Class

    ''' <summary>A coordinate system read from its well-known text (as in a .prj file), through ProjNET.</summary>
    Public MustInherit Class CoordinateSystemBase
        Implements ISpatialReference, ESRI.ArcGIS.esriSystem.IClone

        Friend ReadOnly System As PN.CoordinateSystem
        Friend Wkt As String

        Friend Sub New(ByVal cs As PN.CoordinateSystem)
            System = cs
        End Sub

        Public Function Clone() As ESRI.ArcGIS.esriSystem.IClone Implements ESRI.ArcGIS.esriSystem.IClone.Clone
            Return SpatialReferences.FromWkt(Wkt)
        End Function

        Public Function IsEqual(ByVal other As ESRI.ArcGIS.esriSystem.IClone) As Boolean Implements ESRI.ArcGIS.esriSystem.IClone.IsEqual
            Return SpatialReferences.AreEqual(Me, TryCast(other, ISpatialReference))
        End Function
    End Class

    Public Class ProjectedCoordinateSystem
        Inherits CoordinateSystemBase
        Implements IProjectedCoordinateSystem

        Friend Sub New(ByVal cs As PN.ProjectedCoordinateSystem)
            MyBase.New(cs)
        End Sub

        Public ReadOnly Property CoordinateUnit As ILinearUnit Implements IProjectedCoordinateSystem.CoordinateUnit
            Get
                Return New LinearUnit(CType(System, PN.ProjectedCoordinateSystem).LinearUnit.MetersPerUnit)
            End Get
        End Property
    End Class

    Public Class GeographicCoordinateSystem
        Inherits CoordinateSystemBase
        Implements IGeographicCoordinateSystem

        Friend Sub New(ByVal cs As PN.GeographicCoordinateSystem)
            MyBase.New(cs)
        End Sub
    End Class

    ''' <summary>Making, comparing and transforming spatial references (for the other stand-ins: .prj files, the sample map).</summary>
    Friend Module SpatialReferences
        ''' <summary>The spatial reference that a .prj file's text describes.</summary>
        Function FromWkt(ByVal wkt As String) As ISpatialReference
            Dim cs As PN.CoordinateSystem = New PN.CoordinateSystemFactory().CreateFromWkt(wkt)
            Dim sr As CoordinateSystemBase
            If TypeOf cs Is PN.ProjectedCoordinateSystem Then
                sr = New ProjectedCoordinateSystem(CType(cs, PN.ProjectedCoordinateSystem))
            ElseIf TypeOf cs Is PN.GeographicCoordinateSystem Then
                sr = New GeographicCoordinateSystem(CType(cs, PN.GeographicCoordinateSystem))
            Else
                Throw New ArgumentException("Not a projected or geographic coordinate system: " & wkt)
            End If
            sr.Wkt = wkt
            Return sr
        End Function

        ''' <summary>The text the spatial reference was read from (for a .prj file).</summary>
        Function ToWkt(ByVal sr As ISpatialReference) As String
            Return CType(sr, CoordinateSystemBase).Wkt
        End Function

        Function AreEqual(ByVal a As ISpatialReference, ByVal b As ISpatialReference) As Boolean
            If a Is b Then Return True
            If a Is Nothing OrElse b Is Nothing Then Return False
            Return CType(a, CoordinateSystemBase).System.EqualParams(CType(b, CoordinateSystemBase).System)
        End Function

        ''' <summary>Moves a coordinate from one system into another.</summary>
        Function Transformation(ByVal fromSr As ISpatialReference, ByVal toSr As ISpatialReference) As Action(Of NTS.Coordinate)
            Dim t As PN.Transformations.MathTransform = New PN.Transformations.CoordinateTransformationFactory().CreateFromCoordinateSystems(
                CType(fromSr, CoordinateSystemBase).System, CType(toSr, CoordinateSystemBase).System).MathTransform
            Return Sub(c)
                       Dim xy As Double() = t.Transform(New Double() {c.X, c.Y})
                       c.X = xy(0)
                       c.Y = xy(1)
                   End Sub
        End Function
    End Module

    ''' <summary>Conversion between the stand-in geometries and NetTopologySuite, for the other stand-ins
    ''' (spatial filters, shapefiles, drawing).</summary>
    Friend Module NtsBridge
        Friend ReadOnly Factory As New NTS.GeometryFactory()

        Function ToNts(ByVal g As IGeometry) As NTS.Geometry
            If g Is Nothing Then Return Nothing
            Return CType(g, GeometryBase).ToNtsGeometry()
        End Function

        ''' <summary>A stand-in geometry for g: Point, Multipoint, Polyline, Polygon or (mixed) GeometryBag.</summary>
        Function FromNts(ByVal g As NTS.Geometry, Optional ByVal sr As ISpatialReference = Nothing) As IGeometry
            If g Is Nothing Then Return Nothing
            Dim result As GeometryBase
            If TypeOf g Is NTS.Point Then
                Dim p As New Point
                If Not g.IsEmpty Then p.PutCoords(g.Coordinate.X, g.Coordinate.Y)
                result = p
            ElseIf TypeOf g Is NTS.MultiPoint Then
                Dim mp As New Multipoint
                For Each c As NTS.Coordinate In g.Coordinates
                    mp.AddCoord(c)
                Next
                result = mp
            ElseIf TypeOf g Is NTS.LineString OrElse TypeOf g Is NTS.MultiLineString Then
                Dim pl As New Polyline
                For i As Integer = 0 To g.NumGeometries - 1
                    If Not g.GetGeometryN(i).IsEmpty Then pl.Parts.Add(g.GetGeometryN(i).Coordinates.Select(Function(c) New NTS.Coordinate(c.X, c.Y)).ToList())
                Next
                result = pl
            ElseIf TypeOf g Is NTS.Polygon OrElse TypeOf g Is NTS.MultiPolygon Then
                Dim pg As New Polygon
                For i As Integer = 0 To g.NumGeometries - 1
                    Dim poly As NTS.Polygon = CType(g.GetGeometryN(i), NTS.Polygon)
                    If poly.IsEmpty Then Continue For
                    For Each ring As NTS.LineString In {poly.ExteriorRing}.Concat(poly.InteriorRings)
                        pg.Parts.Add(ring.Coordinates.Select(Function(c) New NTS.Coordinate(c.X, c.Y)).ToList())
                    Next
                Next
                result = pg
            Else
                Dim bag As New GeometryBag
                For i As Integer = 0 To g.NumGeometries - 1
                    bag.AddGeometry(FromNts(g.GetGeometryN(i), sr))
                Next
                result = bag
            End If
            result.SpatialReference = sr
            Return result
        End Function
    End Module
End Namespace

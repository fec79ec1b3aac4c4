Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.ArcMapUI


Partial Public Class GridWizardWindow
    Inherits System.Windows.Forms.Form

#Region "------------- LinearGrid -------------"
    ''' <summary>
    ''' This places rotated cells end to end along the line. Each cell's long edge runs from its
    ''' start to where a circle around that start crosses the line. The loop stops once the end
    ''' reaches 100 or more along the line.
    ''' </summary>
    Private Sub LGCreatRotatedGridsForPolyline(ByVal PolyLine As IPolyline, ByVal CellWidth As Double, ByVal CellHeight As Double, ByVal CellScale As Double, ByVal PathNumber As Integer, Optional ByVal CellName As String = "")
        Dim MXdoc As IMxDocument = m_application.Document
        Dim GridPolygon As IPolygon

        Dim Buffer2 As IPolygon
        Dim buffer3 As IPolygon

        Dim Polyline2 As IPolyline

        Dim curve As ICurve

        Dim NewFromPoint As IPoint
        Dim NewToPointCirc As IPoint
        Dim IntersectPoint As IPoint

        Dim CircularArc As IConstructCircularArc
        Dim PointColl As IPointCollection
        Dim SegColl As ISegmentCollection

        Dim Intersect As IGeometryCollection

        Dim CellNumber As Integer
        Dim GridCount As Long
        Dim PreviousEnd As Double
        Dim EndPercentageAlong As Double
        Dim Buffer2NeedsReducing As Boolean
        Dim FirstGrid As Boolean
        Dim PercentageAlong As Double
        Dim NewBuffer2Needed As Boolean
        Dim CellWidthNew As Double
        Dim CellNameString As String
        Dim lngNewIndex As Long
        Dim TempDouble As Double
        Dim TempAngle As Double
        Dim TempX As Double
        Dim TempY As Double
        Dim FurthestPercentageAlong As Double

        Dim pTempPoint As IPoint

        curve = PolyLine
        NewFromPoint = curve.FromPoint
        ' With -1, the threshold is -1.001, so every crossing qualifies for the first cell. Once
        ' PreviousEnd is 0, the product is 0 and any positive value qualifies.
        PreviousEnd = -1
        FirstGrid = True

        CellNumber = 1

        Do
            ' CellWidthNew is the circle radius. For example, a width of 1000 gives 500 when
            ' centring, or 900 with an offset of 100. CDbl throws if the offset text is not
            ' numeric.
            If FirstGrid Then
                'First Grid in the sequence
                If OptLGCenterStart.Checked Then
                    'Start Circle at middle of first cell
                    CellWidthNew = CellWidth / 2
                Else
                    'Start Circle at defined offset from end of first cell
                    CellWidthNew = CellWidth - CDbl(txtLGStartOffest.Text)
                End If
            Else
                CellWidthNew = CellWidth
            End If

            NewBuffer2Needed = False
            Do
                'Loop until we dont have to reduce the length of the buffer 2 distance as it intersects the line too early
                CircularArc = New ESRI.ArcGIS.Geometry.CircularArc
                CircularArc.ConstructCircle(NewFromPoint, CellWidthNew, False)
                'Circle Arc starting at FromPoint with set width

                Buffer2 = New ESRI.ArcGIS.Geometry.Polygon
                SegColl = Buffer2
                SegColl.AddSegment(CircularArc)
                'Buffer 2 code converting Circular Arc to  polygon

                Dim topoOp As ITopologicalOperator
                topoOp = curve
                Intersect = New GeometryBag
                Intersect = topoOp.Intersect(Buffer2, esriGeometryDimension.esriGeometry0Dimension)
                'Intersect code

                'pick the nearest intersect point beyond the end of the last grid -
                'this avoids problems of close fold in the drawn line etc.
                curve = PolyLine
                ' 102 is above the 100 that ends the outer loop, so the first candidate always
                ' replaces it. The nearest crossing past PreviousEnd wins. The 1.001 factor
                ' requires a small margin: a previous end of 40 needs more than 40.04.
                PercentageAlong = 102
                Dim IntersectPointIndex As Long
                IntersectPointIndex = -1
                For lngNewIndex = 0 To Intersect.GeometryCount - 1
                    pTempPoint = Intersect.Geometry(lngNewIndex)
                    TempDouble = General_Functions.ReturnPercentageAlong(curve, pTempPoint)
                    If TempDouble > (PreviousEnd * (1.001)) And TempDouble < PercentageAlong Then
                        EndPercentageAlong = TempDouble
                        PercentageAlong = TempDouble
                        IntersectPointIndex = lngNewIndex
                    End If
                Next lngNewIndex

                ' No crossing lies past the previous end, so this is the last cell. Setting 101
                ' stops the outer loop after this row is added. The extension uses the full
                ' CellWidth, not the reduced radius.
                If IntersectPointIndex < 0 Then
                    'Must be at end
                    EndPercentageAlong = 101
                    pTempPoint = General_Functions.IntersectPointExtendedTo(PolyLine, Buffer2, CellWidth)
                    NewToPointCirc = NewFromPoint
                Else
                    pTempPoint = Intersect.Geometry(IntersectPointIndex)
                    If FirstGrid Then
                        NewToPointCirc = New ESRI.ArcGIS.Geometry.Point
                        If OptLGCenterStart.Checked Then
                            ' The start point is mirrored through NewFromPoint so the first cell
                            ' is centred on the line's start. For example, a start of (0,0) and a
                            ' crossing at (500,0) give (-500,0).
                            NewToPointCirc.PutCoords(NewFromPoint.X - (pTempPoint.X - NewFromPoint.X), NewFromPoint.Y - (pTempPoint.Y - NewFromPoint.Y))
                        Else
                            Dim pTempPoint2 As IPoint
                            pTempPoint2 = New ESRI.ArcGIS.Geometry.Point
                            PolyLine.QueryPoint(ESRI.ArcGIS.Geometry.esriSegmentExtension.esriNoExtension, CellWidth - (2 * CDbl(txtLGStartOffest.Text)), False, pTempPoint2)

                            ' This shifts the start back by the vector from the point at distance
                            ' CellWidth - 2 × offset along the line to the crossing. For example,
                            ' a width of 1000 and an offset of 100 query the point at 800. Because
                            ' asRatio is False, the value is a distance, not a ratio.
                            NewToPointCirc.PutCoords(NewFromPoint.X - (pTempPoint.X - pTempPoint2.X), NewFromPoint.Y - (pTempPoint.Y - pTempPoint2.Y))
                        End If

                    Else
                        NewToPointCirc = NewFromPoint
                    End If
                End If

                ' After a reduction the circle is rebuilt at the full radius. The segment from the
                ' cell start to the crossing found with the reduced radius is passed with it to
                ' IntersectPointExtendedTo, so the cell keeps the direction of the shorter chord.
                If NewBuffer2Needed = True Then
                    'Need to reduce Buffer2 Length as it doenst intersect early enough
                    CircularArc = New ESRI.ArcGIS.Geometry.CircularArc
                    If FirstGrid Then
                        If OptLGCenterStart.Checked Then
                            'Start Circle at middle of first cell
                            CircularArc.ConstructCircle(NewFromPoint, CellWidth / 2, False)
                        Else
                            'Start Circle at defined offset from end of first cell
                            CircularArc.ConstructCircle(NewFromPoint, CellWidth - CDbl(txtLGStartOffest.Text), False)
                        End If
                    Else
                        CircularArc.ConstructCircle(NewFromPoint, CellWidth, False)
                    End If

                    'Circle Arc starting at FromPoint with set width

                    buffer3 = New ESRI.ArcGIS.Geometry.Polygon
                    SegColl = buffer3
                    SegColl.AddSegment(CircularArc)
                    'Buffer 2 code converting Circular Arc to  polygon

                    Polyline2 = New ESRI.ArcGIS.Geometry.Polyline
                    Polyline2.FromPoint = NewToPointCirc
                    Polyline2.ToPoint = pTempPoint
                    IntersectPoint = General_Functions.IntersectPointExtendedTo(Polyline2, buffer3, CellWidth)

                    GridPolygon = General_Functions.CreateAngledGridPolygonFromPoints(NewToPointCirc, IntersectPoint, CellHeight)

                Else
                    'Buffer 2 length is OK
                    GridPolygon = General_Functions.CreateAngledGridPolygonFromPoints(NewToPointCirc, pTempPoint, CellHeight)

                End If

                'Get the grid polygon to find end percentage along the polylines length.  NB: dont get point at percentage along as this
                'gives distorted value if line curves around.
                topoOp = GridPolygon
                Intersect = New GeometryBag
                Intersect = topoOp.Intersect(PolyLine, esriGeometryDimension.esriGeometry0Dimension)

                'Intersect code
                Buffer2NeedsReducing = True

                ' More than two crossings means the line leaves and re-enters this cell. A
                ' crossing strictly inside the cell's span (0.1% past PreviousEnd and 0.1% before
                ' this cell's end) is a fold, so the radius shrinks by 10% of CellWidth and the
                ' inner loop repeats. For example, with a width of 1000 the radius goes 1000, 900,
                ' 800 and so on, until no fold remains or it reaches zero.
                If Intersect.GeometryCount > 2 Then
                    Dim colPercentages As New Collection

                    For lngNewIndex = 0 To Intersect.GeometryCount - 1
                        colPercentages.Add(General_Functions.ReturnPercentageAlong(curve, Intersect.Geometry(lngNewIndex)))
                    Next lngNewIndex

                    For lngNewIndex = 1 To colPercentages.Count
                        If (colPercentages(lngNewIndex) > (PreviousEnd * (1.001))) And (colPercentages(lngNewIndex) < (EndPercentageAlong * (0.999))) Then
                            Buffer2NeedsReducing = False

                            ' This is reset so a following pass recomputes the end from scratch.
                            EndPercentageAlong = PreviousEnd

                            CellWidthNew = CellWidthNew - (0.1 * CellWidth)

                            NewBuffer2Needed = True
                            If CellWidthNew <= 0 Then
                                Buffer2NeedsReducing = True
                            End If
                            Exit For
                        End If
                    Next lngNewIndex
                End If

                ' This runs on any pass after at least one reduction that ends the inner loop:
                ' either the fold has cleared, or the radius has reached zero. In both cases the
                ' cell's end becomes the crossing furthest along the line.
                If Buffer2NeedsReducing = True And NewBuffer2Needed = True Then
                    'Cannot reduce any further so take the furthest intersect point
                    curve = PolyLine
                    IntersectPointIndex = -1
                    FurthestPercentageAlong = -1
                    For lngNewIndex = 0 To Intersect.GeometryCount - 1
                        pTempPoint = Intersect.Geometry(lngNewIndex)
                        TempDouble = General_Functions.ReturnPercentageAlong(curve, pTempPoint)
                        If TempDouble > FurthestPercentageAlong Then
                            FurthestPercentageAlong = TempDouble
                            IntersectPointIndex = lngNewIndex
                        End If
                    Next lngNewIndex
                    If IntersectPointIndex >= 0 Then
                        pTempPoint = Intersect.Geometry(IntersectPointIndex)
                    End If
                    EndPercentageAlong = FurthestPercentageAlong
                End If

            Loop Until Buffer2NeedsReducing = True

            FirstGrid = False
            PreviousEnd = EndPercentageAlong

            GridCount = GridCount + 1

            PointColl = GridPolygon
            ' CellWidth is ByVal, so overwriting it affects only this call. From here on it holds
            ' the measured, rounded length of edge 0–3, and the next cell's radius and the 10%
            ' reduction step both use it.
            CellWidth = General_Functions.ReturnDistanceBetweenPoints(PointColl.Point(0), PointColl.Point(3))
            ' The angle of the same edge is used. 360 is mapped to 0 so the column shows the range
            ' 0 to under 360.
            TempAngle = General_Functions.ReturnAngleBetweenPoints(PointColl.Point(0), PointColl.Point(3))
            If TempAngle = 360 Then TempAngle = 0
            TempX = GridPolygon.FromPoint.X
            TempY = GridPolygon.FromPoint.Y


            ' If either coordinate is 360 or less, both are treated as degrees. Format returns a
            ' string that is converted back to Double on assignment, so the stored value is
            ' rounded: 12.345678 becomes 12.3457, while 512345.678 becomes 512345.68.
            If TempX <= 360 Or TempY <= 360 Then
                'Defined coordinates are using angular degrees and just need 4 dec places
                TempX = Format(TempX, "#,###,##0.0000")
                TempY = Format(TempY, "#,###,##0.0000")

                'Also reduce width to this number of decimal places
                CellWidth = Format(CellWidth, "#,###,##0.0000")
            Else
                'Otherwise defined coordinates are using linear measures and just need 2 dec places
                TempX = Format(TempX, "#,###,##0.00")
                TempY = Format(TempY, "#,###,##0.00")

                'Also reduce width to this number of decimal places
                CellWidth = Format(CellWidth, "#,###,##0.00")
            End If
            TempAngle = Format(TempAngle, "#,###,##0.00")
            'Add info to data grid
            If chkLGAddNames.Checked Then
                'Calculate name for cell
                If optLGPathIDTypeAutomatic.Checked Then
                    'The name is a serial number
                    CellNameString = General_Functions.CalculateLinearGridCellName(PathNumber, CellNumber, CInt(txtLGStartingPathNumber.Text), CInt(txtLGStartingPageNumber.Text), optLGPathIDTypeAlpha.Checked, optLGPageIDTypeAlpha.Checked, txtLGPathPageSeparator.Text, CellName)
                Else
                    'The name is based on the DisplayField field value
                    CellNameString = General_Functions.CalculateLinearGridCellName(PathNumber, CellNumber, CInt(txtLGStartingPathNumber.Text), CInt(txtLGStartingPageNumber.Text), optLGPathIDTypeAlpha.Checked, optLGPageIDTypeAlpha.Checked, txtLGPathPageSeparator.Text, "")
                End If
            Else
                CellNameString = ""
            End If
            ' Column order is name, X, Y, width, height, scale, angle. Each pass of the outer loop
            ' adds exactly one row.
            DataGridViewGridList.Rows.Add(CellNameString, TempX, TempY, CellWidth, CellHeight, CellScale, TempAngle)

            ' The next cell's circle is centred on this cell's end crossing, so cells follow on
            ' end to end.
            NewFromPoint = pTempPoint
            CellNumber = CellNumber + 1

        Loop While EndPercentageAlong < 100

    End Sub

    ''' <summary>
    ''' This places axis-aligned cells, passing angle 0. Each next cell is anchored where the line
    ''' exits the current cell's boundary. The angle column receives dAngle, which is
    ''' always 0 here.
    ''' </summary>
    Private Sub LGCreatStraightGridsForPolyline(ByVal PolyLine As IPolyline, ByVal CellWidth As Double, ByVal CellHeight As Double, ByVal CellScale As Double, ByVal PathNumber As Integer, Optional ByVal CellName As String = "")
        Dim MXdoc As IMxDocument
        Dim GridPolygon As IPolygon

        Dim Polyline2 As IPolyline
        Dim Transform2d As ITransform2D

        Dim subPLine As IPolyline

        Dim NewFromPoint As IPoint
        Dim NewToPoint As IPoint
        Dim CenterPoint As IPoint

        Dim Intersect As IGeometryCollection

        Dim FirstGrid As Boolean

        Dim LastPercentageAlong As Double
        Dim CellNumbers As Object
        Dim CellNameString As String

        Dim TempX As Double
        Dim TempY As Double

        Dim TempAngle As Double

        Dim dAngle As Double

        Dim bInc As Boolean
        Dim bDec As Boolean
        Dim bLeft As Boolean
        Dim bRight As Boolean

        ' This stays 0 and is written to the angle column of every straight cell.
        dAngle = 0
        dAngle = Format(dAngle, "#,###,##0.00")

        MXdoc = m_application.Document

        NewFromPoint = PolyLine.FromPoint

        Dim CentralPoint As IPoint
        CentralPoint = PolyLine.FromPoint
        NewToPoint = PolyLine.ToPoint

        CenterPoint = CentralPoint

        LastPercentageAlong = General_Functions.DistanceAlongPolyline(CenterPoint, PolyLine)

        FirstGrid = True

        ' This is incremented here and again before each exit-based cell, so the first cell is
        ' numbered 1 and the next 2.
        CellNumbers = 0

        Do
            If FirstGrid = True Then
                CellNumbers = CellNumbers + 1
                GridPolygon = General_Functions.CreateRectFromOriginAndSize(CenterPoint.X, CenterPoint.Y, CellWidth, CellHeight, 0)
                Transform2d = GridPolygon

                If OptLGCenterStart.Checked Then
                    'Start Circle at middle of first cell
                    Transform2d.Move(-CellWidth / 2, -CellHeight / 2)

                Else
                    'Start Circle at defined offset from end of first cell
                    PolyLine.GetSubcurve(0, CellWidth / 2, False, subPLine)

                    ' An empty subcurve falls back to angle 0, which takes the first band.
                    If subPLine.IsEmpty = True Then
                        TempAngle = 0
                    Else
                        TempAngle = General_Functions.ReturnAngleBetweenPoints(CentralPoint, subPLine.ToPoint)
                    End If
                    If TempAngle = 360 Then TempAngle = 0
                    ' The start's offset edge follows the direction over the first half cell. For
                    ' example, with a width of 1000, a height of 800, an offset of 100 and an
                    ' angle of 5, the move is (-100, -400). The start then sits 100 in from the
                    ' left edge and is centred vertically.
                    If (TempAngle >= 0 And TempAngle <= 10) Or (TempAngle > 350 And TempAngle <= 360) Then
                        'North
                        Transform2d.Move(-CDbl(txtLGStartOffest.Text), -(CellHeight * 0.5))
                    ElseIf TempAngle > 10 And TempAngle <= 45 Then
                        'North West - North
                        Transform2d.Move(-CDbl(txtLGStartOffest.Text), -(CellHeight * 0.25))
                    ElseIf TempAngle > 315 And TempAngle <= 350 Then
                        'North West
                        Transform2d.Move(-CDbl(txtLGStartOffest.Text), -(CellHeight * 0.75))
                    ElseIf TempAngle > 80 And TempAngle <= 100 Then
                        'East
                        Transform2d.Move(-(CellWidth * 0.5), -CDbl(txtLGStartOffest.Text))
                    ElseIf TempAngle > 45 And TempAngle <= 80 Then
                        'North East - West
                        Transform2d.Move(-(CellWidth * 0.25), -CDbl(txtLGStartOffest.Text))
                    ElseIf TempAngle > 100 And TempAngle <= 135 Then
                        'North East
                        Transform2d.Move(-(CellWidth * 0.75), -CDbl(txtLGStartOffest.Text))
                    ElseIf TempAngle > 170 And TempAngle <= 190 Then
                        'South
                        Transform2d.Move(-CellWidth + CDbl(txtLGStartOffest.Text), -(CellHeight * 0.5))
                    ElseIf TempAngle > 135 And TempAngle <= 170 Then
                        'South East - South
                        Transform2d.Move(-CellWidth + CDbl(txtLGStartOffest.Text), -(CellHeight * 0.25))
                    ElseIf TempAngle > 170 And TempAngle <= 225 Then
                        'South East
                        Transform2d.Move(-CellWidth + CDbl(txtLGStartOffest.Text), -(CellHeight * 0.75))
                    ElseIf TempAngle > 260 And TempAngle <= 280 Then
                        'West
                        Transform2d.Move(-(CellWidth * 0.5), -CellHeight + CDbl(txtLGStartOffest.Text))
                    ElseIf TempAngle > 225 And TempAngle <= 260 Then
                        'South West - West
                        Transform2d.Move(-(CellWidth * 0.75), -CellHeight + CDbl(txtLGStartOffest.Text))
                    ElseIf TempAngle > 280 And TempAngle <= 315 Then
                        'South West
                        Transform2d.Move(-(CellWidth * 0.25), -CellHeight + CDbl(txtLGStartOffest.Text))
                    Else
                        'No Idea try and centre
                        Transform2d.Move(-(CellWidth / 2), -(CellHeight / 2))
                    End If

                End If


                ' The first iteration adds two rows: this first cell, and the cell placed at its
                ' exit further down. Later iterations add one row each.
                If chkLGAddNames.Checked Then
                    'Calculate name for cell
                    If optLGPathIDTypeAutomatic.Checked Then
                        'The name is a serial number
                        CellNameString = General_Functions.CalculateLinearGridCellName(PathNumber, CellNumbers, CInt(txtLGStartingPathNumber.Text), CInt(txtLGStartingPageNumber.Text), optLGPathIDTypeAlpha.Checked, optLGPageIDTypeAlpha.Checked, txtLGPathPageSeparator.Text, CellName)
                    Else
                        'The name is based on the DisplayField field value
                        CellNameString = General_Functions.CalculateLinearGridCellName(PathNumber, CellNumbers, CInt(txtLGStartingPathNumber.Text), CInt(txtLGStartingPageNumber.Text), optLGPathIDTypeAlpha.Checked, optLGPageIDTypeAlpha.Checked, txtLGPathPageSeparator.Text, "")
                    End If
                Else
                    CellNameString = ""
                End If
                TempX = GridPolygon.Envelope.Envelope.XMin
                TempY = GridPolygon.Envelope.Envelope.YMin

                'Add info to data grid
                If TempX <= 360 Or TempY <= 360 Then
                    'Defined coordinates are using angular degrees and just need 4 dec places
                    TempX = Format(TempX, "#,###,##0.0000")
                    TempY = Format(TempY, "#,###,##0.0000")
                Else
                    'Otherwise defined coordinates are using linear measures and just need 2 dec places
                    TempX = Format(TempX, "#,###,##0.00")
                    TempY = Format(TempY, "#,###,##0.00")
                End If
                DataGridViewGridList.Rows.Add(CellNameString, TempX, TempY, CellWidth, CellHeight, CellScale, dAngle)

            End If

            CellNumbers = CellNumbers + 1

            'Make the Grid a Polyline then Intersect with Linework to give start and end points.
            Dim topoOp As ITopologicalOperator

            topoOp = GridPolygon
            ' The boundary is used instead of the polygon so the intersection returns crossings on
            ' the edges only.
            Polyline2 = topoOp.Boundary
            topoOp = Polyline2
            Intersect = New GeometryBag

            Intersect = topoOp.Intersect(PolyLine, esriGeometryDimension.esriGeometry0Dimension)

            'In some circumstances the Gridline doesnt intersect the drawnline - 
            ' E.g. offset problem'' Or leaves the border but comes back in on a boundary polyline then just return.

            If Intersect.GeometryCount = 0 Or (Intersect.GeometryCount = 1 And FirstGrid = False) Then
                Exit Do
            End If

            If Intersect.GeometryCount >= 2 Or (Intersect.GeometryCount >= 1 And FirstGrid = True) Then
                'Generally if the linework intersects twice then this is the outgoing point
                CenterPoint = General_Functions.FindFurthestPoint(Intersect, PolyLine, LastPercentageAlong)

                ' If FindFurthestPoint returns Nothing, the walk stops without adding another row.
                If CenterPoint Is Nothing = True Then
                    Exit Do
                End If

                LastPercentageAlong = General_Functions.DistanceAlongPolyline(CenterPoint, PolyLine)
                bInc = False
                bDec = False
                bLeft = False
                bRight = False

                ' Comparing at 4 decimal places decides which edge the exit lies on. At a corner
                ' two flags can be set, and the order below (top, bottom, left, right) decides
                ' which one is used.
                If Math.Round(CenterPoint.X, 4) = Math.Round(GridPolygon.Envelope.Envelope.XMin, 4) Then
                    'Left Edge
                    bLeft = True

                End If
                If Math.Round(CenterPoint.X, 4) = Math.Round(GridPolygon.Envelope.Envelope.XMax, 4) Then
                    'Right Edge
                    bRight = True

                End If

                If Math.Round(CenterPoint.Y, 4) = Math.Round(GridPolygon.Envelope.Envelope.YMin, 4) Then
                    'Bottom Edge
                    bDec = True

                End If

                If Math.Round(CenterPoint.Y, 4) = Math.Round(GridPolygon.Envelope.Envelope.YMax, 4) Then
                    'Top Edge
                    bInc = True

                End If
                Dim dPercentageAlong As Double
                Dim dDistanceAlong As Double
                Dim pNewPoint As IPoint = New ESRI.ArcGIS.Geometry.Point
                Dim bRightSide As Boolean

                'Find where new point crosses the polyline
                PolyLine.QueryPointAndDistance(ESRI.ArcGIS.Geometry.esriSegmentExtension.esriNoExtension, CenterPoint, False, pNewPoint, dPercentageAlong, dDistanceAlong, bRightSide)
                ' QueryPointAndDistance with asRatio False returns a distance, so the subcurve
                ' spans the next half cell of line. Its direction picks the quarter shift below,
                ' and an empty subcurve counts as angle 0.
                PolyLine.GetSubcurve(dPercentageAlong, dPercentageAlong + (CellWidth / 2), False, subPLine)

                If subPLine.IsEmpty = True Then
                    TempAngle = 0

                Else
                    TempAngle = General_Functions.ReturnAngleBetweenPoints(CenterPoint, subPLine.ToPoint)

                End If

                'BEWARE THWE NEXT LINE CREATES THE CELLS BASED UPON THE NEXT POINT BEING FOUND by the INTERSECT POSITION. IT
                'IS THEN MOVED ABOUT AJUSTED FOR DIFFERNTLATITUDES NOT NEATLY ONTO SHEETS. INVERT TO MAKE GRID CHECK FROM LEFT BOTTOM....'      
                GridPolygon = General_Functions.CreateRectFromOriginAndSize(CenterPoint.X, CenterPoint.Y, CellWidth, CellHeight, 0)

                Transform2d = GridPolygon

                ' The cell is placed above the exit, first centred on it. A heading of 0 to under
                ' 80 shifts it right by a quarter: with a width of 1000 the origin ends at exit X
                ' - 250. A heading of 100 to under 180 shifts it left. If no edge flag is set, the
                ' rectangle stays where it was created from the exit point.
                If bInc = True Then
                    Transform2d.Move(-(CellWidth / 2), (0))
                    If TempAngle >= 0 And TempAngle < 80 Then
                        Transform2d.Move((CellWidth / 4), (0))
                    ElseIf TempAngle >= 100 And TempAngle < 180 Then
                        Transform2d.Move(-(CellWidth / 4), (0))
                    End If
                ElseIf bDec = True Then
                    ' The cell is placed below the exit, dropped by a full height.
                    Transform2d.Move(-(CellWidth / 2), -CellHeight)
                    If TempAngle >= 280 And TempAngle < 360 Then
                        Transform2d.Move(CellWidth / 4, 0)
                    ElseIf TempAngle >= 180 And TempAngle < 260 Then
                        Transform2d.Move(-(CellWidth / 4), (0))
                    End If
                ElseIf bLeft = True Then
                    ' The cell is placed left of the exit, moved a full width left.
                    Transform2d.Move(-CellWidth, -(CellHeight / 2))
                    If TempAngle >= 90 And TempAngle < 170 Then
                        Transform2d.Move(0, CellHeight / 4)
                    ElseIf TempAngle >= 190 And TempAngle < 270 Then
                        Transform2d.Move(0, -(CellHeight / 4))
                    End If
                ElseIf bRight = True Then
                    ' The cell is placed right of the exit and centred on it vertically.
                    Transform2d.Move(0, -(CellHeight / 2))
                    If TempAngle >= 10 And TempAngle < 90 Then
                        Transform2d.Move(0, CellHeight / 4)
                    ElseIf TempAngle >= 270 And TempAngle < 350 Then
                        Transform2d.Move(0, -(CellHeight / 4))
                    End If
                End If
            End If

            If chkLGAddNames.Checked Then
                If optLGPathIDTypeAutomatic.Checked Then
                    'The name is a serial number
                    CellNameString = General_Functions.CalculateLinearGridCellName(PathNumber, CellNumbers, CInt(txtLGStartingPathNumber.Text), CInt(txtLGStartingPageNumber.Text), optLGPathIDTypeAlpha.Checked, optLGPageIDTypeAlpha.Checked, txtLGPathPageSeparator.Text, CellName)
                Else
                    'The name is based on the DisplayField field value
                    CellNameString = General_Functions.CalculateLinearGridCellName(PathNumber, CellNumbers, CInt(txtLGStartingPathNumber.Text), CInt(txtLGStartingPageNumber.Text), optLGPathIDTypeAlpha.Checked, optLGPageIDTypeAlpha.Checked, txtLGPathPageSeparator.Text, "")
                End If
            Else
                CellNameString = ""
            End If

            TempX = GridPolygon.Envelope.Envelope.XMin
            TempY = GridPolygon.Envelope.Envelope.YMin

            'Add info to data grid
            If TempX <= 360 Or TempY <= 360 Then
                'Defined coordinates are using angular degrees and just need 4 dec places
                TempX = Format(TempX, "#,###,##0.0000")
                TempY = Format(TempY, "#,###,##0.0000")
            Else
                'Otherwise defined coordinates are using linear measures and just need 2 dec places
                TempX = Format(TempX, "#,###,##0.00")
                TempY = Format(TempY, "#,###,##0.00")
            End If
            DataGridViewGridList.Rows.Add(CellNameString, TempX, TempY, CellWidth, CellHeight, CellScale, dAngle)
            ' The loop ends when the exit matches the line's end point in X and in Y at 4 decimal
            ' places.
            FirstGrid = False
        Loop Until (Math.Round(CenterPoint.X, 4) = Math.Round(NewToPoint.X, 4)) And (Math.Round(CenterPoint.Y, 4) = Math.Round(NewToPoint.Y, 4))

    End Sub

#End Region

    Private Sub ButtonLGDrawLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLGDrawLine.Click
        Dim mxDocument As IMxDocument
        mxDocument = m_application.Document
        If TypeOf (mxDocument.ActiveView) Is IPageLayout Then
            'The line should be drawn in the map (Data) view, 
            'so switch to Data view and show a msg to the user
            Dim retVal As Object = MsgBox("This tool only works in Data (Map) View." & vbCrLf & vbCrLf & _
                                          "Switch to Data View?", MsgBoxStyle.YesNo, "Switch to Data View?")
            ' Any answer other than Yes leaves the view, the tool and the form unchanged.
            If retVal <> MsgBoxResult.Yes Then
                Return
            End If
            mxDocument.ActiveView = mxDocument.FocusMap
        End If

        'Define tool classID
        Dim ToolUID As ESRI.ArcGIS.esriSystem.IUID = New ESRI.ArcGIS.esriSystem.UIDClass
        ' This must match the class ID of the registered line tool. If it is not found, the
        ' current tool is left unchanged.
        ToolUID.Value = "{F062E438-594D-4884-9493-6F9BC48540EE}"

        Dim appCommandItem As ICommandItem = m_application.Document.CommandBars.Find(ToolUID, False, False)


        If appCommandItem Is Nothing = False Then
            m_application.CurrentTool = appCommandItem
        End If

        ' DoEvents lets the form finish minimizing before the user starts drawing on the map.
        If chkLGAutoMinLine.Checked = True Then
            Me.WindowState = FormWindowState.Minimized
            System.Windows.Forms.Application.DoEvents()
        End If

        Dim FeedbackCursor As IMouseCursor
        FeedbackCursor = New MouseCursorClass

        FeedbackCursor.SetCursor(3)
        ButtonLGDrawLine.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        ' This is Shared, so every instance of the form sees the same value. It is set even when
        ' the tool command was not found.
        m_ActiveMouseTool = "LinearGrid Line"

    End Sub

    Private Sub cmbLGLayer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLGLayer.SelectedIndexChanged
        ' Changes are ignored while m_bInitializing is True.
        If m_bInitializing = False Then
            Dim mxDocument As IMxDocument
            mxDocument = m_application.Document
            Dim Layer As IFeatureLayer
            Dim FieldArray As IFields
            Dim Map As IMap


            Dim i As Integer
            'Clear  combobox list first....
            Map = mxDocument.FocusMap
            Layer = General_Functions.FindFeatureLayer(cmbLGLayer.Text, Map)

            ' The sort list is cleared first, so a missing layer leaves it empty.
            cmbLGSort.Items.Clear()

            If Layer Is Nothing Then
                MsgBox("Selected layer no longer exists in map! Please reopen Linear Grid Wizard to refresh.", MsgBoxStyle.Critical)
            Else
                FieldArray = Layer.FeatureClass.Fields
                ' Every field is listed, and the selection defaults to the layer's display field.
                For i = 0 To FieldArray.FieldCount - 1
                    cmbLGSort.Items.Add(FieldArray.Field(i).Name)
                Next i
                cmbLGSort.Text = Layer.DisplayField
            End If
        End If

    End Sub

End Class

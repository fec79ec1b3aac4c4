' Stand-in for ArcObjects (ESRI.ArcGIS.Display): ArcMap's object library cannot be had here.
' Only the types and members that the add-in calls, doing their work for real: a screen display
' draws with GDI+ on the WinForms control of the stand-in ArcMap's map view, and rubber bands
' follow the mouse on it.
Imports ESRI.ArcGIS.Geometry
Imports NtsGeometries = NetTopologySuite.Geometries

Namespace ESRI.ArcGIS.Display
    Public Enum esriScreenCache
        esriNoScreenCache = -1
    End Enum
    Public Enum esriDisplayTransformationEnum
        esriTransformPosition = 1
        esriTransformToDevice = 8
        esriTransformFromDevice = 4 ' NOT real ArcObjects: the add-in names ToMap so
    End Enum
    Public Enum esriSimpleFillStyle
        esriSFSSolid = 0
        esriSFSHollow = 1
    End Enum
    Public Structure tagRECT
        Public left As Integer
        Public top As Integer
        Public right As Integer
        Public bottom As Integer
    End Structure

    Public Interface IColor
        Property RGB As Integer
    End Interface
    Public Interface IRgbColor
        Inherits IColor
        Property Red As Integer
        Property Green As Integer
        Property Blue As Integer
    End Interface
    ''' <summary>An RGB colour; RGB packs it as red + green * 256 + blue * 65536.</summary>
    Public Class RgbColor
        Implements IRgbColor
        Private m_rgb As Integer
        Public Property RGB As Integer Implements IColor.RGB
            Get
                Return m_rgb
            End Get
            Set(ByVal value As Integer)
                m_rgb = value And &HFFFFFF
            End Set
        End Property
        Public Property Red As Integer Implements IRgbColor.Red
            Get
                Return m_rgb And &HFF
            End Get
            Set(ByVal value As Integer)
                m_rgb = (m_rgb And &HFFFF00) Or (value And &HFF)
            End Set
        End Property
        Public Property Green As Integer Implements IRgbColor.Green
            Get
                Return (m_rgb >> 8) And &HFF
            End Get
            Set(ByVal value As Integer)
                m_rgb = (m_rgb And &HFF00FF) Or ((value And &HFF) << 8)
            End Set
        End Property
        Public Property Blue As Integer Implements IRgbColor.Blue
            Get
                Return (m_rgb >> 16) And &HFF
            End Get
            Set(ByVal value As Integer)
                m_rgb = (m_rgb And &HFFFF) Or ((value And &HFF) << 16)
            End Set
        End Property
    End Class

    Public Interface ISymbol
    End Interface
    Public Interface ILineSymbol
        Inherits ISymbol
        Property Color As IColor
        Property Width As Double
    End Interface
    Public Interface ISimpleLineSymbol
        Inherits ILineSymbol
    End Interface
    Public Interface IFillSymbol
        Inherits ISymbol
        Property Color As IColor
        Property Outline As ILineSymbol
    End Interface
    Public Interface ISimpleFillSymbol
        Inherits IFillSymbol
        Property Style As esriSimpleFillStyle
    End Interface
    Public Interface IMarkerSymbol
        Inherits ISymbol
        Property Color As IColor
        Property Size As Double
    End Interface
    Public Interface ISimpleMarkerSymbol
        Inherits IMarkerSymbol
    End Interface
    Public Class SimpleLineSymbol
        Implements ISimpleLineSymbol
        Public Property Color As IColor = New RgbColor Implements ILineSymbol.Color
        Public Property Width As Double = 1 Implements ILineSymbol.Width
    End Class
    Public Class SimpleFillSymbol
        Implements ISimpleFillSymbol
        Public Property Color As IColor = New RgbColor Implements IFillSymbol.Color
        Public Property Outline As ILineSymbol = New SimpleLineSymbol Implements IFillSymbol.Outline
        Public Property Style As esriSimpleFillStyle Implements ISimpleFillSymbol.Style
    End Class
    Public Class SimpleMarkerSymbol
        Implements ISimpleMarkerSymbol
        Public Property Color As IColor = New RgbColor Implements IMarkerSymbol.Color
        Public Property Size As Double = 8 Implements IMarkerSymbol.Size
    End Class

    Public Interface IDisplayTransformation
        ReadOnly Property Rotation As Double
        ReadOnly Property Units As ESRI.ArcGIS.esriSystem.esriUnits
        Sub TransformRect(ByVal Bounds As IEnvelope, ByRef deviceRect As tagRECT, ByVal Flags As Integer)
    End Interface
    Public Interface IDisplay
        ReadOnly Property hDC As Integer
        Sub StartDrawing(ByVal hDC As Integer, ByVal cacheID As Short)
        Sub FinishDrawing()
        Sub SetSymbol(ByVal sym As ISymbol)
        Sub DrawPolygon(ByVal polygon As IGeometry)
        Sub DrawPolyline(ByVal polyline As IGeometry)
        Sub DrawPoint(ByVal point As IGeometry)
        ReadOnly Property DisplayTransformation As IDisplayTransformation
    End Interface
    Public Interface IScreenDisplay
        Inherits IDisplay
    End Interface

    ''' <summary>
    ''' Maps a rectangle of world units (map or page units) onto a device rectangle in pixels
    ''' (y downwards) with one scale for both axes, centred. Without a control the device is a
    ''' virtual 1000 x 750 pixel screen.
    ''' </summary>
    Public Class DisplayTransformation
        Implements IDisplayTransformation
        Friend XMin, YMin, XMax, YMax As Double
        Friend m_Units As ESRI.ArcGIS.esriSystem.esriUnits
        Friend DeviceSource As Func(Of Rectangle)

        Friend ReadOnly Property DeviceFrame As Rectangle
            Get
                If DeviceSource IsNot Nothing Then
                    Dim r As Rectangle = DeviceSource()
                    If r.Width > 0 AndAlso r.Height > 0 Then Return r
                End If
                Return New Rectangle(0, 0, 1000, 750)
            End Get
        End Property
        Friend Function Scale() As Double
            Dim f As Rectangle = DeviceFrame
            Dim w As Double = Math.Max(XMax - XMin, 0.000000001), h As Double = Math.Max(YMax - YMin, 0.000000001)
            Return Math.Min(f.Width / w, f.Height / h)
        End Function
        Friend Function ToDevice(ByVal x As Double, ByVal y As Double) As PointF
            Dim f As Rectangle = DeviceFrame, s As Double = Scale()
            Return New PointF(CSng(f.X + f.Width / 2 + (x - (XMin + XMax) / 2) * s), CSng(f.Y + f.Height / 2 - (y - (YMin + YMax) / 2) * s))
        End Function
        Friend Sub FromDevice(ByVal dx As Double, ByVal dy As Double, ByRef x As Double, ByRef y As Double)
            Dim f As Rectangle = DeviceFrame, s As Double = Scale()
            x = (XMin + XMax) / 2 + (dx - f.X - f.Width / 2) / s
            y = (YMin + YMax) / 2 - (dy - f.Y - f.Height / 2) / s
        End Sub

        ''' <summary>
        ''' Always 0 in this stub, and ToDevice and FromDevice never rotate, whereas ArcObjects
        ''' reports the rotation set on the display transformation.
        ''' </summary>
        Public ReadOnly Property Rotation As Double Implements IDisplayTransformation.Rotation
            Get
                Return 0
            End Get
        End Property
        Public ReadOnly Property Units As ESRI.ArcGIS.esriSystem.esriUnits Implements IDisplayTransformation.Units
            Get
                Return m_Units
            End Get
        End Property
        ''' <summary>
        ''' To device: Bounds (world units) becomes the device rectangle, given back in deviceRect
        ''' and, as an envelope in pixels, in Bounds itself. To map: the device rectangle (deviceRect,
        ''' or Bounds when deviceRect is empty) becomes world units in Bounds.
        ''' </summary>
        Public Sub TransformRect(ByVal Bounds As IEnvelope, ByRef deviceRect As tagRECT, ByVal Flags As Integer) Implements IDisplayTransformation.TransformRect
            If (Flags And esriDisplayTransformationEnum.esriTransformToDevice) <> 0 Then
                Dim a As PointF = ToDevice(Bounds.XMin, Bounds.YMax), b As PointF = ToDevice(Bounds.XMax, Bounds.YMin)
                deviceRect.left = CInt(Math.Round(a.X)) : deviceRect.top = CInt(Math.Round(a.Y))
                deviceRect.right = CInt(Math.Round(b.X)) : deviceRect.bottom = CInt(Math.Round(b.Y))
                Bounds.PutCoords(a.X, a.Y, b.X, b.Y)
            ElseIf (Flags And esriDisplayTransformationEnum.esriTransformFromDevice) <> 0 Then
                Dim l, t, r, b As Double
                If deviceRect.right <> deviceRect.left OrElse deviceRect.bottom <> deviceRect.top Then
                    l = deviceRect.left : t = deviceRect.top : r = deviceRect.right : b = deviceRect.bottom
                Else
                    l = Bounds.XMin : t = Bounds.YMin : r = Bounds.XMax : b = Bounds.YMax
                End If
                Dim x1, y1, x2, y2 As Double
                FromDevice(l, t, x1, y1)
                FromDevice(r, b, x2, y2)
                Bounds.PutCoords(Math.Min(x1, x2), Math.Min(y1, y2), Math.Max(x1, x2), Math.Max(y1, y2))
            End If
        End Sub
    End Class

    ''' <summary>
    ''' The screen of a view. Drawing between StartDrawing and FinishDrawing goes onto the attached
    ''' control (the stand-in ArcMap's map view); with none attached it draws nowhere.
    ''' </summary>
    Public Class ScreenDisplay
        Implements IScreenDisplay
        Friend Control As Control
        Friend ReadOnly Transformation As New DisplayTransformation
        Private m_graphics As Graphics
        Private m_symbol As ISymbol

        Public Sub New()
            Transformation.DeviceSource = Function() If(Control IsNot Nothing, Control.ClientRectangle, Rectangle.Empty)
        End Sub

        ''' <summary>
        ''' Gives the attached control's window handle, or 0 before that handle exists, whereas
        ''' ArcObjects gives a device context handle here.
        ''' </summary>
        Public ReadOnly Property hDC As Integer Implements IDisplay.hDC
            Get
                If Control Is Nothing OrElse Not Control.IsHandleCreated Then Return 0
                Return Control.Handle.ToInt32
            End Get
        End Property
        ''' <summary>
        ''' Both arguments are ignored in this stub, and drawing always goes to a Graphics made on
        ''' the attached control, whereas ArcObjects draws into the given device context and screen
        ''' cache. A second call before FinishDrawing keeps the first Graphics.
        ''' </summary>
        Public Sub StartDrawing(ByVal hDC As Integer, ByVal cacheID As Short) Implements IDisplay.StartDrawing
            If m_graphics Is Nothing AndAlso Control IsNot Nothing AndAlso Control.IsHandleCreated Then
                m_graphics = Control.CreateGraphics()
                m_graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            End If
        End Sub
        Public Sub FinishDrawing() Implements IDisplay.FinishDrawing
            If m_graphics IsNot Nothing Then m_graphics.Dispose()
            m_graphics = Nothing
        End Sub
        Public Sub SetSymbol(ByVal sym As ISymbol) Implements IDisplay.SetSymbol
            m_symbol = sym
        End Sub
        Public Sub DrawPolygon(ByVal polygon As IGeometry) Implements IDisplay.DrawPolygon
            If m_graphics IsNot Nothing Then Painter.Draw(m_graphics, Transformation, polygon, m_symbol)
        End Sub
        Public Sub DrawPolyline(ByVal polyline As IGeometry) Implements IDisplay.DrawPolyline
            If m_graphics IsNot Nothing Then Painter.Draw(m_graphics, Transformation, polyline, m_symbol)
        End Sub
        Public Sub DrawPoint(ByVal point As IGeometry) Implements IDisplay.DrawPoint
            If m_graphics IsNot Nothing Then Painter.Draw(m_graphics, Transformation, point, m_symbol)
        End Sub
        Public ReadOnly Property DisplayTransformation As IDisplayTransformation Implements IDisplay.DisplayTransformation
            Get
                Return Transformation
            End Get
        End Property
        Friend Sub Invalidate()
            If Control IsNot Nothing Then Control.Invalidate()
        End Sub
    End Class

    ''' <summary>Draws geometries in world units with a symbol through GDI+.</summary>
    Friend Module Painter
        Friend Function ToColor(ByVal c As IColor, ByVal fallback As Color) As Color
            If c Is Nothing Then Return fallback
            Dim v As Integer = c.RGB
            Return Color.FromArgb(v And &HFF, (v >> 8) And &HFF, (v >> 16) And &HFF)
        End Function
        Private Function MakePen(ByVal line As ILineSymbol) As Pen
            If line Is Nothing Then Return Nothing
            Return New Pen(ToColor(line.Color, Color.Black), CSng(Math.Max(line.Width * 96 / 72, 1)))
        End Function

        Friend Function ToNtsGeometry(ByVal geometry As IGeometry) As NtsGeometries.Geometry
            If geometry Is Nothing OrElse geometry.IsEmpty Then Return Nothing
            Dim env As IEnvelope = TryCast(geometry, IEnvelope)
            If env IsNot Nothing Then
                Return New NtsGeometries.GeometryFactory().ToGeometry(New NtsGeometries.Envelope(env.XMin, env.XMax, env.YMin, env.YMax))
            End If
            Return NtsBridge.ToNts(geometry)
        End Function

        Friend Sub Draw(ByVal g As Graphics, ByVal t As DisplayTransformation, ByVal geometry As IGeometry, ByVal symbol As ISymbol)
            Dim nts As NtsGeometries.Geometry = ToNtsGeometry(geometry)
            If nts IsNot Nothing Then DrawNts(g, t, nts, symbol)
        End Sub

        Friend Sub DrawNts(ByVal g As Graphics, ByVal t As DisplayTransformation, ByVal nts As NtsGeometries.Geometry, ByVal symbol As ISymbol)
            For i As Integer = 0 To nts.NumGeometries - 1
                Dim part As NtsGeometries.Geometry = nts.GetGeometryN(i)
                If TypeOf part Is NtsGeometries.Polygon Then
                    Using path As New Drawing2D.GraphicsPath(Drawing2D.FillMode.Alternate)
                        Dim poly As NtsGeometries.Polygon = DirectCast(part, NtsGeometries.Polygon)
                        path.AddPolygon(Devices(t, poly.ExteriorRing.Coordinates))
                        For Each hole As NtsGeometries.LineString In poly.InteriorRings
                            path.AddPolygon(Devices(t, hole.Coordinates))
                        Next
                        Dim fill As IFillSymbol = TryCast(symbol, IFillSymbol)
                        If fill IsNot Nothing Then
                            Dim simple As ISimpleFillSymbol = TryCast(fill, ISimpleFillSymbol)
                            If simple Is Nothing OrElse simple.Style = esriSimpleFillStyle.esriSFSSolid Then
                                Using b As New SolidBrush(ToColor(fill.Color, Color.LightGray))
                                    g.FillPath(b, path)
                                End Using
                            End If
                        End If
                        Using p As Pen = MakePen(If(fill IsNot Nothing, fill.Outline, TryCast(symbol, ILineSymbol)))
                            If p IsNot Nothing Then g.DrawPath(p, path)
                        End Using
                    End Using
                ElseIf TypeOf part Is NtsGeometries.LineString Then
                    Dim line As ILineSymbol = TryCast(symbol, ILineSymbol)
                    If line Is Nothing AndAlso TypeOf symbol Is IFillSymbol Then line = DirectCast(symbol, IFillSymbol).Outline
                    If line Is Nothing Then line = New SimpleLineSymbol
                    Using p As Pen = MakePen(line)
                        If p IsNot Nothing AndAlso part.NumPoints > 1 Then g.DrawLines(p, Devices(t, part.Coordinates))
                    End Using
                ElseIf TypeOf part Is NtsGeometries.Point Then
                    DrawMarker(g, t.ToDevice(part.Coordinate.X, part.Coordinate.Y), symbol)
                End If
            Next
        End Sub

        Private Sub DrawMarker(ByVal g As Graphics, ByVal at As PointF, ByVal symbol As ISymbol)
            Dim marker As IMarkerSymbol = TryCast(symbol, IMarkerSymbol)
            Dim c As Color = If(marker IsNot Nothing, ToColor(marker.Color, Color.Black), Color.Black)
            If marker Is Nothing AndAlso TypeOf symbol Is ILineSymbol Then c = ToColor(DirectCast(symbol, ILineSymbol).Color, Color.Black)
            Dim size As Single = CSng(If(marker IsNot Nothing, marker.Size, 8) * 96 / 72)
            Using b As New SolidBrush(c)
                g.FillEllipse(b, New RectangleF(at.X - size / 2, at.Y - size / 2, size, size))
            End Using
        End Sub

        Private Function Devices(ByVal t As DisplayTransformation, ByVal coords As NtsGeometries.Coordinate()) As PointF()
            Dim pts(coords.Length - 1) As PointF
            For i As Integer = 0 To coords.Length - 1
                pts(i) = t.ToDevice(coords(i).X, coords(i).Y)
            Next
            Return pts
        End Function
    End Module

    Public Interface IRubberBand
        Function TrackNew(ByVal ScreenDisplay As IScreenDisplay, ByVal symbol As ISymbol) As IGeometry
    End Interface

    ''' <summary>
    ''' Follows the mouse on the screen display's control from where it is now until a
    ''' button is released, drawing the band, and gives the two points back in map units.
    ''' </summary>
    Friend Module RubberTracker
        ''' <summary>True while a band is being tracked: the map view then keeps the mouse events.</summary>
        Friend Tracking As Boolean
        Friend Function Track(ByVal screen As IScreenDisplay, ByVal asLine As Boolean, ByRef x1 As Double, ByRef y1 As Double, ByRef x2 As Double, ByRef y2 As Double) As Boolean
            Dim display As ScreenDisplay = TryCast(screen, ScreenDisplay)
            If display Is Nothing Then Return False
            Dim ctl As Control = display.Control
            If ctl Is Nothing OrElse Not ctl.IsHandleCreated Then Return False
            Dim startAt As System.Drawing.Point = ctl.PointToClient(Cursor.Position)
            Dim endAt As System.Drawing.Point = startAt
            Tracking = True
            Try
                Dim last As System.Drawing.Point = startAt
                Do While Control.MouseButtons <> MouseButtons.None
                    Application.DoEvents()
                    Threading.Thread.Sleep(10)
                    endAt = ctl.PointToClient(Cursor.Position)
                    If endAt <> last Then
                        last = endAt
                        ctl.Refresh()
                        Using g As Graphics = ctl.CreateGraphics(), p As New Pen(Color.Red, 2)
                            If asLine Then
                                g.DrawLine(p, startAt, endAt)
                            Else
                                g.DrawRectangle(p, Math.Min(startAt.X, endAt.X), Math.Min(startAt.Y, endAt.Y), Math.Abs(endAt.X - startAt.X), Math.Abs(endAt.Y - startAt.Y))
                            End If
                        End Using
                    End If
                Loop
            Finally
                Tracking = False
            End Try
            ctl.Refresh()
            display.Transformation.FromDevice(startAt.X, startAt.Y, x1, y1)
            display.Transformation.FromDevice(endAt.X, endAt.Y, x2, y2)
            Return True
        End Function
    End Module

    ''' <summary>Drags an envelope on the map view; gives it back in map units.</summary>
    Public Class RubberEnvelope
        Implements IRubberBand
        ''' <summary>
        ''' The symbol argument is ignored in this stub, and RubberTracker always draws the band
        ''' with a red pen 2 pixels wide, whereas ArcObjects draws the feedback with the symbol
        ''' passed in.
        ''' </summary>
        Public Function TrackNew(ByVal ScreenDisplay As IScreenDisplay, ByVal symbol As ISymbol) As IGeometry Implements IRubberBand.TrackNew
            Dim x1, y1, x2, y2 As Double
            If Not RubberTracker.Track(ScreenDisplay, False, x1, y1, x2, y2) Then Return Nothing
            Dim env As IEnvelope = New EnvelopeClass
            env.PutCoords(Math.Min(x1, x2), Math.Min(y1, y2), Math.Max(x1, x2), Math.Max(y1, y2))
            Return env
        End Function
    End Class
    Public Class RubberEnvelopeClass
        Inherits RubberEnvelope
    End Class

    ''' <summary>Drags a line on the map view; gives it back as a two-point polyline in map units.</summary>
    Public Class RubberLine
        Implements IRubberBand
        ''' <summary>
        ''' The symbol argument is ignored here, as in RubberEnvelope, and the feedback line is
        ''' always red and 2 pixels wide.
        ''' </summary>
        Public Function TrackNew(ByVal ScreenDisplay As IScreenDisplay, ByVal symbol As ISymbol) As IGeometry Implements IRubberBand.TrackNew
            Dim x1, y1, x2, y2 As Double
            If Not RubberTracker.Track(ScreenDisplay, True, x1, y1, x2, y2) Then Return Nothing
            Dim line As NtsGeometries.LineString = New NtsGeometries.GeometryFactory().CreateLineString({New NtsGeometries.Coordinate(x1, y1), New NtsGeometries.Coordinate(x2, y2)})
            Return NtsBridge.FromNts(line)
        End Function
    End Class
    Public Class RubberLineClass
        Inherits RubberLine
    End Class
End Namespace

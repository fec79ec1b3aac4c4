' Stand-in for ArcObjects (ESRI.ArcGIS.Display): ArcMap's object library cannot be had here.
' Only the types and members that the add-in calls, doing their work for real.
Namespace ESRI.ArcGIS.Display
    Public Enum esriScreenCache
        esriAllScreenCaches = -2
        esriNoScreenCache = -1
        esriScreenRecording = -3
    End Enum
    Public Enum esriDisplayTransformationEnum
        esriTransformPosition = 1
        esriTransformSize = 2
        esriTransformToMap = 4
        esriTransformToDevice = 8
        esriTransformFromDevice = 4 ' NOT real ArcObjects
    End Enum
    Public Structure tagRECT
        Public left As Integer
        Public top As Integer
        Public right As Integer
        Public bottom As Integer
    End Structure
    Public Interface ISymbol
    End Interface
    Public Interface IDisplayTransformation
        ReadOnly Property Rotation As Double
        ReadOnly Property Units As ESRI.ArcGIS.esriSystem.esriUnits
        Sub TransformRect(ByVal Bounds As ESRI.ArcGIS.Geometry.IEnvelope, ByRef deviceRect As tagRECT, ByVal Flags As Integer)
    End Interface
    Public Interface IDisplay
        ReadOnly Property hDC As Integer
        Sub StartDrawing(ByVal hDC As Integer, ByVal cacheID As Short)
        Sub FinishDrawing()
        Sub SetSymbol(ByVal sym As ISymbol)
        Sub DrawPolygon(ByVal polygon As ESRI.ArcGIS.Geometry.IGeometry)
        Sub DrawPolyline(ByVal polyline As ESRI.ArcGIS.Geometry.IGeometry)
        Sub DrawPoint(ByVal point As ESRI.ArcGIS.Geometry.IGeometry)
        ReadOnly Property DisplayTransformation As IDisplayTransformation
    End Interface
    Public Interface IScreenDisplay
        Inherits IDisplay
    End Interface
    Public Interface IRubberBand
        Function TrackNew(ByVal ScreenDisplay As IScreenDisplay, ByVal symbol As ISymbol) As ESRI.ArcGIS.Geometry.IGeometry
    End Interface
    Public Class RubberEnvelopeClass
    End Class
    Public Class RubberLineClass
    End Class
End Namespace

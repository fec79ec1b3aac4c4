' Stand-in for ArcObjects (ESRI.ArcGIS.esriSystem): ArcMap's object library cannot be had here.
' Only the types and members that the add-in calls, doing their work for real.
Namespace ESRI.ArcGIS.esriSystem
    Public Interface IUID
        Property Value As Object
    End Interface
    Public Class UID
        Implements IUID
        Public Property Value As Object Implements IUID.Value
    End Class
    Public Class UIDClass
        Inherits UID
    End Class
    Public Interface IPropertySet
        ReadOnly Property Count As Integer
        Sub SetProperty(ByVal Name As String, ByVal Value As Object)
        Function GetProperty(ByVal Name As String) As Object
    End Interface
    Public Class PropertySet
    End Class
    Public Interface IClone
        Function Clone() As IClone
        Function IsEqual(ByVal other As IClone) As Boolean
    End Interface
    Public Interface IObjectCopy
        Function Copy(ByVal pInObject As Object) As Object
    End Interface
    Public Class ObjectCopy
    End Class
    Public Interface IExtension
        ReadOnly Property Name As String
        Sub Startup(ByRef initializationData As Object)
        Sub Shutdown()
    End Interface
    Public Interface IName
    End Interface
    Public Interface ITrackCancel
    End Interface
    Public Enum esriUnits
        esriUnknownUnits = 0
        esriInches = 1
        esriPoints = 2
        esriFeet = 3
        esriYards = 4
        esriMiles = 5
        esriNauticalMiles = 6
        esriMillimeters = 7
        esriCentimeters = 8
        esriMeters = 9
        esriKilometers = 10
        esriDecimalDegrees = 11
        esriDecimeters = 12
    End Enum
    Public Interface IUnitConverter
        Function ConvertUnits(ByVal dValue As Double, ByVal inUnits As esriUnits, ByVal outUnits As esriUnits) As Double
    End Interface
    Public Class UnitConverter
    End Class
End Namespace

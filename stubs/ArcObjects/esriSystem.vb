' Stand-in for ArcObjects (ESRI.ArcGIS.esriSystem): ArcMap's object library cannot be had here.
' Only the types and members that the add-in calls, doing their work for real.
Namespace ESRI.ArcGIS.esriSystem
    ''' <summary>
    ''' UID.Value here accepts any object with no check. In ArcObjects, setting it to a string that
    ''' is neither a registered ProgID nor a class id fails.
    ''' </summary>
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
        Sub GetAllProperties(<Runtime.InteropServices.Out> ByRef names As Object, <Runtime.InteropServices.Out> ByRef values As Object)
    End Interface
    ''' <summary>Named values, names compared without case, kept in the order first set.</summary>
    Public Class PropertySet
        Implements IPropertySet

        Friend ReadOnly Values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public ReadOnly Property Count As Integer Implements IPropertySet.Count
            Get
                Return Values.Count
            End Get
        End Property

        Public Sub SetProperty(ByVal Name As String, ByVal Value As Object) Implements IPropertySet.SetProperty
            Values(Name) = Value
        End Sub

        Public Function GetProperty(ByVal Name As String) As Object Implements IPropertySet.GetProperty
            Dim value As Object = Nothing
            If Not Values.TryGetValue(Name, value) Then Throw New ArgumentException("No property named " & Name & ".", "Name")
            Return value
        End Function

        ''' <summary>The names and the values, as two arrays of objects in the same order.</summary>
        Public Sub GetAllProperties(<Runtime.InteropServices.Out> ByRef names As Object, <Runtime.InteropServices.Out> ByRef values As Object) Implements IPropertySet.GetAllProperties
            names = Me.Values.Keys.Cast(Of Object).ToArray()
            values = Me.Values.Values.ToArray()
        End Sub
    End Class
    Public Interface IClone
        Function Clone() As IClone
        Function IsEqual(ByVal other As IClone) As Boolean
    End Interface
    Public Interface IObjectCopy
        Function Copy(ByVal pInObject As Object) As Object
    End Interface
    Public Class ObjectCopy
        Implements IObjectCopy

        ''' <summary>A property set is copied with every set nested in it; an object that can clone
        ''' itself is cloned; any other object is copied field by field (sharing what its fields refer to).</summary>
        Public Function Copy(ByVal pInObject As Object) As Object Implements IObjectCopy.Copy
            If pInObject Is Nothing Then Return Nothing
            Dim source As PropertySet = TryCast(pInObject, PropertySet)
            If source IsNot Nothing Then
                Dim target As New PropertySet
                For Each entry As KeyValuePair(Of String, Object) In source.Values
                    target.Values(entry.Key) = If(TypeOf entry.Value Is PropertySet OrElse TypeOf entry.Value Is IClone, Copy(entry.Value), entry.Value)
                Next
                Return target
            End If
            If TypeOf pInObject Is IClone Then Return CType(pInObject, IClone).Clone()
            ' Any object that is neither a property set nor an IClone gets a shallow
            ' MemberwiseClone here, so its fields still point to the same objects. ArcObjects'
            ' ObjectCopy instead copies through the object's persistence, which gives an
            ' independent copy.
            Return GetType(Object).GetMethod("MemberwiseClone", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(pInObject, Nothing)
        End Function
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
        Implements IUnitConverter

        ''' <summary>Converts between linear units (through metres).</summary>
        Public Function ConvertUnits(ByVal dValue As Double, ByVal inUnits As esriUnits, ByVal outUnits As esriUnits) As Double Implements IUnitConverter.ConvertUnits
            If inUnits = outUnits Then Return dValue
            Return dValue * MetersPer(inUnits) / MetersPer(outUnits)
        End Function

        Private Shared Function MetersPer(ByVal units As esriUnits) As Double
            Select Case units
                Case esriUnits.esriInches : Return 0.0254
                Case esriUnits.esriPoints : Return 0.0254 / 72
                Case esriUnits.esriFeet : Return 0.3048
                Case esriUnits.esriYards : Return 0.9144
                Case esriUnits.esriMiles : Return 1609.344
                Case esriUnits.esriNauticalMiles : Return 1852
                Case esriUnits.esriMillimeters : Return 0.001
                Case esriUnits.esriCentimeters : Return 0.01
                Case esriUnits.esriMeters : Return 1
                Case esriUnits.esriKilometers : Return 1000
                Case esriUnits.esriDecimeters : Return 0.1
            End Select
            Throw New ArgumentException("Not a linear unit: " & units.ToString(), "units")
        End Function
    End Class
End Namespace

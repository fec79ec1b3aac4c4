' Plugs a legend-labeling command into ArcMap's feature-layer context menu when the license allows
' it. COM registration places the class in the ArcMap extension category, and ArcMap then calls
' Startup. Startup stores the application and its document and subscribes OnNewDocument and
' OnOpenDocument to that document's events. Each handler reads the license level and, for the top
' tier only, adds the DrasaRa.LegendLabeler command to the menu. Shutdown clears the stored
' references.
Option Compare Text

Imports System.Runtime.InteropServices
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.ArcMapUI

#Region "License enum"
''' <summary>
''' The handlers compare this value numerically, so the values must stay ascending by tier.
''' </summary>
Public Enum FENDEVEXLicense As Integer
    FENDEVEXViewer = 0
    FENDEVEXBasic = 1
    FENDEVEXAdvanced = 2
    FENDEVEXPro = 3
End Enum
#End Region

<ComClass("4B065167-CEEA-41E0-B161-4DF638A36483", "7176072A-152B-4439-BE04-195D224DDE8B", "E3EDA6E3-85CC-498A-B52C-8E894C479441"), _
 ProgId("DrasaRa.Extension")> _
Partial Public Class clsExtension


    Implements IExtension
    'Adds legend labeling tool to context menu

#Region "ArcGIS Component Category Registrar generated code"
    ''' <summary>
    ''' Runs during COM registration and unregistration of the assembly. It adds or removes the
    ''' class in the ArcMap extension category under its CLSID.
    ''' </summary>
    <ComRegisterFunction(), ComVisible(False)> _
    Public Shared Sub RegisterFunction(ByVal registerType As Type)
        ' Required for ArcGIS Component Category Registrar support
        ArcGISCategoryRegistration(registerType)
    End Sub
    <ComUnregisterFunction(), ComVisible(False)> _
    Public Shared Sub UnregisterFunction(ByVal registerType As Type)
        ' Required for ArcGIS Component Category Registrar support
        ArcGISCategoryUnregistration(registerType)
    End Sub
    Private Shared Sub ArcGISCategoryRegistration(ByVal registerType As Type)
        ' The doubled braces produce literal braces, giving a key such as
        ' HKEY_CLASSES_ROOT\CLSID\{4B065167-CEEA-41E0-B161-4DF638A36483}.
        Dim regKey As String = String.Format("HKEY_CLASSES_ROOT\CLSID\{{{0}}}", registerType.GUID)
        ESRI.ArcGIS.ADF.CATIDs.MxExtension.Register(regKey)
    End Sub
    Private Shared Sub ArcGISCategoryUnregistration(ByVal registerType As Type)
        Dim regKey As String = String.Format("HKEY_CLASSES_ROOT\CLSID\{{{0}}}", registerType.GUID)
        ESRI.ArcGIS.ADF.CATIDs.MxExtension.Unregister(regKey)
    End Sub
#End Region

    Private m_application As IApplication
    Private m_MXDoc As IMxDocument
    Private m_docEvents As IDocumentEvents_Event

    Public Sub New()
    End Sub

    Private Sub SetUpDocumentEvent(ByVal myDocument As IDocument)
        ' The cast exposes the document's .NET event interface so the two handlers can be
        ' attached. The field holds the event source for as long as the extension runs.
        m_docEvents = CType(myDocument, IDocumentEvents_Event)
        AddHandler m_docEvents.NewDocument, AddressOf OnNewDocument
        AddHandler m_docEvents.OpenDocument, AddressOf OnOpenDocument
    End Sub

#Region "IExtension Members"
    ReadOnly Property Name() As String Implements ESRI.ArcGIS.esriSystem.IExtension.Name
        Get
            Return "DrasaRa"
        End Get
    End Property

    Sub Shutdown() Implements ESRI.ArcGIS.esriSystem.IExtension.Shutdown
        m_docEvents = Nothing
        m_application = Nothing
        m_MXDoc = Nothing
    End Sub

    Sub Startup(ByRef initializationData As Object) Implements ESRI.ArcGIS.esriSystem.IExtension.Startup
        Try
            m_application = CType(initializationData, IApplication)

            ' If the initialization data is not an application, the extension stays loaded but
            ' never subscribes to document events.
            If m_application Is Nothing Then Return

            m_MXDoc = CType(m_application.Document, IMxDocument)

            SetUpDocumentEvent(m_application.Document)
        Catch ex As Exception
            ' Any failure during setup is shown to the user and then swallowed, leaving the
            ' extension without event handlers.
            MsgBox(ex.ToString)
            Return
        End Try


    End Sub
#End Region

#Region "Utility  Sub and Functions"
    Private Sub OnNewDocument()
        Dim license As Boolean = False
        Dim userLicense As FENDEVEXLicense = Common_Functions.LicenseLevel(license)

        ' The check is numeric, so only FENDEVEXPro (3) gets past it. Any new tier must keep its
        ' place in the enum's order.
        If (userLicense < 3) Then
            'not Professional - don't show legend labels
            Exit Sub
        End If

        ' Gets the running ArcMap application through its AppRef ProgID rather than the stored
        ' m_application.
        Dim AppType As System.Type = System.Type.GetTypeFromProgID("esriFramework.AppRef")
        Dim AppRef As ESRI.ArcGIS.Framework.IApplication = System.Activator.CreateInstance(AppType)
        Dim uid As IUID = New UID
        uid.Value = "esriArcMapUI.FeatureLayerContextMenu"
        ' TryCast gives Nothing if the found item is not a command bar, and in that case no
        ' command is added.
        Dim contextMenu As ICommandBar = TryCast(AppRef.Document.CommandBars.Find(uid, False, False), ICommandBar)
        If (Not contextMenu Is Nothing) Then
            ' System.Type.Missing stands for the omitted position argument, so the menu uses its
            ' default placement.
            Dim position As Object = System.Type.Missing
            uid = New UID
            uid.Value = "DrasaRa.LegendLabeler"
            contextMenu.Add(uid, position)
        End If
        uid = Nothing
    End Sub

    Private Sub OnOpenDocument()
        Dim license As Boolean = False
        Dim userLicense As FENDEVEXLicense = Common_Functions.LicenseLevel(license)

        ' Same rule as for a new document: only FENDEVEXPro (3) or higher adds the command.
        If (userLicense < 3) Then
            'not Professional - don't show legend labels
            Exit Sub
        End If

        ' Same menu lookup and insertion as in OnNewDocument.
        Dim AppType As System.Type = System.Type.GetTypeFromProgID("esriFramework.AppRef")
        Dim AppRef As ESRI.ArcGIS.Framework.IApplication = System.Activator.CreateInstance(AppType)
        Dim uid As IUID = New UID

        uid.Value = "esriArcMapUI.FeatureLayerContextMenu"
        Dim contextMenu As ICommandBar = TryCast(AppRef.Document.CommandBars.Find(uid, False, False), ICommandBar)
        If (Not contextMenu Is Nothing) Then
            Dim position As Object = System.Type.Missing
            uid = New UID
            uid.Value = "DrasaRa.LegendLabeler"
            contextMenu.Add(uid, position)
        End If
        uid = Nothing

    End Sub

#End Region

End Class

Option Strict Off
Option Explicit On

Imports ESRI.ArcGIS.ADF
Imports ESRI.ArcGIS.ADF.BaseClasses
Imports System.Runtime.InteropServices
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.ArcMapUI
Imports System.Drawing

''' <summary>
''' These GUIDs must match the ClassId, InterfaceId and EventsId constants below. Changing them
''' registers a different COM command.
''' </summary>
<ComClass("11DF43BE-7E53-4E24-BFD7-ED05B1C2D03B", "7D62D9DB-0340-4C02-95AC-C594F7DC829E", "CFF5AD86-308F-4A0B-A9A1-3D5CE3A4569B"), _
 ProgId("ZalnoTix.IndexingWizardCommand")> _
Public NotInheritable Class IndexingWizardCommand
    Inherits BaseCommand

    Private m_application As IApplication

    'window variables
    Private m_IndexingWizardWindow As IndexingWizardWindow


#Region "Component Category Registration"
    ''' <summary>
    ''' Adds the class to the ArcMap commands category on COM registration, so the command can be
    ''' placed on toolbars.
    ''' </summary>
    <ComRegisterFunction(), ComVisible(False)> _
    Overloads Shared Sub RegisterFunction(ByVal registerType As Type)

        'Required for ArcGIS Component Category Registrar support
        ArcGISCategoryRegistration(registerType)

        'Add any COM registration code after the ArcGISCategoryRegistration() call

    End Sub

    <ComUnregisterFunction(), ComVisible(False)> _
    Overloads Shared Sub UnregisterFunction(ByVal registerType As Type)

        'Required for ArcGIS Component Category Registrar support
        ArcGISCategoryUnregistration(registerType)

        'Add any COM unregistration code after the ArcGISCategoryUnregistration() call

    End Sub

#Region "ArcGIS Component Category Registrar generated code"
    Private Shared Sub ArcGISCategoryRegistration(ByVal registerType As Type)
        Dim sKey As String = String.Format("HKEY_CLASSES_ROOT\CLSID\{{{0}}}", registerType.GUID)
        ESRI.ArcGIS.ADF.CATIDs.MxCommands.Register(sKey)

    End Sub
    Private Shared Sub ArcGISCategoryUnregistration(ByVal registerType As Type)
        Dim sKey As String = String.Format("HKEY_CLASSES_ROOT\CLSID\{{{0}}}", registerType.GUID)
        ESRI.ArcGIS.ADF.CATIDs.MxCommands.Unregister(sKey)

    End Sub

#End Region
#End Region

    Public Sub New()
        MyBase.New()

        m_category = "SelriNex Tools" 'localizable text
        m_caption = "Indexing Wizard..." 'localizable text
        m_message = "Show SelriNex Indexing Wizard" 'localizable text 
        m_toolTip = "SelriNex Indexing Wizard" 'localizable text
        m_name = "SelriNex_IndexingWizard" 'unique id, non-localizable (e.g. "MyCategory_MyCommand")
        Try


            Dim sResourceName As String = "FENDEVEXIndexingWizard.bmp"


            ' The icon is read from an embedded resource located by this type. If it is missing,
            ' the failure is only traced and the command has no image.
            m_bitmap = New Bitmap(Me.GetType(), sResourceName)

        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.Message, "Invalid Bitmap")
        End Try

    End Sub

    Public Overrides Sub OnCreate(ByVal hook As Object)

        If Not hook Is Nothing Then
            m_application = hook

            If TypeOf hook Is IMxApplication Then
                Dim licenced As Boolean = False
                ' The command is enabled only inside ArcMap and only at the Advanced licence
                ' level.
                If LicenseLevel(licenced) < esriArcGISVersion.esriArcGISAdvanced Then
                    m_enabled = False
                Else
                    m_enabled = True
                End If
            Else
                m_enabled = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' The licence is checked again on every query, so this result does not depend on m_enabled.
    ''' </summary>
    Public Overrides ReadOnly Property Enabled() As Boolean
        Get


            Dim licenced As Boolean = False

            If LicenseLevel(licenced) < esriArcGISVersion.esriArcGISAdvanced Then
                Return False
            Else
                Return True
            End If

        End Get
    End Property


    Public Overrides Sub OnClick()


        'If the window is not instantiated, create a new one, set its width and height, 
        'assign its application object
        If m_IndexingWizardWindow Is Nothing OrElse m_IndexingWizardWindow.IsDisposed Then
            m_IndexingWizardWindow = New IndexingWizardWindow()
            m_IndexingWizardWindow.Width = 650
            m_IndexingWizardWindow.Height = 620
            m_IndexingWizardWindow.ArcGISApplication = m_application

        End If

        Application.EnableVisualStyles()
        'Show Window if it is hidden
        If Not (m_IndexingWizardWindow.Visible) Then m_IndexingWizardWindow.Show()

        'Restore the window if it is minimized
        If (m_IndexingWizardWindow.WindowState = FormWindowState.Minimized) Then _
    m_IndexingWizardWindow.WindowState = FormWindowState.Normal
        ' Making the application window the owner keeps the wizard above it
        ' and minimizes the two together.
        SetWindowLong(m_IndexingWizardWindow.Handle.ToInt32, GWL_HWNDPARENT, m_application.hWnd)

    End Sub

    Public Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal hwnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer

    Public Const GWL_HWNDPARENT As Integer = (-8)

    ''' <summary>
    ''' An empty getter returns False, so the command never shows as checked.
    ''' </summary>
    Public Overrides ReadOnly Property Checked() As Boolean
        Get

        End Get
    End Property

    Public Const ClassId As String = "11DF43BE-7E53-4E24-BFD7-ED05B1C2D03B"
    Public Const InterfaceId As String = "7D62D9DB-0340-4C02-95AC-C594F7DC829E"
    Public Const EventsId As String = "CFF5AD86-308F-4A0B-A9A1-3D5CE3A4569B"

End Class

Imports System.Diagnostics
Imports System.Runtime.InteropServices
Imports ESRI.ArcGIS.ADF.CATIDs
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports ESRI.ArcGIS.Framework

<ProgId("ZalnoTix.BookWizardCommand"), _
ComClass(BookWizardCommand.ClassId, BookWizardCommand.InterfaceId, BookWizardCommand.EventsId)> _
Public NotInheritable Class BookWizardCommand
    Inherits ESRI.ArcGIS.ADF.BaseClasses.BaseCommand

#Region "COM GUIDs"
    ''' <summary>
    ''' ComClass uses it as the COM class identity.
    ''' </summary>
    Public Const ClassId As String = "A663AFA6-BE93-47EC-9CAF-540FC1A7FBA3"
    Public Const InterfaceId As String = "F08CD0EF-FE9F-4301-AB71-CDD7522ABECB"
    Public Const EventsId As String = "B3752B11-0657-439F-92D4-39CBF09790FC"
#End Region

    ''' <summary>
    ''' Window index for the owner of a top-level window; the form then stays above the main window
    ''' and minimizes with it.
    ''' </summary>
    Public Const GWL_HWNDPARENT As Integer = (-8)

    Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" _
    (ByVal hwnd As Integer, ByVal nIndex As Integer, _
    ByVal dwNewLong As Integer) As Integer

    Private m_application As IApplication
    Private m_BookWizardWindow As BookWizardWindow

    ''' <summary>
    ''' Required method for ArcGIS Component Category registration -
    ''' Do not modify the contents of this method with the code editor.
    ''' </summary>
    <ComRegisterFunction(), ComVisible(False)> _
    Shared Sub RegisterFunction(ByVal registerType As Type)
        ' Required for ArcGIS Component Category Registrar support
        ArcGISCategoryRegistration(registerType)
    End Sub

    ''' <summary>
    ''' Required method for ArcGIS Component Category unregistration -
    ''' Do not modify the contents of this method with the code editor.
    ''' </summary>
    <ComUnregisterFunction(), ComVisible(False)> _
    Shared Sub UnregisterFunction(ByVal registerType As Type)
        ' Required for ArcGIS Component Category Registrar support
        ArcGISCategoryUnregistration(registerType)
    End Sub

#Region "ArcGIS Component Category Registrar generated code"
    ''' <summary>
    ''' Required method for ArcGIS Component Category registration -
    ''' Do not modify the contents of this method with the code editor.
    ''' </summary>
    Private Shared Sub ArcGISCategoryRegistration(ByVal registerType As Type)
        ' Doubled braces are literal braces, giving for example
        ' HKEY_CLASSES_ROOT\CLSID\{a663afa6-be93-47ec-9caf-540fc1a7fba3}.
        Dim regKey As String = String.Format("HKEY_CLASSES_ROOT\CLSID\{{{0}}}", registerType.GUID)
        MxCommands.Register(regKey)

    End Sub
    ''' <summary>
    ''' Required method for ArcGIS Component Category unregistration -
    ''' Do not modify the contents of this method with the code editor.
    ''' </summary>
    Private Shared Sub ArcGISCategoryUnregistration(ByVal registerType As Type)
        Dim regKey As String = String.Format("HKEY_CLASSES_ROOT\CLSID\{{{0}}}", registerType.GUID)
        MxCommands.Unregister(regKey)

    End Sub

#End Region

    Public Sub New()
        MyBase.New()
        'Set in constructor base class properties 
        'base tool properties
        m_category = "SelriNex Tools"
        m_caption = "Book Wizard..."
        m_message = "Show SelriNex Book Wizard"
        m_toolTip = "SelriNex Book Wizard"
        m_name = "SelriNex_BookWizard"   'unique id, non-localizable 
        Try
            'Set the bitmap for the button (assumed to be 16x16)
            Dim bitmapResourceName As String = "FENDEVEXBookWizard.bmp"
            ' Loads an embedded resource named relative to this type's namespace; on failure the
            ' button is still created without an image.
            m_bitmap = New Bitmap(Me.GetType(), bitmapResourceName)
        Catch ex As System.Exception
            Trace.WriteLine(ex.Message, "Invalid Bitmap")
        End Try

    End Sub

    Public Overrides Sub OnCreate(ByVal hook As Object)

        If hook IsNot Nothing Then
            ' Stored even for other hosts, because OnClick needs the application's hWnd.
            m_application = hook
            If TypeOf (hook) Is ESRI.ArcGIS.ArcMapUI.IMxApplication Then
                'Disable if it is not ArcMap
                Dim retValue As Boolean = False
                If LicenseLevel(retValue) < 1 Then
                    m_enabled = False
                    Exit Sub
                Else
                    m_enabled = True
                End If
            Else
                m_enabled = False
            End If

        End If

    End Sub


    Public Overrides ReadOnly Property Enabled() As Boolean
        Get
            Dim retValue As Boolean = False

            ' Recomputed from LicenseLevel alone on each query; a result below 1 disables the
            ' button.
            If LicenseLevel(retValue) < 1 Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    Public Overrides Sub OnClick()
        ' A closed modeless form is disposed, so a new one is built then; otherwise the existing
        ' window is reused and only one exists.
        If m_BookWizardWindow Is Nothing OrElse m_BookWizardWindow.IsDisposed Then
            m_BookWizardWindow = New BookWizardWindow
            ' Size is set only on creation, so a user's resize lasts while the window lives.
            m_BookWizardWindow.Width = 620
            m_BookWizardWindow.Height = 600
            'Assign the Esri ArcMap application to the custom form
            m_BookWizardWindow.ArcGISApplication = m_application
        End If
        ' Must run before Show so the form's controls pick up visual styles.
        System.Windows.Forms.Application.EnableVisualStyles()
        If m_BookWizardWindow.Visible = False Then
            m_BookWizardWindow.Show()
        End If
        'if this window is minimized, when user clicks the toolbar button, this window is restored
        If m_BookWizardWindow.WindowState = FormWindowState.Minimized Then
            m_BookWizardWindow.WindowState = FormWindowState.Normal
        End If
        'To run the modeless form across multiple monitors
        SetWindowLong(m_BookWizardWindow.Handle.ToInt32, GWL_HWNDPARENT, m_application.hWnd)
    End Sub

    Public Overrides ReadOnly Property Checked() As Boolean
        Get
            ' The button never shows as pressed, even while the window is open.
            Return False
        End Get
    End Property


End Class

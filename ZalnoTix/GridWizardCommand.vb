' Adds an ArcMap map tool that opens a grid wizard window and feeds it geometry the user drags on
' the map. The tool is enabled only in ArcMap, and only when the license level reaches
' LicensedToUse. OnClick creates or reuses one GridWizardWindow and attaches it to the ArcMap main
' window. Each map click reads the window's shared m_ActiveMouseTool string and runs either an
' envelope tracker or a line tracker. The tracked geometry goes into the window's ToolGeometry
' before UpdateToolResults is called, so OnClick must have created the window before the first map
' click.
Imports ESRI.ArcGIS.ADF.BaseClasses
Imports ESRI.ArcGIS.ADF.CATIDs
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.Display
Imports System.Runtime.InteropServices

''' <summary>
''' The ComClass GUIDs give this class fixed COM identities, which ArcMap uses to find the
''' registered command; changing them orphans existing registrations.
''' </summary>
<ComClass(GridWizardCommand.ClassId, GridWizardCommand.InterfaceId, GridWizardCommand.EventsId), _
 ProgId("ZalnoTix.GridWizardCommand")> _
Public NotInheritable Class GridWizardCommand
    Inherits BaseTool

    '''Comobject Attributes
    Public Const ClassId As String = "F062E438-594D-4884-9493-6F9BC48540EE"
    Public Const InterfaceId As String = "4E3300AF-6699-469D-83B1-B65E760B1557"
    Public Const EventsId As String = "A4D68054-B81E-49B0-A2B7-E1612E8D4659"

    ''' <summary>
    ''' Index -8 makes SetWindowLong replace the owner of a top-level window, so the wizard stays
    ''' above ArcMap and minimizes with it.
    ''' </summary>
    Public Const GWL_HWNDPARENT As Integer = (-8)
    Public Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal hwnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer

    'really magical ArcGIS functions.
    <ComRegisterFunction(), ComVisibleAttribute(False)> Public Shared Sub RegisterFunction(ByVal registerType As Type)
        ArcGISCategoryRegistration(registerType)
    End Sub
    <ComUnregisterFunction(), ComVisibleAttribute(False)> Public Shared Sub UnregisterFunction(ByVal registerType As Type)
        ArcGISCategoryUnregistration(registerType)
    End Sub
    Private Shared Sub ArcGISCategoryRegistration(ByVal registerType As Type)
        ' The doubled braces in the format string are literal braces, giving a key such as
        ' HKEY_CLASSES_ROOT\CLSID\{guid}.
        Dim regkey As String = String.Format("HKEY_CLASSES_ROOT\CLSID\{{{0}}}", registerType.GUID)
        MxCommands.Register(regkey)
    End Sub
    Private Shared Sub ArcGISCategoryUnregistration(ByVal registerType As Type)
        Dim regkey As String = String.Format("HKEY_CLASSES_ROOT\CLSID\{{{0}}}", registerType.GUID)
        MxCommands.Unregister(regkey)
    End Sub

    Private m_application As IApplication
    Private m_GridWizardWindow As GridWizardWindow

    ''' <summary>
    ''' Sets the text ArcMap shows for the tool. The bitmap and cursor are embedded resources looked
    ''' up relative to this type. A missing resource is only traced, leaving the tool without an
    ''' icon or custom cursor.
    ''' </summary>
    Public Sub New()

        MyBase.m_category = "SelriNex Tools"
        MyBase.m_caption = "Grid Wizard..."
        MyBase.m_message = "Show SelriNex Grid Wizard"
        MyBase.m_toolTip = "SelriNex Grid Wizard"
        MyBase.m_name = "SelriNex_GridWizard"

        Try
            Dim bitmapResourceName As String = "FENDEVEXGridWizard.bmp"
            Dim cursorResourceName As String = "FENDEVEXGridWizard.cur"
            MyBase.m_bitmap = New Bitmap(Me.GetType(), bitmapResourceName)
            m_cursor = New Cursor(Me.GetType, cursorResourceName)
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.Message, "Invalid Bitmap")
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the hook as the IApplication used later by OnClick and the map handlers. A host other
    ''' than ArcMap disables the tool whatever the license.
    ''' </summary>
    Public Overrides Sub OnCreate(ByVal hook As Object)
        If Not hook Is Nothing Then
            m_application = hook

            'Disable if it is not ArcMap
            If TypeOf hook Is IMxApplication Then
                'Can certain licensing signatures keep this item enabled
                Dim ML_App_Initialized As Boolean = False
                Dim FENDEVEXLicenseLevel As ML_License_Level = LicenseLevel(ML_App_Initialized)
                If FENDEVEXLicenseLevel < ML_License_Level.LicensedToUse Then
                    MyBase.m_enabled = False
                Else
                    MyBase.m_enabled = True
                End If
            Else
                MyBase.m_enabled = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' Re-reads the license level on every query, so the enabled state follows license changes
    ''' after OnCreate. Unlike OnCreate, it does not test for an ArcMap host.
    ''' </summary>
    Public Overrides ReadOnly Property Enabled() As Boolean
        Get
            'Can certain licensing signatures keep this item enabled
            Dim ML_App_Initialized As Boolean = False
            Dim FENDEVEXLicenseLevel As ML_License_Level = LicenseLevel(ML_App_Initialized)
            If FENDEVEXLicenseLevel < ML_License_Level.LicensedToUse Then
                Return False
            End If

            Return True
        End Get
    End Property

    Public Overrides Sub OnClick()
        ' Creates a new window only the first time or after the user has closed it. Size and
        ' application are set only here, so a reopened hidden window keeps the size the user gave
        ' it.
        If m_GridWizardWindow Is Nothing OrElse m_GridWizardWindow.IsDisposed Then
            m_GridWizardWindow = New GridWizardWindow
            m_GridWizardWindow.Width = 587
            m_GridWizardWindow.Height = 600
            m_GridWizardWindow.ArcGISApplication = m_application
        End If
        Application.EnableVisualStyles()
        If Not m_GridWizardWindow.Visible Then m_GridWizardWindow.Show()
        If m_GridWizardWindow.WindowState = FormWindowState.Minimized Then m_GridWizardWindow.WindowState = FormWindowState.Normal
        'Make This MDI Child of ArcMap
        SetWindowLong(m_GridWizardWindow.Handle.ToInt32, GWL_HWNDPARENT, m_application.hWnd)
    End Sub

    ''' <summary>
    ''' Each click starts a blocking rubber-band track. The tool name chosen in the window picks an
    ''' envelope or a polyline, and any other name, including "Nothing", does nothing.
    ''' </summary>
    Public Overrides Sub OnMouseDown(ByVal Button As Integer, ByVal Shift As Integer, ByVal X As Integer, ByVal Y As Integer)

        Dim pActiveView As IActiveView = GetActiveViewFromArcMap(m_application)

        Dim ShiftKeyDown As Boolean
        ' Shift is a bit mask, so only Shift alone (1) counts as held; Shift with Ctrl (3) does
        ' not.
        If Shift = 1 Then ShiftKeyDown = True

        Select Case GridWizardWindow.m_ActiveMouseTool
            Case "Nothing"

            Case "AreaGrid Extent"
                SelectExtent(pActiveView, False)
            Case "AreaGrid Size"
                SelectExtent(pActiveView, False)
            Case "EditGrid Extent"
                SelectExtent(pActiveView, False)
            Case "ManualGrid Extent"
                SelectExtent(pActiveView, False)
            Case "MoveGrid Distance"
                DrawPolyline(pActiveView)
            Case "LinearGrid Line"
                DrawPolyline(pActiveView)
            Case "LinearGrid Size"
                SelectExtent(pActiveView, False)
            Case "Select On Map"
                ' Only map selection forwards the shift state (add to selection) and skips drawing
                ' the red outline.
                SelectExtent(pActiveView, ShiftKeyDown, False)
        End Select
        If m_GridWizardWindow.WindowState = FormWindowState.Minimized Then m_GridWizardWindow.WindowState = FormWindowState.Normal
    End Sub

    Public Overrides Sub OnMouseMove(ByVal Button As Integer, ByVal Shift As Integer, ByVal X As Integer, ByVal Y As Integer)
    End Sub

    Public Overrides Sub OnMouseUp(ByVal Button As Integer, ByVal Shift As Integer, ByVal X As Integer, ByVal Y As Integer)
    End Sub

#Region "ESRI Editing Geometrys"

    ''' <summary>
    ''' Returns Nothing when no application has been hooked, which makes the tracking helpers exit
    ''' early.
    ''' </summary>
    Private Function GetActiveViewFromArcMap(ByVal application As IApplication) As IActiveView

        If application Is Nothing Then Return Nothing
        Dim pDoc As IMxDocument = TryCast(application.Document, IMxDocument)
        Return pDoc.ActiveView
    End Function

    ''' <summary>
    ''' TrackNew returns only after the user finishes dragging. With DrawOnScreen the outline is
    ''' drawn straight to the screen with no cache, so the next map refresh erases it. For example,
    ''' "Select On Map" with Shift held passes ShiftKeyDown True and DrawOnScreen False.
    ''' </summary>
    Private Sub SelectExtent(ByVal activeView As IActiveView, Optional ByVal ShiftKeyDown As Boolean = False, Optional ByVal DrawOnScreen As Boolean = True)
        If activeView Is Nothing Then Exit Sub
        Dim screenDisplay As IScreenDisplay = activeView.ScreenDisplay
        screenDisplay.StartDrawing(screenDisplay.hDC, esriScreenCache.esriNoScreenCache)
        Dim rubberBand As IRubberBand = New RubberEnvelopeClass
        Dim geometry As IGeometry = rubberBand.TrackNew(screenDisplay, SimpleRGBOutlineSymbol(255, 0, 0, 2))
        If DrawOnScreen Then
            screenDisplay.SetSymbol(SimpleRGBOutlineSymbol(255, 0, 0, 2))
            screenDisplay.DrawPolygon(geometry)
        End If
        screenDisplay.FinishDrawing()
        'Return the polygon that was drawn
        m_GridWizardWindow.ToolGeometry = geometry
        m_GridWizardWindow.UpdateToolResults(ShiftKeyDown)
    End Sub

    ''' <summary>
    ''' Same flow as SelectExtent but with a line tracker. The line is always drawn, and the shift
    ''' state is always passed as False.
    ''' </summary>
    Private Sub DrawPolyline(ByVal activeView As IActiveView)
        If activeView Is Nothing Then Exit Sub
        Dim screenDisplay As IScreenDisplay = activeView.ScreenDisplay
        screenDisplay.StartDrawing(screenDisplay.hDC, esriScreenCache.esriNoScreenCache)
        Dim rubberBand As IRubberBand = New RubberLineClass
        Dim geometry As IGeometry = rubberBand.TrackNew(screenDisplay, SimpleRGBLineSymbol(255, 0, 0, 2))
        screenDisplay.SetSymbol(SimpleRGBLineSymbol(255, 0, 0, 2))
        screenDisplay.DrawPolyline(geometry)
        screenDisplay.FinishDrawing()
        'Return the polyline that was drawn
        m_GridWizardWindow.ToolGeometry = geometry
        m_GridWizardWindow.UpdateToolResults(False)
    End Sub

#End Region

End Class

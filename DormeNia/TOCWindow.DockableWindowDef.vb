' Exposes this user control to the ArcGIS framework as a dockable window, reporting its caption,
' name, window handle and user data whenever the host asks. The caption can be changed at runtime
' through SetCaption, while the name comes from the assembly containing this code.
Partial Public Class TOCWindow
    Inherits System.Windows.Forms.UserControl
    Implements ESRI.ArcGIS.Framework.IDockableWindowDef

    Public Const ClassId As String = "F5B05993-4898-461E-BD8C-DC3A3B13E47C"
    Public Const InterfaceId As String = "2B928374-2ED8-4843-8980-8BD02CCE0ACD"
    Public Const EventsId As String = "C0917A74-02D3-4F17-BC2D-2887027FE28D"

#Region "Base Implementation"
    ''' <summary>
    ''' SetCaption overwrites this, and Caption returns whatever is current when the host reads it.
    ''' </summary>
    Dim m_caption As String = "TOC Layout Facilitator"

    Public ReadOnly Property Caption() As String Implements ESRI.ArcGIS.Framework.IDockableWindowDef.Caption
        Get
            Return m_caption
        End Get
    End Property
    Public Sub SetCaption(ByVal value As String)
        m_caption = value
    End Sub

    Private ReadOnly Property WindowName() As String Implements ESRI.ArcGIS.Framework.IDockableWindowDef.Name
        Get
            ' A Static local is evaluated once per instance, on first read, then reused.
            Static windowNameValue As String = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
            Return windowNameValue
        End Get
    End Property

    Public ReadOnly Property ChildHWND() As Integer Implements ESRI.ArcGIS.Framework.IDockableWindowDef.ChildHWND
        Get
            ' Reading Handle creates the control's native window if needed; ToInt32 throws
            ' OverflowException when the value exceeds 32 bits.
            Return Me.Handle.ToInt32()
        End Get
    End Property

    Public ReadOnly Property UserData() As Object Implements ESRI.ArcGIS.Framework.IDockableWindowDef.UserData
        Get
            ' Hands the host this control itself, so callers can reach it as the window's data.
            Return Me
        End Get
    End Property

    Public Sub OnCreate(ByVal hook As Object) Implements ESRI.ArcGIS.Framework.IDockableWindowDef.OnCreate
    End Sub

    Public Sub OnDestroy() Implements ESRI.ArcGIS.Framework.IDockableWindowDef.OnDestroy
    End Sub

#End Region

End Class

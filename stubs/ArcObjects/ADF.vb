' Stand-in for ArcObjects (ESRI.ArcGIS.ADF.CATIDs, ESRI.ArcGIS.ADF.BaseClasses): ArcMap's object library cannot be had here.
' Only the types and members that the add-in calls, doing their work for real: the base classes
' of ArcMap commands and tools, which the stand-in ArcMap creates, asks and clicks.
Namespace ESRI.ArcGIS.ADF.CATIDs
    Public Class MxCommands
        Public Shared Sub Register(ByVal regKey As String)
        End Sub
        Public Shared Sub Unregister(ByVal regKey As String)
        End Sub
    End Class
    Public Class MxExtension
        Inherits MxCommands
    End Class
End Namespace

Namespace ESRI.ArcGIS.ADF.BaseClasses
    Public MustInherit Class BaseCommand
        Protected m_bitmap As System.Drawing.Bitmap
        Protected m_caption As String
        Protected m_category As String
        Protected m_checked As Boolean
        Protected m_enabled As Boolean = True
        Protected m_message As String
        Protected m_name As String
        Protected m_toolTip As String
        Public Overridable ReadOnly Property Caption As String
            Get
                Return m_caption
            End Get
        End Property
        Public Overridable ReadOnly Property Tooltip As String
            Get
                Return m_toolTip
            End Get
        End Property
        Public MustOverride Sub OnCreate(ByVal hook As Object)
        Public Overridable Sub OnClick()
        End Sub
        Public Overridable ReadOnly Property Enabled As Boolean
            Get
                Return m_enabled
            End Get
        End Property
        Public Overridable ReadOnly Property Checked As Boolean
            Get
                Return m_checked
            End Get
        End Property
    End Class
    ''' <summary>A command that is also a tool: the map view hands it its mouse events while it is the current tool.</summary>
    Public MustInherit Class BaseTool
        Inherits BaseCommand
        Protected m_cursor As System.Windows.Forms.Cursor
        Public Overridable Sub OnMouseDown(ByVal Button As Integer, ByVal Shift As Integer, ByVal X As Integer, ByVal Y As Integer)
        End Sub
        Public Overridable Sub OnMouseMove(ByVal Button As Integer, ByVal Shift As Integer, ByVal X As Integer, ByVal Y As Integer)
        End Sub
        Public Overridable Sub OnMouseUp(ByVal Button As Integer, ByVal Shift As Integer, ByVal X As Integer, ByVal Y As Integer)
        End Sub
    End Class
End Namespace

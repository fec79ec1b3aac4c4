<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None), _
ComClass("72476E99-62F7-4BD4-A0A3-81B1F5898CAC", "F4881F89-3E08-45CB-A9F8-CBA6F937463C", "A1F19FE1-6E72-47E6-83C6-3E8499B176E7"), _
Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
System.Runtime.InteropServices.ProgId("LorvoNia.PageIndexPropertyPage")> Partial Public Class PageIndexPropertyPage
    Inherits System.Windows.Forms.UserControl
    Implements ESRI.ArcGIS.Framework.IComPropertyPage

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on explicit disposal, not from the finalizer, and
        ' components stays Nothing when the designer added none.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths so the base control also releases its resources.
        MyBase.Dispose(disposing)
    End Sub

End Class

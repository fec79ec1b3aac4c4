<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TOCWindow
#Region "Windows Form Designer generated code "
#End Region
End Class

<Microsoft.VisualBasic.ComClass("CE34CA53-E001-4384-B34A-9CECDB927264", "F1E72465-DF77-4F7B-BF02-06A6AB8FEFF9", "7EEC81EB-A675-4CCA-AE11-9BC902B789D7"), _
System.Runtime.InteropServices.ProgId("LorleDex.DetailFramePropertyPage")> _
Partial Public Class DetailFramePropertyPage
	Inherits System.Windows.Forms.UserControl
	Implements ESRI.ArcGIS.Framework.IComPropertyPage

End Class

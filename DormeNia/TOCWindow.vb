Imports System.Windows.Forms

Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.ArcMapUI

<System.Runtime.InteropServices.ComVisible(True), System.Runtime.InteropServices.ProgId("DormeNia.TOCWindow"), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None), System.Runtime.InteropServices.Guid("F5B05993-4898-461E-BD8C-DC3A3B13E47C")> _
Partial Public Class TOCWindow 'for code on Interfaces see VisGrid example

	Implements IDockableWindowDef

	Private myID As UID  'This code **MUST** be identical to the guid value, above

	'
	' This sub occurs when the control is created...
	'
	Public Sub New()
		'  This initialization occurs every time docking window is loaded
		InitializeComponent()
		myID = New UID
		' The braces belong to the UID string form. The text inside them matches the class Guid
		' attribute.
		myID.Value = "{F5B05993-4898-461E-BD8C-DC3A3B13E47C}"
	End Sub

	''' <summary>
	''' This is not part of IDockableWindowDef. Every call returns the same UID object built in New.
	''' </summary>
	Public ReadOnly Property Id() As UID
		Get
			Id = myID
		End Get
	End Property
End Class

''' <summary>
''' The Book Wizard's window, opened by BookWizardCommand.
''' </summary>
Public Class BookWizardWindow
    Inherits Form

    Private m_application As ESRI.ArcGIS.Framework.IApplication

    Public Sub New()
        Text = "Book Wizard"
    End Sub

    Public WriteOnly Property ArcGISApplication() As ESRI.ArcGIS.Framework.IApplication
        Set(ByVal value As ESRI.ArcGIS.Framework.IApplication)
            m_application = value
        End Set
    End Property
End Class

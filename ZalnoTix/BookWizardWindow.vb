''' <summary>
''' The Book Wizard's window, opened by BookWizardCommand.
''' </summary>
Public Class BookWizardWindow
    Inherits Form

    Public Sub New()
        Text = "Book Wizard"
    End Sub

    ''' <summary>
    ''' Set by BookWizardCommand; nothing in the window reads it yet.
    ''' </summary>
    Public WriteOnly Property ArcGISApplication() As ESRI.ArcGIS.Framework.IApplication
        Set(ByVal value As ESRI.ArcGIS.Framework.IApplication)
        End Set
    End Property
End Class

Imports System.Reflection
Imports ArcMapStandIn

''' <summary>The extension, started by ArcMap's part, hears the document's events.</summary>
Public Class ExtensionTests
    <Fact>
    Public Sub StartedExtensionHearsTheDocumentAndLeavesTheMenuUnderTheRefusingLicence()
        Dim app As MxApplication = MxApplication.Open()
        Dim document As MxDocument = CType(app.Document, MxDocument)
        Dim extension As ESRI.ArcGIS.esriSystem.IExtension = New DrasaRa.clsExtension
        ' The extension is started with the application as its initialization data, which is how
        ' ArcMap starts one. From it the extension reaches the document whose events it subscribes
        ' to.
        extension.Startup(app)
        Assert.Equal({"OnNewDocument"}, HandlerNames(document, "NewDocumentEvent"))
        Assert.Equal({"OnOpenDocument"}, HandlerNames(document, "OpenDocumentEvent"))
        app.OpenDocument()
        app.NewDocument()
        ' The document is opened and then emptied to raise both events. Under the licence service,
        ' which grants tier 0, neither event may put an item on the feature-layer context menu.
        Assert.Equal(0, document.FeatureLayerContextMenu.Count)
    End Sub

    Private Shared Function HandlerNames(ByVal document As MxDocument, ByVal field As String) As String()
        ' VB stores each event's delegate in a private field named after the event plus "Event",
        ' so reflection on that field lists the subscribed methods. If nothing subscribed, the
        ' field is Nothing and GetInvocationList throws, which fails the test.
        Dim handler As [Delegate] = CType(GetType(MxDocument).GetField(field, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(document), [Delegate])
        Return handler.GetInvocationList().Select(Function(d) d.Method.Name).ToArray()
    End Function
End Class

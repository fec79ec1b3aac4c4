Imports ArcMapStandIn
Imports ZalnoTix

''' <summary>The toolbar commands, created as ArcMap creates them: under the refusing licence each is greyed out.</summary>
Public Class CommandTests
    <Fact>
    Public Sub BookWizardCommandIsDisabled()
        Dim command As New BookWizardCommand
        command.OnCreate(MxApplication.Open())
        Assert.False(command.Enabled)
    End Sub

    <Fact>
    Public Sub GridWizardCommandIsDisabled()
        Dim command As New GridWizardCommand
        command.OnCreate(MxApplication.Open())
        Assert.False(command.Enabled)
    End Sub

    <Fact>
    Public Sub IndexingWizardCommandIsDisabled()
        Dim command As New IndexingWizardCommand
        command.OnCreate(MxApplication.Open())
        Assert.False(command.Enabled)
    End Sub
End Class

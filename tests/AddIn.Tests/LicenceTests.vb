Imports DrasaRa

Public Class LicenceTests
    <Fact>
    Public Sub LicenseLevelAnswersTheLowestTierWhenTheServiceRefuses()
        ' The flag is passed ByRef; the test expects LicenseLevel to set it True and return the
        ' viewer tier.
        Dim answered As Boolean = False
        Assert.Equal(FENDEVEXLicense.FENDEVEXViewer, Common_Functions.LicenseLevel(answered))
        Assert.True(answered)
    End Sub
End Class

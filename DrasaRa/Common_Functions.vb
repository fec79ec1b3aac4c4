''' <summary>
''' Functions shared by the parts of the add-in.
''' </summary>
Public Module Common_Functions
    ''' <summary>
    ''' The licence tier granted by the licence service. The ByRef flag says whether the licensing answered;
    ''' without an answer the tier is the lowest.
    ''' </summary>
    Public Function LicenseLevel(ByRef licensingAnswered As Boolean) As FENDEVEXLicense
        Dim grantedLevel As Integer = 0
        licensingAnswered = LicenceService.LicenceServer.Request("FENDEVEX", grantedLevel)
        If Not licensingAnswered Then Return FENDEVEXLicense.FENDEVEXViewer
        Return CType(grantedLevel, FENDEVEXLicense)
    End Function
End Module

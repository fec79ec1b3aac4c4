' Stand-in for the licence service that the add-in asks for its tier: the real service cannot be
' had here, so this one always refuses. No key, setting or date changes its answer.
Namespace LicenceService
    Public NotInheritable Class LicenceServer
        ''' <summary>Asks for a licence of the product; answers True with the granted tier, which is always none (0).</summary>
        Public Shared Function Request(ByVal product As String, ByRef grantedLevel As Integer) As Boolean
            grantedLevel = 0
            Return True
        End Function
    End Class
End Namespace

''' <summary>
''' The licence tiers under the names this part compares them with: the same ordering as
''' DrasaRa's FENDEVEXLicense (Viewer 0, Basic 1, Advanced 2).
''' </summary>
Public Enum ML_License_Level As Integer
    NotLicensed = 0
    LicensedToUse = 1
End Enum

''' <summary>
''' This part's own name for the Advanced tier (not ArcObjects' document-version enum).
''' </summary>
Public Enum esriArcGISVersion As Integer
    esriArcGISAdvanced = 2
End Enum

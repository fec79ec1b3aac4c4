''' <summary>
''' The licence tiers under the names this part compares them with: DrasaRa's FENDEVEXLicense tiers.
''' </summary>
Public Enum ML_License_Level As Integer
    LicensedToUse = DrasaRa.FENDEVEXLicense.FENDEVEXBasic
End Enum

''' <summary>
''' This part's own name for the Advanced tier (not ArcObjects' document-version enum).
''' </summary>
Public Enum esriArcGISVersion As Integer
    esriArcGISAdvanced = DrasaRa.FENDEVEXLicense.FENDEVEXAdvanced
End Enum

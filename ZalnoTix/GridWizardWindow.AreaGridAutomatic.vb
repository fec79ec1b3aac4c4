Imports Microsoft.Win32

Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.ADF
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Catalog
Imports ESRI.ArcGIS.CatalogUI
Imports ESRI.ArcGIS.Display
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.DataSourcesGDB
Imports ESRI.ArcGIS.GeoDatabaseUI

Imports FENDEVEXMapSeries
Imports ElveVex
Imports FENDEVEXKey
Imports FENDEVEXExpressions
Imports FENDEVEXPageLayouts
Imports FENDEVEXBookLayouts.FendevexBookLayoutCls
Imports EvnoLor.FendevexIndexLayoutCls
Imports FENDEVEXSeriesLayouts
Imports DormeNia.FendevexTOCLayoutCls
Imports FENDEVEXLocator.FendevexLocatorLayoutCls
Imports FENDEVEXSeriesText.FendevexTextLayoutCls


Partial Public Class GridWizardWindow
    Inherits System.Windows.Forms.Form

    'local references to ArcGIS objects


#Region "Layer Manipulation Functions"
    ''' <summary>
    ''' Returns page units per map unit: meters per map unit divided by meters per page unit. Map
    ''' scale is not applied.
    ''' </summary>
    Private Function CalculatePageToMapRatio() As Double
        'calculates the ratio of a page to the map, so as to translate from page. Does not consider map scale
        'Only supports the Page (layout) units: Inches, Feet, Centimeters, & Meters

        Const constINCHES_PER_METER As Double = 39.3700787401575
        Dim dblPageToMapRatio As Double = 1
        Dim pMXDocument As IMxDocument = CType(m_application.Document, IMxDocument)

        Dim pSpatialReference As ISpatialReference
        pSpatialReference = pMXDocument.FocusMap.SpatialReference
        'get the type of the coodinate system
        If TypeOf pSpatialReference Is IProjectedCoordinateSystem Then
            'coordinate system is a projected coordinate system (ie planar)
            'Use linear units of the spatial reference to calculate the texts location
            Dim pProjectedCoordinateSystem As IProjectedCoordinateSystem
            pProjectedCoordinateSystem = CType(pSpatialReference, IProjectedCoordinateSystem)
            'get reference to coordinate system
            Dim dblSpatialReference_MetersPerLinearUnit As Double
            ' Example: a map in feet gives 0.3048. With an inches page that yields 0.3048 * 39.37
            ' = 12 page inches per map foot.
            dblSpatialReference_MetersPerLinearUnit = pProjectedCoordinateSystem.CoordinateUnit.MetersPerUnit

            'Use linear units of the data frame page (usually these are the same, but the user may have changed them)
            Dim pPage As IPage
            pPage = pMXDocument.PageLayout.Page
            Select Case pPage.Units
                Case esriUnits.esriInches
                    ' Example: a map in meters with a page in inches gives 1 / (1/39.37) = 39.37
                    ' inches per meter.
                    dblPageToMapRatio = dblSpatialReference_MetersPerLinearUnit / (1 / constINCHES_PER_METER)
                Case esriUnits.esriFeet
                    ' This evaluates as (1/39.37)*12 = 0.3048 meters per foot, so a meter map
                    ' gives about 3.281 feet per meter.
                    dblPageToMapRatio = dblSpatialReference_MetersPerLinearUnit / (1 / constINCHES_PER_METER * 12)
                Case esriUnits.esriCentimeters
                    dblPageToMapRatio = dblSpatialReference_MetersPerLinearUnit / (1 / 100)
                Case esriUnits.esriMeters
                    dblPageToMapRatio = dblSpatialReference_MetersPerLinearUnit / (1)
                ' Any other page unit raises an error to the caller.
                Case Else
                    dblPageToMapRatio = dblSpatialReference_MetersPerLinearUnit / (1 / constINCHES_PER_METER)
                    Err.Raise(vbObjectError, "CalculatePageToMapRatio", "Warning: Only the following Page (Layout) Units are supported by this tool:" & vbCrLf & " - Inches, Feet, Centimeters, Meters")
            End Select

        ElseIf TypeOf pSpatialReference Is IGeographicCoordinateSystem Then
            'coordinate system is a geographic coordinate system
            'Ellipsoidal formula is a bit more complicated (not done tool not geographic datasets in ArcMAp so skip it for now)
        Else
            ' When the reference is neither projected nor geographic, the map unit is taken as one
            ' meter.
            Dim dblSpatialReference_MetersPerLinearUnit As Double
            dblSpatialReference_MetersPerLinearUnit = 1

            'Use linear units of the data frame page (usually these are the same, but the user may have changed them)
            Dim pPage As IPage
            pPage = pMXDocument.PageLayout.Page
            Select Case pPage.Units
                Case esriUnits.esriInches
                    dblPageToMapRatio = dblSpatialReference_MetersPerLinearUnit / (1 / constINCHES_PER_METER)
                Case esriUnits.esriFeet
                    dblPageToMapRatio = dblSpatialReference_MetersPerLinearUnit / (1 / constINCHES_PER_METER * 12)
                Case esriUnits.esriCentimeters
                    dblPageToMapRatio = dblSpatialReference_MetersPerLinearUnit / (1 / 100)
                Case esriUnits.esriMeters
                    dblPageToMapRatio = dblSpatialReference_MetersPerLinearUnit / (1)
                Case Else
                    dblPageToMapRatio = dblSpatialReference_MetersPerLinearUnit / (1 / constINCHES_PER_METER)
                    Err.Raise(vbObjectError, "CalculatePageToMapRatio", "Warning: Only the following Page (Layout) Units are supported by this tool:" & vbCrLf & " - Inches, Feet, Centimeters, Meters")
            End Select
        End If
        ' For a geographic coordinate system no branch changes the ratio, so 1 is returned.
        CalculatePageToMapRatio = dblPageToMapRatio
    End Function
#End Region

#Region "Map Series Manipulation Functions"

    ''' <summary>
    ''' Appends one row per generated page to DataGridViewGridList; rows already in the list are
    ''' kept. A row or column count of 0 or less makes the loops run no times.
    ''' </summary>
    Private Sub AddAGAutomaticGridsToGridList()
        'add a list of possible automatic grids to the grids to add list

        Dim dblX As Double
        Dim dblY As Double
        Dim dblHeight As Double
        Dim dblWidth As Double
        Dim dblSizeRows As Integer
        Dim dblSizeColumns As Integer
        Dim lngSize As Long
        Dim strPageNameBuffer As String

        Dim dblScale As Double
        Dim dblRotation As Double

        Dim lngMinimumColumnCellNameLength As Integer
        Dim lngMinimumRowCellNameLength As Integer
        Dim strSeperator As String
        Dim lngRowIndex As Object
        Dim lngColumnIndex As Object
        Dim dblNewStartCoordinateX As Double
        Dim dblNewStartCoordinateY As Double

        ' Non-numeric text in the row or column box raises a conversion error here, before the
        ' label or progress bar change.
        dblSizeRows = CType(txtAGSizeRows.Text, Integer)
        dblSizeColumns = CType(txtAGSizeColumns.Text, Integer)

        ' Update repaints the label now, because the loops below run on the UI thread without
        ' returning to the message loop.
        Me.lblNote.Text = ("Processing..")
        Me.lblNote.Update()

        'set the progress bar
        ProgressBarGridWizard.Minimum = 0
        ' One step is taken per cell, whether the cell is kept or skipped, so the bar ends exactly
        ' at rows times columns. That product is Integer arithmetic and raises an overflow error
        ' past Integer.MaxValue.
        ProgressBarGridWizard.Maximum = dblSizeRows * dblSizeColumns
        ProgressBarGridWizard.Value = 0
        ProgressBarGridWizard.Step = 1
        ProgressBarGridWizard.Visible = True

        'calculate the max and the increments based on the number of grids
        dblWidth = (CType(txtAGEndCoordX.Text, Double) - CType(txtAGStartCoordX.Text, Double)) / (dblSizeColumns)
        dblHeight = (CType(txtAGEndCoordY.Text, Double) - CType(txtAGStartCoordY.Text, Double)) / dblSizeRows

        ' Format returns a string that is converted back to Double, so this rounds the page size.
        ' It keeps 4 decimals when either size is 360 or less, and 2 otherwise. Positions below
        ' step by the rounded size. For example, 1000 split into 3 columns steps by 333.33, so the
        ' last column ends at 999.99, not 1000.
        If dblWidth <= 360 Or dblHeight <= 360 Then
            dblWidth = Format(dblWidth, "#,###,##0.0000")
            dblHeight = Format(dblHeight, "#,###,##0.0000")
        Else
            dblWidth = Format(dblWidth, "#,###,##0.00")
            dblHeight = Format(dblHeight, "#,###,##0.00")
        End If

        'defaults for the generated grid layers
        dblScale = 0
        ' Generated pages always get a scale and rotation of 0. The rotation is also the
        ' value passed to OverlapsAGRequiredLayers.
        dblRotation = 0

        If optAGRowIDTypeAlpha.Checked = True Then
            'Eg: if have 156 rows you need AAA1 (where the first two A are the char letters) 
            lngSize = 26
        Else 'optAGRowIDTypeAlpha.Checked = False Then
            'Eg: if have 1560 rows you need 0001 (ie 4  numbers)
            lngSize = 10
        End If
        ' lngSize is the label base: 26 letters or 10 digits. The length is sized for the highest
        ' label, which is the row count plus the starting number minus 1. For example, 12 rows
        ' starting at 5 size the name for label 16.
        lngMinimumRowCellNameLength = General_Functions.CalculateGridMinimumCellNameLength(dblSizeRows + CType(txtAGStartingRowNumber.Text, Double) - 1, lngSize)

        If optAGColIDTypeAlpha.Checked = True Then
            'Eg: if have 156 rows you need AAA1 (where the first two A are the char letters) 
            lngSize = 26
        Else 'optAGColIDTypeAlpha.Checked = False Then
            'Eg: if have 1560 rows you need 0001 (ie 4  numbers)
            lngSize = 10
        End If
        lngMinimumColumnCellNameLength = General_Functions.CalculateGridMinimumCellNameLength(dblSizeColumns + CType(txtAGStartingColumnNumber.Text, Double) - 1, lngSize)

        strSeperator = txtAGRowColumnSeperator.Text
        'if page order across else if page order up
        If optAGPageOrderAcross.Checked = True Then
            'across numbering:
            For lngRowIndex = 1 To dblSizeRows
                ' Across puts the column loop inside the row loop, so a whole row of pages is
                ' added before the next row. The combo text must equal one of the four strings
                ' exactly. Any other text leaves X and Y at the previous cell's values, or 0 for
                ' the first cell.
                For lngColumnIndex = 1 To dblSizeColumns
                    'calculate the extents of the new grid layer
                    If (cmbAGPageOrder.Text = "Upper Left to Lower Right") Then
                        'calculate the extents of the new grid layer
                        dblNewStartCoordinateX = CType(Me.txtAGStartCoordX.Text, Double)
                        dblNewStartCoordinateY = CType(Me.txtAGEndCoordY.Text, Double)
                        ' X and Y are the cell's lower-left corner. From a top start, row 1
                        ' already lies one full height below the edge: a top of 1000 with height
                        ' 250 gives Y = 750. Right-hand starts likewise subtract a full width for
                        ' column 1, while left and bottom starts add (index - 1) steps.
                        dblX = dblNewStartCoordinateX + ((lngColumnIndex - 1) * dblWidth)
                        dblY = dblNewStartCoordinateY - (lngRowIndex * dblHeight)
                    ElseIf (cmbAGPageOrder.Text = "Upper Right to Lower Left") Then
                        'calculate the extents of the new grid layer
                        dblNewStartCoordinateX = CType(Me.txtAGEndCoordX.Text, Double)
                        dblNewStartCoordinateY = CType(Me.txtAGEndCoordY.Text, Double)
                        dblX = dblNewStartCoordinateX - (lngColumnIndex * dblWidth)
                        dblY = dblNewStartCoordinateY - (lngRowIndex * dblHeight)
                    ElseIf (cmbAGPageOrder.Text = "Lower Left to Upper Right") Then
                        'calculate the extents of the new grid layer
                        dblNewStartCoordinateX = CType(Me.txtAGStartCoordX.Text, Double)
                        dblNewStartCoordinateY = CType(Me.txtAGStartCoordY.Text, Double)
                        dblX = dblNewStartCoordinateX + ((lngColumnIndex - 1) * dblWidth)
                        dblY = dblNewStartCoordinateY + ((lngRowIndex - 1) * dblHeight)
                    ElseIf (cmbAGPageOrder.Text = "Lower Right to Upper Left") Then
                        'calculate the extents of the new grid layer
                        dblNewStartCoordinateX = CType(Me.txtAGEndCoordX.Text, Double)
                        dblNewStartCoordinateY = CType(Me.txtAGStartCoordY.Text, Double)
                        dblX = dblNewStartCoordinateX - (lngColumnIndex * dblWidth)
                        dblY = dblNewStartCoordinateY + ((lngRowIndex - 1) * dblHeight)
                    End If
                    'its better to round out the numbers to 2 or 4 decimal points to get the required data on the map series required layers screen. Otherwise you will miss some of the data
                    If dblX <= 360 Or dblY <= 360 Then
                        ' This uses the same rounding rule as the sizes, applied to the corner
                        ' coordinates. Negative coordinates count as 360 or less and keep 4
                        ' decimals.
                        dblX = Format(dblX, "#,###,##0.0000")
                        dblY = Format(dblY, "#,###,##0.0000")
                    Else
                        dblX = Format(dblX, "#,###,##0.00")
                        dblY = Format(dblY, "#,###,##0.00")
                    End If


                    'the automatic generated grids get a generated alpha-numeric identifying name if requested
                    If Me.chkAGAddPageNames.Checked = True Then
                        'create the page name
                        strPageNameBuffer = General_Functions.CalculateGridCellName(lngRowIndex, lngColumnIndex, lngMinimumRowCellNameLength, lngMinimumColumnCellNameLength, CType(txtAGStartingRowNumber.Text, Integer), CType(txtAGStartingColumnNumber.Text, Integer), optAGRowIDTypeAlpha.Checked, optAGColIDTypeAlpha.Checked, strSeperator, optAGGridIDOrderRow.Checked)
                    Else
                        ' With naming off, each page still gets an empty string, so the name cell
                        ' is never left null.
                        strPageNameBuffer = ""
                    End If

                    'if requested, leave out the pages that do not overlap the required layers
                    If chkAGRemoveEmpties.Checked = True Then
                        ' Pages for which OverlapsAGRequiredLayers returns False are not added,
                        ' but they still count as a progress step. The row array order (name, X,
                        ' Y, width, height, scale, rotation) has to match the columns
                        ' of DataGridViewGridList.
                        If OverlapsAGRequiredLayers(dblX, dblY, dblWidth, dblHeight, dblRotation) = True Then
                            'if overlaps the specific layers, then add the grid to the list
                            DataGridViewGridList.Rows.Add(New Object() {strPageNameBuffer, dblX, dblY, dblWidth, dblHeight, dblScale, dblRotation})
                        Else
                            'if not then do not add it to the list (will not plot it) as empties are removed
                            'this code currently does not remove empties that overlap the frame but not the required layers even if makes sense. Eg May have intentionally drawn a custom border for a DRG map legned but kept the outside line still empty so Wizard still creates thaht blank page.

                        End If
                    Else
                        'if do not want empties to be removed then just add the page (is empty or not)
                        DataGridViewGridList.Rows.Add(New Object() {strPageNameBuffer, dblX, dblY, dblWidth, dblHeight, dblScale, dblRotation})
                    End If
                    'update the progress bar
                    ProgressBarGridWizard.PerformStep()
                Next lngColumnIndex
            Next lngRowIndex
            'else if page order is up
        Else
            ' Up puts the row loop inside the column loop, so a whole column is added first. If
            ' neither Across nor Up is checked, no page is added.
            If optAGPageOrderUp.Checked = True Then
                'Up numbering:
                For lngColumnIndex = 1 To dblSizeColumns
                    For lngRowIndex = 1 To dblSizeRows
                        'calculate the extents of the new grid layer
                        If (cmbAGPageOrder.Text = "Upper Left to Lower Right") Then
                            'calculate the extents of the new grid layer
                            dblNewStartCoordinateX = CType(Me.txtAGStartCoordX.Text, Double)
                            dblNewStartCoordinateY = CType(Me.txtAGEndCoordY.Text, Double)
                            dblX = dblNewStartCoordinateX + ((lngColumnIndex - 1) * dblWidth)
                            dblY = dblNewStartCoordinateY - (lngRowIndex * dblHeight)
                        ElseIf (cmbAGPageOrder.Text = "Upper Right to Lower Left") Then
                            'calculate the extents of the new grid layer
                            dblNewStartCoordinateX = CType(Me.txtAGEndCoordX.Text, Double)
                            dblNewStartCoordinateY = CType(Me.txtAGEndCoordY.Text, Double)
                            dblX = dblNewStartCoordinateX - (lngColumnIndex * dblWidth)
                            dblY = dblNewStartCoordinateY - (lngRowIndex * dblHeight)
                        ElseIf (cmbAGPageOrder.Text = "Lower Left to Upper Right") Then
                            'calculate the extents of the new grid layer
                            dblNewStartCoordinateX = CType(Me.txtAGStartCoordX.Text, Double)
                            dblNewStartCoordinateY = CType(Me.txtAGStartCoordY.Text, Double)
                            dblX = dblNewStartCoordinateX + ((lngColumnIndex - 1) * dblWidth)
                            dblY = dblNewStartCoordinateY + ((lngRowIndex - 1) * dblHeight)
                        ElseIf (cmbAGPageOrder.Text = "Lower Right to Upper Left") Then
                            'calculate the extents of the new grid layer
                            dblNewStartCoordinateX = CType(Me.txtAGEndCoordX.Text, Double)
                            dblNewStartCoordinateY = CType(Me.txtAGStartCoordY.Text, Double)
                            dblX = dblNewStartCoordinateX - (lngColumnIndex * dblWidth)
                            dblY = dblNewStartCoordinateY + ((lngRowIndex - 1) * dblHeight)
                        End If
                        'its better to round out the numbers to 2 or 4 decimal points to get the required data on the map series required layers screen. Otherwise you will miss some of the data
                        If dblX <= 360 Or dblY <= 360 Then
                            dblX = Format(dblX, "#,###,##0.0000")
                            dblY = Format(dblY, "#,###,##0.0000")
                        Else
                            dblX = Format(dblX, "#,###,##0.00")
                            dblY = Format(dblY, "#,###,##0.00")
                        End If

                        'the automatic generated grids get a generated alpha-numeric identifying name if requested
                        If Me.chkAGAddPageNames.Checked = True Then
                            'create the page name
                            strPageNameBuffer = General_Functions.CalculateGridCellName(lngRowIndex, lngColumnIndex, lngMinimumRowCellNameLength, lngMinimumColumnCellNameLength, CType(txtAGStartingRowNumber.Text, Integer), CType(txtAGStartingColumnNumber.Text, Integer), optAGRowIDTypeAlpha.Checked, optAGColIDTypeAlpha.Checked, strSeperator, optAGGridIDOrderRow.Checked)
                        Else
                            strPageNameBuffer = ""
                        End If

                        'if requested, leave out the pages that do not overlap the required layers
                        If chkAGRemoveEmpties.Checked = True Then
                            If OverlapsAGRequiredLayers(dblX, dblY, dblWidth, dblHeight, dblRotation) = True Then
                                'if overlaps the specific layers, then add the grid to the list
                                DataGridViewGridList.Rows.Add(New Object() {strPageNameBuffer, dblX, dblY, dblWidth, dblHeight, dblScale, dblRotation})
                            Else
                                'if not then do not add it to the list (will not plot it) as empties are removed
                                'this code currently does not remove empties that overlap the frame but not the required layers even if makes sense. Eg May have intentionally drawn a custom border for a DRG map legned but kept the outside line still empty so Wizard still creates thaht blank page.

                            End If
                        Else
                            'if do not want empties to be removed then just add the page (is empty or not)
                            DataGridViewGridList.Rows.Add(New Object() {strPageNameBuffer, dblX, dblY, dblWidth, dblHeight, dblScale, dblRotation})
                        End If

                        'update the progress bar
                        ProgressBarGridWizard.PerformStep()
                    Next lngRowIndex
                Next lngColumnIndex
            End If
        End If
        'reset the form
        ProgressBarGridWizard.Visible = False
        ' The list row order is the series page order, so rows are appended in the order the loops
        ' visit the cells.
        Me.lblNote.Text = ("Note: Order of the grids in the list is the order of the pages in the map series.")

    End Sub


#End Region

End Class

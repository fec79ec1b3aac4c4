' Fills a rectangular extent, given by start and end coordinates, with equal-sized cells and
' appends one row per cell to the grid list. The cell counts come from the extent divided by the
' cell size, rounded up. Each cell's origin is computed from the chosen starting corner and from
' whether traversal runs row by row or column by column. Optional names come from helpers that
' take the row and column numbering settings, and an optional overlap test drops cells that miss
' the required layers. The progress bar and note label report progress while the rows are added.
Imports ZalnoTix.General_Functions

Partial Public Class GridWizardWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads every input straight from the form controls, so CDbl or CInt will throw if a
    ''' coordinate, size or starting number box holds non-numeric text.
    ''' </summary>
    Private Sub AddAGMapUnitGridsToGridList()
        Dim i As Object
        Dim j As Object
        Dim Seperator As String
        Dim CellScale As Double
        Dim CellRotation As Double
        Dim UgWidth As Double
        Dim UgHeight As Double
        Dim StartingX As Double
        Dim StartingY As Double
        Dim NumberHigh As Integer
        Dim NumberWide As Integer
        Dim RowIDLength As Integer
        Dim ColIDLength As Integer
        Dim LetterBase As Long
        Dim CellName As String
        Dim xpos As Double
        Dim ypos As Double

        '***************************************
        'Calculate Grid Dimension in grid cells
        '***************************************

        'get the number of grid cells
        NumberHigh = Math.Ceiling((CDbl(Me.txtAGEndCoordY.Text) - CDbl(Me.txtAGStartCoordY.Text)) / CDbl(Me.txtAGMapUnitsHeight.Text))
        ' Math.Ceiling ensures a partial cell still covers the end of the extent: X from 0 to 10
        ' with width 3 gives 3.33, so 4 cells, and the last one extends 2 units past the end. If
        ' the end coordinate is not above the start, the count is zero or negative and the loops
        ' below run zero times.
        NumberWide = Math.Ceiling((CDbl(Me.txtAGEndCoordX.Text) - CDbl(Me.txtAGStartCoordX.Text)) / CDbl(Me.txtAGMapUnitsWidth.Text))
        Me.lblNote.Text = "Processing.."
        ' Update forces the label to repaint immediately, because the loops run on the UI thread
        ' without yielding.
        Me.lblNote.Update()

        Me.ProgressBarGridWizard.Minimum = 0
        ' One step is performed per visited cell, including cells dropped by the overlap filter,
        ' so the bar reaches its maximum exactly at the end.
        Me.ProgressBarGridWizard.Maximum = NumberHigh * NumberWide
        Me.ProgressBarGridWizard.Value = 0
        Me.ProgressBarGridWizard.Step = 1
        Me.ProgressBarGridWizard.Visible = True


        ' The text is converted implicitly into a Double here.
        UgWidth = Me.txtAGMapUnitsWidth.Text
        UgHeight = Me.txtAGMapUnitsHeight.Text


        ' Format$ returns a string that is converted back into the Double, so the net effect is
        ' rounding: 1234.5678 becomes 1234.57. Because of the Or, both sizes keep four decimals
        ' when either one is 360 or less.
        If UgWidth <= 360 Or UgHeight <= 360 Then
            UgWidth = Format$(UgWidth, "#,###,##0.0000")
            UgHeight = Format$(UgHeight, "#,###,##0.0000")
        Else
            UgWidth = Format$(UgWidth, "#,###,##0.00")
            UgHeight = Format$(UgHeight, "#,###,##0.00")
        End If

        'set the scale and rotation to zero for now
        'reset will be the indication so leaving this as zeros is okay
        CellScale = 0
        CellRotation = 0

        'set the row Id field
        If optAGRowIDTypeAlpha.Checked = True Then
            ' Base 26 is used for alphabetic ids and base 10 for numeric ids, and the result is
            ' passed to the name-length helper below.
            LetterBase = 26
        Else
            'number type
            LetterBase = 10
        End If

        'calculate string length for row and column IDs

        RowIDLength = CalculateGridMinimumCellNameLength(NumberHigh + CDbl(txtAGStartingRowNumber.Text) - 1, LetterBase)
        If optAGColIDTypeAlpha.Checked = True Then
            LetterBase = 26
        Else
            'number type
            LetterBase = 10
        End If

        ' The length is sized for the highest id, which is the count plus the starting number
        ' minus one. For example, 12 columns starting at 5 run up to id 16.
        ColIDLength = CalculateGridMinimumCellNameLength(NumberWide + CDbl(txtAGStartingColumnNumber.Text) - 1, LetterBase)

        ' The separator text is passed unchanged into every generated name.
        Seperator = txtAGRowColumnSeperator.Text


        ' go across from the top
        If optAGPageOrderAcross.Checked = True Then
            ' In the across order, the outer loop is rows (i) and the inner loop is columns (j),
            ' so a whole row is emitted before the next one starts.
            For i = 1 To NumberHigh
                For j = 1 To NumberWide

                    ' Every branch yields the minimum (lower-left) corner of the cell. From the
                    ' top, endY 100 with height 10 and i = 1 gives 90, so the cell spans 90 to
                    ' 100. From the right, j = 1 gives endX minus one width.
                    If (Me.cmbAGPageOrder.Text = "Upper Left to Lower Right") Then
                        xpos = CDbl(Me.txtAGStartCoordX.Text)
                        ypos = CDbl(Me.txtAGEndCoordY.Text)
                        StartingX = xpos + ((j - 1) * UgWidth)
                        StartingY = ypos - (i * UgHeight)
                    ElseIf (Me.cmbAGPageOrder.Text = "Upper Right to Lower Left") Then
                        xpos = CDbl(Me.txtAGEndCoordX.Text)
                        ypos = CDbl(Me.txtAGEndCoordY.Text)
                        StartingX = xpos - (j * UgWidth)
                        StartingY = ypos - (i * UgHeight)
                    ElseIf (Me.cmbAGPageOrder.Text = "Lower Left to Upper Right") Then
                        xpos = CDbl(Me.txtAGStartCoordX.Text)
                        ypos = CDbl(Me.txtAGStartCoordY.Text)
                        StartingX = xpos + ((j - 1) * UgWidth)
                        StartingY = ypos + ((i - 1) * UgHeight)
                    ElseIf (Me.cmbAGPageOrder.Text = "Lower Right to Upper Left") Then
                        xpos = CDbl(Me.txtAGEndCoordX.Text)
                        ypos = CDbl(Me.txtAGStartCoordY.Text)
                        StartingX = xpos - (j * UgWidth)
                        StartingY = ypos + ((i - 1) * UgHeight)
                    End If

                    ' This is the same rounding as for the sizes, applied to the origin. If either
                    ' coordinate is 360 or less, both are kept to four decimals.
                    If StartingX <= 360 Or StartingY <= 360 Then
                        StartingX = Format$(StartingX, "#,###,##0.0000")
                        StartingY = Format$(StartingY, "#,###,##0.0000")
                    Else
                        StartingX = Format$(StartingX, "#,###,##0.00")
                        StartingY = Format$(StartingY, "#,###,##0.00")
                    End If

                    If chkAGAddPageNames.Checked = True Then

                        ' Here i is the row number and j is the column number.
                        CellName = CalculateGridCellName(i, j, RowIDLength, ColIDLength, CInt(txtAGStartingRowNumber.Text), CInt(txtAGStartingColumnNumber.Text), optAGRowIDTypeAlpha.Checked, optAGColIDTypeAlpha.Checked, Seperator, optAGGridIDOrderRow.Checked)

                    Else
                        CellName = ""
                    End If

                    ' When filtering, only cells that pass the overlap test with the rounded
                    ' origin and size are added. The progress step still runs for the dropped
                    ' cells.
                    If chkAGRemoveEmpties.Checked = True Then
                        'only add if it overlaps with a layer


                        If OverlapsAGRequiredLayers(StartingX, StartingY, UgWidth, UgHeight, CellRotation) Then

                            ' The values must follow the grid's column order: name, X, Y, width,
                            ' height, scale, rotation.
                            DataGridViewGridList.Rows.Add(CellName, StartingX, StartingY, UgWidth, UgHeight, CellScale, CellRotation)
                        End If
                    Else
                        DataGridViewGridList.Rows.Add(CellName, StartingX, StartingY, UgWidth, UgHeight, CellScale, CellRotation)
                    End If

                    Me.ProgressBarGridWizard.PerformStep()
                Next j
            Next i

            'go down then across (use numerical if alphabetical done)
        ElseIf optAGPageOrderUp.Checked = True Then
            ' In this branch i counts columns and j counts rows.
            For i = 1 To NumberWide
                ' In the down order, the outer loop is columns, so each column is finished top to
                ' bottom (or bottom to top) before the next one.
                For j = 1 To NumberHigh

                    If (Me.cmbAGPageOrder.Text = "Upper Left to Lower Right") Then
                        xpos = CDbl(Me.txtAGStartCoordX.Text)
                        ypos = CDbl(Me.txtAGEndCoordY.Text)
                        StartingX = xpos + ((i - 1) * UgWidth)
                        ' Here the column index i drives X and the row index j drives Y, which
                        ' mirrors the across branch.
                        StartingY = ypos - (j * UgHeight)
                    ElseIf (Me.cmbAGPageOrder.Text = "Upper Right to Lower Left") Then
                        xpos = CDbl(Me.txtAGEndCoordX.Text)
                        ypos = CDbl(Me.txtAGEndCoordY.Text)
                        StartingX = xpos - (i * UgWidth)
                        StartingY = ypos - (j * UgHeight)
                    ElseIf (Me.cmbAGPageOrder.Text = "Lower Left to Upper Right") Then
                        xpos = CDbl(Me.txtAGStartCoordX.Text)
                        ypos = CDbl(Me.txtAGStartCoordY.Text)
                        StartingX = xpos + ((i - 1) * UgWidth)
                        StartingY = ypos + ((j - 1) * UgHeight)
                    ElseIf (Me.cmbAGPageOrder.Text = "Lower Right to Upper Left") Then
                        xpos = CDbl(Me.txtAGEndCoordX.Text)
                        ypos = CDbl(Me.txtAGStartCoordY.Text)
                        StartingX = xpos - (i * UgWidth)
                        StartingY = ypos + ((j - 1) * UgHeight)
                    End If

                    If StartingX <= 360 Or StartingY <= 360 Then
                        StartingX = Format$(StartingX, "#,###,##0.0000")
                        StartingY = Format$(StartingY, "#,###,##0.0000")
                    Else
                        StartingX = Format$(StartingX, "#,###,##0.00")
                        StartingY = Format$(StartingY, "#,###,##0.00")
                    End If

                    If chkAGAddPageNames.Checked = True Then
                        ' The arguments are swapped to (j, i) so the helper still receives the row
                        ' first and the column second, even though the loop variables have
                        ' exchanged meanings.
                        CellName = CalculateGridCellName(j, i, RowIDLength, ColIDLength, CInt(txtAGStartingRowNumber.Text), CInt(txtAGStartingColumnNumber.Text), optAGRowIDTypeAlpha.Checked, optAGColIDTypeAlpha.Checked, Seperator, optAGGridIDOrderRow.Checked)
                    Else
                        CellName = ""
                    End If

                    If chkAGRemoveEmpties.Checked = True Then
                        'only add if it overlaps with a layer
                        If OverlapsAGRequiredLayers(StartingX, StartingY, UgWidth, UgHeight, CellRotation) Then
                            DataGridViewGridList.Rows.Add(CellName, StartingX, StartingY, UgWidth, UgHeight, CellScale, CellRotation)
                        End If
                    Else
                        DataGridViewGridList.Rows.Add(CellName, StartingX, StartingY, UgWidth, UgHeight, CellScale, CellRotation)
                    End If
                    Me.ProgressBarGridWizard.PerformStep()
                Next j
            Next i
        End If

        ' This runs after either branch, or immediately if neither order option is checked, in
        ' which case no rows are added.
        Me.ProgressBarGridWizard.Visible = False
        Me.lblNote.Text = "Note: Order of the grids in the list is the order of the pages in the map series."

    End Sub


End Class

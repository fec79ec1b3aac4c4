Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Geometry


Partial Public Class GridWizardWindow
    Inherits System.Windows.Forms.Form

    Public WithEvents txtAGStartCoordX As System.Windows.Forms.TextBox
    Public WithEvents txtAGStartCoordY As System.Windows.Forms.TextBox
    Public WithEvents txtAGEndCoordX As System.Windows.Forms.TextBox
    Public WithEvents txtAGEndCoordY As System.Windows.Forms.TextBox
    Public WithEvents txtAGSizeRows As System.Windows.Forms.TextBox
    Public WithEvents txtAGSizeColumns As System.Windows.Forms.TextBox

    'Adds the grids to a layer based on a passed in feature class
    Private Sub AddGridsToFeatureClass(ByVal pFeatureClass As IFeatureClass)
        Dim row As DataGridViewRow
        Dim i As Integer

        'Set up edit session
        Dim pWorkspaceEdit As IWorkspaceEdit
        Dim pDataset As IDataset
        ' A class inside a feature dataset takes the dataset's workspace; a standalone class is
        ' read through IDataset. Both lead to the workspace that holds the class.
        If (Not pFeatureClass.FeatureDataset Is Nothing) Then
            pWorkspaceEdit = pFeatureClass.FeatureDataset.Workspace
        Else
            pDataset = pFeatureClass
            pWorkspaceEdit = pDataset.Workspace
        End If
        ' False starts the edit session without undo/redo.
        pWorkspaceEdit.StartEditing(False)
        pWorkspaceEdit.StartEditOperation()

        'Set up insert cursors, and a geometry feature buffer
        Dim pInsertCursor As IFeatureCursor
        ' True turns on insert buffering, which is why the Flush after the loop is required.
        pInsertCursor = pFeatureClass.Insert(True)
        Dim pFeatureBuffer As IFeatureBuffer
        pFeatureBuffer = pFeatureClass.CreateFeatureBuffer
        Dim pGeometry As IGeometry

        'Set the progress bar
        lblNote.Text = "Processing.."
        lblNote.Update()
        ProgressBarGridWizard.Minimum = 0
        ' One step is taken per row, so the bar fills exactly when the loop ends.
        ProgressBarGridWizard.Maximum = Me.DataGridViewGridList.Rows.Count
        ProgressBarGridWizard.Value = 0
        ProgressBarGridWizard.Step = 1
        ProgressBarGridWizard.Visible = True

        ' Page numbers start at 1 and follow the row order of the list, so reordering rows
        ' renumbers the pages.
        i = 1
        'See if projection for feature layer is different than projection of grids
        Dim pGeoDataset As IGeoDataset
        Dim pSpatialReference1 As ISpatialReference
        pGeoDataset = pFeatureClass
        pSpatialReference1 = pGeoDataset.SpatialReference
        'Get spatial reference from data frame
        Dim pMxDoc As IMxDocument
        pMxDoc = m_application.Document
        Dim pSpatialReference2 As ISpatialReference
        pSpatialReference2 = pMxDoc.FocusMap.SpatialReference
        Dim pClone1 As IClone
        pClone1 = pSpatialReference1
        Dim pClone2 As IClone
        pClone2 = pSpatialReference2
        Dim bProject As Boolean

        ' When the feature class and the map's data frame use different spatial references, every
        ' rectangle is treated as map coordinates and projected into the feature class's
        ' reference.
        If pClone1.IsEqual(pClone2) Then
            bProject = False
        Else
            bProject = True
        End If


        'Loop through each row of the grid and add those records to the feature class
        For Each row In Me.DataGridViewGridList.Rows
            'Create the rectangle from the origin, height, width and rotation
            pGeometry = CreateRectFromOriginAndSize(CDbl(row.Cells(1).Value), CDbl(row.Cells(2).Value), CDbl(row.Cells(3).Value), CDbl(row.Cells(4).Value), CDbl(row.Cells(6).Value))

            If bProject = True Then
                'Project Geometry to that of mapframe
                pGeometry.SpatialReference = pSpatialReference2
                ' Projection targets the feature class's reference (pSpatialReference1), using the
                ' data frame's reference as the source.
                pGeometry.Project(pSpatialReference1)
            End If
            pFeatureBuffer.Shape = pGeometry


            'Create the page number, name and scale attributes
            pFeatureBuffer.Value(pFeatureClass.Fields.FindField("PageNumber")) = i
            pFeatureBuffer.Value(pFeatureClass.Fields.FindField("Name")) = row.Cells(0).Value
            pFeatureBuffer.Value(pFeatureClass.Fields.FindField("Scale")) = row.Cells(5).Value

            'Set the rotation
            If row.Cells(6).Value = 0 Then
                'Set the field to the value of the grid rotation
                pFeatureBuffer.Value(pFeatureClass.Fields.FindField("Rotation")) = row.Cells(6).Value
            ElseIf row.Cells(6).Value > 0 Then
                'Set the field to 360 minus the value in the grid
                'In ArcGIS 0=N,90=W,180=S,270=E. If the rotation field has the inverse, layouts will be rotated opposite of the grid
                pFeatureBuffer.Value(pFeatureClass.Fields.FindField("Rotation")) = 360 - row.Cells(6).Value
            ElseIf row.Cells(6).Value < 0 Then
                'Set the field to 360 plus the value in the grid
                pFeatureBuffer.Value(pFeatureClass.Fields.FindField("Rotation")) = 360 + row.Cells(6).Value
            End If


            'Insert the feature into the feature class
            pInsertCursor.InsertFeature(pFeatureBuffer)

            'increment the page number
            i += 1

            'Increment progress bar
            ProgressBarGridWizard.PerformStep()

        Next


        ' The insert cursor was opened with buffering, so rows may sit in memory until this Flush;
        ' it has to run before the edit operation and session are stopped or those features may
        ' not be written.
        pInsertCursor.Flush()

        'stop edit operation
        pWorkspaceEdit.StopEditOperation()
        'stop editing
        pWorkspaceEdit.StopEditing(True)
        ' COM references are released here rather than left to garbage collection, so the cursor
        ' and the edit workspace are let go as soon as editing stops.
        If System.Runtime.InteropServices.Marshal.IsComObject(pInsertCursor) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(pInsertCursor)
        If System.Runtime.InteropServices.Marshal.IsComObject(pWorkspaceEdit) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(pWorkspaceEdit)
        pInsertCursor = Nothing
        pWorkspaceEdit = Nothing

        'Hide the Progress Bar
        ProgressBarGridWizard.Visible = False
        lblNote.Text = "Note: Order of the grids in the list is the order of the pages in the map series."

    End Sub

    'Checks to make sure all the numeric entries are valid numbers
    Private Function ValidNumericEntries() As Boolean
        ValidNumericEntries = True

        ' The tool name has to match one of these strings exactly; any other name, and the Merge
        ' tool, get no checks and return True.
        If m_sCurrentTool = "Area Grid Wizard" Then
            'Area Grid tool
            If Not (IsNumeric(txtAGEndCoordX.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtAGEndCoordY.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtAGMapUnitsHeight.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtAGMapUnitsWidth.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtAGPageUnitsHeight.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtAGPageUnitsScale.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtAGPageUnitsWidth.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtAGSizeColumns.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtAGSizeRows.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtAGStartCoordX.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtAGStartCoordY.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtAGStartingColumnNumber.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtAGStartingRowNumber.Text)) Then
                GoTo NotValid
            End If
        ElseIf m_sCurrentTool = "Edit Grid Wizard" Then
            If Not (IsNumeric(txtEditHeight.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtEditOriginX.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtEditOriginY.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtEditRotation.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtEditScale.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtEditWidth.Text)) Then
                GoTo NotValid
            End If
        ElseIf m_sCurrentTool = "Manual Grid Wizard" Then
            If Not (IsNumeric(txtManualHeight.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtManualOriginX.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtManualOriginY.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtManualRotation.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtManualScale.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtManualWidth.Text)) Then
                GoTo NotValid
            End If
        ElseIf m_sCurrentTool = "Merge Grid Wizard" Then
            '   There are no attribute entries for this tool. So, skip
        ElseIf m_sCurrentTool = "Split Grid Wizard" Then
            If Not (IsNumeric(txtSplitColumns.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtSplitRows.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtSplitStartingColumnNumber.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtSplitStartingRowNumber.Text)) Then
                GoTo NotValid
            End If
        ElseIf m_sCurrentTool = "Move Grid Wizard" Then
            If Not (IsNumeric(txtMoveHorizonatal.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtMoveVertical.Text)) Then
                GoTo NotValid
            End If
        ElseIf m_sCurrentTool = "Layer Grid Wizard" Then
            If Not (IsNumeric(txtLayerExpand.Text)) Then
                GoTo NotValid
            End If
        ElseIf m_sCurrentTool = "Linear Grid Wizard" Then
            If Not (IsNumeric(txtLGMapUnitsHeight.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtLGMapUnitsWidth.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtLGPageUnitsHeight.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtLGPageUnitsScale.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtLGPageUnitsWidth.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtLGStartingPageNumber.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtLGStartingPathNumber.Text)) Then
                GoTo NotValid
            ElseIf Not (IsNumeric(txtLGStartOffest.Text)) Then
                GoTo NotValid
            End If
        End If

        ' Keeps the valid path from falling through to the NotValid label.
        Exit Function

NotValid:
        MsgBox("One or more numeric entries are invalid!", MsgBoxStyle.Critical, m_sCurrentTool)
        ValidNumericEntries = False

    End Function

    Private Sub ButtonLoadSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLoadSettings.Click

        'Set Default File Name
        If Len(OpenFileDialog1.FileName) <= 0 Then
            OpenFileDialog1.FileName = "GridWizardSettings.ini"
        ElseIf Microsoft.VisualBasic.Right(OpenFileDialog1.FileName, 3) <> "ini" Then
            OpenFileDialog1.FileName = "GridWizardSettings.ini"
        End If

        'Set Filter and Filter Index
        OpenFileDialog1.Filter = "Dialog Settings (*.ini)|*.ini|All files (*.*)|*.*"
        OpenFileDialog1.FileName = OpenFileDialog1.FileName
        OpenFileDialog1.FilterIndex = 1

        'Show Dialog
        If OpenFileDialog1.ShowDialog <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        'Verify the Save FileName
        Dim sFileName As String
        sFileName = OpenFileDialog1.FileName
        If Len(sFileName) = 0 Then Exit Sub

        Dim sFileData As String

        ' File number 1 is fixed and is closed right after reading, so it is free when the save
        ' routine opens number 1.
        FileOpen(1, sFileName, OpenMode.Input)
        sFileData = InputString(1, CInt(LOF(1)))
        FileClose(1)

        'Split the file into a variant array using a carriage return line feed as the expression to parse
        Dim sFileLines As Object
        ' Lines are split on CRLF, which is the line ending PrintLine writes.
        sFileLines = Split(sFileData, vbCrLf)

        'Perform table validation on the file
        'File is invalid if there are fewer than 6 lines in the file
        'File is invalid if the second and third lines aren't the application and dialog entries
        If UBound(sFileLines) <= 4 Then
            MsgBox("Selected file is not a valid settings file for this wizard!", MsgBoxStyle.Critical, "File not Valid!")
            Exit Sub
        End If


        ' Indexes 1 and 2 are the second and third lines, the APPLICATION and DIALOG lines the
        ' save routine writes. CompareMethod.Text makes the match case-insensitive.
        If StrComp(sFileLines(1), "APPLICATION=SelriNex Layout Manager", CompareMethod.Text) = 0 And StrComp(sFileLines(2), "DIALOG=Grid Wizard", CompareMethod.Text) = 0 Then
            'File is valid. No Action Necessary
        Else
            MsgBox("Selected file is not a valid settings file for this wizard!", MsgBoxStyle.Critical, "File not Valid!")
            Exit Sub
        End If

        'Line format = Number of Elements in Line Expression Phrase (Count=X)
        Dim sVariantBuff As String
        Dim sLineKeyName As String
        Dim sLineKeyValue As String
        Dim lValueCount As Short

        ' Index 3 is the DIALOG_VERSION line. Example: "DIALOG_VERSION=1" splits into key
        ' "DIALOG_VERSION" and value "1", so lValueCount is 1.
        sVariantBuff = sFileLines(3)
        sLineKeyName = Microsoft.VisualBasic.Left(sVariantBuff, InStr(sVariantBuff, "=") - 1)
        sLineKeyValue = Microsoft.VisualBasic.Right(sVariantBuff, Len(sVariantBuff) - InStr(sVariantBuff, "="))

        If IsNumeric(sLineKeyValue) Then
            lValueCount = CShort(sLineKeyValue)
        Else
            MsgBox("Selected file is not a valid settings file for this wizard!", MsgBoxStyle.Critical, "File not Valid!")
            Exit Sub
        End If

        'Now loop through each of the RestoreExpressionCount and apply the expressions
        If lValueCount >= 1 Then

            Dim i As Integer
            ' Starts at index 4, the blank line after the version line. Blank lines, the header
            ' line and lines without "$$" are skipped.
            For i = 4 To UBound(sFileLines)
                sVariantBuff = Trim(sFileLines(i))

                If Len(sVariantBuff) > 0 Then
                    If sVariantBuff <> "[Name]$$[OriginX]$$[OriginY]$$[Width]$$[Height]$$[Scale]$$[Rotation]" Then
                        If InStr(sVariantBuff, "$$", CompareMethod.Text) > 0 Then
                            Dim sSplit() As Object
                            sSplit = Split(sVariantBuff, "$$")
                            ' Rows are added after any rows already in the list, not in place of
                            ' them. Each line must split into seven fields, with fields 1 to 6
                            ' numeric.
                            Me.DataGridViewGridList.Rows.Add(CType(sSplit(0), String), CDbl(sSplit(1)), CDbl(sSplit(2)), CDbl(sSplit(3)), CDbl(sSplit(4)), CDbl(sSplit(5)), CDbl(sSplit(6)))
                        End If
                    End If
                End If

            Next i

        End If

    End Sub

    Private Sub ButtonSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSaveSettings.Click

        'Set Default File Name
        If Len(SaveFileDialog1.FileName) <= 0 Then
            SaveFileDialog1.FileName = "GridWizardSettings.ini"
        ElseIf Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 3) <> "ini" Then
            SaveFileDialog1.FileName = "GridWizardSettings.ini"
        End If

        'Set Filter and Filter Index
        SaveFileDialog1.Filter = "Dialog Settings (*.ini)|*.ini|All files (*.*)|*.*"
        SaveFileDialog1.FileName = SaveFileDialog1.FileName
        SaveFileDialog1.FilterIndex = 1

        'Show Dialog
        If SaveFileDialog1.ShowDialog <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        'Verify the Save FileName
        Dim sFileName As String
        sFileName = SaveFileDialog1.FileName
        If Len(sFileName) = 0 Then Exit Sub

        'Add an .ini extension if necessary
        If Microsoft.VisualBasic.Right(sFileName, 3) <> "ini" Then sFileName = sFileName & ".ini"

        'Open the file for output
        Dim pRow As DataGridViewRow
        ' Output mode replaces any file that already has this name.
        FileOpen(1, sFileName, OpenMode.Output)

        ' The loader rejects the file unless the APPLICATION and DIALOG lines sit on the second
        ' and third lines, and it reads the version value from the fourth. Keep these lines in
        ' this order.
        PrintLine(1, "[GENERAL]")
        PrintLine(1, "APPLICATION=SelriNex Layout Manager")
        PrintLine(1, "DIALOG=Grid Wizard")
        PrintLine(1, "DIALOG_VERSION=1")
        PrintLine(1, "")
        ' The loader skips this header only when it matches exactly, so the two strings must stay
        ' identical.
        PrintLine(1, "[Name]$$[OriginX]$$[OriginY]$$[Width]$$[Height]$$[Scale]$$[Rotation]")

        PrintLine(1, "")
        For Each pRow In Me.DataGridViewGridList.Rows
            ' Fields are joined with "$$", so a name containing "$$" would split into extra fields
            ' when loaded. Numbers are turned into text using the current culture, and the
            ' loader's CDbl reads them back with the current culture too.
            PrintLine(1, pRow.Cells(0).Value & "$$" & pRow.Cells(1).Value & "$$" & pRow.Cells(2).Value & "$$" & pRow.Cells(3).Value & "$$" & pRow.Cells(4).Value & "$$" & pRow.Cells(5).Value & "$$" & pRow.Cells(6).Value)

        Next

        FileClose(1)

        MsgBox("Wizard settings have been saved to: " & sFileName, MsgBoxStyle.Information)

    End Sub

End Class

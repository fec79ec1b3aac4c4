Imports ESRI.ArcGIS.CatalogUI
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Framework
Imports System.IO
Imports ESRI.ArcGIS.Catalog
Imports ESRI.ArcGIS.Display
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.DataSourcesGDB

Partial Public Class GridWizardWindow
    Inherits System.Windows.Forms.Form

#Region "Grid Tool Code"


#Region "Auto Minimize When Use Map Tools"

    '=================================================== AUTOMINIMIZE WHEN USE MAP TOOLS ===

    Public Sub UpdateToolResults(Optional ByVal ShiftKeyDown As Boolean = False)
        '************************************************************************************************
        '
        '   Check for an active mouse tool, the variable m_ActiveMouseTool is not set to "Nothing"
        '   then update the correct section of grid dialog with the correct toolgeometry results and 
        '   set m_ActiveMouseTool = "Nothing" so that this sub will not be repeated after tool is complete
        '
        '************************************************************************************************


        Dim pMxDoc As IMxDocument
        pMxDoc = m_application.Document

        Dim pToolEnvelope As IEnvelope
        ' In layout view the drawn rectangle is in page units. It is converted so every text box
        ' below receives map units. The preview handlers do the reverse conversion before drawing.
        If TypeOf pMxDoc.ActiveView Is IPageLayout Then

            ' Convert page coords envelope to map unit coords
            pToolEnvelope = General_Functions.TransformRectFromPageToMapUnits(m_ToolGeometry.Envelope, pMxDoc)
        Else
            pToolEnvelope = m_ToolGeometry.Envelope

        End If

        ' Every branch below resets m_ActiveMouseTool to "Nothing", so a second call for the same
        ' drag falls here and changes nothing.
        If m_ActiveMouseTool = "Nothing" Then
            '************************************************************************************************
            '
            '   Repeated call to UpdateToolResults sub. ERROR caused somewhere in code but where?
            '   Set m_ActiveMouseTool = "Nothing" to ensure infinity loop cannot happen
            '
            '************************************************************************************************

        ElseIf m_ActiveMouseTool = "AreaGrid Extent" Then

            '************************************************************************************************
            '
            '   AREA GRID - user has converted page coords envelope to map unit coords and the envelope is
            '   now used to define the new grid extent
            '
            '************************************************************************************************
            Me.ButtonAGExtentRect.FlatStyle = Windows.Forms.FlatStyle.Standard
            ' Precision rule used by every tool branch: an envelope up to 360 map units wide gets
            ' four decimals, a wider one gets two. For example, width 0.5 shows "0.5000" and width
            ' 1500.25 shows "1,500.25".
            If pToolEnvelope.Width <= 360 Then
                Me.txtAGStartCoordX.Text = Format(pToolEnvelope.LowerLeft.X, "#,###,##0.0000")
                Me.txtAGStartCoordY.Text = Format(pToolEnvelope.LowerLeft.Y, "#,###,##0.0000")
                Me.txtAGEndCoordX.Text = Format(pToolEnvelope.UpperRight.X, "#,###,##0.0000")
                Me.txtAGEndCoordY.Text = Format(pToolEnvelope.UpperRight.Y, "#,###,##0.0000")

            Else
                Me.txtAGStartCoordX.Text = Format(pToolEnvelope.LowerLeft.X, "#,###,##0.00")
                Me.txtAGStartCoordY.Text = Format(pToolEnvelope.LowerLeft.Y, "#,###,##0.00")
                Me.txtAGEndCoordX.Text = Format(pToolEnvelope.UpperRight.X, "#,###,##0.00")
                Me.txtAGEndCoordY.Text = Format(pToolEnvelope.UpperRight.Y, "#,###,##0.00")

            End If

            m_ActiveMouseTool = "Nothing"

        ElseIf m_ActiveMouseTool = "AreaGrid Size" Then

            '************************************************************************************************
            '
            '   AREA GRID - Width and Height are defined by the map unit coords envelope defined by the user
            '
            '************************************************************************************************
            Me.ButtonAGMapUnitsGridSize.FlatStyle = Windows.Forms.FlatStyle.Standard
            If pToolEnvelope.Width <= 360 Then
                Me.txtAGMapUnitsWidth.Text = Format(pToolEnvelope.Width, "#,###,##0.0000")
                Me.txtAGMapUnitsHeight.Text = Format(pToolEnvelope.Height, "#,###,##0.0000")
            Else
                Me.txtAGMapUnitsWidth.Text = Format(pToolEnvelope.Width, "#,###,##0.00")
                Me.txtAGMapUnitsHeight.Text = Format(pToolEnvelope.Height, "#,###,##0.00")
            End If

            m_ActiveMouseTool = "Nothing"
        ElseIf m_ActiveMouseTool = "EditGrid Extent" Then

            '************************************************************************************************
            '
            '   EDIT GRID - The Origin and Size are defined by the map unit coords envelope defined by the user
            '
            '************************************************************************************************
            Me.ButtonEditExtentRect.FlatStyle = Windows.Forms.FlatStyle.Standard
            If pToolEnvelope.Width <= 360 Then
                Me.txtEditOriginX.Text = Format(pToolEnvelope.LowerLeft.X, "#,###,##0.0000")
                Me.txtEditOriginY.Text = Format(pToolEnvelope.LowerLeft.Y, "#,###,##0.0000")
                Me.txtEditWidth.Text = Format(pToolEnvelope.Width, "#,###,##0.0000")
                Me.txtEditHeight.Text = Format(pToolEnvelope.Height, "#,###,##0.0000")
            Else
                Me.txtEditOriginX.Text = Format(pToolEnvelope.LowerLeft.X, "#,###,##0.00")
                Me.txtEditOriginY.Text = Format(pToolEnvelope.LowerLeft.Y, "#,###,##0.00")
                Me.txtEditWidth.Text = Format(pToolEnvelope.Width, "#,###,##0.00")
                Me.txtEditHeight.Text = Format(pToolEnvelope.Height, "#,###,##0.00")
            End If

            m_ActiveMouseTool = "Nothing"

        ElseIf m_ActiveMouseTool = "ManualGrid Extent" Then

            '************************************************************************************************
            '
            '   MANUAL GRID - The Origin and Size are defined by the map unit coords envelope defined by the user
            '
            '************************************************************************************************
            Me.ButtonManualExtentRect.FlatStyle = Windows.Forms.FlatStyle.Standard
            If pToolEnvelope.Width <= 360 Then
                Me.txtManualOriginX.Text = Format(pToolEnvelope.LowerLeft.X, "#,###,##0.0000")
                Me.txtManualOriginY.Text = Format(pToolEnvelope.LowerLeft.Y, "#,###,##0.0000")
                Me.txtManualWidth.Text = Format(pToolEnvelope.Width, "#,###,##0.0000")
                Me.txtManualHeight.Text = Format(pToolEnvelope.Height, "#,###,##0.0000")
            Else
                Me.txtManualOriginX.Text = Format(pToolEnvelope.LowerLeft.X, "#,###,##0.00")
                Me.txtManualOriginY.Text = Format(pToolEnvelope.LowerLeft.Y, "#,###,##0.00")
                Me.txtManualWidth.Text = Format(pToolEnvelope.Width, "#,###,##0.00")
                Me.txtManualHeight.Text = Format(pToolEnvelope.Height, "#,###,##0.00")
            End If

            m_ActiveMouseTool = "Nothing"


        ElseIf m_ActiveMouseTool = "MoveGrid Distance" Then

            '************************************************************************************************
            '
            '   MOVE GRID - User draws a horizontal and vertical line on the map.
            '   UpdateToolResults retrieves the current X & Y coord of the each end of both lines
            '   and calculates the horizontal and vertical distance they need to move the grids in the 
            '   Grid List. 
            '
            '************************************************************************************************
            Me.ButtonMoveDistanceLine.FlatStyle = Windows.Forms.FlatStyle.Standard

            'Typically the source coordinate and target coordinate need to be
            '   projected into a projected coordinate system using IGeometry2.Project 
            '   before calculating the distance between them

            ' Calculate how far to move the grids
            Dim pPtColl As IPointCollection
            pPtColl = m_ToolGeometry
            Dim dX As Double
            ' Only the first and last vertices count, so intermediate vertices of the drawn line
            ' are ignored. The sign is kept so direction survives. For example, a start of (100,
            ' 50) and an end of (130, 20) give dX = 30 and dY = -30.
            dX = pPtColl.Point(pPtColl.PointCount - 1).X - pPtColl.Point(0).X 'endX-startX
            Dim dY As Double
            dY = pPtColl.Point(pPtColl.PointCount - 1).Y - pPtColl.Point(0).Y 'endY-startY

            ' The precision choice here uses the width of the drawn line's envelope, not the move
            ' distance.
            If pToolEnvelope.Width <= 360 Then
                Me.txtMoveHorizonatal.Text = Format(dX, "#,###,##0.0000")
                Me.txtMoveVertical.Text = Format(dY, "#,###,##0.0000")

            Else
                Me.txtMoveHorizonatal.Text = Format(dX, "#,###,##0.00")
                Me.txtMoveVertical.Text = Format(dY, "#,###,##0.00")

            End If

            m_ActiveMouseTool = "Nothing"

        ElseIf m_ActiveMouseTool = "LinearGrid Line" Then

            '************************************************************************************************
            '
            '   LINEAR GRID - User draws a line or lines and breaks on map. Line is converted to point arrays
            '   and added to the PointCoord data table in the Linear Grid DataGridView. A break between line
            '   is recorded as a row in the PointCollection data table.
            '   
            '************************************************************************************************
            Me.ButtonLGDrawLine.FlatStyle = Windows.Forms.FlatStyle.Standard

            ' Set Path name
            Dim strPathName As String

            If Me.DataGridViewLGPointList.RowCount > 0 Then
                If Me.cmbLGNewLineOption.Text = "Extend existing line" Then
                    ' When extending, the last row is the previous Break row, and its cell 1 holds
                    ' the path name. The row is removed so the new points continue that path, and
                    ' the Break row is added again after them with the same name.
                    strPathName = Me.DataGridViewLGPointList.Rows.Item(Me.DataGridViewLGPointList.RowCount - 1).Cells(1).Value
                    Me.DataGridViewLGPointList.Rows.Remove(Me.DataGridViewLGPointList.Rows.Item(Me.DataGridViewLGPointList.RowCount - 1))
                ElseIf cmbLGNewLineOption.Text = "Overwrite existing line" Then
                    ' Overwrite discards every existing point and break, so numbering restarts at
                    ' Path 1.
                    Me.DataGridViewLGPointList.Rows.Clear()
                    strPathName = "Path 1"
                Else
                    strPathName = Me.DataGridViewLGPointList.Rows.Item(Me.DataGridViewLGPointList.RowCount - 1).Cells(1).Value
                    ' This is true when the last name sorts after "Path " ignoring case, such as
                    ' "Path 3". The number after the prefix is then incremented, so "Path 3"
                    ' becomes "Path 4". A name with no number after the prefix falls back to "Path
                    ' 1".
                    If StrComp(strPathName, "Path ", vbTextCompare) > 0 Then
                        strPathName = Replace(strPathName, "Path ", "")
                        If IsNumeric(strPathName) Then
                            strPathName = "Path " & CStr(CInt(strPathName) + 1)
                        Else
                            strPathName = "Path 1"
                        End If
                    Else
                        strPathName = "Path 1"

                    End If

                End If
            Else
                strPathName = "Path 1"
            End If

            Dim pLinePtColl As IPointCollection
            pLinePtColl = m_ToolGeometry
            Dim X As Double
            Dim Y As Double
            Dim Index As Integer
            For Index = 0 To pLinePtColl.PointCount - 1
                X = pLinePtColl.Point(Index).X
                Y = pLinePtColl.Point(Index).Y
                If pToolEnvelope.Width <= 360 Then
                    ' Format returns text, and assigning it back to a Double rounds the stored
                    ' coordinate to the displayed precision before it is added to the grid.
                    X = Format(X, "#,###,##0.0000")
                    Y = Format(Y, "#,###,##0.0000")
                Else
                    X = Format(X, "#,###,##0.00")
                    Y = Format(Y, "#,###,##0.00")
                End If
                Me.DataGridViewLGPointList.Rows.Add(X, Y)
            Next Index

            ' Each drawn line ends with one Break row carrying its path name. The next call reads
            ' this row at RowCount - 1 to decide how to name or extend the path.
            Me.DataGridViewLGPointList.Rows.Add("Break", strPathName)


            m_ActiveMouseTool = "Nothing"


        ElseIf m_ActiveMouseTool = "LinearGrid Size" Then

            '************************************************************************************************
            '
            '   LINEAR GRID - Width and Height are defined by the map unit coords envelope defined by the user
            '
            '************************************************************************************************
            Me.ButtonLGDrawSize.FlatStyle = Windows.Forms.FlatStyle.Standard
            If pToolEnvelope.Width <= 360 Then
                Me.txtLGMapUnitsWidth.Text = Format(pToolEnvelope.Width, "#,###,##0.0000")
                Me.txtLGMapUnitsHeight.Text = Format(pToolEnvelope.Height, "#,###,##0.0000")
            Else
                Me.txtLGMapUnitsWidth.Text = Format(pToolEnvelope.Width, "#,###,##0.00")
                Me.txtLGMapUnitsHeight.Text = Format(pToolEnvelope.Height, "#,###,##0.00")

            End If

            m_ActiveMouseTool = "Nothing"
        ElseIf m_ActiveMouseTool = "Select On Map" Then

            '************************************************************************************************
            '
            '   SELECT ON MAP -  User draws an envelope and each grid polygon is checked to see if it intersects
            '   with the user drawn envelope. If it does then that grid is selected in the datagridview
            '
            '************************************************************************************************
            Me.ButtonSelectOnMap.FlatStyle = Windows.Forms.FlatStyle.Standard


            ' Each grid row is tested against the drawn box using the row's rectangle from the
            ' grid list.
            Dim pRow As DataGridViewRow
            For Each pRow In DataGridViewGridList.Rows
                If ShiftKeyDown = False Then
                    ' user did not hold down shift key so clear previous selection of rows
                    pRow.Selected = False
                End If

                ' Clone envelope from the map coords so as to not change the map
                Dim pClonePageEnv As IEnvelope
                ' A fresh copy is taken inside the loop because Intersect narrows the envelope in
                ' place. Reusing one envelope would carry the previous row's intersection into the
                ' next test, and later grids could miss the drawn box.
                pClonePageEnv = pToolEnvelope.Envelope

                Dim pGridPoly As IGeometry
                ' Columns 1 to 4 and column 6 of a grid row feed the rectangle builder. The
                ' preview handlers read the same columns, so a change to the grid list layout has
                ' to be made in all three places.
                pGridPoly = General_Functions.CreateRectFromOriginAndSize(pRow.Cells(1).Value, pRow.Cells(2).Value, pRow.Cells(3).Value, pRow.Cells(4).Value, pRow.Cells(6).Value)

                Dim pGridPolyClone As IEnvelope
                pGridPolyClone = pGridPoly.Envelope.Envelope

                ' After this call pClonePageEnv holds only the overlap, and it is empty when the
                ' grid and the drawn box do not meet.
                pClonePageEnv.Intersect(pGridPolyClone)

                If pClonePageEnv.IsEmpty = False Then
                    ' Select row if Drag Rectangle enevlope intersects with the grid polygon
                    If ShiftKeyDown = True Then
                        If pRow.Selected = True Then
                            pRow.Selected = False
                        Else
                            pRow.Selected = True
                        End If
                    Else
                        pRow.Selected = True
                    End If
                End If
            Next
            m_ActiveMouseTool = "Nothing"
        End If

    End Sub

    '==================================================== AUTOMINIMIZE WHEN USE MAP TOOLS ===


#End Region

#Region "Event Procedures"

    '===================================================================== FORMCLOSING ===
    Private Sub GridWizardWindow_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Run Default ArcMap Arrow Tool
        ' Necessary if user uses the Esc key close the window - the form.close code for the X box and cancel button already run the arrow tool
        Dim arrowToolUID As New UIDClass
        arrowToolUID.Value = "{C22579D1-BC17-11D0-8667-0000F8751720}"
        Dim newTool As ICommandItem
        ' The found command is made the current tool, so ArcMap is left with the arrow tool rather
        ' than a wizard drawing tool once the window closes.
        newTool = m_application.Document.CommandBars.Find(arrowToolUID, False, False)
        m_application.CurrentTool = newTool
        Return
        '==================================================================== FORMCLOSING ===


    End Sub

    '====================================================================== FORMLOAD ===

    Private Sub GridWizardWindow_Load(ByVal sender As Object, _
                    ByVal e As System.EventArgs) Handles MyBase.Load

        ' The tool panels live in Panel2, which stays collapsed until a grid tool is started.
        SplitContainer1.Panel2Collapsed = True


        ' Enable the layer button
        PanelGridTools.Enabled = True
        PanelGridOrder.Enabled = True
        PanelDestination.Enabled = True
        PanelOutput.Enabled = True
        DataGridViewGridList.Enabled = True

        ' Disable buttons
        ButtonMergeSelected.Enabled = False
        ButtonSplitSelected.Enabled = False
        ButtonDeleteSelected.Enabled = False
        ButtonEditSelected.Enabled = False
        ButtonMoveSelected.Enabled = False
        ButtonPreviewSelected.Enabled = False
        ButtonToTop.Enabled = False
        ButtonToBottom.Enabled = False
        ButtonUpOne.Enabled = False
        ButtonDownOne.Enabled = False

        ' Set Tool Tips
        ToolTipGridWizard.SetToolTip(Me.ButtonSelectOnMap, "Select grids on map")
        ToolTipGridWizard.SetToolTip(Me.ButtonToTop, "Move selected grids to top of grid list")
        ToolTipGridWizard.SetToolTip(Me.ButtonToBottom, "Move selected grids to bottom of grid list")
        ToolTipGridWizard.SetToolTip(Me.ButtonUpOne, "Move selected grids up in grid list")
        ToolTipGridWizard.SetToolTip(Me.ButtonDownOne, "Move selected grids down in grid list")
        ToolTipGridWizard.SetToolTip(Me.ButtonSaveSettings, "Save dialog settings to text file")
        ToolTipGridWizard.SetToolTip(Me.ButtonLoadSettings, "Load dialog settings from text file")
        ToolTipGridWizard.SetToolTip(Me.chkAutoMinize, "Minimize Grid Wizard when interacting with map or previewing")

        ' Hide controls in SplitContainer1.Panel2
        PanelManualGridTool.Visible = False
        PanelEditGridTool.Visible = False
        PanelMergeGridTool.Visible = False
        PanelMoveGridTool.Visible = False
        PanelLayerGridTool.Visible = False
        TabControlSplitGridTool.Visible = False
        TabControlLinearGrid.Visible = False
        TabControlAreaGrid.Visible = False

        ' Hid progress bar
        ProgressBarGridWizard.Visible = False

        lblNote.Text = "Note: Order of the grids in the list is the order of the pages in the map series."
        lblGridCount.Text = "- Use grid tools to add to list"
        chkAutoMinize.Checked = False


        ' Saving settings and OK start disabled on load.
        ButtonSaveSettings.Enabled = False
        OK_Button.Enabled = False

        Return

        '===================================================================== FORMLOAD ===

    End Sub

#Region "Top Level Button Press"

    Private Sub btnGridToolFinish_Click(ByVal sender As System.Object, _
                       ByVal e As System.EventArgs) Handles btnGridToolFinish.Click
        '************************************************************************************************
        '
        '   FINISH - Controls what happens when Finish button is pressed
        '   1.  Call validation function to ensure all textbox entries are numeric
        '   2.  Call grid creation subs that adds current dialog data to the grid properties to the grid 
        '       list
        '   3.  Resets the controls and panels to their original settings
        '
        '************************************************************************************************
        If ValidNumericEntries() = False Then
            ' If any entry is not numeric, nothing is added or changed and the tool panel stays
            ' open for correction.
            Exit Sub
        End If

        If m_sCurrentTool = "Area Grid Wizard" Then
            AddAGGridsToGridList()

        ElseIf m_sCurrentTool = "Edit Grid Wizard" Then
            EditUpdateGrid()


        ElseIf m_sCurrentTool = "Manual Grid Wizard" Then
            ManualAddGrid()


        ElseIf m_sCurrentTool = "Merge Grid Wizard" Then
            MergeAddGrid()


        ElseIf m_sCurrentTool = "Split Grid Wizard" Then
            AddSplitGridsToGridList()


        ElseIf m_sCurrentTool = "Move Grid Wizard" Then
            MoveUpdateGrids()


        ElseIf m_sCurrentTool = "Layer Grid Wizard" Then
            AddLayerFeaturesToGrids()

        ElseIf m_sCurrentTool = "Linear Grid Wizard" Then
            AddLGGridsToGridList()
        End If

        ' The Manual tool with "leave open" checked keeps its panel and m_sCurrentTool, so another
        ' grid can be added straight away. Every other case returns the dialog to the top-level
        ' grid tools.
        If m_sCurrentTool <> "Manual Grid Wizard" Or (m_sCurrentTool = "Manual Grid Wizard" And chkManualLeaveToolOpen.Checked = False) Then

            ' Hide dialog to gridtool top-level items and make visible again
            Me.SplitContainer1.Panel2Collapsed = True

            PanelGridTools.Enabled = True
            PanelGridOrder.Enabled = True
            PanelDestination.Enabled = True
            PanelOutput.Enabled = True
            DataGridViewGridList.Enabled = True

            ' Clear reducing current tool variable
            m_sCurrentTool = ""

            ' Disable back & next grid tool buttons
            btnGridToolBack.Visible = False
            btnGridToolNext.Visible = False
            btnGridToolBack.Enabled = False
            btnGridToolNext.Enabled = False

        End If
        ' Refresh map
        Dim pMxDoc As IMxDocument
        pMxDoc = m_application.Document
        ' This foreground refresh clears any preview outlines drawn directly on the screen while
        ' the tool was open.
        pMxDoc.ActiveView.PartialRefresh(esriViewDrawPhase.esriViewForeground, Nothing, Nothing)
        System.Windows.Forms.Application.DoEvents()

    End Sub

    Private Sub ButtonGridToolCancel_Click(ByVal sender As System.Object, _
                      ByVal e As System.EventArgs) Handles ButtonGridToolCancel.Click
        '************************************************************************************************
        '
        '   CANCEL - Controls what happens when Cancel button is pressed
        '   1.  Resets the controls and panels close to Finish as user does not want to add a grid or alter
        '       the grid list
        '   2.  Resets the controls and panels to their original settings
        '
        '************************************************************************************************


        ' Hide dialog to gridtool top-level items and make visible again
        Me.SplitContainer1.Panel2Collapsed = True

        PanelGridTools.Enabled = True
        PanelGridOrder.Enabled = True
        PanelDestination.Enabled = True
        PanelOutput.Enabled = True
        DataGridViewGridList.Enabled = True

        ' Clear reducing current tool variable
        m_sCurrentTool = ""

        ' Disable back & next grid tool buttons
        btnGridToolBack.Visible = False
        btnGridToolNext.Visible = False
        btnGridToolBack.Enabled = False
        btnGridToolNext.Enabled = False

        Dim pMxDoc As IMxDocument
        pMxDoc = m_application.Document
        ' This refresh clears any preview outlines left on the map by the cancelled tool.
        pMxDoc.ActiveView.PartialRefresh(esriViewDrawPhase.esriViewForeground, Nothing, Nothing)
        System.Windows.Forms.Application.DoEvents()
    End Sub

#End Region

#Region "Next and Back Buttons"

    Private Sub btnGridToolBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGridToolBack.Click
        If m_sCurrentTool = "Area Grid Wizard" Then


            ' On the first tab Back does nothing, rather than stepping outside the tab pages.
            If TabControlAreaGrid.SelectedIndex > 0 Then
                ' if something else than 1st tab page is selected then run else back button closes which is wrong

                TabControlAreaGrid.SelectedTab = TabControlAreaGrid.TabPages.Item(TabControlAreaGrid.SelectedIndex - 1)

                ' Button states follow the tab index after the move: Next is off on the last page
                ' and Back is off on the first.
                If TabControlAreaGrid.SelectedIndex = TabControlAreaGrid.TabCount - 1 Then
                    btnGridToolNext.Enabled = False
                Else
                    btnGridToolNext.Enabled = True

                End If

                If TabControlAreaGrid.SelectedIndex = 0 Then
                    btnGridToolBack.Enabled = False
                Else
                    btnGridToolBack.Enabled = True

                End If
            End If

        ElseIf m_sCurrentTool = "Linear Grid Wizard" Then

            If TabControlLinearGrid.SelectedIndex > 0 Then
                ' if something else than 1st tab page is selected then run else back button closes which is wrong

                TabControlLinearGrid.SelectedTab = TabControlLinearGrid.TabPages.Item(TabControlLinearGrid.SelectedIndex - 1)

                If TabControlLinearGrid.SelectedIndex = TabControlLinearGrid.TabCount - 1 Then
                    btnGridToolNext.Enabled = False
                Else
                    btnGridToolNext.Enabled = True

                End If

                If TabControlLinearGrid.SelectedIndex = 0 Then
                    btnGridToolBack.Enabled = False
                Else
                    btnGridToolBack.Enabled = True

                End If
            End If

        ElseIf m_sCurrentTool = "Split Grid Wizard" Then

            If TabControlSplitGridTool.SelectedIndex > 0 Then
                ' if something else than 1st tab page is selected then run else back button closes which is wrong

                TabControlSplitGridTool.SelectedTab = TabControlSplitGridTool.TabPages.Item(TabControlSplitGridTool.SelectedIndex - 1)

                If TabControlSplitGridTool.SelectedIndex = TabControlSplitGridTool.TabCount - 1 Then
                    btnGridToolNext.Enabled = False
                Else
                    btnGridToolNext.Enabled = True

                End If

                If TabControlSplitGridTool.SelectedIndex = 0 Then
                    btnGridToolBack.Enabled = False
                Else
                    btnGridToolBack.Enabled = True

                End If
            End If
        End If


    End Sub

    Private Sub btnGridToolNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGridToolNext.Click
        If m_sCurrentTool = "Area Grid Wizard" Then

            ' On the last tab Next does nothing. The three wizard branches here and in Back repeat
            ' the same logic, so they must be kept in step.
            If TabControlAreaGrid.SelectedIndex < TabControlAreaGrid.TabCount - 1 Then
                ' if something else than penultimate tab page is selected then run

                TabControlAreaGrid.SelectedTab = TabControlAreaGrid.TabPages.Item(TabControlAreaGrid.SelectedIndex + 1)

                If TabControlAreaGrid.SelectedIndex = TabControlAreaGrid.TabCount - 1 Then
                    btnGridToolNext.Enabled = False
                Else
                    btnGridToolNext.Enabled = True

                End If

                If TabControlAreaGrid.SelectedIndex = 0 Then
                    btnGridToolBack.Enabled = False
                Else
                    btnGridToolBack.Enabled = True

                End If
            End If

        ElseIf m_sCurrentTool = "Linear Grid Wizard" Then

            If TabControlLinearGrid.SelectedIndex < TabControlLinearGrid.TabCount - 1 Then
                ' if something else than penultimate tab page is selected then run

                TabControlLinearGrid.SelectedTab = TabControlLinearGrid.TabPages.Item(TabControlLinearGrid.SelectedIndex + 1)

                If TabControlLinearGrid.SelectedIndex = TabControlLinearGrid.TabCount - 1 Then
                    btnGridToolNext.Enabled = False
                Else
                    btnGridToolNext.Enabled = True

                End If

                If TabControlLinearGrid.SelectedIndex = 0 Then
                    btnGridToolBack.Enabled = False
                Else
                    btnGridToolBack.Enabled = True

                End If
            End If

        ElseIf m_sCurrentTool = "Split Grid Wizard" Then

            If TabControlSplitGridTool.SelectedIndex < TabControlSplitGridTool.TabCount - 1 Then
                ' if something else than penultimate tab page is selected then run

                TabControlSplitGridTool.SelectedTab = TabControlSplitGridTool.TabPages.Item(TabControlSplitGridTool.SelectedIndex + 1)

                If TabControlSplitGridTool.SelectedIndex = TabControlSplitGridTool.TabCount - 1 Then
                    btnGridToolNext.Enabled = False
                Else
                    btnGridToolNext.Enabled = True

                End If

                If TabControlSplitGridTool.SelectedIndex = 0 Then
                    btnGridToolBack.Enabled = False
                Else
                    btnGridToolBack.Enabled = True

                End If
            End If
        End If
    End Sub

#End Region

    Private Sub ButtonPreviewGridList_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) Handles ButtonPreviewGridList.Click
        '************************************************************************************************
        '
        '   PREVIEW GRID LIST -  Loop through the grid list and draw each polygon Grid
        '
        '************************************************************************************************

        Dim pMxDoc As IMxDocument
        Dim pActiveView As IActiveView
        pMxDoc = TryCast(m_application.Document, IMxDocument)
        pActiveView = pMxDoc.ActiveView
        Dim pScreenDisplay As IScreenDisplay
        pScreenDisplay = pActiveView.ScreenDisplay

        ' The form is minimized before the refresh so it does not cover the map area being
        ' previewed.
        If chkAutoMinize.Checked = True Then
            Me.WindowState = FormWindowState.Minimized
        End If
        pActiveView.PartialRefresh(esriViewDrawPhase.esriViewForeground, Nothing, Nothing)
        ' DoEvents lets the pending foreground refresh run now. Otherwise the delayed redraw could
        ' land after the outlines below are drawn and wipe them from the screen.
        System.Windows.Forms.Application.DoEvents()

        ' Outlines are drawn straight to the window with no screen cache, so they are not part of
        ' the map and vanish on the next refresh. Every StartDrawing must be paired with the
        ' FinishDrawing below.
        pScreenDisplay.StartDrawing(pScreenDisplay.hDC, esriScreenCache.esriNoScreenCache)

        Dim pRow As DataGridViewRow
        Dim pPolygonGrid As IGeometry
        Dim pEnv As IEnvelope

        ' Set color for this symbol
        pScreenDisplay.SetSymbol(General_Functions.SimpleRGBOutlineSymbol(255, 0, 0, 2))

        For Each pRow In DataGridViewGridList.Rows
            pPolygonGrid = General_Functions.CreateRectFromOriginAndSize( _
                 pRow.Cells(1).Value, _
                 pRow.Cells(2).Value, _
                 pRow.Cells(3).Value, _
                 pRow.Cells(4).Value, _
                 pRow.Cells(6).Value)
            ' Grid rows are stored in map units, so in layout view each rectangle is converted to
            ' page units before it is drawn.
            If TypeOf pMxDoc.ActiveView Is IPageLayout Then
                pEnv = General_Functions.TransformRectFromMapToPageUnits(pPolygonGrid.Envelope, pMxDoc)
                pPolygonGrid = General_Functions.Env2Polygon(pEnv)
            End If
            pScreenDisplay.DrawPolygon(pPolygonGrid)
        Next

        ' Redraw selected pages in cyan using a cyan DataGridView selection
        ' Set color for this symbol
        pScreenDisplay.SetSymbol(General_Functions.SimpleRGBOutlineSymbol(0, 255, 255, 2))

        ' Only the selected rows are drawn again, in cyan, over the red outlines.
        For Each pRow In Me.DataGridViewGridList.SelectedRows
            pPolygonGrid = General_Functions.CreateRectFromOriginAndSize( _
                 pRow.Cells(1).Value, _
                 pRow.Cells(2).Value, _
                 pRow.Cells(3).Value, _
                 pRow.Cells(4).Value, _
                  pRow.Cells(6).Value)
            If TypeOf pMxDoc.ActiveView Is IPageLayout Then
                pEnv = General_Functions.TransformRectFromMapToPageUnits(pPolygonGrid.Envelope, pMxDoc)
                pPolygonGrid = General_Functions.Env2Polygon(pEnv)
            End If
            pScreenDisplay.DrawPolygon(pPolygonGrid)
        Next

        ' This ends the drawing session that StartDrawing opened.
        pScreenDisplay.FinishDrawing()

        Return

    End Sub
    Private Sub ButtonPreviewSelected_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) Handles ButtonPreviewSelected.Click
        '************************************************************************************************
        '
        '   PREVIEW SELECTED -  Loop through the selected grid rows in the grid list and draw each polygon grid
        '
        '************************************************************************************************


        Dim pMxDoc As IMxDocument
        Dim pActiveView As IActiveView
        pMxDoc = TryCast(m_application.Document, IMxDocument)
        pActiveView = pMxDoc.ActiveView
        Dim pScreenDisplay As IScreenDisplay
        pScreenDisplay = pActiveView.ScreenDisplay

        If chkAutoMinize.Checked = True Then
            Me.WindowState = FormWindowState.Minimized
        End If
        ' Same ordering as Preview Grid List: minimize, refresh, then DoEvents before drawing, so
        ' the refresh does not erase the new outlines.
        pActiveView.PartialRefresh(esriViewDrawPhase.esriViewForeground, Nothing, Nothing)
        System.Windows.Forms.Application.DoEvents()

        pScreenDisplay.StartDrawing(pScreenDisplay.hDC, esriScreenCache.esriNoScreenCache)

        Dim pRow As DataGridViewRow
        Dim pPolygonGrid As IGeometry

        ' Set color for this symbol
        pScreenDisplay.SetSymbol(General_Functions.SimpleRGBOutlineSymbol(0, 255, 255, 2))

        Dim pEnv As IEnvelope
        ' Nothing is drawn when no rows are selected, and the earlier refresh still clears any old
        ' preview.
        For Each pRow In Me.DataGridViewGridList.SelectedRows
            pPolygonGrid = General_Functions.CreateRectFromOriginAndSize( _
                  pRow.Cells(1).Value, _
                  pRow.Cells(2).Value, _
                  pRow.Cells(3).Value, _
                  pRow.Cells(4).Value, _
                   pRow.Cells(6).Value)
            If TypeOf pMxDoc.ActiveView Is IPageLayout Then
                pEnv = General_Functions.TransformRectFromMapToPageUnits(pPolygonGrid.Envelope, pMxDoc)
                pPolygonGrid = General_Functions.Env2Polygon(pEnv)
            End If
            pScreenDisplay.DrawPolygon(pPolygonGrid)
        Next

        pScreenDisplay.FinishDrawing()
    End Sub

#End Region
#End Region

End Class

' Manages the index column list in the indexing wizard: adding a column, moving one down, and
' editing a column's expression. Adding a column opens the AddIndexingField dialog and cleans up
' the chosen name. It then records the name in m_pFields and stores a property set with
' "Expression" and "SourceType" under the same key in m_pFieldProperties, and shows the name in
' both the listing list and the sort-order list. Editing an expression builds a token list and a
' matching description collection for whichever data source option is checked, and passes them
' with the current text to m_pExpressionEvaluator.EditExpression. m_bInitializing is raised while
' a column is being added, and cmdDown_Click returns early while it is set.
Imports VB = Microsoft.VisualBasic
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Catalog
Imports ESRI.ArcGIS.CatalogUI
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.Geodatabase

Imports DormeNia
Imports ESRI.ArcGIS.Geometry

Partial Public Class IndexingWizardWindow
    Inherits System.Windows.Forms.Form
    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Dim sNewName As String
        Dim iFieldSource As Short
        Dim sExpression As String
        Dim pNewPropertySet As ESRI.ArcGIS.esriSystem.IPropertySet
        Dim iSourceType As Short
        ' Below license level 3, at most two columns are allowed. With two names already in
        ' lstListingFields, the third add is refused before any state changes.
        If LicenseLevel(False) < 3 Then
            If lstListingFields.Items.Count >= 2 Then
                MsgBox("A Pro license is required for indexes with more than two columns!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Unable to Add Column")
                Exit Sub
            End If
        End If

        ' Every early exit below resets m_bInitializing to False. Leaving it True would make
        ' cmdDown_Click ignore all later clicks.
        m_bInitializing = True
        ' MakeFieldName only supplies the default name shown in the dialog; the name read back
        ' afterwards is what the user left there.
        sNewName = MakeFieldName()

        Dim FieldView As New AddIndexingField()
        FieldView.m_sFieldName = sNewName
        FieldView.m_bPolygonLayerSelected = m_bPolygonLayerSelected
        FieldView.ShowDialog()
        ' Cancelling clears the flag and adds nothing to the lists or property sets.
        If FieldView.m_bOKClicked = False Then
            m_bInitializing = False
            Exit Sub
        End If
        sNewName = FieldView.m_sFieldName
        iFieldSource = FieldView.m_iFieldSource
        'Check that field name is valid and unique
        sNewName = Trim(sNewName)
        ' The name is trimmed and cut to 10 characters before spaces become underscores. For
        ' example, "  Street Name Long " trims to "Street Name Long", cuts to "Street Nam" and
        ' becomes "Street_Nam". Line breaks are removed after the cut, so the result can be
        ' shorter than 10.
        If Len(sNewName) > 10 Then
            sNewName = VB.Left(sNewName, 10)
        End If
        sNewName = Replace(sNewName, " ", "_")
        sNewName = Replace(sNewName, vbCrLf, "")

        ' The duplicate check runs on the cleaned name. Two entries that differ only after the
        ' tenth character, or only by space versus underscore, therefore collide and are rejected.
        If (General_Functions.ExistsInProperties(m_pFields, sNewName, True)) Then
            MsgBox("Field name already in use!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Invalid Name")
            m_bInitializing = False
            Exit Sub
        End If

        ' The dialog's source choice sets both the stored SourceType and the checked data source
        ' option. Choice 0 gives SourceType 0 with the layer option, 1 gives 2 with the polygon
        ' option, and 2, 3, 4 or any other value give 1 with the map option. The expression set
        ' here is only a starting value the user can edit later.
        If iFieldSource = 0 Then
            iSourceType = 0
            'Annotation, Feature, or TOC text
            optDataSourceLayer.Checked = True
            ' With no primary layer the expression starts empty. Feature listing wraps the layer's
            ' display field in brackets, so a display field NAME gives "[NAME]"; otherwise the
            ' annotation text token is used.
            If m_bPrimaryLayerSelected = True Then
                If optListingSourceFeature.Checked = True Then
                    sExpression = "[" & m_pPrimaryLayer.DisplayField & "]"
                Else 'Annotation
                    sExpression = "$$ANNOTATION_TEXT"
                End If
            Else
                sExpression = ""
            End If
        ElseIf iFieldSource = 1 Then
            'Polygon layer field
            iSourceType = 2
            optDataSourcePolyLayer.Checked = True
            If m_bPolygonLayerSelected = True Then
                ' The polygon layer's display field is used the same way, but only when a polygon
                ' layer is selected.
                sExpression = "[" & m_pPolygonLayer.DisplayField & "]"
            Else
                sExpression = ""
            End If
        ElseIf iFieldSource = 2 Then
            'Page Number
            iSourceType = 1
            optDataSourceMap.Checked = True
            ' Choices 2 to 4 start from fixed page, row and column tokens; choice 4 joins the page
            ' token to the row/column pair with a space.
            sExpression = "$$PAGE_NUMBER" 'page number
        ElseIf iFieldSource = 3 Then
            'Row and Column
            iSourceType = 1
            optDataSourceMap.Checked = True
            sExpression = "$$ROW$$COLUMN" 'row and column
        ElseIf iFieldSource = 4 Then
            'Page and Row and Column
            iSourceType = 1
            optDataSourceMap.Checked = True
            sExpression = "$$PAGE_NUMBER $$ROW$$COLUMN" 'Page and row and column
        Else
            'Custom template string
            iSourceType = 1
            ' Any other choice is a custom template and starts with an empty expression.
            optDataSourceMap.Checked = True
            sExpression = ""
        End If

        'Set the name and expression
        m_pFields.SetProperty(sNewName, sNewName)
        ' A fresh property set is created for each column, so columns never share expression or
        ' source settings.
        pNewPropertySet = New ESRI.ArcGIS.esriSystem.PropertySet
        pNewPropertySet.SetProperty("Expression", sExpression)
        pNewPropertySet.SetProperty("SourceType", iSourceType)
        m_pFieldProperties.SetProperty(sNewName, pNewPropertySet)
        ' The name is appended and selected at the last index in both lists, keeping the two lists
        ' in step with the stored properties.
        lstListingFields.Items.Add(sNewName)
        lstListingFields.Text = sNewName
        lstListingFields.SelectedIndex = lstListingFields.Items.Count - 1

        lstSortOrder.Items.Add(sNewName)

        lstSortOrder.SetSelected(lstSortOrder.Items.Count - 1, True)
        lstListingFields.SelectedIndex = lstListingFields.Items.Count - 1
        ' The text box and the m_sLastFieldName, m_sTmpExpression and m_iTmpSourceType fields are
        ' set to the new column's values before the flag is cleared.
        txtExpression.Text = sExpression
        m_sLastFieldName = sNewName
        m_sTmpExpression = sExpression
        m_iTmpSourceType = iSourceType
        m_bInitializing = False

        ' UpdateControls runs only after m_bInitializing is back to False.
        UpdateControls()
    End Sub
    Private Sub cmdDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDown.Click
        ' Clicks are ignored while a column is being added.
        If m_bInitializing = True Then
            Exit Sub
        End If
        RearrangeFieldOrder("Down")
    End Sub
    ''' <summary>
    ''' Builds the tokens offered to the expression editor from the checked data source option.
    ''' Primary layer and polygon sources also require that layer to be selected, or only a message
    ''' is shown.
    ''' </summary>
    Private Sub cmdExpression_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExpression.Click
        Dim pPrimaryFeatureClass As IFeatureClass
        Dim pPrimaryTable As ITable

        Dim pReferenceMapLayer As IFeatureLayer
        Dim pMapSeriesManager As FENDEVEXMapSeries.FENDEVEXMapSeriesManager
        Dim sNewExpression As String

        'Expressions will always have annotation text
        Dim colTokens As New Collection
        ' colTokenDescriptions is keyed by the token string, so each token may be added only once
        ' per click; a second Add with the same key would raise an error.
        Dim colTokenDescriptions As New Collection


        If optDataSourceLayer.Checked = True Then
            If m_bPrimaryLayerSelected = True Then
                'Add annotation text token if we are listing a non-annotation table
                If optListingSourceFeature.Checked = False Then
                    ' The annotation text token is offered only when the feature-listing option is
                    ' unchecked.
                    colTokens.Add("$$ANNOTATION_TEXT")
                    colTokenDescriptions.Add("Annotation Label Text", "$$ANNOTATION_TEXT")
                End If
                'Center x and y and names of the layout and map frame
                colTokens.Add("$$CENTERX")
                colTokens.Add("$$CENTERY")
                colTokens.Add("$$MAP_NAME")
                colTokens.Add("$$LAYOUT_NAME")

                colTokenDescriptions.Add("Feature Center (or Mid-point) X Coordinate", "$$CENTERX")
                colTokenDescriptions.Add("Feature Center (or Mid-point) Y Coordinate", "$$CENTERY")
                colTokenDescriptions.Add("Name of Map Frame", "$$MAP_NAME")
                colTokenDescriptions.Add("Name of Layout", "$$LAYOUT_NAME")


                ' Section and book name tokens are offered only when m_sActiveType is
                ' "SectionTemplate". The same check is repeated in each branch.
                If m_sActiveType = "SectionTemplate" Then
                    colTokens.Add("$$SECTION_NAME")
                    colTokens.Add("$$BOOK_NAME")
                    colTokenDescriptions.Add("Name of Section", "$$SECTION_NAME")
                    colTokenDescriptions.Add("Name of Map Book", "$$BOOK_NAME")
                End If


                pPrimaryFeatureClass = m_pPrimaryLayer.FeatureClass
                pPrimaryTable = pPrimaryFeatureClass
                ' Feature listing passes the primary feature class as the table, so its fields are
                ' available in the editor. The annotation case passes Nothing and offers tokens
                ' only.
                If optListingSourceFeature.Checked = True Then
                    sNewExpression = m_pExpressionEvaluator.EditExpression(pPrimaryTable, txtExpression.Text, colTokens, colTokenDescriptions)
                Else 'An annotation label field was selected
                    sNewExpression = m_pExpressionEvaluator.EditExpression(Nothing, txtExpression.Text, colTokens, colTokenDescriptions)
                End If

                ' An empty result is treated as no change, so the old expression stays and the
                ' editor cannot clear it.
                If sNewExpression <> "" Then
                    txtExpression.Text = sNewExpression
                End If
            Else
                MsgBox("You must first select at least one layer to index!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Unable to Edit Expression")
            End If


        ElseIf optDataSourceMap.Checked = True Then

            'Grid tokens for indexing grids
            colTokens.Add("$$PAGE_NUMBER")
            colTokens.Add("$$ROW")
            colTokens.Add("$$COLUMN")

            'Center points, map frame, and layout names
            colTokens.Add("$$CENTERX")
            colTokens.Add("$$CENTERY")
            colTokens.Add("$$MAP_NAME")
            colTokens.Add("$$LAYOUT_NAME")


            colTokenDescriptions.Add("Section Page number", "$$PAGE_NUMBER")
            colTokenDescriptions.Add("Map Grid Row Number", "$$ROW")
            colTokenDescriptions.Add("Map Grid Column Number", "$$COLUMN")
            colTokenDescriptions.Add("Feature Center (or Mid-point) X Coordinate", "$$CENTERX")
            colTokenDescriptions.Add("Feature Center (or Mid-point) Y Coordinate", "$$CENTERY")
            colTokenDescriptions.Add("Name of Map Frame", "$$MAP_NAME")
            colTokenDescriptions.Add("Name of Layout", "$$LAYOUT_NAME")

            If m_sActiveType = "SectionTemplate" Then
                colTokens.Add("$$SECTION_NAME")
                colTokens.Add("$$BOOK_NAME")
                colTokenDescriptions.Add("Name of Section", "$$SECTION_NAME")
                colTokenDescriptions.Add("Name of Map Book", "$$BOOK_NAME")
            End If

            ' The index layer's fields are offered only when the focus map frame is a map series
            ' frame that can draw pages. SetMapFrame is called before IndexLayer is read;
            ' otherwise the editor gets Nothing and offers tokens only.
            pMapSeriesManager = New FENDEVEXMapSeries.FENDEVEXMapSeriesManager
            If pMapSeriesManager.IsMapSeriesFrame(m_pFocusMapFrame) = True Then
                If pMapSeriesManager.CanDrawPages(m_pFocusMapFrame) = True Then
                    pMapSeriesManager.SetMapFrame(m_pFocusMapFrame)
                    pReferenceMapLayer = pMapSeriesManager.IndexLayer
                    pPrimaryFeatureClass = pReferenceMapLayer.FeatureClass
                    pPrimaryTable = pPrimaryFeatureClass
                    sNewExpression = m_pExpressionEvaluator.EditExpression(pPrimaryTable, txtExpression.Text, colTokens, colTokenDescriptions)
                    If sNewExpression <> "" Then
                        txtExpression.Text = sNewExpression
                    End If
                Else

                    ' As in the other branches, an empty return leaves txtExpression unchanged.
                    sNewExpression = m_pExpressionEvaluator.EditExpression(Nothing, txtExpression.Text, colTokens, colTokenDescriptions)
                    If sNewExpression <> "" Then
                        txtExpression.Text = sNewExpression
                    End If
                End If
            Else
                sNewExpression = m_pExpressionEvaluator.EditExpression(Nothing, txtExpression.Text, colTokens, colTokenDescriptions)
                If sNewExpression <> "" Then
                    txtExpression.Text = sNewExpression
                End If
            End If


        ElseIf optDataSourcePolyLayer.Checked = True Then
            If m_bPolygonLayerSelected = True Then

                'Center x and y and names of the layout and map frame
                colTokens.Add("$$CENTERX")
                colTokens.Add("$$CENTERY")
                colTokens.Add("$$MAP_NAME")
                colTokens.Add("$$LAYOUT_NAME")

                colTokenDescriptions.Add("Feature Center (or Mid-point) X Coordinate", "$$CENTERX")
                colTokenDescriptions.Add("Feature Center (or Mid-point) Y Coordinate", "$$CENTERY")
                colTokenDescriptions.Add("Name of Map Frame", "$$MAP_NAME")
                colTokenDescriptions.Add("Name of Layout", "$$LAYOUT_NAME")


                If m_sActiveType = "SectionTemplate" Then
                    colTokens.Add("$$SECTION_NAME")
                    colTokens.Add("$$BOOK_NAME")
                    colTokenDescriptions.Add("Name of Section", "$$SECTION_NAME")
                    colTokenDescriptions.Add("Name of Map Book", "$$BOOK_NAME")
                End If

                ' Polygon sources offer the polygon layer's fields along with the location and
                ' name tokens, but no grid or annotation tokens.
                pPrimaryFeatureClass = m_pPolygonLayer.FeatureClass
                pPrimaryTable = pPrimaryFeatureClass

                sNewExpression = m_pExpressionEvaluator.EditExpression(pPrimaryTable, txtExpression.Text, colTokens, colTokenDescriptions)
                If sNewExpression <> "" Then
                    txtExpression.Text = sNewExpression
                End If
            Else
                ' Without a polygon layer the editor is not opened.
                MsgBox("You must first select a polygon layer!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Unable to Edit Expression")
            End If


        End If
    End Sub
End Class

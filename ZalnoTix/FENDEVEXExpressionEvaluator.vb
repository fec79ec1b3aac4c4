Imports System.Text.RegularExpressions
Imports ESRI.ArcGIS.Geodatabase

Namespace Global.FENDEVEXExpressions
    ''' <summary>
    ''' Index column expressions: [Field] is the value of that field in the row, $$TOKEN is the value stored under TOKEN
    ''' in the values collection (PAGE_NUMBER, ROW, COLUMN, CENTERX, CENTERY, MAP_NAME, LAYOUT_NAME, SECTION_NAME,
    ''' BOOK_NAME, DATE); all other text is kept as it is.
    ''' </summary>
    Public Class FENDEVEXExpressionEvaluator
        Private Shared ReadOnly m_rxField As New Regex("\[([^\[\]]+)\]")
        Private Shared ReadOnly m_rxToken As New Regex("\$\$([A-Z_]+)")

        ''' <summary>True when every field the expression names is a field of the table (without a table: names none).</summary>
        Public Function VerifyExpression(ByVal pTable As ITable, ByVal sExpression As String) As Boolean
            Dim oMatch As Match
            For Each oMatch In m_rxField.Matches(sExpression & "")
                If pTable Is Nothing Then Return False
                If pTable.FindField(oMatch.Groups(1).Value) < 0 Then Return False
            Next
            Return True
        End Function

        Public Function MakeLabel(ByVal pTable As ITable, ByVal pRow As IRow, ByVal sExpression As String, ByVal pValues As Collection) As String
            Dim sLabel As String
            sLabel = m_rxField.Replace(sExpression & "", Function(m As Match) FieldText(pTable, pRow, m.Groups(1).Value))
            Return m_rxToken.Replace(sLabel, Function(m As Match) TokenText(pValues, m))
        End Function

        Private Function FieldText(ByVal pTable As ITable, ByVal pRow As IRow, ByVal sField As String) As String
            If pTable Is Nothing Or pRow Is Nothing Then Return ""
            Dim i As Integer = pTable.FindField(sField)
            If i < 0 Then Return ""
            Dim vValue As Object = pRow.Value(i)
            If vValue Is Nothing OrElse IsDBNull(vValue) Then Return ""
            Return CStr(vValue)
        End Function

        ''' <summary>The longest key at the token's start that the values hold; letters after it stay as text.</summary>
        Private Function TokenText(ByVal pValues As Collection, ByVal m As Match) As String
            Dim sName As String = m.Groups(1).Value
            Dim n As Integer
            If pValues Is Nothing Then Return m.Value
            For n = sName.Length To 1 Step -1
                If pValues.Contains(sName.Substring(0, n)) Then
                    Return CStr(pValues.Item(sName.Substring(0, n))) & sName.Substring(n)
                End If
            Next
            Return m.Value
        End Function

        ''' <summary>
        ''' The modal expression builder: the table's fields and the tokens to insert, the expression to edit, OK and Cancel.
        ''' Returns the edited expression, or "" when cancelled.
        ''' </summary>
        Public Function EditExpression(ByVal pTable As ITable, ByVal sExpression As String, ByVal colTokens As Collection, ByVal colTokenDescriptions As Collection) As String
            Dim frm As New Form
            Dim lstFields As New ListBox
            Dim lstTokens As New ListBox
            Dim txtEdit As New TextBox
            Dim cmdOK As New Button
            Dim cmdCancel As New Button
            Dim sToken As Object
            Dim i As Integer

            frm.Text = "Expression"
            frm.Name = "frmExpression"
            frm.FormBorderStyle = FormBorderStyle.FixedDialog
            frm.MinimizeBox = False
            frm.MaximizeBox = False
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ClientSize = New Size(520, 300)
            lstFields.Name = "lstFields"
            lstFields.SetBounds(8, 8, 160, 170)
            lstTokens.Name = "lstTokens"
            lstTokens.SetBounds(176, 8, 336, 170)
            txtEdit.Name = "txtExpression"
            txtEdit.Multiline = True
            txtEdit.SetBounds(8, 186, 504, 70)
            txtEdit.Text = sExpression
            cmdOK.Name = "cmdOK"
            cmdOK.Text = "OK"
            cmdOK.DialogResult = DialogResult.OK
            cmdOK.SetBounds(356, 266, 75, 25)
            cmdCancel.Name = "cmdCancel"
            cmdCancel.Text = "Cancel"
            cmdCancel.DialogResult = DialogResult.Cancel
            cmdCancel.SetBounds(437, 266, 75, 25)
            frm.Controls.AddRange(New Control() {lstFields, lstTokens, txtEdit, cmdOK, cmdCancel})
            frm.AcceptButton = cmdOK
            frm.CancelButton = cmdCancel

            If Not pTable Is Nothing Then
                For i = 0 To pTable.Fields.FieldCount - 1
                    lstFields.Items.Add("[" & pTable.Fields.Field(i).Name & "]")
                Next
            End If
            If Not colTokens Is Nothing Then
                For Each sToken In colTokens
                    If Not colTokenDescriptions Is Nothing AndAlso colTokenDescriptions.Contains(CStr(sToken)) Then
                        lstTokens.Items.Add(sToken & "  " & colTokenDescriptions.Item(CStr(sToken)))
                    Else
                        lstTokens.Items.Add(sToken)
                    End If
                Next
            End If

            ' A double click puts the field or token in at the caret.
            AddHandler lstFields.DoubleClick, Sub() If lstFields.SelectedIndex >= 0 Then txtEdit.SelectedText = lstFields.SelectedItem.ToString
            AddHandler lstTokens.DoubleClick, Sub() If lstTokens.SelectedIndex >= 0 Then txtEdit.SelectedText = Split(lstTokens.SelectedItem.ToString, " ")(0)

            If frm.ShowDialog() = DialogResult.OK Then
                EditExpression = txtEdit.Text
            Else
                EditExpression = ""
            End If
            frm.Dispose()
        End Function
    End Class
End Namespace

' Collects a field name and a field source choice in a dialog. The caller sets m_sFieldName and
' m_bPolygonLayerSelected before showing it, then reads m_bOKClicked, m_sFieldName and
' m_iFieldSource after it closes.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms

Friend Class AddIndexingField
    Inherits System.Windows.Forms.Form
    Public m_bOKClicked As Boolean
    Public m_sFieldName As String
    ''' <summary>
    ''' Codes follow the option buttons: 0 layer, 1 polygon layer, 2 page, 3 grid, 4 page and grid.
    ''' </summary>
    Public m_iFieldSource As Short
    Public m_bPolygonLayerSelected As Boolean

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        m_bOKClicked = False
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        m_sFieldName = txtFieldName.Text
        ' If no option is checked, m_iFieldSource keeps its earlier value.
        If (optTypeLayer.Checked = True) Then
            m_iFieldSource = 0
        ElseIf (optTypePolygonLayer.Checked = True) Then
            m_iFieldSource = 1
        ElseIf (optTypePage.Checked = True) Then
            m_iFieldSource = 2
        ElseIf (optTypeGrid.Checked = True) Then
            m_iFieldSource = 3
        ElseIf (optTypePageAndGrid.Checked = True) Then
            m_iFieldSource = 4
        End If
        m_bOKClicked = True
        Me.Close()
    End Sub
    Private Sub frmCreateMultiLayerIndexField_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        txtFieldName.Text = m_sFieldName
        ' The layer option is selected on each load, so the polygon option starts unselected even
        ' when it is disabled.
        optTypeLayer.Checked = True
        If (m_bPolygonLayerSelected = True) Then
            optTypePolygonLayer.Enabled = True
        Else
            optTypePolygonLayer.Enabled = False
        End If
        ' Cleared on load so that closing the form any way other than OK reads as cancelled.
        m_bOKClicked = False
    End Sub
End Class

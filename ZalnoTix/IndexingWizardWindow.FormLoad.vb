' Partial class of the indexing wizard dialog that declares some of its controls, prepares its
' state when it opens and clears that state when it closes. The caller must set ArcGISApplication
' before showing the form, because Load reads the application's document at once. Load creates the
' layout, series, book and expression managers and reads the active layout key and type. It then
' sets default options from that type, fills the layout and layer tree views and refreshes the
' controls. Closing the form, including through Cancel, drops the references that Load and the
' wizard set.
Imports ESRI.ArcGIS
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.DataSourcesGDB
Imports ESRI.ArcGIS.ArcMapUI
Imports FENDEVEXPageLayouts
Imports DormeNia
Imports FENDEVEXSeriesLayouts
Imports FENDEVEXBookLayouts
Imports FENDEVEXExpressions
Imports ElveVex.FENDEVEXThemeManager
Imports FENDEVEXLocator.FENDEVEXLocatorIndexManager
Imports EvnoLor.EvnoLorManager
Imports FENDEVEXKey.FENDEVEXKeyManager
Imports ESRI.ArcGIS.Catalog
Imports ESRI.ArcGIS.CatalogUI
Imports ESRI.ArcGIS.GeoDatabaseUI
Imports FENDEVEXMapSeries.FENDEVEXMapSeriesManager
Partial Public Class IndexingWizardWindow
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Designer-declared controls. WithEvents lets this class and its other parts attach handlers
    ''' to them through Handles clauses.
    ''' </summary>
    Public WithEvents optDataSourcePolyLayer As System.Windows.Forms.RadioButton
    Public WithEvents cmdDown As System.Windows.Forms.Button
    Public WithEvents cmdUp As System.Windows.Forms.Button
    Public WithEvents cmdRename As System.Windows.Forms.Button
    Public WithEvents lstListingFields As System.Windows.Forms.ListBox
    Public WithEvents cmdExpression As System.Windows.Forms.Button
    Public WithEvents txtExpression As System.Windows.Forms.TextBox
    Public WithEvents cmdRemove As System.Windows.Forms.Button
    Public WithEvents cmdAdd As System.Windows.Forms.Button
    Public WithEvents TabPage5 As System.Windows.Forms.TabPage
    Public WithEvents Label26 As System.Windows.Forms.Label
    Public WithEvents cmdSortUp As System.Windows.Forms.Button
    Public WithEvents cmdSortDown As System.Windows.Forms.Button
    Public WithEvents Frame1 As System.Windows.Forms.Panel
    Public WithEvents OptSortOrderDescending As System.Windows.Forms.RadioButton
    Public WithEvents OptSortOrderAscending As System.Windows.Forms.RadioButton
    Public WithEvents lstSortOrder As System.Windows.Forms.ListBox
    Public WithEvents chkSortIndex As System.Windows.Forms.CheckBox
    Public WithEvents Frame6 As System.Windows.Forms.GroupBox
    Public WithEvents chkNumberAwareSorting As System.Windows.Forms.CheckBox
    Public WithEvents chkRemoveDuplicates As System.Windows.Forms.CheckBox
    Public WithEvents Label55 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents TabPage6 As System.Windows.Forms.TabPage
    Public WithEvents lblSetNewGridLayerAlt As System.Windows.Forms.Label
    Public WithEvents Label37 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents txtOutputFile As System.Windows.Forms.TextBox
    Public WithEvents cmdSetNewFileName As System.Windows.Forms.Button
    Public WithEvents Frame7 As System.Windows.Forms.GroupBox
    Public WithEvents txtSampleSize As System.Windows.Forms.TextBox
    Public WithEvents chkSampleOnly As System.Windows.Forms.CheckBox
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents CmdSave As System.Windows.Forms.Button
    Public WithEvents cmdLoad As System.Windows.Forms.Button
    Public WithEvents ChkPauseDrawing As System.Windows.Forms.CheckBox
    Public WithEvents CommonDialog1Save As System.Windows.Forms.SaveFileDialog
    Public WithEvents CommonDialog1Open As System.Windows.Forms.OpenFileDialog
    Public WithEvents ImageList1 As System.Windows.Forms.ImageList
#End Region



#Region "Modal Form Stuff"
    Private m_bCancel As Boolean
    ''' <summary>
    ''' Only the setter exists. Load dereferences m_application.Document, so showing the form before
    ''' this property is set fails with a null reference.
    ''' </summary>
    Public WriteOnly Property ArcGISApplication() As ESRI.ArcGIS.Framework.IApplication
        Set(ByVal value As ESRI.ArcGIS.Framework.IApplication)
            m_application = value
        End Set
    End Property

    ''' <summary>
    ''' Clears the managers, map, frame, layer, field and table references so the closed form no
    ''' longer holds them. m_application is left as it is.
    ''' </summary>
    Private Sub IndexingWizardWindow_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        m_pTOCLayoutsManager = Nothing
        m_pPageLayoutManager = Nothing
        m_pSeriesLayoutManager = Nothing
        m_pBookLayoutManager = Nothing
        m_pExpressionEvaluator = Nothing
        m_pFocusMap = Nothing
        m_pFocusMapFrame = Nothing
        m_pPrimaryLayer = Nothing
        m_pLayers = Nothing
        m_pPolygonLayer = Nothing
        m_pPolygonLayers = Nothing
        m_pFields = Nothing
        m_pFieldProperties = Nothing
        m_pIndexTempTable = Nothing
        m_pFinalFields = Nothing
    End Sub


    Private Sub IndexingWizardWindow_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim pMxDoc As IMxDocument
        ' Stays True while the defaults and tree views below are set up, and is cleared once setup
        ' is done.
        m_bInitializing = True
        pMxDoc = m_application.Document
        m_pTOCLayoutsManager = New DormeNiaManager
        m_pPageLayoutManager = New FENDEVEXPageLayoutManager
        m_pSeriesLayoutManager = New FENDEVEXSeriesLayoutManager
        m_pBookLayoutManager = New FENDEVEXBookLayoutManager
        m_pExpressionEvaluator = New FENDEVEXExpressionEvaluator
        ' Key and type come from the newly created layouts manager. The type chooses the data
        ' frame option branch below.
        m_sActiveKey = m_pTOCLayoutsManager.ActiveKey
        m_sActiveType = m_pTOCLayoutsManager.ActiveType
        m_pFields = New PropertySet
        m_pFieldProperties = New PropertySet

        ' Page and series layouts force the data frames option on and locked. A section template
        ' leaves it editable but unchecked and marks the wizard as a map book. Any other type
        ' leaves both the checkbox and m_bIsMapBook untouched.
        If m_sActiveType = "PageLayout" Or m_sActiveType = "SeriesLayout" Then
            chkShowDataFrames.Enabled = False
            chkShowDataFrames.CheckState = CheckState.Checked
            m_bIsMapBook = False
        ElseIf m_sActiveType = "SectionTemplate" Then
            chkShowDataFrames.Enabled = True
            chkShowDataFrames.CheckState = CheckState.Unchecked
            m_bIsMapBook = True
        End If

        m_sLastFieldName = ""
        optListingSourceFeature.Checked = True
        optDataSourceLayer.Checked = True
        optDataSourcePolyLayer.Enabled = False
        cmdExpression.Enabled = False
        chkMapOnLayout.CheckState = CheckState.Checked
        chkCenterOnly.CheckState = CheckState.Unchecked
        chkIndexBoundary.CheckState = CheckState.Checked
        chkIndexSeries.CheckState = CheckState.Checked
        chkInsideIndexOnly.CheckState = CheckState.Unchecked
        chkIndexGrid.CheckState = CheckState.Checked
        chkIndexPolygonLayer.CheckState = CheckState.Unchecked
        chkSelectedPolygonsOnly.CheckState = CheckState.Unchecked
        chkSortIndex.CheckState = CheckState.Checked
        OptSortOrderAscending.Checked = True
        chkRemoveDuplicates.CheckState = CheckState.Checked
        chkNumberAwareSorting.CheckState = CheckState.Unchecked
        chkSampleOnly.CheckState = CheckState.Unchecked
        ' Default sample size, kept as text. It only matters when sampling is turned on, and
        ' sampling starts off.
        txtSampleSize.Text = "500"
        m_pFocusMap = pMxDoc.FocusMap
        ' The frame is looked up by the focus map's name. It may come back as Nothing, and the
        ' restore step at the end checks for that.
        m_pFocusMapFrame = FindDataFrame(pMxDoc, m_pFocusMap.Name)
        ' The name is saved before the tree views are filled. The check further down can then tell
        ' whether filling them changed the document's focus map.
        m_sFocusMapName = m_pFocusMap.Name
        PopulateLayoutsTreeView()
        PopulateLayersTreeView(False)
        UpdateControls()
        ' Saving stays off until the user changes something, and the wizard opens on its first
        ' step.
        CmdSave.Enabled = False
        SSTabSteps.SelectedIndex = 0
        m_bInitializing = False
        ' This is the only default set after the initializing flag is cleared.
        ChkPauseDrawing.Checked = True
        ' If filling the trees or updating the controls left another map in focus, the original
        ' map is restored. That happens only when its data frame was found.
        If pMxDoc.FocusMap.Name <> m_sFocusMapName Then
            If Not m_pFocusMapFrame Is Nothing Then
                pMxDoc.ActiveView.FocusMap = m_pFocusMap
            End If
        End If
        m_bInitializing = False
    End Sub

    ''' <summary>
    ''' Setting DialogResult to Cancel tells the caller the wizard was abandoned. Close then raises
    ''' FormClosed, which clears the stored references.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

End Class

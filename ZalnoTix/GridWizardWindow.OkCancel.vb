' Handles the grid wizard's OK and Cancel buttons and exposes the host application, the tool
' geometry and the current tool. OK asks for an output location, builds grid fields in the focus
' map's spatial reference, and creates a shapefile or geodatabase feature class there. It fills
' that feature class through AddGridsToFeatureClass and can add it to the map as a layer. Both
' buttons refresh the view's foreground and close the form, so ArcGISApplication must be set
' before either is clicked.
Imports System.ComponentModel
Imports ESRI.ArcGIS.Catalog
Imports ESRI.ArcGIS.CatalogUI
Imports DormeNia
Imports Microsoft.Win32
Imports FENDEVEXPageLayouts.SeriesIndex
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Display

Partial Public Class GridWizardWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These controls are declared WithEvents so that event handlers can bind to them with Handles
    ''' clauses.
    ''' </summary>
    Public WithEvents chkLGSelectedFeaturesOnly As System.Windows.Forms.CheckBox
    Public WithEvents Label72 As System.Windows.Forms.Label
    Public WithEvents cmbLGSort As System.Windows.Forms.ComboBox
    Public WithEvents Label76 As System.Windows.Forms.Label
    Public WithEvents cmbLGLayer As System.Windows.Forms.ComboBox
    Public WithEvents chkLGMergeFeatures As System.Windows.Forms.CheckBox
    Public WithEvents chkLGRotatePages As System.Windows.Forms.CheckBox
    Public WithEvents lblLGOffsetMapUnits As System.Windows.Forms.Label
    Public WithEvents txtLGStartOffest As System.Windows.Forms.TextBox
    Public WithEvents optLGEdgeStart As System.Windows.Forms.RadioButton
    Public WithEvents OptLGCenterStart As System.Windows.Forms.RadioButton
    Public WithEvents Label50 As System.Windows.Forms.Label
    Public WithEvents cmbLGNewLineOption As System.Windows.Forms.ComboBox
    Public WithEvents optLGPathIDTypeAutomatic As System.Windows.Forms.RadioButton
    Public WithEvents chkLGReverseFeatures As System.Windows.Forms.CheckBox

#Region "Initialization"


    ''' <summary>
    ''' Both button handlers read m_application to reach the map document, so this must be assigned
    ''' before the form is used.
    ''' </summary>
    Public WriteOnly Property ArcGISApplication() As IApplication
        Set(ByVal Value As IApplication)
            m_application = Value
        End Set
    End Property
    ''' <summary>
    ''' This only stores the geometry in m_ToolGeometry; nothing in these handlers reads it.
    ''' </summary>
    Public WriteOnly Property ToolGeometry() As IGeometry
        Set(ByVal Value As IGeometry)
            m_ToolGeometry = Value
        End Set
    End Property

#End Region

#Region "OK"


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' DialogResult is set before the save dialog opens, so it is already OK even when the
        ' method exits early below.
        DialogResult = DialogResult.OK
        Dim ActiveMap As ESRI.ArcGIS.ArcMapUI.IMxDocument
        Dim pFeatClass As IFeatureClass

        Dim pShapeFileFilter As IGxObjectFilter
        Dim pPersonalGDBFilter As IGxObjectFilter
        Dim pFileGDBFilter As IGxObjectFilter

        Dim pGxDialog As IGxDialog
        Dim pGXFilterColl As IGxObjectFilterCollection
        Dim pFields As IFields

        Dim pGXLocation As IGxObject

        Dim pFeatureLayer As IFeatureLayer
        Dim Result As MsgBoxResult
        pShapeFileFilter = New GxFilterShapefiles
        pPersonalGDBFilter = New GxFilterPGDBFeatureClasses
        pFileGDBFilter = New GxFilterFGDBFeatureClasses

        'Get an output location
        pGxDialog = New GxDialog
        pGXFilterColl = pGxDialog
        ' True makes shapefiles the preselected filter, which matches the default name
        ' "Grids.shp". The two geodatabase filters are offered but not selected.
        pGXFilterColl.AddFilter(pShapeFileFilter, True)
        pGXFilterColl.AddFilter(pPersonalGDBFilter, False)
        pGXFilterColl.AddFilter(pFileGDBFilter, False)


        pGxDialog.Title = "Create Grid Dataset"
        pGxDialog.ButtonCaption = "Create Grid"
        pGxDialog.Name = "Grids.shp"
        pGxDialog.AllowMultiSelect = False

        ' DoModalSave returns False when the user dismisses the save dialog, and then no dataset
        ' is created.
        If pGxDialog.DoModalSave(0) = False Then
            Exit Sub
        End If

        pGXLocation = pGxDialog.FinalLocation

        ActiveMap = m_application.Document
        ' The fields are built from the focus map's spatial reference, so the new grids use the
        ' map's coordinate system whatever destination is chosen.
        pFields = General_Functions.CreateGridFields(ActiveMap.FocusMap.SpatialReference)


        ' The category of the chosen location picks the writer. Both folder kinds produce a
        ' shapefile. A file or personal geodatabase, or a feature dataset inside one, produces a
        ' geodatabase feature class. Any other category stops with an error message.
        Select Case pGXLocation.Category
            Case "Folder"
                pFeatClass = General_Functions.NewShapeFile(pGxDialog.Name, pGxDialog.ReplacingObject, pGXLocation, pFields)
            Case "Folder Connection"
                pFeatClass = General_Functions.NewShapeFile(pGxDialog.Name, pGxDialog.ReplacingObject, pGXLocation, pFields)
            Case "File Geodatabase"
                pFeatClass = General_Functions.NewGeodatabaseFeatureClass(pGxDialog.Name, pGxDialog.ReplacingObject, pGXLocation, pFields)
            Case "File Geodatabase Feature Dataset"
                pFeatClass = General_Functions.NewGeodatabaseFeatureClass(pGxDialog.Name, pGxDialog.ReplacingObject, pGXLocation, pFields)
            Case "Personal Geodatabase"
                pFeatClass = General_Functions.NewGeodatabaseFeatureClass(pGxDialog.Name, pGxDialog.ReplacingObject, pGXLocation, pFields)
            Case "Personal Geodatabase Feature Dataset"
                pFeatClass = General_Functions.NewGeodatabaseFeatureClass(pGxDialog.Name, pGxDialog.ReplacingObject, pGXLocation, pFields)
            Case Else
                MsgBox("Unsupported output destination!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
                pGxDialog = Nothing
                pGXLocation = Nothing
                Exit Sub
        End Select

        ' If the helper returns Nothing, the click ends without writing grids or asking about a
        ' layer.
        If pFeatClass Is Nothing Then
            Exit Sub
        End If
        ' Grids are written before the layer prompt, so the feature class is filled whether or not
        ' it is added to the map.
        AddGridsToFeatureClass(pFeatClass)

        Result = MsgBox("Do you want to add new grid to the map as a layer?", vbYesNo)
        If Result = vbYes Then
            pFeatureLayer = New FeatureLayer
            pFeatureLayer.FeatureClass = pFeatClass
            ' The layer is named after the feature class alias rather than the file name typed in
            ' the dialog.
            pFeatureLayer.Name = pFeatureLayer.FeatureClass.AliasName
            ActiveMap.FocusMap.AddLayer(pFeatureLayer)
            pFeatureLayer = Nothing
        End If

        ' A foreground-only refresh, followed by DoEvents, lets the map redraw before the form
        ' closes.
        ActiveMap.ActiveView.PartialRefresh(ESRI.ArcGIS.Carto.esriViewDrawPhase.esriViewForeground, Nothing, Nothing)
        System.Windows.Forms.Application.DoEvents()
        pGxDialog = Nothing
        pGXLocation = Nothing
        pFeatClass = Nothing
        Me.Close()

    End Sub

#End Region

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel repeats OK's foreground refresh and DoEvents but creates nothing, and it sets
        ' DialogResult only after the redraw.
        Dim pMxdoc As IMxDocument = m_application.Document
        pMxdoc.ActiveView.PartialRefresh(ESRI.ArcGIS.Carto.esriViewDrawPhase.esriViewForeground, Nothing, Nothing)
        System.Windows.Forms.Application.DoEvents()
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

#Region "Active Tool"
    ''' <summary>
    ''' This is a read-only view of the stored active mouse tool name.
    ''' </summary>
    Public ReadOnly Property CurrentTool() As String
        Get
            Return m_ActiveMouseTool
        End Get
    End Property

#End Region

End Class

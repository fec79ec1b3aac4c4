Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Catalog
Imports ESRI.ArcGIS.DataSourcesGDB
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.esriSystem.esriWindowState
Imports ESRI.ArcGIS.ADF.CATIDs
Imports ESRI.ArcGIS.Framework
Imports System.Windows.Forms
Imports ESRI.ArcGIS.Display

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class IndexingWizardWindow
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextSummary As System.Windows.Forms.TextBox
    Friend WithEvents LabelSummary As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    Private m_application As IApplication
    ''' <summary>
    ''' Starts as True from its initializer, before InitializeComponent runs, so any handler raised
    ''' while the designer sets control values sees True.
    ''' </summary>
    Private m_bInitializing As Boolean = True

    'FENDEVEX Manager objects
    Private m_pPageLayoutManager As FENDEVEXPageLayouts.FENDEVEXPageLayoutManager
    Private m_pSeriesLayoutManager As FENDEVEXSeriesLayouts.FENDEVEXSeriesLayoutManager
    Private m_pBookLayoutManager As FENDEVEXBookLayouts.FENDEVEXBookLayoutManager
    Private m_pTOCLayoutsManager As DormeNia.DormeNiaManager
    Private m_pExpressionEvaluator As FENDEVEXExpressions.FENDEVEXExpressionEvaluator

    'General Variables
    Private m_sActiveKey As String
    Private m_sActiveType As String
    Private m_pFocusMap As IMap
    Private m_pFocusMapFrame As IMapFrame
    Private m_bPrimaryLayerSelected As Boolean
    Private m_pPrimaryLayer As IFeatureLayer
    ''' <summary>
    ''' A Visual Basic Collection is 1-based, so loops and Item lookups by position must start at 1,
    ''' not 0.
    ''' </summary>
    Private m_pLayers As Collection

    'Layer Properties
    Private m_bPolygonLayerSelected As Boolean
    Private m_pPolygonLayer As IFeatureLayer
    ''' <summary>
    ''' Also a 1-based Visual Basic Collection, so positional access must start at 1.
    ''' </summary>
    Private m_pPolygonLayers As Collection
    ''' <summary>
    ''' In an IPropertySet, setting a name that already exists replaces its value, so each name
    ''' holds only one entry.
    ''' </summary>
    Private m_pFieldProperties As IPropertySet
    Private m_pFields As IPropertySet
    Private m_pFinalFields As IFields
    Private m_sLastFieldName As String
    Private m_sTmpExpression As String
    ''' <summary>
    ''' Short is 16-bit, so the value must stay between -32768 and 32767. A larger number assigned
    ''' to it overflows instead of being stored.
    ''' </summary>
    Private m_iTmpSourceType As Short

    'Variable to hold the temp table used to store all the index rows before exporting them out to their final form
    Private m_pIndexTempTable As ITable
    Private m_bIsMapBook As Boolean 'Tracks whether this tool was launched from Map Book to Map Series
    Private m_bIsDoubleIndexing As Boolean 'Tracks whether this book is going to be double-indexed
    Private m_bDoubleIndexingIntersected As Boolean 'Tracks whether this book is going to be intersect-indexed

    Private m_sFocusMapName As String

    ''' <summary>
    ''' InitializeComponent creates every WithEvents control, so no control field can be used before
    ''' this call. The field initializers, including m_bInitializing, run first, so the flag is
    ''' already True while InitializeComponent sets control properties.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing when the designer adds no container-owned components such
            ' as the tooltip or image list. When disposing is False the call comes from the
            ' finalizer, and managed components must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base Form releases its handle and child controls even if
            ' disposing the component container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

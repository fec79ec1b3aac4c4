' Declares the fields of a Windows Forms window: its panels, split container, tab pages, data
' grids, buttons, labels, picture boxes and open and save file dialogs. It also holds a handle to
' the host ArcGIS application, a tool-name string and an initializing flag, plus two Shared
' values. The control fields are declared WithEvents, so any method with a matching Handles clause
' is attached to a control's events as soon as a control is assigned to that field. The Shared
' fields belong to the type rather than to an instance, so every open instance of this window
' reads and writes the same active mouse tool name and tool geometry.
#Region "Imports"
Imports System.ComponentModel
Imports System.Math
Imports System.Windows.Forms
Imports System.Drawing

Imports ESRI.ArcGIS.ADF.BaseClasses
Imports ESRI.ArcGIS.ADF.CATIDs
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Catalog
Imports ESRI.ArcGIS.CatalogUI
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.DataSourcesGDB



#End Region

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class GridWizardWindow
    Inherits System.Windows.Forms.Form

#Region "Form Variables"
    'Windows Form Designer generated code
    Private components As System.ComponentModel.IContainer 'Required by the Windows Form Designer
    ''' <summary>
    ''' Friend access lets any code in the same assembly reach these controls directly, not only
    ''' this form, so renaming or removing one can break callers elsewhere in the assembly.
    ''' </summary>
    Friend WithEvents PanelOutput As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents PanelDestination As System.Windows.Forms.Panel
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents DataGridViewGridList As System.Windows.Forms.DataGridView
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents PanelGridOrder As System.Windows.Forms.Panel
    Friend WithEvents ButtonSelectOnMap As System.Windows.Forms.Button
    Friend WithEvents ButtonToBottom As System.Windows.Forms.Button
    Friend WithEvents ButtonDownOne As System.Windows.Forms.Button
    Friend WithEvents ButtonUpOne As System.Windows.Forms.Button
    Friend WithEvents ButtonToTop As System.Windows.Forms.Button
    Friend WithEvents PanelGridTools As System.Windows.Forms.Panel
    Friend WithEvents ButtonPreviewGridList As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ButtonEditSelected As System.Windows.Forms.Button
    Friend WithEvents ButtonManualGrid As System.Windows.Forms.Button
    Friend WithEvents ButtonGridLine As System.Windows.Forms.Button
    Friend WithEvents ButtonGridArea As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents TabControlAreaGrid As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ButtonAGExtentRect As System.Windows.Forms.Button
    Friend WithEvents ButtonAGExtentPreview As System.Windows.Forms.Button
    Friend WithEvents ButtonAGFullExtent As System.Windows.Forms.Button
    Friend WithEvents ButtonAGCurrentExtent As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridViewLGPointList As System.Windows.Forms.DataGridView
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    ''' <summary>
    ''' These column fields let code address individual grid columns by field reference rather than
    ''' by index or header text, so reordering columns in the grid does not change which column they
    ''' point to.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents PictureBox20 As System.Windows.Forms.PictureBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents ButtonLGImport As System.Windows.Forms.Button
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents ButtonSaveSettings As System.Windows.Forms.Button
    Friend WithEvents ButtonLoadSettings As System.Windows.Forms.Button
    ''' <summary>
    ''' ShowDialog on these dialogs returns a DialogResult, and FileName holds the chosen path only
    ''' when that result is OK, so callers should check the result before reading the path.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ButtonLGGraphicImport As System.Windows.Forms.Button
    Friend WithEvents Label59 As System.Windows.Forms.Label

#End Region

    ''' <summary>
    ''' Reference to the hosting ArcGIS application through the Framework IApplication interface; it
    ''' is Nothing until assigned, so any use before assignment throws a NullReferenceException.
    ''' </summary>
    Private m_application As IApplication

    ''' <summary>
    ''' Like any String field it starts as Nothing rather than an empty string, so comparisons
    ''' should allow for that.
    ''' </summary>
    Private m_sCurrentTool As String
    ''' <summary>
    ''' A Boolean field defaults to False until code sets it.
    ''' </summary>
    Private m_bInitializing As Boolean
    ''' <summary>
    ''' Public and Shared, so any code in the program can change it at any time and the change is
    ''' seen by every instance of this window at once.
    ''' </summary>
    Public Shared m_ActiveMouseTool As String
    ''' <summary>
    ''' Shared reference to an ArcGIS geometry; it starts as Nothing, and because it is shared, a
    ''' geometry stored from one instance replaces the one seen by all others.
    ''' </summary>
    Public Shared m_ToolGeometry As IGeometry

End Class

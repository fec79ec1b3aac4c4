Partial Class GridWizardWindow
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GridWizardWindow))
        Me.PanelOutput = New System.Windows.Forms.Panel
        Me.PanelDestination = New System.Windows.Forms.Panel
        Me.ProgressBarGridWizard = New System.Windows.Forms.ProgressBar
        Me.lblNote = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.DataGridViewGridList = New System.Windows.Forms.DataGridView
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.PanelGridOrder = New System.Windows.Forms.Panel
        Me.ButtonSaveSettings = New System.Windows.Forms.Button
        Me.ButtonLoadSettings = New System.Windows.Forms.Button
        Me.ButtonSelectOnMap = New System.Windows.Forms.Button
        Me.ButtonToBottom = New System.Windows.Forms.Button
        Me.ButtonDownOne = New System.Windows.Forms.Button
        Me.ButtonUpOne = New System.Windows.Forms.Button
        Me.ButtonToTop = New System.Windows.Forms.Button
        Me.PanelGridTools = New System.Windows.Forms.Panel
        Me.ButtonGridLayer = New System.Windows.Forms.Button
        Me.ButtonMoveSelected = New System.Windows.Forms.Button
        Me.chkAutoMinize = New System.Windows.Forms.CheckBox
        Me.ButtonClearGridList = New System.Windows.Forms.Button
        Me.ButtonPreviewGridList = New System.Windows.Forms.Button
        Me.Label30 = New System.Windows.Forms.Label
        Me.ButtonGridArea = New System.Windows.Forms.Button
        Me.ButtonPreviewSelected = New System.Windows.Forms.Button
        Me.Label20 = New System.Windows.Forms.Label
        Me.ButtonDeleteSelected = New System.Windows.Forms.Button
        Me.ButtonMergeSelected = New System.Windows.Forms.Button
        Me.ButtonSplitSelected = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.ButtonEditSelected = New System.Windows.Forms.Button
        Me.ButtonManualGrid = New System.Windows.Forms.Button
        Me.ButtonGridLine = New System.Windows.Forms.Button
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.lblGridCount = New System.Windows.Forms.Label
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.TabControlAreaGrid = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txtAGStartCoordX = New System.Windows.Forms.TextBox
        Me.txtAGStartCoordY = New System.Windows.Forms.TextBox
        Me.txtAGEndCoordX = New System.Windows.Forms.TextBox
        Me.txtAGEndCoordY = New System.Windows.Forms.TextBox
        Me.ChkAGExtenAutoMin = New System.Windows.Forms.CheckBox
        Me.ButtonAGExtentRect = New System.Windows.Forms.Button
        Me.ButtonAGExtentPreview = New System.Windows.Forms.Button
        Me.ButtonAGFullExtent = New System.Windows.Forms.Button
        Me.ButtonAGCurrentExtent = New System.Windows.Forms.Button
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.PictureBox9 = New System.Windows.Forms.PictureBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.txtAGSizeRows = New System.Windows.Forms.TextBox
        Me.txtAGSizeColumns = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.lblAGPageUnitsDesciption = New System.Windows.Forms.Label
        Me.ButtonAGMapUnitsGridSize = New System.Windows.Forms.Button
        Me.txtAGMapUnitsWidth = New System.Windows.Forms.TextBox
        Me.txtAGMapUnitsHeight = New System.Windows.Forms.TextBox
        Me.txtAGPageUnitsScale = New System.Windows.Forms.TextBox
        Me.txtAGPageUnitsWidth = New System.Windows.Forms.TextBox
        Me.txtAGPageUnitsHeight = New System.Windows.Forms.TextBox
        Me.OptAGSizeAutomatic = New System.Windows.Forms.RadioButton
        Me.OptAGSizeMapUnits = New System.Windows.Forms.RadioButton
        Me.OptAGSizePageUnits = New System.Windows.Forms.RadioButton
        Me.ChkAGSizeAutoMin = New System.Windows.Forms.CheckBox
        Me.ButtonAGSizePreview = New System.Windows.Forms.Button
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.lblAGMapUnits = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.lblAGPageUnits = New System.Windows.Forms.Label
        Me.lblAGPageUnitsScale = New System.Windows.Forms.Label
        Me.lblAGPageUnitsWidth = New System.Windows.Forms.Label
        Me.lblAGPageUnitsHeight = New System.Windows.Forms.Label
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.optAGPageOrderUp = New System.Windows.Forms.RadioButton
        Me.optAGPageOrderAcross = New System.Windows.Forms.RadioButton
        Me.cmbAGPageOrder = New System.Windows.Forms.ComboBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.lstAGRequiredDataLayers = New System.Windows.Forms.CheckedListBox
        Me.chkAGRemoveEmpties = New System.Windows.Forms.CheckBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.txtAGRowColumnSeperator = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.txtAGStartingColumnNumber = New System.Windows.Forms.TextBox
        Me.txtAGStartingRowNumber = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.optAGColIDTypeNumber = New System.Windows.Forms.RadioButton
        Me.optAGColIDTypeAlpha = New System.Windows.Forms.RadioButton
        Me.Label34 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.optAGGridIDOrderRow = New System.Windows.Forms.RadioButton
        Me.optAGGridIDOrderColumn = New System.Windows.Forms.RadioButton
        Me.chkAGAddPageNames = New System.Windows.Forms.CheckBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.lblAGExampleID = New System.Windows.Forms.Label
        Me.optAGRowIDTypeNumber = New System.Windows.Forms.RadioButton
        Me.optAGRowIDTypeAlpha = New System.Windows.Forms.RadioButton
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Image1 = New System.Windows.Forms.PictureBox
        Me.PanelMoveGridTool = New System.Windows.Forms.Panel
        Me.txtMoveHorizonatal = New System.Windows.Forms.TextBox
        Me.txtMoveVertical = New System.Windows.Forms.TextBox
        Me.chkMoveAutoMin = New System.Windows.Forms.CheckBox
        Me.ButtonMoveDistanceLine = New System.Windows.Forms.Button
        Me.ButtonMovePreview = New System.Windows.Forms.Button
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.PictureBox11 = New System.Windows.Forms.PictureBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.PanelLayerGridTool = New System.Windows.Forms.Panel
        Me.chkLayerSelectedOnly = New System.Windows.Forms.CheckBox
        Me.lblLayerMapUnits = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.cmbLayerSort = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbLayerFeatureLayer = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtLayerExpand = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.chkLayerMerge = New System.Windows.Forms.CheckBox
        Me.PictureBox13 = New System.Windows.Forms.PictureBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.TabControlLinearGrid = New System.Windows.Forms.TabControl
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.PictureBox15 = New System.Windows.Forms.PictureBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.DataGridViewLGPointList = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ButtonLGGraphicImport = New System.Windows.Forms.Button
        Me.Label59 = New System.Windows.Forms.Label
        Me.chkLGReverseFeatures = New System.Windows.Forms.CheckBox
        Me.cmbLGNewLineOption = New System.Windows.Forms.ComboBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.ButtonLGImport = New System.Windows.Forms.Button
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.chkLGSelectedFeaturesOnly = New System.Windows.Forms.CheckBox
        Me.Label72 = New System.Windows.Forms.Label
        Me.cmbLGSort = New System.Windows.Forms.ComboBox
        Me.Label76 = New System.Windows.Forms.Label
        Me.cmbLGLayer = New System.Windows.Forms.ComboBox
        Me.chkLGMergeFeatures = New System.Windows.Forms.CheckBox
        Me.chkLGAutoMinLine = New System.Windows.Forms.CheckBox
        Me.ButtonLGDrawLine = New System.Windows.Forms.Button
        Me.ButtonLGPreviewLine = New System.Windows.Forms.Button
        Me.PictureBox19 = New System.Windows.Forms.PictureBox
        Me.Label64 = New System.Windows.Forms.Label
        Me.TabPage9 = New System.Windows.Forms.TabPage
        Me.Label66 = New System.Windows.Forms.Label
        Me.lblLGPageUnitsDesciption = New System.Windows.Forms.Label
        Me.ButtonLGDrawSize = New System.Windows.Forms.Button
        Me.txtLGMapUnitsWidth = New System.Windows.Forms.TextBox
        Me.txtLGMapUnitsHeight = New System.Windows.Forms.TextBox
        Me.txtLGPageUnitsScale = New System.Windows.Forms.TextBox
        Me.txtLGPageUnitsWidth = New System.Windows.Forms.TextBox
        Me.txtLGPageUnitsHeight = New System.Windows.Forms.TextBox
        Me.optLGMapUnits = New System.Windows.Forms.RadioButton
        Me.optLGPageUnits = New System.Windows.Forms.RadioButton
        Me.chkLGSizeAutoMin = New System.Windows.Forms.CheckBox
        Me.ButtonLGPreviewSize = New System.Windows.Forms.Button
        Me.lblLGMapUnits = New System.Windows.Forms.Label
        Me.Label104 = New System.Windows.Forms.Label
        Me.Label105 = New System.Windows.Forms.Label
        Me.lblLGPageUnits = New System.Windows.Forms.Label
        Me.lblLGPageUnitsScale = New System.Windows.Forms.Label
        Me.lblLGPageUnitsWidth = New System.Windows.Forms.Label
        Me.lblLGPageUnitsHeight = New System.Windows.Forms.Label
        Me.PictureBox21 = New System.Windows.Forms.PictureBox
        Me.Label110 = New System.Windows.Forms.Label
        Me.TabPage10 = New System.Windows.Forms.TabPage
        Me.lblLGOffsetMapUnits = New System.Windows.Forms.Label
        Me.txtLGStartOffest = New System.Windows.Forms.TextBox
        Me.optLGEdgeStart = New System.Windows.Forms.RadioButton
        Me.OptLGCenterStart = New System.Windows.Forms.RadioButton
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.chkLGRotatePages = New System.Windows.Forms.CheckBox
        Me.PictureBox20 = New System.Windows.Forms.PictureBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.TabPage12 = New System.Windows.Forms.TabPage
        Me.optLGPathIDTypeAutomatic = New System.Windows.Forms.RadioButton
        Me.txtLGPathPageSeparator = New System.Windows.Forms.TextBox
        Me.Label113 = New System.Windows.Forms.Label
        Me.txtLGStartingPageNumber = New System.Windows.Forms.TextBox
        Me.txtLGStartingPathNumber = New System.Windows.Forms.TextBox
        Me.Label114 = New System.Windows.Forms.Label
        Me.Label115 = New System.Windows.Forms.Label
        Me.Label116 = New System.Windows.Forms.Label
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.optLGPageIDTypeNumber = New System.Windows.Forms.RadioButton
        Me.optLGPageIDTypeAlpha = New System.Windows.Forms.RadioButton
        Me.Label117 = New System.Windows.Forms.Label
        Me.chkLGAddNames = New System.Windows.Forms.CheckBox
        Me.PictureBox24 = New System.Windows.Forms.PictureBox
        Me.Label118 = New System.Windows.Forms.Label
        Me.optLGPathIDTypeNumber = New System.Windows.Forms.RadioButton
        Me.optLGPathIDTypeAlpha = New System.Windows.Forms.RadioButton
        Me.Label120 = New System.Windows.Forms.Label
        Me.TabControlSplitGridTool = New System.Windows.Forms.TabControl
        Me.TabPage14 = New System.Windows.Forms.TabPage
        Me.chkSplitAutoMin = New System.Windows.Forms.CheckBox
        Me.ButtonSplitPreview = New System.Windows.Forms.Button
        Me.Label25 = New System.Windows.Forms.Label
        Me.cmbSplitAddLocation = New System.Windows.Forms.ComboBox
        Me.Label63 = New System.Windows.Forms.Label
        Me.chkSplitRemoveOriginal = New System.Windows.Forms.CheckBox
        Me.txtSplitRows = New System.Windows.Forms.TextBox
        Me.txtSplitColumns = New System.Windows.Forms.TextBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.OptSplitOrderUp = New System.Windows.Forms.RadioButton
        Me.OptSplitOrderAcross = New System.Windows.Forms.RadioButton
        Me.cmbSplitPageOrder = New System.Windows.Forms.ComboBox
        Me.PictureBox14 = New System.Windows.Forms.PictureBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.TabPage16 = New System.Windows.Forms.TabPage
        Me.txtSplitStartingColumnNumber = New System.Windows.Forms.TextBox
        Me.txtSplitStartingRowNumber = New System.Windows.Forms.TextBox
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.optSplitColIDTypeNumber = New System.Windows.Forms.RadioButton
        Me.optSplitColIDTypeAlpha = New System.Windows.Forms.RadioButton
        Me.Label70 = New System.Windows.Forms.Label
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.OptSplitGridIdOrderRow = New System.Windows.Forms.RadioButton
        Me.OptSplitGridIdOrderColumn = New System.Windows.Forms.RadioButton
        Me.chkSplitAddPageNames = New System.Windows.Forms.CheckBox
        Me.PictureBox16 = New System.Windows.Forms.PictureBox
        Me.Label71 = New System.Windows.Forms.Label
        Me.lblSplitExampleID = New System.Windows.Forms.Label
        Me.optSplitRowIDTypeNumber = New System.Windows.Forms.RadioButton
        Me.optSplitRowIDTypeAlpha = New System.Windows.Forms.RadioButton
        Me.chkSplitGridIDAddOriginal = New System.Windows.Forms.CheckBox
        Me.Label73 = New System.Windows.Forms.Label
        Me.Label74 = New System.Windows.Forms.Label
        Me.PictureBox17 = New System.Windows.Forms.PictureBox
        Me.PanelMergeGridTool = New System.Windows.Forms.Panel
        Me.chkMergeAutoMin = New System.Windows.Forms.CheckBox
        Me.ButtonMergePreview = New System.Windows.Forms.Button
        Me.Label88 = New System.Windows.Forms.Label
        Me.CmbMergeAddLocation = New System.Windows.Forms.ComboBox
        Me.Label98 = New System.Windows.Forms.Label
        Me.txtMergeName = New System.Windows.Forms.TextBox
        Me.Label100 = New System.Windows.Forms.Label
        Me.chkMergeRemoveMerged = New System.Windows.Forms.CheckBox
        Me.PictureBox18 = New System.Windows.Forms.PictureBox
        Me.Label101 = New System.Windows.Forms.Label
        Me.PanelManualGridTool = New System.Windows.Forms.Panel
        Me.chkManualLeaveToolOpen = New System.Windows.Forms.CheckBox
        Me.Label77 = New System.Windows.Forms.Label
        Me.CmbManualAddLocation = New System.Windows.Forms.ComboBox
        Me.Label78 = New System.Windows.Forms.Label
        Me.txtManualName = New System.Windows.Forms.TextBox
        Me.Label79 = New System.Windows.Forms.Label
        Me.txtManualScale = New System.Windows.Forms.TextBox
        Me.txtManualRotation = New System.Windows.Forms.TextBox
        Me.Label80 = New System.Windows.Forms.Label
        Me.Label81 = New System.Windows.Forms.Label
        Me.txtManualOriginX = New System.Windows.Forms.TextBox
        Me.txtManualOriginY = New System.Windows.Forms.TextBox
        Me.txtManualWidth = New System.Windows.Forms.TextBox
        Me.txtManualHeight = New System.Windows.Forms.TextBox
        Me.chkManualAutoMin = New System.Windows.Forms.CheckBox
        Me.ButtonManualExtentRect = New System.Windows.Forms.Button
        Me.ButtonManualPreview = New System.Windows.Forms.Button
        Me.Label82 = New System.Windows.Forms.Label
        Me.Label83 = New System.Windows.Forms.Label
        Me.Label84 = New System.Windows.Forms.Label
        Me.Label85 = New System.Windows.Forms.Label
        Me.Label86 = New System.Windows.Forms.Label
        Me.PictureBox10 = New System.Windows.Forms.PictureBox
        Me.Label87 = New System.Windows.Forms.Label
        Me.PanelEditGridTool = New System.Windows.Forms.Panel
        Me.Label99 = New System.Windows.Forms.Label
        Me.Label89 = New System.Windows.Forms.Label
        Me.txtEditName = New System.Windows.Forms.TextBox
        Me.Label90 = New System.Windows.Forms.Label
        Me.txtEditScale = New System.Windows.Forms.TextBox
        Me.txtEditRotation = New System.Windows.Forms.TextBox
        Me.Label91 = New System.Windows.Forms.Label
        Me.Label92 = New System.Windows.Forms.Label
        Me.txtEditOriginX = New System.Windows.Forms.TextBox
        Me.txtEditOriginY = New System.Windows.Forms.TextBox
        Me.txtEditWidth = New System.Windows.Forms.TextBox
        Me.txtEditHeight = New System.Windows.Forms.TextBox
        Me.chkEditAutoMin = New System.Windows.Forms.CheckBox
        Me.ButtonEditExtentRect = New System.Windows.Forms.Button
        Me.ButtonEditPreview = New System.Windows.Forms.Button
        Me.Label93 = New System.Windows.Forms.Label
        Me.Label94 = New System.Windows.Forms.Label
        Me.Label95 = New System.Windows.Forms.Label
        Me.Label96 = New System.Windows.Forms.Label
        Me.Label97 = New System.Windows.Forms.Label
        Me.PictureBox12 = New System.Windows.Forms.PictureBox
        Me.PanelGridTool = New System.Windows.Forms.Panel
        Me.ButtonGridToolCancel = New System.Windows.Forms.Button
        Me.btnGridToolBack = New System.Windows.Forms.Button
        Me.btnGridToolNext = New System.Windows.Forms.Button
        Me.btnGridToolFinish = New System.Windows.Forms.Button
        Me.ToolTipGridWizard = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.PanelOutput.SuspendLayout()
        Me.PanelDestination.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.DataGridViewGridList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelGridOrder.SuspendLayout()
        Me.PanelGridTools.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAreaGrid.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMoveGridTool.SuspendLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLayerGridTool.SuspendLayout()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlLinearGrid.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage8.SuspendLayout()
        CType(Me.DataGridViewLGPointList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage9.SuspendLayout()
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage10.SuspendLayout()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage12.SuspendLayout()
        Me.Panel10.SuspendLayout()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlSplitGridTool.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage16.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel9.SuspendLayout()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMergeGridTool.SuspendLayout()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelManualGridTool.SuspendLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelEditGridTool.SuspendLayout()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelGridTool.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelOutput
        '
        Me.PanelOutput.Controls.Add(Me.PanelDestination)
        Me.PanelOutput.Controls.Add(Me.Panel2)
        Me.PanelOutput.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelOutput.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelOutput.Location = New System.Drawing.Point(0, 603)
        Me.PanelOutput.Name = "PanelOutput"
        Me.PanelOutput.Size = New System.Drawing.Size(581, 38)
        Me.PanelOutput.TabIndex = 1
        '
        'PanelDestination
        '
        Me.PanelDestination.BackColor = System.Drawing.SystemColors.Control
        Me.PanelDestination.Controls.Add(Me.ProgressBarGridWizard)
        Me.PanelDestination.Controls.Add(Me.lblNote)
        Me.PanelDestination.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDestination.Location = New System.Drawing.Point(0, 0)
        Me.PanelDestination.Name = "PanelDestination"
        Me.PanelDestination.Size = New System.Drawing.Size(409, 38)
        Me.PanelDestination.TabIndex = 25
        '
        'ProgressBarGridWizard
        '
        Me.ProgressBarGridWizard.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBarGridWizard.Location = New System.Drawing.Point(68, 8)
        Me.ProgressBarGridWizard.Name = "ProgressBarGridWizard"
        Me.ProgressBarGridWizard.Size = New System.Drawing.Size(308, 21)
        Me.ProgressBarGridWizard.TabIndex = 20
        '
        'lblNote
        '
        Me.lblNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNote.AutoSize = True
        Me.lblNote.BackColor = System.Drawing.Color.Transparent
        Me.lblNote.Location = New System.Drawing.Point(7, 12)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(363, 13)
        Me.lblNote.TabIndex = 27
        Me.lblNote.Text = "Note: Order of the grids in the list is the order of the pages in the map series." & _
            ""
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.OK_Button)
        Me.Panel2.Controls.Add(Me.Cancel_Button)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(409, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(172, 38)
        Me.Panel2.TabIndex = 2
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(15, 9)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(82, 23)
        Me.OK_Button.TabIndex = 2
        Me.OK_Button.Text = "Create Grid"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(101, 9)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 3
        Me.Cancel_Button.Text = "Cancel"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(384, 5)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelGridTools)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel5)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControlAreaGrid)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelMoveGridTool)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelLayerGridTool)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControlLinearGrid)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControlSplitGridTool)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelMergeGridTool)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelManualGridTool)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelEditGridTool)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelGridTool)
        Me.SplitContainer1.Size = New System.Drawing.Size(581, 603)
        Me.SplitContainer1.SplitterDistance = 354
        Me.SplitContainer1.TabIndex = 4
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.DataGridViewGridList)
        Me.Panel3.Controls.Add(Me.Panel7)
        Me.Panel3.Controls.Add(Me.PanelGridOrder)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 131)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(477, 211)
        Me.Panel3.TabIndex = 5
        '
        'DataGridViewGridList
        '
        Me.DataGridViewGridList.AllowUserToAddRows = False
        Me.DataGridViewGridList.AllowUserToDeleteRows = False
        Me.DataGridViewGridList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewGridList.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridViewGridList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewGridList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column6, Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.Column7, Me.Column5})
        Me.DataGridViewGridList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewGridList.Location = New System.Drawing.Point(10, 0)
        Me.DataGridViewGridList.Name = "DataGridViewGridList"
        Me.DataGridViewGridList.ReadOnly = True
        Me.DataGridViewGridList.RowHeadersWidth = 20
        Me.DataGridViewGridList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewGridList.Size = New System.Drawing.Size(439, 211)
        Me.DataGridViewGridList.TabIndex = 31
        '
        'Column6
        '
        Me.Column6.HeaderText = "Name"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Origin X"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Origin Y"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Width"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Height"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column7
        '
        Me.Column7.HeaderText = "Scale"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column5
        '
        Me.Column5.HeaderText = "Rotation"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.SystemColors.Control
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(10, 211)
        Me.Panel7.TabIndex = 32
        '
        'PanelGridOrder
        '
        Me.PanelGridOrder.BackColor = System.Drawing.SystemColors.Control
        Me.PanelGridOrder.Controls.Add(Me.ButtonSaveSettings)
        Me.PanelGridOrder.Controls.Add(Me.ButtonLoadSettings)
        Me.PanelGridOrder.Controls.Add(Me.ButtonSelectOnMap)
        Me.PanelGridOrder.Controls.Add(Me.ButtonToBottom)
        Me.PanelGridOrder.Controls.Add(Me.ButtonDownOne)
        Me.PanelGridOrder.Controls.Add(Me.ButtonUpOne)
        Me.PanelGridOrder.Controls.Add(Me.ButtonToTop)
        Me.PanelGridOrder.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelGridOrder.Location = New System.Drawing.Point(449, 0)
        Me.PanelGridOrder.Name = "PanelGridOrder"
        Me.PanelGridOrder.Size = New System.Drawing.Size(28, 211)
        Me.PanelGridOrder.TabIndex = 0
        '
        'ButtonSaveSettings
        '
        Me.ButtonSaveSettings.BackColor = System.Drawing.Color.Transparent
        Me.ButtonSaveSettings.Image = CType(resources.GetObject("ButtonSaveSettings.Image"), System.Drawing.Image)
        Me.ButtonSaveSettings.Location = New System.Drawing.Point(3, 361)
        Me.ButtonSaveSettings.Name = "ButtonSaveSettings"
        Me.ButtonSaveSettings.Size = New System.Drawing.Size(23, 23)
        Me.ButtonSaveSettings.TabIndex = 34
        Me.ButtonSaveSettings.UseVisualStyleBackColor = False
        '
        'ButtonLoadSettings
        '
        Me.ButtonLoadSettings.BackColor = System.Drawing.Color.Transparent
        Me.ButtonLoadSettings.Image = CType(resources.GetObject("ButtonLoadSettings.Image"), System.Drawing.Image)
        Me.ButtonLoadSettings.Location = New System.Drawing.Point(3, 337)
        Me.ButtonLoadSettings.Name = "ButtonLoadSettings"
        Me.ButtonLoadSettings.Size = New System.Drawing.Size(23, 23)
        Me.ButtonLoadSettings.TabIndex = 33
        Me.ButtonLoadSettings.UseVisualStyleBackColor = False
        '
        'ButtonSelectOnMap
        '
        Me.ButtonSelectOnMap.BackColor = System.Drawing.Color.Transparent
        Me.ButtonSelectOnMap.Image = CType(resources.GetObject("ButtonSelectOnMap.Image"), System.Drawing.Image)
        Me.ButtonSelectOnMap.Location = New System.Drawing.Point(3, 99)
        Me.ButtonSelectOnMap.Name = "ButtonSelectOnMap"
        Me.ButtonSelectOnMap.Size = New System.Drawing.Size(23, 23)
        Me.ButtonSelectOnMap.TabIndex = 32
        Me.ButtonSelectOnMap.UseVisualStyleBackColor = False
        '
        'ButtonToBottom
        '
        Me.ButtonToBottom.BackColor = System.Drawing.Color.Transparent
        Me.ButtonToBottom.Image = CType(resources.GetObject("ButtonToBottom.Image"), System.Drawing.Image)
        Me.ButtonToBottom.Location = New System.Drawing.Point(3, 71)
        Me.ButtonToBottom.Name = "ButtonToBottom"
        Me.ButtonToBottom.Size = New System.Drawing.Size(23, 23)
        Me.ButtonToBottom.TabIndex = 31
        Me.ButtonToBottom.UseVisualStyleBackColor = False
        '
        'ButtonDownOne
        '
        Me.ButtonDownOne.BackColor = System.Drawing.Color.Transparent
        Me.ButtonDownOne.Image = CType(resources.GetObject("ButtonDownOne.Image"), System.Drawing.Image)
        Me.ButtonDownOne.Location = New System.Drawing.Point(3, 48)
        Me.ButtonDownOne.Name = "ButtonDownOne"
        Me.ButtonDownOne.Size = New System.Drawing.Size(23, 23)
        Me.ButtonDownOne.TabIndex = 30
        Me.ButtonDownOne.UseVisualStyleBackColor = False
        '
        'ButtonUpOne
        '
        Me.ButtonUpOne.BackColor = System.Drawing.Color.Transparent
        Me.ButtonUpOne.Image = CType(resources.GetObject("ButtonUpOne.Image"), System.Drawing.Image)
        Me.ButtonUpOne.Location = New System.Drawing.Point(3, 25)
        Me.ButtonUpOne.Name = "ButtonUpOne"
        Me.ButtonUpOne.Size = New System.Drawing.Size(23, 23)
        Me.ButtonUpOne.TabIndex = 29
        Me.ButtonUpOne.UseVisualStyleBackColor = False
        '
        'ButtonToTop
        '
        Me.ButtonToTop.BackColor = System.Drawing.Color.Transparent
        Me.ButtonToTop.Image = CType(resources.GetObject("ButtonToTop.Image"), System.Drawing.Image)
        Me.ButtonToTop.Location = New System.Drawing.Point(3, 2)
        Me.ButtonToTop.Name = "ButtonToTop"
        Me.ButtonToTop.Size = New System.Drawing.Size(23, 23)
        Me.ButtonToTop.TabIndex = 28
        Me.ButtonToTop.UseVisualStyleBackColor = False
        '
        'PanelGridTools
        '
        Me.PanelGridTools.BackColor = System.Drawing.SystemColors.Control
        Me.PanelGridTools.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelGridTools.Controls.Add(Me.ButtonGridLayer)
        Me.PanelGridTools.Controls.Add(Me.ButtonMoveSelected)
        Me.PanelGridTools.Controls.Add(Me.chkAutoMinize)
        Me.PanelGridTools.Controls.Add(Me.ButtonClearGridList)
        Me.PanelGridTools.Controls.Add(Me.ButtonPreviewGridList)
        Me.PanelGridTools.Controls.Add(Me.Label30)
        Me.PanelGridTools.Controls.Add(Me.ButtonGridArea)
        Me.PanelGridTools.Controls.Add(Me.ButtonPreviewSelected)
        Me.PanelGridTools.Controls.Add(Me.Label20)
        Me.PanelGridTools.Controls.Add(Me.ButtonDeleteSelected)
        Me.PanelGridTools.Controls.Add(Me.ButtonMergeSelected)
        Me.PanelGridTools.Controls.Add(Me.ButtonSplitSelected)
        Me.PanelGridTools.Controls.Add(Me.Label6)
        Me.PanelGridTools.Controls.Add(Me.ButtonEditSelected)
        Me.PanelGridTools.Controls.Add(Me.ButtonManualGrid)
        Me.PanelGridTools.Controls.Add(Me.ButtonGridLine)
        Me.PanelGridTools.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelGridTools.Location = New System.Drawing.Point(477, 131)
        Me.PanelGridTools.Name = "PanelGridTools"
        Me.PanelGridTools.Size = New System.Drawing.Size(100, 211)
        Me.PanelGridTools.TabIndex = 4
        '
        'ButtonGridLayer
        '
        Me.ButtonGridLayer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonGridLayer.Location = New System.Drawing.Point(5, 65)
        Me.ButtonGridLayer.Name = "ButtonGridLayer"
        Me.ButtonGridLayer.Size = New System.Drawing.Size(90, 22)
        Me.ButtonGridLayer.TabIndex = 39
        Me.ButtonGridLayer.Text = "Layer to Grid..."
        Me.ButtonGridLayer.UseVisualStyleBackColor = True
        '
        'ButtonMoveSelected
        '
        Me.ButtonMoveSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonMoveSelected.Location = New System.Drawing.Point(5, 206)
        Me.ButtonMoveSelected.Name = "ButtonMoveSelected"
        Me.ButtonMoveSelected.Size = New System.Drawing.Size(90, 22)
        Me.ButtonMoveSelected.TabIndex = 38
        Me.ButtonMoveSelected.Text = "Move..."
        Me.ButtonMoveSelected.UseVisualStyleBackColor = True
        '
        'chkAutoMinize
        '
        Me.chkAutoMinize.AutoSize = True
        Me.chkAutoMinize.Location = New System.Drawing.Point(7, 363)
        Me.chkAutoMinize.Name = "chkAutoMinize"
        Me.chkAutoMinize.Size = New System.Drawing.Size(91, 17)
        Me.chkAutoMinize.TabIndex = 37
        Me.chkAutoMinize.Text = "Auto-Minimize"
        Me.chkAutoMinize.UseVisualStyleBackColor = True
        '
        'ButtonClearGridList
        '
        Me.ButtonClearGridList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClearGridList.Location = New System.Drawing.Point(5, 302)
        Me.ButtonClearGridList.Name = "ButtonClearGridList"
        Me.ButtonClearGridList.Size = New System.Drawing.Size(90, 22)
        Me.ButtonClearGridList.TabIndex = 30
        Me.ButtonClearGridList.Text = "Delete All"
        Me.ButtonClearGridList.UseVisualStyleBackColor = True
        '
        'ButtonPreviewGridList
        '
        Me.ButtonPreviewGridList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonPreviewGridList.Location = New System.Drawing.Point(5, 325)
        Me.ButtonPreviewGridList.Name = "ButtonPreviewGridList"
        Me.ButtonPreviewGridList.Size = New System.Drawing.Size(90, 22)
        Me.ButtonPreviewGridList.TabIndex = 29
        Me.ButtonPreviewGridList.Text = "Preview All"
        Me.ButtonPreviewGridList.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(4, 286)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(51, 13)
        Me.Label30.TabIndex = 36
        Me.Label30.Text = "All Rows:"
        '
        'ButtonGridArea
        '
        Me.ButtonGridArea.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonGridArea.Location = New System.Drawing.Point(5, 19)
        Me.ButtonGridArea.Name = "ButtonGridArea"
        Me.ButtonGridArea.Size = New System.Drawing.Size(90, 22)
        Me.ButtonGridArea.TabIndex = 24
        Me.ButtonGridArea.Text = "Grid an Area..."
        Me.ButtonGridArea.UseVisualStyleBackColor = True
        '
        'ButtonPreviewSelected
        '
        Me.ButtonPreviewSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonPreviewSelected.Location = New System.Drawing.Point(5, 252)
        Me.ButtonPreviewSelected.Name = "ButtonPreviewSelected"
        Me.ButtonPreviewSelected.Size = New System.Drawing.Size(90, 22)
        Me.ButtonPreviewSelected.TabIndex = 35
        Me.ButtonPreviewSelected.Text = "Preview"
        Me.ButtonPreviewSelected.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(4, 121)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(88, 13)
        Me.Label20.TabIndex = 34
        Me.Label20.Text = "Selected Row(s):"
        '
        'ButtonDeleteSelected
        '
        Me.ButtonDeleteSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonDeleteSelected.Location = New System.Drawing.Point(5, 229)
        Me.ButtonDeleteSelected.Name = "ButtonDeleteSelected"
        Me.ButtonDeleteSelected.Size = New System.Drawing.Size(90, 22)
        Me.ButtonDeleteSelected.TabIndex = 33
        Me.ButtonDeleteSelected.Text = "Delete..."
        Me.ButtonDeleteSelected.UseVisualStyleBackColor = True
        '
        'ButtonMergeSelected
        '
        Me.ButtonMergeSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonMergeSelected.Location = New System.Drawing.Point(5, 183)
        Me.ButtonMergeSelected.Name = "ButtonMergeSelected"
        Me.ButtonMergeSelected.Size = New System.Drawing.Size(90, 22)
        Me.ButtonMergeSelected.TabIndex = 32
        Me.ButtonMergeSelected.Text = "Merge..."
        Me.ButtonMergeSelected.UseVisualStyleBackColor = True
        '
        'ButtonSplitSelected
        '
        Me.ButtonSplitSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSplitSelected.Location = New System.Drawing.Point(5, 160)
        Me.ButtonSplitSelected.Name = "ButtonSplitSelected"
        Me.ButtonSplitSelected.Size = New System.Drawing.Size(90, 22)
        Me.ButtonSplitSelected.TabIndex = 31
        Me.ButtonSplitSelected.Text = "Split..."
        Me.ButtonSplitSelected.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 13)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Grid Tools"
        '
        'ButtonEditSelected
        '
        Me.ButtonEditSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonEditSelected.Location = New System.Drawing.Point(5, 137)
        Me.ButtonEditSelected.Name = "ButtonEditSelected"
        Me.ButtonEditSelected.Size = New System.Drawing.Size(90, 22)
        Me.ButtonEditSelected.TabIndex = 27
        Me.ButtonEditSelected.Text = "Edit..."
        Me.ButtonEditSelected.UseVisualStyleBackColor = True
        '
        'ButtonManualGrid
        '
        Me.ButtonManualGrid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonManualGrid.Location = New System.Drawing.Point(5, 88)
        Me.ButtonManualGrid.Name = "ButtonManualGrid"
        Me.ButtonManualGrid.Size = New System.Drawing.Size(90, 22)
        Me.ButtonManualGrid.TabIndex = 26
        Me.ButtonManualGrid.Text = "Single Grid..."
        Me.ButtonManualGrid.UseVisualStyleBackColor = True
        '
        'ButtonGridLine
        '
        Me.ButtonGridLine.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonGridLine.Location = New System.Drawing.Point(5, 42)
        Me.ButtonGridLine.Name = "ButtonGridLine"
        Me.ButtonGridLine.Size = New System.Drawing.Size(90, 22)
        Me.ButtonGridLine.TabIndex = 25
        Me.ButtonGridLine.Text = "Follow a Line..."
        Me.ButtonGridLine.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.SystemColors.Control
        Me.Panel4.Controls.Add(Me.lblGridCount)
        Me.Panel4.Controls.Add(Me.PictureBox8)
        Me.Panel4.Controls.Add(Me.PictureBox7)
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(577, 131)
        Me.Panel4.TabIndex = 1
        '
        'lblGridCount
        '
        Me.lblGridCount.AutoSize = True
        Me.lblGridCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGridCount.Location = New System.Drawing.Point(57, 115)
        Me.lblGridCount.Name = "lblGridCount"
        Me.lblGridCount.Size = New System.Drawing.Size(108, 13)
        Me.lblGridCount.TabIndex = 96
        Me.lblGridCount.Text = "(0 of 0 grids selected)"
        '
        'PictureBox8
        '
        Me.PictureBox8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(349, 28)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(108, 87)
        Me.PictureBox8.TabIndex = 95
        Me.PictureBox8.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(463, 28)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(108, 87)
        Me.PictureBox7.TabIndex = 94
        Me.PictureBox7.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(19, 59)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(98, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "2. Click Create Grid"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(19, 42)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(186, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "1. Use Grid Tools to populate Grid List"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(7, 115)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Grid List"
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(6, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(556, 32)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Welcome to the SelriNex Grid Wizard.  This tool will create a polygon shapefile o" & _
            "r feature class which can be used as a map series index layer."
        '
        'Panel5
        '
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 342)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(577, 8)
        Me.Panel5.TabIndex = 6
        '
        'TabControlAreaGrid
        '
        Me.TabControlAreaGrid.Controls.Add(Me.TabPage1)
        Me.TabControlAreaGrid.Controls.Add(Me.TabPage2)
        Me.TabControlAreaGrid.Controls.Add(Me.TabPage4)
        Me.TabControlAreaGrid.Controls.Add(Me.TabPage5)
        Me.TabControlAreaGrid.Controls.Add(Me.TabPage3)
        Me.TabControlAreaGrid.Controls.Add(Me.TabPage6)
        Me.TabControlAreaGrid.Location = New System.Drawing.Point(6, 5)
        Me.TabControlAreaGrid.Name = "TabControlAreaGrid"
        Me.TabControlAreaGrid.SelectedIndex = 0
        Me.TabControlAreaGrid.Size = New System.Drawing.Size(232, 89)
        Me.TabControlAreaGrid.TabIndex = 11
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.Label36)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label12)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub

End Class

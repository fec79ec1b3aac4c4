' Stand-in for ArcMap's main window (ArcMap cannot be had here): it plays ArcMap's part for the
' add-in. It opens the sample map through the stand-in application, starts the add-in's extension,
' puts the add-in's commands on a toolbar (each enabled only while its Enabled says so), hands the
' map view's mouse to the current tool, docks the TOC window, shows the property pages in a
' property sheet and calls the theme editor as its caller would.
Imports ArcMapStandIn
Imports ESRI.ArcGIS.ADF.BaseClasses
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Framework

Public Class MainForm
    Inherits Form

    Private ReadOnly m_application As MxApplication
    Private ReadOnly m_extension As IExtension
    Private ReadOnly m_tocWindow As IDockableWindowDef
    Private ReadOnly m_buttons As New Dictionary(Of ToolStripButton, BaseCommand)
    Private ReadOnly m_timer As New Timer With {.Interval = 300}

    Public Sub New()
        Text = "ArcMap (stand-in) - sample map"
        Width = 1200
        Height = 820

        ' ArcMap starts its extensions, then opens the document.
        m_application = New MxApplication
        m_extension = New DrasaRa.clsExtension
        m_extension.Startup(m_application)
        m_application.OpenDocument()

        Dim menu As New MenuStrip
        Dim fileMenu As New ToolStripMenuItem("&File")
        fileMenu.DropDownItems.Add("&New", Nothing, Sub() m_application.NewDocument())
        fileMenu.DropDownItems.Add("&Open sample map", Nothing, Sub() m_application.OpenDocument())
        fileMenu.DropDownItems.Add("E&xit", Nothing, Sub() Close())
        Dim viewMenu As New ToolStripMenuItem("&View")
        viewMenu.DropDownItems.Add("&Properties...", Nothing, Sub() ShowPropertySheet())
        viewMenu.DropDownItems.Add("Edit &Theme...", Nothing, Sub() EditTheme())
        menu.Items.AddRange({fileMenu, viewMenu})

        Dim toolbar As New ToolStrip
        AddButton(toolbar, New ZalnoTix.BookWizardCommand)
        AddButton(toolbar, New ZalnoTix.GridWizardCommand)
        AddButton(toolbar, New ZalnoTix.IndexingWizardCommand)

        Dim split As New SplitContainer With {.Dock = DockStyle.Fill, .FixedPanel = FixedPanel.Panel1}
        AddHandler Load, Sub() split.SplitterDistance = 360
        Dim view As Control = m_application.CreateMapView()
        view.Dock = DockStyle.Fill
        split.Panel2.Controls.Add(view)

        ' The dockable TOC window: created, given the application, docked with its caption.
        m_tocWindow = New DormeNia.TOCWindow
        m_tocWindow.OnCreate(m_application)
        Dim tocControl As Control = TryCast(m_tocWindow, Control)
        Dim title As New Label With {.Text = m_tocWindow.Caption, .Dock = DockStyle.Top, .Height = 22, .TextAlign = ContentAlignment.MiddleLeft, .BackColor = SystemColors.ActiveCaption, .ForeColor = SystemColors.ActiveCaptionText}
        If tocControl IsNot Nothing Then
            tocControl.Dock = DockStyle.Fill
            split.Panel1.Controls.Add(tocControl)
        End If
        split.Panel1.Controls.Add(title)

        Controls.Add(split)
        Controls.Add(toolbar)
        Controls.Add(menu)
        MainMenuStrip = menu

        AddHandler m_timer.Tick, AddressOf UpdateButtons
        m_timer.Start()
        UpdateButtons(Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>A command as ArcMap creates it: New, OnCreate(application), then a button for it.</summary>
    Private Sub AddButton(ByVal toolbar As ToolStrip, ByVal command As BaseCommand)
        command.OnCreate(m_application)
        Dim item As CommandItem = m_application.AddCommand(command)
        Dim button As New ToolStripButton(command.Caption)
        button.ToolTipText = command.Tooltip
        AddHandler button.Click, Sub() item.Execute()
        m_buttons.Add(button, command)
        toolbar.Items.Add(button)
    End Sub

    ''' <summary>Each button follows its command's Enabled; the current tool shows pressed.</summary>
    Private Sub UpdateButtons(ByVal sender As Object, ByVal e As EventArgs)
        Dim current As CommandItem = TryCast(m_application.CurrentTool, CommandItem)
        For Each pair As KeyValuePair(Of ToolStripButton, BaseCommand) In m_buttons
            Dim enabled As Boolean = pair.Value.Enabled
            If pair.Key.Enabled <> enabled Then pair.Key.Enabled = enabled
            pair.Key.Checked = current IsNot Nothing AndAlso current.Command Is pair.Value
        Next
    End Sub

    ''' <summary>A plain property sheet (for the focus map's frame) with the add-in's three property pages.</summary>
    Private Sub ShowPropertySheet()
        Using sheet As New PropertySheet("Data Frame Properties", New IComPropertyPage() {New EvnoLor.SeriesIndexPropertyPage, New LorleDex.DetailFramePropertyPage, New LorvoNia.PageIndexPropertyPage})
            sheet.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>Plays the theme editor's caller: edits a theme of the focus map's frame and shows the result.</summary>
    Private Sub EditTheme()
        Dim doc As ESRI.ArcGIS.ArcMapUI.IMxDocument = m_application.Document
        Dim frame As IMapFrame = Nothing
        Dim elements As IEnumElement = CType(doc.PageLayout, IGraphicsContainer).LocateElementsByEnvelope(CType(doc.PageLayout, IActiveView).FullExtent)
        Dim element As IElement = elements.Next()
        Do Until element Is Nothing OrElse TypeOf element Is IMapFrame
            element = elements.Next()
        Loop
        frame = element
        Dim properties As IPropertySet = New PropertySet
        properties.SetProperty("Layer", "Districts")
        properties.SetProperty("Field", "NAME")
        Dim themeName As String = "Districts by name"
        Dim editor As New ElveVex.FENDEVEXThemeEditor
        If editor.EditTheme(frame, properties, themeName) Then
            Dim names As Object = Nothing, values As Object = Nothing
            editor.ThemeProperties.GetAllProperties(names, values)
            Dim lines As New List(Of String) From {"Theme: " & editor.ThemeName}
            For i As Integer = 0 To CType(names, Object()).Length - 1
                lines.Add(CStr(names(i)) & " = " & CStr(values(i)))
            Next
            MessageBox.Show(Me, String.Join(vbCrLf, lines), "Theme edited")
        End If
    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        m_timer.Stop()
        m_tocWindow.OnDestroy()
        m_extension.Shutdown()
        MyBase.OnFormClosed(e)
    End Sub
End Class

Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Framework

''' <summary>
''' The small parts: the property pages (001-003), the theme editor (005), the TOC window and its layouts
''' manager (006).
''' </summary>
Public Class SmallPartsTests

    <Fact>
    Public Sub PropertyPagesShowInAPropertySheet()
        ' Each page is declared as an IComPropertyPage, but the loop below treats each as a
        ' Control, so every page must be both.
        Dim pages As IComPropertyPage() = {New EvnoLor.SeriesIndexPropertyPage, New LorleDex.DetailFramePropertyPage, New LorvoNia.PageIndexPropertyPage}
        Using sheet As New ArcMapStandIn.PropertySheet("Data Frame Properties", pages)
            sheet.Show()
            ' DoEvents lets the sheet create and lay out its tabs before visibility is checked.
            Application.DoEvents()
            For Each page As Control In pages
                ' The sheet puts each page inside its own TabPage, so selecting that parent tab
                ' should show the page and make the sheet its form.
                sheet.Tabs.SelectedTab = CType(page.Parent, TabPage)
                Application.DoEvents()
                Assert.True(page.Visible)
                Assert.Same(sheet, page.FindForm())
            Next
            ' One tab per page, three in all.
            Assert.Equal(3, sheet.Tabs.TabCount)
        End Using
    End Sub

    ' Answers the theme dialog once it is open: sets the name and the value of one property, then OK or Cancel.
    Private Shared Function AnswerThemeDialog(newName As String, propertyName As String, newValue As String, ok As Boolean) As Timer
        ' Answer's timer polls every 100 ms and runs this action on the first newly visible form,
        ' so it must be started before EditTheme shows its dialog.
        Return Answer(Sub(f)
                          Dim dialog = CType(f, ElveVex.ThemeProperties)
                          dialog.txtThemeName.Text = newName
                          For Each row As DataGridViewRow In dialog.grdProperties.Rows
                              ' Column 0 holds property names and column 1 their values; the new
                              ' value goes in as a string.
                              If CStr(row.Cells(0).Value) = propertyName Then row.Cells(1).Value = newValue
                          Next
                          If ok Then dialog.cmdOK.PerformClick() Else dialog.cmdCancel.PerformClick()
                      End Sub)
    End Function

    ''' <summary>
    ''' A new set is built on each call, so the two theme tests never share properties.
    ''' </summary>
    Private Shared Function SampleTheme() As IPropertySet
        Dim theme As IPropertySet = New PropertySet
        theme.SetProperty("Field", "POP_2000")
        theme.SetProperty("Classes", 5)
        Return theme
    End Function

    <Fact>
    Public Sub EditThemeKeepsTheNameAndACopyOfThePropertiesEditedInTheDialog()
        Dim editor As New ElveVex.FENDEVEXThemeEditor
        ' No map frame is given; the editor is expected to work without one.
        Dim frame As IMapFrame = Nothing
        Dim theme = SampleTheme()
        Dim name = "Population"
        ' Using disposes the answering timer once EditTheme returns.
        Using answer = AnswerThemeDialog("Density", "Classes", "7", True)
            Assert.True(editor.EditTheme(frame, theme, name))
        End Using
        Assert.Equal("Density", editor.ThemeName)
        ' On OK the editor keeps a copy rather than the caller's set.
        Assert.NotSame(theme, editor.ThemeProperties)
        ' The grid was given the string "7", yet the copy is expected to hold the integer 7, while
        ' the untouched Field keeps its value.
        Assert.Equal(7, editor.ThemeProperties.GetProperty("Classes"))
        Assert.Equal("POP_2000", editor.ThemeProperties.GetProperty("Field"))
    End Sub

    <Fact>
    Public Sub EditThemeCancelledKeepsWhatWasPassedIn()
        Dim editor As New ElveVex.FENDEVEXThemeEditor
        Dim frame As IMapFrame = Nothing
        Dim theme = SampleTheme()
        Dim name = "Population"
        Using answer = AnswerThemeDialog("Density", "Classes", "7", False)
            Assert.False(editor.EditTheme(frame, theme, name))
        End Using
        Assert.Equal("Population", editor.ThemeName)
        ' On Cancel the very object passed in is kept, and its Classes is still 5.
        Assert.Same(theme, editor.ThemeProperties)
        Assert.Equal(5, theme.GetProperty("Classes"))
    End Sub

    <Fact>
    Public Sub TocWindowDockedByTheApplicationHasItsTreeToolStripAndMenus()
        Dim app = ArcMapStandIn.MxApplication.Open()
        Using window As New DormeNia.TOCWindow
            Dim dockable As IDockableWindowDef = window
            dockable.OnCreate(app)
            Assert.Equal("TOC Layout Facilitator", dockable.Caption)
            Assert.Same(window, dockable.UserData)
            Assert.Equal("TOCWindow", window.Name)
            Dim tree = window.Controls.OfType(Of TreeView)().Single()
            Assert.NotNull(tree.ImageList)
            Assert.NotNull(tree.ContextMenuStrip)
            ' MenuStrip derives from ToolStrip, so it is excluded to find the plain tool strip.
            Dim toolStrip = window.Controls.OfType(Of ToolStrip)().Single(Function(s) Not TypeOf s Is MenuStrip)
            ' Assert.Equal compares the sequences in order, so the button order matters too.
            Assert.Equal({"Refresh TOC", "Refresh Layout", "Preview", "Options"}, toolStrip.Items.OfType(Of ToolStripButton)().Select(Function(b) b.Text))
            Assert.Same(window.MainMenu1, window.Controls.OfType(Of MenuStrip)().Single())
            Assert.Equal(8, window.MainMenu1.Items.Count)
            Assert.Contains(window.mnuMovePageLayoutUp, window.mnuMovePageLayout.DropDownItems.Cast(Of ToolStripItem)())
            Assert.Equal("Activate", window.mnuPageLayoutActivate.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DormeNiaManagerReportsThePageLayoutAsTheActiveLayout()
        ' The result is unused; the application is opened before the manager is built.
        ArcMapStandIn.MxApplication.Open()
        Dim layouts As New DormeNia.DormeNiaManager
        Assert.Equal("PageLayout", layouts.ActiveType)
        Assert.Equal(1, layouts.TreeNodes.Count)
        ' The single layout node's Name serves as the active key and its Text as the active name.
        Assert.Equal(layouts.TreeNodes(0).Name, layouts.ActiveKey)
        Assert.Equal(layouts.TreeNodes(0).Text, layouts.ActiveName)
        ' Making the active key current should give a current name equal to the active name.
        layouts.SetCurrent(layouts.ActiveKey)
        Assert.Equal(layouts.ActiveName, layouts.CurrentName)
    End Sub
End Class

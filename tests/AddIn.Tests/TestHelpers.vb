Imports System.Reflection

''' <summary>
''' What the window tests share: finding a window's controls, clicking a button on its own tab, raising a control's event as
''' the mouse does, the stand-in application a window was given, and answering the dialogs that open, from a timer.
''' </summary>
Friend Module TestHelpers

    Function Ctl(Of T As Control)(ByVal w As Control, ByVal name As String) As T
        Return CType(w.Controls.Find(name, True)(0), T)
    End Function

    Iterator Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        For Each k As Control In c.Controls
            Yield k
            For Each x In AllControls(k)
                Yield x
            Next
        Next
    End Function

    ''' <summary>Shows every tab page that holds the control.</summary>
    Sub ShowTabOf(ByVal c As Control)
        Dim p As Control = c.Parent
        Do Until p Is Nothing
            If TypeOf p Is TabPage Then CType(p.Parent, TabControl).SelectedTab = CType(p, TabPage)
            p = p.Parent
        Loop
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks a button of the window, on its own tab.</summary>
    Sub Click(ByVal b As Button)
        ShowTabOf(b)
        b.PerformClick()
        Application.DoEvents()
    End Sub

    Sub Click(ByVal w As Form, ByVal name As String)
        Click(Ctl(Of Button)(w, name))
    End Sub

    ''' <summary>Raises a control's event through its On... method, as the mouse does.</summary>
    Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        c.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {e})
    End Sub

    ''' <summary>The stand-in application the window was given (its m_application).</summary>
    Function AppOf(ByVal w As Form) As ESRI.ArcGIS.Framework.IApplication
        Return CType(w.GetType().GetField("m_application", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(w), ESRI.ArcGIS.Framework.IApplication)
    End Function

    ''' <summary>Closes the test's windows and deletes its folder.</summary>
    Sub CleanUp(ByVal windows As IEnumerable(Of Form), ByVal folder As String)
        For Each w In windows
            If Not w.IsDisposed Then w.Close() : w.Dispose()
        Next
        Try
            Directory.Delete(folder, True)
        Catch
        End Try
    End Sub

    ''' <summary>Answers the dialogs that open next, in order, one action each, from a timer.</summary>
    Function Answer(ByVal ParamArray actions As Action(Of Form)()) As Timer
        Dim known As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim pending As New Queue(Of Action(Of Form))(actions)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If Not known.Contains(f) AndAlso f.Visible Then
                                           known.Add(f)
                                           Dim act = pending.Dequeue()
                                           If pending.Count = 0 Then timer.Stop()
                                           act(f)
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Return timer
    End Function

    Sub ClickButton(ByVal f As Form, ByVal text As String)
        AllControls(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = text).PerformClick()
    End Sub

    ''' <summary>A message box: its title noted, then the button pressed.</summary>
    Function Press(ByVal text As String, Optional ByVal titles As List(Of String) = Nothing) As Action(Of Form)
        Return Sub(f)
                   If titles IsNot Nothing Then titles.Add(f.Text)
                   ClickButton(f, text)
               End Sub
    End Function

    ''' <summary>A file dialog: the file name typed in, then Save or Open.</summary>
    Function FileName(ByVal file As String) As Action(Of Form)
        Return Sub(f)
                   Dim combos = AllControls(f).OfType(Of ComboBox)().Where(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList AndAlso Not c.Text.Contains("(*.")).ToList()
                   combos.Last().Text = file
                   AllControls(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Save" OrElse b.Text.Replace("&", "") = "Open").PerformClick()
               End Sub
    End Function
End Module

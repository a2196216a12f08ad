Imports DevExpress.LookAndFeel

''' <summary>
''' Each test starts its own main window on the shared UI thread and closes it before returning, so
''' no window carries over into the next test.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainWindowOpensWithTreeRibbonAndReadyStatus()
        Ui.Run(Sub()
                   Dim form = StartMain()
                   Assert.Equal("Hash Explorer", form.Text)
                   ' The ribbon is a TabControl, and its page titles are compared in order.
                   Dim pages = Find(Of TabControl)(form).TabPages.Cast(Of TabPage).Select(Function(p) p.Text)
                   Assert.Equal({"Files", "Options"}, pages)
                   ' The tree is already filled at start, while the grid stays empty until a
                   ' folder is focused.
                   Assert.True(Find(Of DevExpress.XtraTreeList.TreeList)(form).Nodes.Count > 0)
                   Assert.Equal(0, form.GridView1.DataRowCount)
                   Assert.Equal("Ready.", StatusText(form).Last())
                   form.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub SkinAndDropAreaToggleAreRestoredAtTheNextStart()
        Ui.Run(Sub()
                   Dim form = StartMain()
                   Dim skins = Find(Of ComboBox)(form)
                   skins.SelectedItem = "Office 2013"
                   ' Setting SelectedItem from code does not raise SelectionChangeCommitted, which
                   ' WinForms raises only on a user's choice, so the protected handler is called
                   ' directly.
                   Raise(skins, "OnSelectionChangeCommitted", EventArgs.Empty)
                   Assert.Equal(Color.White, Find(Of Button)(form, Function(b) b.Text = "File").BackColor)
                   Find(Of CheckBox)(form, Function(c) c.Text = "Show Drag and Drop").Checked = False
                   Assert.False(form.PictureEdit1.Visible)
                   form.Close()
                   ' Saving and then reloading makes the second start read the stored values
                   ' rather than the ones held in memory.
                   Global.CyteNor.My.MySettings.Default.Save()
                   Global.CyteNor.My.MySettings.Default.Reload()
                   ' The skin is moved away first, so the check after the restart proves that
                   ' startup restored it from the settings.
                   UserLookAndFeel.Default.SkinName = "Office 2016 Colorful"

                   form = StartMain()
                   Assert.Equal("Office 2013", UserLookAndFeel.Default.SkinName)
                   Assert.False(form.PictureEdit1.Visible)
                   Assert.False(Find(Of CheckBox)(form, Function(c) c.Text = "Show Drag and Drop").Checked)
                   ' Both settings are reset and saved so that later starts begin with the default
                   ' skin and the drop area shown.
                   Global.CyteNor.My.MySettings.Default.Theme = ""
                   Global.CyteNor.My.MySettings.Default.DragDrop = True
                   Global.CyteNor.My.MySettings.Default.Save()
                   form.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsNameAndVersionAndCloseApplicationCloses()
        Ui.Run(Sub()
                   Dim form = StartMain()
                   Dim shown As String = Nothing
                   ' The About window is modal and PerformClick blocks until it closes, so the
                   ' answer has to be registered before the click; the timer reads the labels and
                   ' then clicks the window's first button.
                   Answer(Function(f)
                              If TypeOf f IsNot frmAbout Then Return False
                              shown = String.Join("|", f.Controls.OfType(Of Label).Select(Function(l) l.Text))
                              f.Controls.OfType(Of Button).First().PerformClick()
                              Return True
                          End Function)
                   MenuItem(form, "About ").PerformClick()
                   ' Joining the labels with "|" makes this check require the version label to
                   ' follow the name label directly.
                   Assert.Contains("Hash Explorer|Version 1.0.0.0", shown)
                   ' The link goes to the system's opener, which hands it to $BROWSER: here a script that notes it.
                   Dim noted = IO.Path.GetTempFileName()
                   Dim browser = noted & ".sh"
                   ' The script writes its first argument into the noted file.
                   IO.File.WriteAllText(browser, "#!/bin/sh" & vbLf & "echo ""$1"" > " & noted & vbLf)
                   Process.Start("chmod", "+x " & browser).WaitForExit()
                   Environment.SetEnvironmentVariable("BROWSER", browser)
                   MenuItem(form, "Author's Homepage").PerformClick()
                   ' The opener runs outside the UI thread, so the test polls the file until it
                   ' holds the expected address.
                   WaitFor(Function() IO.File.ReadAllText(noted).Trim() = "http://www.author-site.example")
                   MenuItem(form, "Close Application").PerformClick()
                   Assert.True(form.IsDisposed)
               End Sub)
    End Sub
End Class

Imports Rename

''' <summary>
''' Settings live in Rename.My.MySettings.Default. Calling Reload after a run reads back what was
''' saved, so the checks test persistence rather than in-memory values.
''' </summary>
Public Class SettingsTests

    Private Shared ReadOnly Property Settings As Rename.My.MySettings
        Get
            Return Rename.My.MySettings.Default
        End Get
    End Property

    <Fact>
    Public Sub AdvancedSettingsAreAppliedAndKept()
        Dim dir As String = Ui.NewFolder("a.txt", "locked.txt")
        ' The read-only file lets the test see whether import honours the read-only setting.
        File.SetAttributes(Path.Combine(dir, "locked.txt"), FileAttributes.ReadOnly)
        Ui.Run(Sub(ui)
                   ' The menu opens frmConfig_Advanced modally. Ui's timer passes it to this
                   ' handler, which sets the options and closes it with OK, so the menu click
                   ' returns.
                   ui.OnDialog = Sub(f)
                                     Dim conf As frmConfig_Advanced = DirectCast(f, frmConfig_Advanced)
                                     conf.chkReadOnly.Checked = False
                                     conf.cmbFormat0.SelectedIndex = 1
                                     conf.cmbFormat2.SelectedIndex = 0
                                     conf.cmbFormat4.SelectedIndex = 0
                                     conf.btnOK.PerformClick()
                                 End Sub
                   Dim frm As frmMain = Ui.NewMain()
                   ' The settings are changed before the import, so the import runs under them.
                   frm.tsmAdvancedSettingsMain.PerformClick()
                   Ui.Import(frm, dir)
                   ' Only "a" is expected, so with chkReadOnly cleared the read-only file is left
                   ' out of the list.
                   Assert.Equal({"a"}, frm.lstFileData.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
               End Sub)
        ' The combo indexes chosen above are expected to be stored as the format "yy".
        Settings.Reload()
        Assert.False(Settings.checkReadOnly)
        Assert.Equal("yy", Settings.formatDateTime)
    End Sub

    <Fact>
    Public Sub WindowFieldsToolbarAndStatusBarComeBackAfterARestart()
        Dim dir As String = Ui.NewFolder("a.txt")
        Ui.Run(Sub(ui)
                   Dim frm As frmMain = Ui.NewMain()
                   frm.txtFolderPass.Text = dir
                   frm.chkSubIn.Checked = True
                   frm.txtRepBefore.Text = "before"
                   frm.tabControl.SelectedIndex = CCommon.GE_TAB_INDEX.DELETE
                   ' NewMain resets the settings, so both bars start visible and each click hides
                   ' one.
                   frm.tsmIsDispToolbar.PerformClick()
                   frm.tsmIsDispStatusbar.PerformClick()
                   Assert.False(frm.ToolStrip.Visible)
                   frm.Width = 950
                   ' Closing is expected to save the fields, tab, bar states and width that the
                   ' new window reads back.
                   frm.Close()
                   Settings.Reload()
                   ' False is the same constructor argument NewMain passes, the non-resident
                   ' start.
                   Dim again As New frmMain(False)
                   again.Show()
                   Ui.Pump()
                   Assert.Equal(dir, again.txtFolderPass.Text)
                   Assert.True(again.chkSubIn.Checked)
                   Assert.Equal("before", again.txtRepBefore.Text)
                   Assert.Equal(CInt(CCommon.GE_TAB_INDEX.DELETE), again.tabControl.SelectedIndex)
                   Assert.False(again.ToolStrip.Visible)
                   Assert.False(again.StatusStrip.Visible)
                   Assert.Equal(950, again.Width)
                   ' The toolbar was restored hidden, so this click shows it again.
                   again.tsmIsDispToolbar.PerformClick()
                   ' Drawn, and the rest of the window moved down below it.
                   Assert.True(Ui.Drawn(again.ToolStrip, again.ToolStrip.ClientRectangle) AndAlso again.ToolStripContainer1.ContentPanel.Top >= again.ToolStrip.Parent.Bottom)
               End Sub)
    End Sub

    <Fact>
    Public Sub ResidentModeStartsInTheTrayAndItsMenuShowsAndHidesTheWindow()
        Ui.Run(Sub(ui)
                   Settings.Reset()
                   Settings.checkResident = True
                   ' The constructor gets true, and the tray icon is expected without Show being
                   ' called.
                   Dim frm As New frmMain(Settings.checkResident)
                   Assert.True(frm.NotifyIcon.Visible)
                   frm.tsmShowCtxt.PerformClick()
                   Assert.True(frm.Visible)
                   ' In resident mode closing hides the window: after pumping, it is neither
                   ' disposed nor visible, and the tray icon stays.
                   frm.Close()
                   Ui.Pump()
                   Assert.False(frm.IsDisposed)
                   Assert.True(frm.NotifyIcon.Visible)
                   Assert.False(frm.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub VersionDialogShowsTheAssemblysNameAndVersion()
        Dim shown As New List(Of String)
        Ui.Run(Sub(ui)
                   ui.OnDialog = Sub(f)
                                     ' Only direct children of the dialog are read, and their
                                     ' texts must include the name and version lines.
                                     shown.AddRange(f.Controls.Cast(Of Control).Select(Function(c) c.Text))
                                     DirectCast(f, frmAbout).btnOK.PerformClick()
                                 End Sub
                   Dim frm As frmMain = Ui.NewMain()
                   frm.tsmVersionMain.PerformClick()
               End Sub)
        Assert.Contains("Rename", shown)
        ' The expected text is built from the assembly's own version, so it follows whatever
        ' version the build has.
        Assert.Contains("バージョン " & GetType(frmMain).Assembly.GetName().Version.ToString(), shown)
    End Sub

    <Fact>
    Public Sub ExitWithSettingsClearedBringsTheDefaultsBack()
        Ui.Run(Sub(ui)
                   Dim frm As frmMain = Ui.NewMain()
                   frm.txtFolderPass.Text = "/somewhere"
                   frm.tsmEndClearMain.PerformClick()
               End Sub, DialogResult.Yes)
        Settings.Reload()
        Assert.Equal("", Settings.folderPassName)
    End Sub

    <Fact>
    Public Sub HelpFileIsBesideTheProgram()
        ' The CodeBase URI is turned into a local path to get the folder of the program's
        ' assembly.
        Dim help As String = Path.Combine(Path.GetDirectoryName(New Uri(GetType(frmMain).Assembly.CodeBase).LocalPath), "Rename.chm")
        ' "ITSF" is the signature that opens a compiled HTML Help file.
        Assert.Equal("ITSF", System.Text.Encoding.ASCII.GetString(File.ReadAllBytes(help), 0, 4))
    End Sub

    <Fact>
    Public Sub HelpWithoutItsFileDoesNothing()
        Dim result As Ui = Ui.Run(Sub(ui)
                                      Dim frm As frmMain = Ui.NewMain()
                                      Assert.False(File.Exists(Path.Combine(Application.StartupPath, "Rename.chm")))
                                      frm.tsmHelpMain.PerformClick()
                                      Ui.Pump()
                                      ' Pressing help with no file must open no other form and
                                      ' show no message box.
                                      Assert.Equal(1, Application.OpenForms.Count)
                                  End Sub)
        Assert.Empty(result.Messages)
    End Sub

End Class

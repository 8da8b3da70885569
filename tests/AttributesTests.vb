Imports Rename

Public Class AttributesTests

    <Fact>
    Public Sub ChosenTimesAndReadOnlyLandOnTheFilesAndTheList()
        Dim dir As String = Ui.NewFolder("a.txt", "b.txt")
        ' Whole seconds, so the time survives being shown as text in the list and parsed back by
        ' Date.Parse.
        Dim stamp As New DateTime(2001, 2, 3, 4, 5, 6)
        ' DialogResult.Yes answers the confirmation prompt, and result.Messages collects each
        ' shown message in order.
        Dim result As Ui = Ui.Run(Sub(ui)
                                      Dim frm As frmMain = Ui.NewMain()
                                      Ui.Import(frm, dir)
                                      frm.tabControl.SelectedIndex = CCommon.GE_TAB_INDEX.ATTRIBUTES
                                      ' The all-files option applies the change to every row,
                                      ' which the loop over the folder below checks.
                                      frm.rbtChangeAllFile.Checked = True
                                      frm.chkUpdate.Checked = True
                                      ' Date and time come from separate pickers, both given the
                                      ' same stamp so that their combination equals it.
                                      frm.dtpUpdateDate.Value = stamp
                                      frm.dtpUpdateTime.Value = stamp
                                      frm.chkAccess.Checked = True
                                      frm.dtpAccessDate.Value = stamp
                                      frm.dtpAccessTime.Value = stamp
                                      frm.chkReadOnly.CheckState = CheckState.Checked
                                      frm.btnExecRename.PerformClick()
                                      Dim row As ListViewItem = frm.lstFileData.Items(0)
                                      ' Sub-item 5 shows the update time and sub-item 7 the
                                      ' attribute text, led by the read-only marker.
                                      Assert.Equal(stamp, Date.Parse(row.SubItems(5).Text))
                                      Assert.StartsWith(CCommon.GC_ATTRIBUTES_READ_ONLY, row.SubItems(7).Text)
                                  End Sub, DialogResult.Yes)
        For Each f As String In Directory.GetFiles(dir)
            Assert.Equal(stamp, File.GetLastWriteTime(f))
            Assert.Equal(stamp, File.GetLastAccessTime(f))
            Assert.True(File.GetAttributes(f).HasFlag(FileAttributes.ReadOnly))
        Next
        ' Messages(0) is the confirmation and Messages(1) the completion notice.
        Assert.Equal("実行してもよろしいですか？", result.Messages(0))
        Assert.StartsWith("変更が完了しました。", result.Messages(1))
    End Sub

    <Fact>
    Public Sub NothingChosenGivesTheProgramsMessage()
        Dim dir As String = Ui.NewFolder("a.txt")
        Dim result As Ui = Ui.Run(Sub(ui)
                                      Dim frm As frmMain = Ui.NewMain()
                                      Ui.Import(frm, dir)
                                      frm.tabControl.SelectedIndex = CCommon.GE_TAB_INDEX.ATTRIBUTES
                                      frm.rbtChangeAllFile.Checked = True
                                      frm.btnExecRename.PerformClick()
                                  End Sub, DialogResult.Yes)
        ' With no timestamp or attribute chosen, the program's prompt is the only message and no
        ' confirmation is asked.
        Assert.Equal({"タイムスタンプまたは、属性から変更したい項目を選択してください。"}, result.Messages)
    End Sub

    <Fact>
    Public Sub CurrentTimeButtonStartsAndStopsTheClock()
        Ui.Run(Sub(ui)
                   Dim frm As frmMain = Ui.NewMain()
                   frm.tabControl.SelectedIndex = CCommon.GE_TAB_INDEX.ATTRIBUTES
                   frm.chkUpdate.Checked = True
                   frm.dtpUpdateTime.Value = New DateTime(2001, 1, 1)
                   ' The first click starts the clock: the caption changes and chkUpdate is
                   ' disabled while it runs.
                   frm.btnNow.PerformClick()
                   Ui.Pump(1500)
                   Assert.Equal("現在時刻ストップ", frm.btnNow.Text)
                   Assert.False(frm.chkUpdate.Enabled)
                   ' The 2001 value was replaced by the current time; five seconds of tolerance
                   ' covers the pump.
                   Assert.True(Math.Abs((frm.dtpUpdateTime.Value - DateTime.Now).TotalSeconds) < 5)
                   ' A second click stops the clock and restores both the caption and chkUpdate.
                   frm.btnNow.PerformClick()
                   Assert.Equal("現在時刻スタート", frm.btnNow.Text)
                   Assert.True(frm.chkUpdate.Enabled)
               End Sub)
    End Sub

End Class

Imports Rename

''' <summary>
''' Undo history is checked across a restart and for a file that has vanished. The renames are
''' driven through the main window's tabs.
''' </summary>
Public Class UndoTests

    ''' <summary>
    ''' Selects the tab, applies to all files, lets setUp fill the fields, then executes. The run's
    ''' answer settles any message boxes.
    ''' </summary>
    Private Shared Sub Rename(ByVal frm As frmMain, ByVal tab As CCommon.GE_TAB_INDEX, ByVal setUp As Action)
        frm.tabControl.SelectedIndex = tab
        frm.rbtChangeAllFile.Checked = True
        setUp()
        frm.btnExecRename.PerformClick()
    End Sub

    <Fact>
    Public Sub UndoDialogListsEachRunAfterARestartAndUndoesThem()
        Dim dir As String = Ui.NewFolder("a.txt")
        Dim listed As New List(Of Integer)
        Ui.Run(Sub(ui)
                   Dim frm As frmMain = Ui.NewMain()
                   Ui.Import(frm, dir)
                   ' Three runs, a to b, b to c and c to d, each recorded as a separate undo
                   ' entry.
                   Rename(frm, CCommon.GE_TAB_INDEX.CHANGE_NAME, Sub() frm.txtChangeName.Text = "b")
                   Rename(frm, CCommon.GE_TAB_INDEX.REPLACE, Sub()
                                                                 frm.txtRepBefore.Text = "b"
                                                                 frm.txtRepAfter.Text = "c"
                                                             End Sub)
                   Rename(frm, CCommon.GE_TAB_INDEX.REPLACE, Sub()
                                                                 frm.txtRepBefore.Text = "c"
                                                                 frm.txtRepAfter.Text = "d"
                                                             End Sub)
                   ' The first window is closed before the restart, and the file is d.txt by then.
                   frm.Close()
                   Assert.Equal({"d.txt"}, Ui.OnDisk(dir))

                   ' This handler drives the undo dialog that the restarted window opens.
                   ui.OnDialog = Sub(f)
                                     Dim undo As frmUndo = DirectCast(f, frmUndo)
                                     ' Each run renamed one file, so every run lists one row,
                                     ' giving {1, 1, 1} as the dialog steps back.
                                     listed.Add(undo.lstUndoData.Items.Count)
                                     ' A click that comes while a run's rows are being listed is not taken
                                     ' (a mouse click reaches only an enabled button; Mono's PerformClick does not ask).
                                     undo.BeginInvoke(New MethodInvoker(Sub() If undo.btnBack.Enabled Then undo.btnBack.PerformClick()))
                                     undo.btnBack.PerformClick()
                                     listed.Add(undo.lstUndoData.Items.Count)
                                     ' One step back from the newest of three runs shows "2/3".
                                     Assert.Equal("2/3", undo.tssLblCount.Text)
                                     undo.btnBack.PerformClick()
                                     listed.Add(undo.lstUndoData.Items.Count)
                                     ' After two steps back the oldest run is shown and btnBack is
                                     ' disabled.
                                     Assert.False(undo.btnBack.Enabled)
                                     ' Undoing all three runs is expected to bring the file back
                                     ' to a.txt.
                                     undo.rbtUndoAll.Checked = True
                                     undo.btnUndo.PerformClick()
                                     undo.btnBackMainForm.PerformClick()
                                 End Sub
                   ' A new window stands in for a restart and must find the saved history on its
                   ' own.
                   Dim restarted As New frmMain(False)
                   restarted.Show()
                   Ui.Import(restarted, dir)
                   Assert.True(restarted.btnExecUndo.Enabled)
                   restarted.btnExecUndo.PerformClick()
                   Assert.Equal("a", restarted.lstFileData.Items(0).Text)
                   ' Checks that the extension column of the restored row is actually drawn, not
                   ' only that it is set.
                   Assert.True(Ui.Shows(restarted, restarted.lstFileData.Items(0), 1))
                   ' Once every run has been undone, the main window's undo button turns off.
                   Assert.False(restarted.btnExecUndo.Enabled)
               End Sub, DialogResult.Yes)
        Assert.Equal({1, 1, 1}, listed)
        Assert.Equal({"a.txt"}, Ui.OnDisk(dir))
    End Sub

    <Fact>
    Public Sub UndoOfAFileThatIsGoneWarnsAndKeepsTheRecord()
        Dim dir As String = Ui.NewFolder("a.txt")
        Dim kept As Integer = -1
        Dim result As Ui = Ui.Run(Sub(ui)
                                      Dim frm As frmMain = Ui.NewMain()
                                      Ui.Import(frm, dir)
                                      Rename(frm, CCommon.GE_TAB_INDEX.CHANGE_NAME, Sub() frm.txtChangeName.Text = "b")
                                      ' The renamed file is removed outside the program before
                                      ' undo runs.
                                      File.Delete(Path.Combine(dir, "b.txt"))
                                      ui.OnDialog = Sub(f)
                                                        Dim undo As frmUndo = DirectCast(f, frmUndo)
                                                        ' Only the current run is undone, and its record is
                                                        ' expected to stay since the file is gone.
                                                        undo.rbtUndoCurrent.Checked = True
                                                        undo.btnUndo.PerformClick()
                                                        kept = undo.undoChangeData.Count
                                                        undo.btnBackMainForm.PerformClick()
                                                    End Sub
                                      frm.btnExecUndo.PerformClick()
                                  End Sub, DialogResult.Yes)
        Assert.Equal(1, kept)
        ' The last message box is the warning that starts with this text.
        Assert.StartsWith("以下のいずれかの理由", result.Messages.Last())
    End Sub

End Class

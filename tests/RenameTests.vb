Imports Rename

Public Class RenameTests

    Private Shared Function Preview(ByVal frm As frmMain) As List(Of String)
        ' Builds what the preview shows: the new-name column joined to the extension column,
        ' sorted so the tests do not depend on row order.
        Return frm.lstFileData.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(2).Text & i.SubItems(1).Text).OrderBy(Function(n) n).ToList()
    End Function

    ''' <summary>Imports the folder, sets the tab up, previews, then executes on all files.</summary>
    Private Shared Function Run(ByVal dir As String, ByVal tab As CCommon.GE_TAB_INDEX, ByVal setUp As Action(Of frmMain), ByRef previewed As List(Of String)) As Ui
        ' A ByRef parameter cannot be used inside a lambda in Visual Basic, so the preview is kept
        ' in a local and copied out after Ui.Run returns.
        Dim p As List(Of String) = Nothing
        Dim result As Ui = Ui.Run(Sub(ui)
                                      Dim frm As frmMain = Ui.NewMain()
                                      Ui.Import(frm, dir)
                                      frm.tabControl.SelectedIndex = tab
                                      ' All files are targeted, so no rows have to be selected.
                                      frm.rbtChangeAllFile.Checked = True
                                      setUp(frm)
                                      ' The preview fills the new-name column first. Execute then
                                      ' renames on disk, with Yes answering its confirmation.
                                      frm.btnExecConf.PerformClick()
                                      p = Preview(frm)
                                      frm.btnExecRename.PerformClick()
                                  End Sub, DialogResult.Yes)
        previewed = p
        Return result
    End Function

    <Fact>
    Public Sub ChangeNameGivesEveryFileTheNewNameWithANumber()
        Dim dir As String = Ui.NewFolder("a.txt", "b.txt", "c.jpg")
        Dim previewed As List(Of String) = Nothing
        ' Numbers follow the base name with no padding. Only base names are checked because each
        ' extension stays with its original file.
        Run(dir, CCommon.GE_TAB_INDEX.CHANGE_NAME, Sub(frm) frm.txtChangeName.Text = "photo", previewed)
        Assert.Equal({"photo1", "photo2", "photo3"}, previewed.Select(Function(n) Path.GetFileNameWithoutExtension(n)))
        ' The names written to disk must match the preview exactly.
        Assert.Equal(previewed, Ui.OnDisk(dir))
    End Sub

    <Fact>
    Public Sub ReplaceSwapsTheTextIgnoringCaseWhenAsked()
        Dim dir As String = Ui.NewFolder("Draft-one.txt", "draft-two.txt", "final.txt")
        Dim previewed As List(Of String) = Nothing
        ' With case matching off, draft also matches Draft.
        Run(dir, CCommon.GE_TAB_INDEX.REPLACE, Sub(frm)
                                                   frm.txtRepBefore.Text = "draft"
                                                   frm.txtRepAfter.Text = "v2"
                                                   frm.chkUpAndLow.Checked = False
                                               End Sub, previewed)
        ' final.txt has no match, so its new-name column stays empty and the preview shows only
        ' its extension.
        Assert.Equal({".txt", "v2-one.txt", "v2-two.txt"}, previewed)
        Assert.Equal({"final.txt", "v2-one.txt", "v2-two.txt"}, Ui.OnDisk(dir))
    End Sub

    <Fact>
    Public Sub InsertPutsTextAtTheStartOrAPresetAtAPositionFromTheEnd()
        Dim dir As String = Ui.NewFolder("abc.txt", "xyz.txt")
        Dim previewed As List(Of String) = Nothing
        Run(dir, CCommon.GE_TAB_INDEX.INSERT, Sub(frm)
                                                  ' Position entry 0 puts the text at the start of the
                                                  ' name.
                                                  frm.rbtInsertStr.Checked = True
                                                  frm.txtInsert.Text = "new_"
                                                  frm.cmbInsertPos.SelectedIndex = 0
                                              End Sub, previewed)
        Assert.Equal({"new_abc.txt", "new_xyz.txt"}, Ui.OnDisk(dir))
        Run(dir, CCommon.GE_TAB_INDEX.INSERT, Sub(frm)
                                                  ' Preset entry 3 inserts the folder name between the
                                                  ' header and footer. Position entry 3 with 1 counts
                                                  ' from the end, so new_abc becomes new_ab[folder]c.
                                                  frm.rbtInsertPreset.Checked = True
                                                  frm.cmbInsertPreset.SelectedIndex = 3
                                                  frm.txtPresetHeader.Text = "["
                                                  frm.txtPresetFooter.Text = "]"
                                                  frm.cmbInsertPos.SelectedIndex = 3
                                                  frm.txtInsertPos.Text = "1"
                                              End Sub, previewed)
        ' The expected names are built from the folder's own name.
        Dim folder As String = Path.GetFileName(dir)
        Assert.Equal({"new_ab[" & folder & "]c.txt", "new_xy[" & folder & "]z.txt"}, Ui.OnDisk(dir))
    End Sub

    <Fact>
    Public Sub DeleteRemovesAChosenStringOrCharactersAtAPosition()
        Dim dir As String = Ui.NewFolder("reportコピー.txt", "memo（2）.txt")
        Dim previewed As List(Of String) = Nothing
        Run(dir, CCommon.GE_TAB_INDEX.DELETE, Sub(frm)
                                                  frm.rbtDelStr.Checked = True
                                                  ' String entry 0 removes コピー, turning reportコピー into
                                                  ' report.
                                                  frm.cmbDelStr.SelectedIndex = 0
                                              End Sub, previewed)
        Assert.Equal({"memo（2）.txt", "report.txt"}, Ui.OnDisk(dir))
        Run(dir, CCommon.GE_TAB_INDEX.DELETE, Sub(frm)
                                                  frm.rbtDelStr.Checked = True
                                                  ' Entry 3 removes the full-width bracketed number,
                                                  ' leaving memo.
                                                  frm.cmbDelStr.SelectedIndex = 3
                                              End Sub, previewed)
        Assert.Equal({"memo.txt", "report.txt"}, Ui.OnDisk(dir))
        Run(dir, CCommon.GE_TAB_INDEX.DELETE, Sub(frm)
                                                  frm.rbtDelPos.Checked = True
                                                  ' Position entry 0 counts one-based from the start.
                                                  ' Two characters from position 1 go, so memo becomes
                                                  ' mo and report becomes port.
                                                  frm.cmbDelPos.SelectedIndex = 0
                                                  frm.txtDelPos.Text = "1"
                                                  frm.txtDelNum.Text = "2"
                                              End Sub, previewed)
        Assert.Equal({"mo.txt", "port.txt"}, Ui.OnDisk(dir))
    End Sub

    <Fact>
    Public Sub DeletingFromTheEndMoreCharactersThanThePositionIsRefused()
        Dim dir As String = Ui.NewFolder("mo.txt")
        Dim previewed As List(Of String) = Nothing
        Dim result As Ui = Run(dir, CCommon.GE_TAB_INDEX.DELETE, Sub(frm)
                                                                     frm.rbtDelPos.Checked = True
                                                                     ' Entry 1 counts from the end. Removing two
                                                                     ' characters at position 1 of mo asks for more than
                                                                     ' that position allows, so the rename is refused.
                                                                     frm.cmbDelPos.SelectedIndex = 1
                                                                     frm.txtDelPos.Text = "1"
                                                                     frm.txtDelNum.Text = "2"
                                                                 End Sub, previewed)
        Assert.Equal({"mo.txt"}, Ui.OnDisk(dir))
        ' The check runs at preview and again at execute, with the confirmation in between, so its
        ' message appears twice.
        Assert.Equal({"削除する文字数、または、位置を正しく設定しなおしてください。", "実行してもよろしいですか？", "削除する文字数、または、位置を正しく設定しなおしてください。"}, result.Messages)
    End Sub

    <Fact>
    Public Sub DatePresetInsertsTheUpdateDateOnFreshSettings()
        Dim dir As String = Ui.NewFolder("a.txt")
        ' The last-write time is fixed so the date preset has a known value.
        File.SetLastWriteTime(Path.Combine(dir, "a.txt"), New DateTime(2024, 3, 5, 10, 0, 0))
        Dim previewed As List(Of String) = Nothing
        Run(dir, CCommon.GE_TAB_INDEX.INSERT, Sub(frm)
                                                  frm.rbtInsertPreset.Checked = True
                                                  ' Preset entry 2 inserts the last-write date as
                                                  ' year, month and day digits with no separators.
                                                  ' Position entry 0 places it at the start.
                                                  frm.cmbInsertPreset.SelectedIndex = 2
                                                  frm.cmbInsertPos.SelectedIndex = 0
                                              End Sub, previewed)
        Assert.Equal({"20240305a.txt"}, Ui.OnDisk(dir))
    End Sub

    <Fact>
    Public Sub NumberingAddsSequenceNumbersAndCanDropOldOnes()
        Dim dir As String = Ui.NewFolder("a.txt", "b7.txt")
        Dim previewed As List(Of String) = Nothing
        ' Fresh numbering drops digits already in the name, so b7 loses its 7 before the new
        ' number is added.
        Run(dir, CCommon.GE_TAB_INDEX.SEQUENCE, Sub(frm) frm.chkSeqFresh.Checked = True, previewed)
        ' Which file gets which number is not checked, only that each keeps its first letter and
        ' gets 1 or 2 after it.
        Assert.Equal({"a", "b"}, Ui.OnDisk(dir).Select(Function(n) n.Substring(0, 1)).OrderBy(Function(n) n))
        Assert.Equal({"1", "2"}, Ui.OnDisk(dir).Select(Function(n) n.Substring(1, 1)).OrderBy(Function(n) n))
        Assert.Equal(previewed, Ui.OnDisk(dir))
    End Sub

    <Fact>
    Public Sub EachCheckGivesItsMessageAndRenamesNothing()
        Dim dir As String = Ui.NewFolder("a.txt", "b.txt")
        Dim result As Ui = Ui.Run(Sub(ui)
                                      Dim frm As frmMain = Ui.NewMain()
                                      Ui.Import(frm, dir)
                                      frm.tabControl.SelectedIndex = CCommon.GE_TAB_INDEX.CHANGE_NAME
                                      ' Selected-files mode with nothing selected gives the first
                                      ' message, and nothing runs.
                                      frm.rbtChangeSelectedFile.Checked = True
                                      frm.btnExecRename.PerformClick()
                                      frm.rbtChangeAllFile.Checked = True
                                      ' An empty new name gives the second message. The next name,
                                      ' containing a slash not allowed in file names, gives the
                                      ' third.
                                      frm.txtChangeName.Text = ""
                                      frm.btnExecRename.PerformClick()
                                      frm.txtChangeName.Text = "x/y"
                                      frm.btnExecRename.PerformClick()
                                      frm.tabControl.SelectedIndex = CCommon.GE_TAB_INDEX.REPLACE
                                      ' Replacing a with b would turn a.txt into b.txt, a name
                                      ' already in use. The confirmation is asked, then the run
                                      ' fails with a message listing possible reasons, and no file
                                      ' changes.
                                      frm.txtRepBefore.Text = "a"
                                      frm.txtRepAfter.Text = "b"
                                      frm.btnExecRename.PerformClick()
                                  End Sub, DialogResult.Yes)
        Assert.Equal({"a.txt", "b.txt"}, Ui.OnDisk(dir))
        Assert.Equal(5, result.Messages.Count)
        Assert.Equal("変更するファイルを選択してください。", result.Messages(0))
        Assert.Equal("変更後のファイル名を入力してください。", result.Messages(1))
        Assert.Equal("変更後のファイル名にファイル名に使用出来ない文字が含まれています。", result.Messages(2))
        Assert.Equal("実行してもよろしいですか？", result.Messages(3))
        Assert.StartsWith("以下のいずれかの理由", result.Messages(4))
    End Sub

    <Fact>
    Public Sub NumberingSettingsFromTheirDialogAreUsedAndKept()
        Dim dir As String = Ui.NewFolder("a.txt", "b.txt")
        Ui.Run(Sub(ui)
                   ' OnDialog runs when the numbering settings dialog opens and fills it: start at
                   ' 5, three digits, number placed first.
                   ui.OnDialog = Sub(f)
                                     Dim conf As frmConfig_Renban = DirectCast(f, frmConfig_Renban)
                                     conf.txtNumber.Text = "5"
                                     conf.cmbKeta.Text = "3"
                                     conf.cmbAddPos.SelectedIndex = 0
                                     conf.btnOK.PerformClick()
                                 End Sub
                   Dim frm As frmMain = Ui.NewMain()
                   Ui.Import(frm, dir)
                   frm.btnConfig1.PerformClick()
                   ' The sample shows the number padded to three digits before the placeholder
                   ' text.
                   Assert.Equal("005さんぷる", frm.txtSeqSample2.Text)
                   frm.rbtChangeAllFile.Checked = True
                   frm.txtChangeName.Text = "x"
                   frm.btnExecConf.PerformClick()
                   ' Numbering starts at 5 and pads to three digits, so the two files preview as
                   ' 005x and 006x.
                   Assert.Equal({"005x", "006x"}, frm.lstFileData.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text).OrderBy(Function(n) n))
                   ' Closing the form saves the settings. Reload reads them back from storage,
                   ' which shows the dialog values were kept.
                   frm.Close()
                   Rename.My.MySettings.Default.Reload()
                   Assert.Equal("5", Rename.My.MySettings.Default.number)
                   Assert.Equal("3", Rename.My.MySettings.Default.ketaString)
               End Sub)
    End Sub

    <Fact>
    Public Sub EditingANameInTheListRenamesTheFile()
        Dim dir As String = Ui.NewFolder("old.txt", "taken.txt", "lost.txt")
        Dim result As Ui = Ui.Run(Sub(ui)
                   Dim frm As frmMain = Ui.NewMain()
                   Ui.Import(frm, dir)
                   ' A file gone from the disk cannot be renamed: the error is shown and the edit cancelled.
                   File.Delete(Path.Combine(dir, "lost.txt"))
                   ' Because the file was deleted after import, the rename on edit fails and the
                   ' edit is cancelled.
                   Dim lost As ListViewItem = frm.lstFileData.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "lost")
                   frm.lstFileData.FocusedItem = lost
                   Dim moved As New LabelEditEventArgs(lost.Index, "found")
                   Ui.CallPrivate(frm.lstFileData, "OnAfterLabelEdit", moved)
                   Assert.True(moved.CancelEdit)
                   Dim item As ListViewItem = frm.lstFileData.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "old")
                   frm.lstFileData.FocusedItem = item
                   ' A name already used by another file in the folder is refused.
                   Dim taken As New LabelEditEventArgs(item.Index, "taken")
                   Ui.CallPrivate(frm.lstFileData, "OnAfterLabelEdit", taken)
                   Assert.True(taken.CancelEdit)
                   ' An empty name and one with a slash are refused too. Of these, only the slash
                   ' name produces a message.
                   For Each refused As String In {"", "sub/new"}
                       Dim edit As New LabelEditEventArgs(item.Index, refused)
                       Ui.CallPrivate(frm.lstFileData, "OnAfterLabelEdit", edit)
                       Assert.True(edit.CancelEdit)
                   Next
                   Assert.Equal(Keys.Delete, frm.tsmClearCtxt.ShortcutKeys)
                   ' A valid name renames old.txt to new.txt, keeping the extension column.
                   Ui.CallPrivate(frm.lstFileData, "OnAfterLabelEdit", New LabelEditEventArgs(item.Index, "new"))
               End Sub)
        Assert.Equal({"new.txt", "taken.txt"}, Ui.OnDisk(dir))
        ' The refused slash name created no sub folder.
        Assert.Empty(Directory.GetDirectories(dir))
        ' The two messages are the error for the lost file and the invalid-character message for
        ' the slash name.
        Assert.Equal(2, result.Messages.Count)
        Assert.Equal("ファイル名に使用出来ない文字が含まれています。", result.Messages(1))
    End Sub

End Class

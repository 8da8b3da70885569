Imports Rename

''' <summary>
''' Each test runs on Ui.Run's own STA thread and imports a fresh temp folder. It compares the list
''' through Ui.Names, which joins each row's name and extension and sorts them. Ui.Run records
''' message box texts in order in Messages.
''' </summary>
Public Class SearchTests

    <Fact>
    Public Sub NarrowingKeepsMatchingNamesAndExtensionsAndUndoBringsTheListBack()
        Dim dir As String = Ui.NewFolder("photo1.jpg", "photo2.png", "memo.txt", "xphotox.jpg")
        ' Every message box in this run is answered Yes, so the undo confirmation at the end is
        ' accepted and the list is restored.
        Dim result As Ui = Ui.Run(Sub(ui)
                                      Dim frm As frmMain = Ui.NewMain()
                                      Ui.Import(frm, dir)
                                      ' An empty extension box (as a saved setting can leave it) filters by name alone.
                                      frm.txtExtension.Text = ""
                                      ' With the empty extension box, "photo*" is expected to keep
                                      ' photo1.jpg and photo2.png but not xphotox.jpg, so the
                                      ' pattern is anchored at the start of the name.
                                      frm.txtSearchString.Text = "photo*"
                                      frm.btnSearch.PerformClick()
                                      Assert.Equal({"photo1.jpg", "photo2.png"}, Ui.Names(frm))
                                      frm.txtExtension.Text = ".jpg"
                                      frm.txtSearchString.Text = "photo"
                                      ' This second search narrows the two rows left by the first
                                      ' one, so xphotox.jpg is no longer a candidate, and ".jpg"
                                      ' drops photo2.png, leaving one row.
                                      frm.chkAimai.Checked = True
                                      frm.btnSearch.PerformClick()
                                      Assert.Equal({"photo1.jpg"}, Ui.Names(frm))
                                      ' Only checks that the status text contains the digit 1, the
                                      ' row count after narrowing.
                                      Assert.Contains("1", frm.tssLblAllFile.Text)
                                      ' Undo is expected to restore the list as it was before the
                                      ' last search, the two rows, not the full import.
                                      frm.tsmUndoMain.PerformClick()
                                      Assert.Equal({"photo1.jpg", "photo2.png"}, Ui.Names(frm))
                                  End Sub, DialogResult.Yes)
        ' Two completion messages, one per search, then the undo confirmation question, in that
        ' order.
        Assert.Equal({"検索が完了しました。", "検索が完了しました。", "リストを元に戻してもよろしいですか？"}, result.Messages)
    End Sub

    <Fact>
    Public Sub NarrowingThatMatchesNothingSaysSoAndKeepsTheList()
        Dim dir As String = Ui.NewFolder("a.txt", "b.txt")
        Dim result As Ui = Ui.Run(Sub(ui)
                                      Dim frm As frmMain = Ui.NewMain()
                                      Ui.Import(frm, dir)
                                      ' "zzz" matches neither a.txt nor b.txt, so both rows must
                                      ' stay and only the not-found message appears.
                                      frm.txtSearchString.Text = "zzz"
                                      frm.btnSearch.PerformClick()
                                      Assert.Equal({"a.txt", "b.txt"}, Ui.Names(frm))
                                  End Sub)
        Assert.Equal({"検索に一致するファイルが見つかりませんでした。"}, result.Messages)
    End Sub

    <Fact>
    Public Sub ListSearchKeepsSelectedRowsAndThoseNamedLikeTheNewName()
        Dim dir As String = Ui.NewFolder("report.txt", "report2.txt", "other.txt", "misc.txt")
        Dim result As Ui = Ui.Run(Sub(ui)
                                      Dim frm As frmMain = Ui.NewMain()
                                      Ui.Import(frm, dir)
                                      ' No new name entered yet, so the first press is expected
                                      ' only to ask for one.
                                      frm.btnlstSearch.PerformClick()
                                      frm.txtChangeName.Text = "report"
                                      ' A name is given but no row is selected, so the second
                                      ' press asks for a selection instead.
                                      frm.btnlstSearch.PerformClick()
                                      ' A row's Text is the name without extension, as Ui.Names
                                      ' shows by appending SubItems(1).
                                      frm.lstFileData.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "misc").Selected = True
                                      ' With chkAimai2 on, the result is expected to keep the
                                      ' selected misc.txt plus report.txt and report2.txt, and to
                                      ' drop other.txt.
                                      frm.chkAimai2.Checked = True
                                      frm.btnlstSearch.PerformClick()
                                      Assert.Equal({"misc.txt", "report.txt", "report2.txt"}, Ui.Names(frm))
                                  End Sub)
        Assert.Equal({"変更後のファイル名を入力してください。", "変更後のファイル名で検索する場合は変更するファイルを選択してください。", "検索が完了しました。"}, result.Messages)
    End Sub

End Class

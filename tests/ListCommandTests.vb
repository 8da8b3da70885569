Imports Rename

Public Class ListCommandTests

    ''' <summary>
    ''' Selects the row whose name plus extension column equals the given name and clears every
    ''' other selection.
    ''' </summary>
    Private Shared Sub SelectOnly(ByVal frm As frmMain, ByVal name As String)
        For Each item As ListViewItem In frm.lstFileData.Items
            item.Selected = (item.Text & item.SubItems(1).Text = name)
        Next
    End Sub

    <Fact>
    Public Sub SelectAllInvertRemoveAndClearWorkOnTheRowsAndCounts()
        Dim dir As String = Ui.NewFolder("a.txt", "b.txt", "c.txt")
        Ui.Run(Sub(ui)
                   Dim frm As frmMain = Ui.NewMain()
                   Ui.Import(frm, dir)
                   frm.tsmAllSelectMain.PerformClick()
                   Assert.Equal(3, frm.lstFileData.SelectedItems.Count)
                   Assert.Contains("3", frm.tssLblSelectedFile.Text)
                   SelectOnly(frm, "a.txt")
                   ' Inverting with only a selected leaves b and c selected.
                   frm.tsmSelectChangeMain.PerformClick()
                   Assert.Equal({"b", "c"}, frm.lstFileData.SelectedItems.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(n) n))
                   ' Clearing removes the selected rows from the list only and enables undo. The
                   ' files stay on disk, as the check after Ui.Run shows.
                   frm.tsmClearMain.PerformClick()
                   Assert.Equal({"a.txt"}, Ui.Names(frm))
                   Assert.True(frm.tsmUndoMain.Enabled)
                   ' Clear-all asks first. The Yes passed to Ui.Run answers the question, and the
                   ' file counter falls to 0.
                   frm.tsmAllClearMain.PerformClick()
                   Assert.Empty(Ui.Names(frm))
                   Assert.Contains("0", frm.tssLblAllFile.Text)
               End Sub, DialogResult.Yes)
        Assert.Equal(3, Directory.GetFiles(dir).Length)
    End Sub

    <Fact>
    Public Sub RowsPutBackByListUndoAndAFailedSearchShowEveryColumn()
        Dim dir As String = Ui.NewFolder("a.txt", "b.txt")
        Ui.Run(Sub(ui)
                   Dim frm As frmMain = Ui.NewMain()
                   Ui.Import(frm, dir)
                   SelectOnly(frm, "a.txt")
                   frm.tsmClearMain.PerformClick()
                   ' Undo puts the removed row back before the search runs.
                   frm.tsmUndoMain.PerformClick()
                   frm.txtSearchString.Text = "zzz"
                   ' A search with no match keeps both rows, and Shows confirms columns 1 and 3
                   ' are still displayed for each.
                   frm.btnSearch.PerformClick()
                   Assert.Equal({"a.txt", "b.txt"}, Ui.Names(frm))
                   Assert.All(frm.lstFileData.Items.Cast(Of ListViewItem), Sub(i) Assert.True(Ui.Shows(frm, i, 1) AndAlso Ui.Shows(frm, i, 3)))
               End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub EscapeOnTheQuestionsKeepsTheListAndTheFiles()
        Dim dir As String = Ui.NewFolder("a.txt", "b.txt")
        Dim result As Ui = Ui.Run(Sub(ui)
                                      Dim frm As frmMain = Ui.NewMain()
                                      Ui.Import(frm, dir)
                                      ' With Cancel answering every question, clear-all, recycle
                                      ' and full delete each ask once and then do nothing, which
                                      ' gives three messages.
                                      frm.tsmAllClearMain.PerformClick()
                                      SelectOnly(frm, "a.txt")
                                      frm.tsmRecycleMain.PerformClick()
                                      frm.tsmFullDeleteMain.PerformClick()
                                      Assert.Equal({"a.txt", "b.txt"}, Ui.Names(frm))
                                  End Sub, DialogResult.Cancel)
        Assert.Equal(3, result.Messages.Count)
        Assert.Equal({"a.txt", "b.txt"}, Ui.OnDisk(dir))
    End Sub

    <Fact>
    Public Sub RecycleMovesTheFileToTheTrashAndDeleteRemovesIt()
        Dim dir As String = Ui.NewFolder("a.txt", "b.txt", "c.txt")
        ' Recycling uses the freedesktop trash layout under XDG_DATA_HOME. The file goes into
        ' files, and a .trashinfo record holding its original path goes into info.
        Dim trash As String = Path.Combine(Environment.GetEnvironmentVariable("XDG_DATA_HOME"), "Trash")
        Dim result As Ui = Ui.Run(Sub(ui)
                                      Dim frm As frmMain = Ui.NewMain()
                                      Ui.Import(frm, dir)
                                      SelectOnly(frm, "a.txt")
                                      frm.tsmRecycleMain.PerformClick()
                                      SelectOnly(frm, "b.txt")
                                      frm.tsmFullDeleteMain.PerformClick()
                                      Assert.Equal({"c.txt"}, Ui.Names(frm))
                                  End Sub, DialogResult.Yes)
        Assert.Equal({Path.Combine(dir, "c.txt")}, Directory.GetFiles(dir))
        ' Files made by the folder helper hold their own name as text, so the content finds the
        ' trashed a.txt whatever name the trash gave it. The same holds for a.txt being five bytes
        ' in the property test.
        Dim trashed As String = Directory.GetFiles(Path.Combine(trash, "files")).First(Function(f) File.ReadAllText(f) = "a.txt")
        Assert.Contains("Path=" & Path.Combine(dir, "a.txt"), File.ReadAllText(Path.Combine(trash, "info", Path.GetFileName(trashed) & ".trashinfo")))
        Assert.Equal({"選択したファイルをごみ箱に移動してもよろしいですか？", "選択したファイルを完全に削除してもよろしいですか？"}, result.Messages)
    End Sub

    <Fact>
    Public Sub OpeningAFileStartsItAndTheListFollowsTheFilesItMakes()
        Dim dir As String = Ui.NewFolder()
        Dim script As String = Path.Combine(dir, "make.sh")
        Dim late As String = Path.Combine(dir, "late.sh")
        ' Each script waits, then creates a new file in the listed folder. chmod makes both
        ' runnable, so opening them starts them.
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "sleep 0.5" & vbLf & "touch """ & Path.Combine(dir, "made.txt") & """" & vbLf)
        File.WriteAllText(late, "#!/bin/sh" & vbLf & "sleep 1.5" & vbLf & "touch """ & Path.Combine(dir, "late.txt") & """" & vbLf)
        Process.Start("chmod", "+x " & script & " " & late).WaitForExit()
        Ui.Run(Sub(ui)
                   Dim frm As frmMain = Ui.NewMain()
                   Ui.Import(frm, dir)
                   ' A second file opened while the first runs: each new file is listed once.
                   SelectOnly(frm, "make.sh")
                   frm.tsmProcStartCtxt.PerformClick()
                   SelectOnly(frm, "late.sh")
                   frm.tsmProcStartCtxt.PerformClick()
                   ' Messages are pumped for three seconds, past both scripts' delays, so the list
                   ' can pick up both new files.
                   Ui.Pump(3000)
                   Assert.Equal({"late.sh", "late.txt", "made.txt", "make.sh"}, Ui.Names(frm))
               End Sub)
    End Sub

    <Fact>
    Public Sub PropertyCommandShowsTheFilesOwnDetails()
        Dim dir As String = Ui.NewFolder("a.txt")
        Dim result As Ui = Ui.Run(Sub(ui)
                                      Dim frm As frmMain = Ui.NewMain()
                                      Ui.Import(frm, dir)
                                      SelectOnly(frm, "a.txt")
                                      frm.tsmProperty.PerformClick()
                                  End Sub)
        ' The property details arrive as the only message, holding the name and the byte size.
        Assert.Contains("名前: a.txt", result.Messages.Single())
        Assert.Contains("サイズ: 5 バイト", result.Messages.Single())
    End Sub

End Class

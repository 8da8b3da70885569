Imports Rename

Public Class ImportTests

    <Fact>
    Public Sub ImportFillsTheListWithEachRowAndTheStatusBar()
        ' Without the subfolder option, only files directly in the folder are listed, so the two
        ' files under sub are left out.
        Dim dir As String = Ui.NewFolder("a.txt", "b.jpg", "sub/c.txt", "sub/deeper/d.txt")
        Ui.Run(Sub(ui)
                   Dim frm As frmMain = Ui.NewMain()
                   Ui.Import(frm, dir)
                   Assert.Equal({"a.txt", "b.jpg"}, Ui.Names(frm))
                   ' A row's text is the name without its extension. The folder, the last-write
                   ' time and a four-character value sit in later columns.
                   Dim row As ListViewItem = frm.lstFileData.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "a")
                   Assert.Equal(dir, row.SubItems(3).Text)
                   Assert.Equal(File.GetLastWriteTime(Path.Combine(dir, "a.txt")).ToString(), row.SubItems(5).Text)
                   Assert.Equal(4, row.SubItems(7).Text.Length)
                   Assert.True(row.ImageIndex >= 0)
                   ' The status bar counts the two imported files.
                   Assert.Contains("2", frm.tssLblAllFile.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub SubfoldersAreReadToTheChosenDepthAndAddListKeepsTheRows()
        Dim dir As String = Ui.NewFolder("a.txt", "sub/c.txt", "sub/deeper/d.txt")
        Dim other As String = Ui.NewFolder("x.txt")
        Ui.Run(Sub(ui)
                   Dim frm As frmMain = Ui.NewMain()
                   ' A depth of 1 reads one level of subfolders, so c.txt comes in but d.txt, two
                   ' levels down, does not. Choosing the first entry afterwards lets d.txt in as
                   ' well.
                   frm.cmbDeep.Text = "1"
                   Ui.Import(frm, dir, True)
                   Assert.Equal({"a.txt", "c.txt"}, Ui.Names(frm))
                   frm.cmbDeep.SelectedIndex = 0
                   ' Without the add-to-list box, each import replaces the list, so rows read
                   ' twice are not duplicated.
                   Ui.Import(frm, dir, True)
                   Assert.Equal({"a.txt", "c.txt", "d.txt"}, Ui.Names(frm))
                   frm.chkAddList.Checked = True
                   ' With the box checked, the other folder's file joins the existing rows.
                   Ui.Import(frm, other)
                   Assert.Equal({"a.txt", "c.txt", "d.txt", "x.txt"}, Ui.Names(frm))
               End Sub)
    End Sub

    <Fact>
    Public Sub MissingFolderGivesTheProgramsMessageAndKeepsTheList()
        Dim dir As String = Ui.NewFolder("a.txt")
        Dim result As Ui = Ui.Run(Sub(ui)
                                      Dim frm As frmMain = Ui.NewMain()
                                      Ui.Import(frm, dir)
                                      ' The missing folder is reported, and the rows from the
                                      ' first import stay.
                                      Ui.Import(frm, Path.Combine(dir, "missing"))
                                      Assert.Equal({"a.txt"}, Ui.Names(frm))
                                  End Sub)
        Assert.Equal({"フォルダが存在しません。"}, result.Messages)
    End Sub

    <Fact>
    Public Sub FilesDroppedOnTheListAndAFolderOnTheFolderBoxAreTaken()
        Dim dir As String = Ui.NewFolder("a.txt", "b.txt")
        Ui.Run(Sub(ui)
                   Dim frm As frmMain = Ui.NewMain()
                   ' The list is cleared first because it starts with any files named on the
                   ' command line.
                   frm.lstFileData.Items.Clear()
                   Dim data As New DataObject(DataFormats.FileDrop, New String() {Path.Combine(dir, "a.txt"), dir})
                   Dim args As New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
                   ' The drop holds a file and a folder, and only the file becomes a row.
                   Ui.CallPrivate(frm.lstFileData, "OnDragDrop", args)
                   Assert.Equal({"a.txt"}, Ui.Names(frm))
                   ' The folder box refuses a drag that includes a file, leaving no effect. It
                   ' accepts a single folder and takes its path as text.
                   Ui.CallPrivate(frm.txtFolderPass, "OnDragEnter", args)
                   Assert.Equal(DragDropEffects.None, args.Effect)
                   Dim folderArgs As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {dir}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
                   Ui.CallPrivate(frm.txtFolderPass, "OnDragEnter", folderArgs)
                   Assert.Equal(DragDropEffects.Copy, folderArgs.Effect)
                   Ui.CallPrivate(frm.txtFolderPass, "OnDragDrop", folderArgs)
                   Assert.Equal(dir, frm.txtFolderPass.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub FilesOnTheCommandLineAreListedAtStart()
        ' The test runner's own command line names Tests.dll, an existing file.
        Ui.Run(Sub(ui)
                   Dim frm As frmMain = Ui.NewMain()
                   Assert.Contains("Tests.dll", Ui.Names(frm))
               End Sub)
    End Sub

    <Fact>
    Public Sub CancelOnTheWaitDialogStopsALongImport()
        ' Forty subfolders, each with one file, give the import enough work for the cancel to land
        ' part-way.
        Dim dir As String = Ui.NewFolder(Enumerable.Range(1, 40).Select(Function(i) "sub" & i.ToString() & "/f.txt").ToArray())
        Ui.Run(Sub(ui)
                   Dim frm As frmMain = Ui.NewMain()
                   Dim clicked As Boolean = False
                   ' Every 20 ms, the timer looks for a visible wait dialog and presses its cancel
                   ' button while the import runs.
                   Dim closer As New Timer With {.Interval = 20}
                   AddHandler closer.Tick, Sub()
                                               ' A copy of the open forms is walked because
                                               ' pressing cancel may close the dialog during the
                                               ' loop.
                                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                   If TypeOf f Is frmWait AndAlso f.Visible Then
                                                       DirectCast(f, frmWait).btnCancelWait.PerformClick()
                                                       clicked = True
                                                   End If
                                               Next
                                           End Sub
                   closer.Start()
                   Ui.Import(frm, dir, True)
                   closer.Stop()
                   Assert.True(clicked)
                   ' At most 39 rows shows the import stopped before every file was read.
                   Assert.InRange(frm.lstFileData.Items.Count, 0, 39)
               End Sub)
    End Sub

End Class

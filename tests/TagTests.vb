Imports Rename

''' <summary>
''' Each test writes tagged files with TagFiles, renames every file on the tag tab, and checks the
''' resulting names on disk or the tags read back through CID3.
''' </summary>
Public Class TagTests

    ''' <summary>
    ''' These are ID3v2.3 Latin-1 text frames. The track number "3/12" and genre "(17)" test how
    ''' tokens turn into name text.
    ''' </summary>
    Private Shared Function Mp3Frames(ByVal title As String) As List(Of Byte())
        Return New List(Of Byte()) From {
            TagFiles.Frame23("TIT2", TagFiles.Latin(title)),
            TagFiles.Frame23("TPE1", TagFiles.Latin("Artist")),
            TagFiles.Frame23("TALB", TagFiles.Latin("Album")),
            TagFiles.Frame23("TYER", TagFiles.Latin("1999")),
            TagFiles.Frame23("TRCK", TagFiles.Latin("3/12")),
            TagFiles.Frame23("TCON", TagFiles.Latin("(17)"))}
    End Function

    ''' <summary>
    ''' frmTagInfo dialogs are closed with OK, and message boxes are answered Yes. setUp runs after
    ''' the tab and all-files option are chosen and before the rename.
    ''' </summary>
    Private Shared Function RunTagTab(ByVal dir As String, ByVal setUp As Action(Of frmMain)) As Ui
        Return Ui.Run(Sub(ui)
                          ui.OnDialog = Sub(f) DirectCast(f, frmTagInfo).btnOK.PerformClick()
                          Dim frm As frmMain = Ui.NewMain()
                          Ui.Import(frm, dir)
                          frm.tabControl.SelectedIndex = CCommon.GE_TAB_INDEX.TAG
                          frm.rbtChangeAllFile.Checked = True
                          setUp(frm)
                          frm.btnExecRename.PerformClick()
                      End Sub, DialogResult.Yes)
    End Function

    <Fact>
    Public Sub NamesComeFromMp3TagsThroughTheInsertedTokens()
        Dim dir As String = Ui.NewFolder()
        TagFiles.WriteMp3(Path.Combine(dir, "x.mp3"), 3, Mp3Frames("Song"))
        RunTagTab(dir, Sub(frm)
                           frm.cmbTargetFile.SelectedIndex = CCommon.GE_TARGET_FILE_CMB_INDEX.MP3
                           frm.rbtNameFromTag.Checked = True
                           frm.txtNameFromTag.Text = ""
                           ' Each token is inserted at the caret, then "_" is appended and the
                           ' caret is moved to the end so that the next token lands after it.
                           For Each item As String In {CCommon.GC_MP3CMB_TRACKNO, CCommon.GC_MP3CMB_ARTIST, CCommon.GC_MP3CMB_TITLE, CCommon.GC_MP3CMB_GENRE, CCommon.GC_MP3CMB_FILENAME}
                               frm.cmbTagInfo.Text = item
                               frm.btnInsertTag.PerformClick()
                               frm.txtNameFromTag.Text &= "_"
                               frm.txtNameFromTag.SelectionStart = frm.txtNameFromTag.Text.Length
                           Next
                       End Sub)
        ' The track "3/12" gives "03", the genre "(17)" gives "Rock" and the file name token gives
        ' "x". The underscore from the last pass stays before the extension.
        Assert.Equal({"03_Artist_Song_Rock_x_.mp3"}, Ui.OnDisk(dir))
    End Sub

    <Fact>
    Public Sub NamesComeFromExifData()
        Dim dir As String = Ui.NewFolder()
        ' Keys are IFD0 tag numbers written as ASCII entries, and the date goes into the Exif
        ' sub-IFD as DateTimeOriginal.
        TagFiles.WriteJpeg(Path.Combine(dir, "img.jpg"), New SortedDictionary(Of Integer, String) From {
                               {&H10E, "Sunset"}, {&H10F, "Canon"}, {&H110, "EOS-1D"}, {&H131, "Firmware"}, {&H13B, "Taro"}}, "2020:05:06 07:08:09")
        RunTagTab(dir, Sub(frm)
                           frm.cmbTargetFile.SelectedIndex = CCommon.GE_TARGET_FILE_CMB_INDEX.EXIF
                           frm.txtNameFromTag.Text = CCommon.GC_TAG_NAME_MAKE & "-" & CCommon.GC_TAG_NAME_MODEL & "-" & CCommon.GC_TAG_NAME_IMAGEDESCRIPTION & "-" &
                               CCommon.GC_TAG_NAME_CREATORTOOL & "-" & CCommon.GC_TAG_NAME_ARTIST & "-" & CCommon.GC_TAG_NAME_DATETIMEORIGINAL
                       End Sub)
        ' The date "2020:05:06 07:08:09" is expected to appear as 20200506.
        Assert.Equal({"Canon-EOS-1D-Sunset-Firmware-Taro-20200506.jpg"}, Ui.OnDisk(dir))
    End Sub

    <Fact>
    Public Sub TitlesAreWrittenFromFileNamesWithABackup()
        Dim dir As String = Ui.NewFolder()
        TagFiles.WriteMp3(Path.Combine(dir, "New Title.mp3"), 3, Mp3Frames("Old"))
        ' No v2 frames and 10 bytes of padding, with only an ID3v1 title, so writing must also
        ' reach a v1-only file.
        TagFiles.WriteMp3(Path.Combine(dir, "Only v1.mp3"), 3, {}, 10, "Old v1")
        RunTagTab(dir, Sub(frm)
                           frm.cmbTargetFile.SelectedIndex = CCommon.GE_TARGET_FILE_CMB_INDEX.MP3
                           frm.rbtTagFromName.Checked = True
                           ' With backup on, a .bak copy keeping the old tag is expected next to
                           ' the file.
                           frm.chkBuckUp.Checked = True
                       End Sub)
        Dim v2 As New CID3(Path.Combine(dir, "New Title.mp3"))
        Assert.True(v2.readID3())
        Assert.Equal("New Title", v2.title)
        Dim v1 As New CID3(Path.Combine(dir, "Only v1.mp3"))
        Assert.True(v1.readID3())
        Assert.Equal("Only v1", v1.title)
        ' The backup still reads the title "Old", while the renamed file's tag now holds its file
        ' name.
        Dim backup As New CID3(Path.Combine(dir, "New Title.mp3.bak"))
        Assert.True(backup.readID3())
        Assert.Equal("Old", backup.title)
    End Sub

End Class

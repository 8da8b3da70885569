Imports Rename

Public Class CCommonTests

    <Fact>
    Public Sub FilePathOfRowJoinsFolderNameAndExtension()
        ' Sub-item 0 is the base name, 1 the extension and 3 the folder; the other sub-items are
        ' unused here.
        Dim item As New ListViewItem(New String() {"photo", ".jpg", "", "/data/pics", "", "", "", ""})
        Assert.Equal(Path.Combine("/data/pics", "photo.jpg"), CCommon.makeFilePath(item))
        ' With a new name given, the row's folder and extension are kept and only the base name
        ' changes.
        Assert.Equal(Path.Combine("/data/pics", "new.jpg"), CCommon.makeFilePath("new", item))
    End Sub

    <Fact>
    Public Sub SynchSafeSizesRoundTripAndHeaderAddsTen()
        ' 0x0201 = 513 is stored as 00 00 04 01 (seven bits a byte).
        Assert.Equal(New Byte() {0, 0, 4, 1}, CCommon.setSynchSafeSize(513))
        ' Seven bits a byte: 4 × 128 + 1 = 513.
        Assert.Equal(513, CCommon.getSynchSafeSize(New Integer() {0, 0, 4, 1}, False))
        ' True adds the ten header bytes: 513 + 10 = 523.
        Assert.Equal(523, CCommon.getSynchSafeSize(New Integer() {0, 0, 4, 1}, True))
        ' Four 0x7F bytes give 28 one-bits, 268435455, the largest synchsafe size.
        Assert.Equal(&HFFFFFFF, CCommon.getSynchSafeSize(New Integer() {&H7F, &H7F, &H7F, &H7F}, False))
    End Sub

    <Fact>
    Public Sub GenreNumbersMapToTheId3v1ListAndUnknownIsEmpty()
        Assert.Equal("Blues", CCommon.getGenre(0))
        Assert.Equal("Rock", CCommon.getGenre(17))
        Assert.Equal("Hard Rock", CCommon.getGenre(79))
        Assert.Equal("", CCommon.getGenre(255))
    End Sub

    <Fact>
    Public Sub FlagBitsAreIndexedFromTheLowestBit()
        ' 0x80 Or 0x20 is 0xA0; index 7 holds bit 0x80 and index 5 bit 0x20.
        Dim bits As List(Of Boolean) = CCommon.getByteToBoolArray(&H80 Or &H20)
        Assert.True(bits(7))
        Assert.False(bits(6))
        Assert.True(bits(5))
        Assert.False(bits(0))
    End Sub

    <Fact>
    Public Sub DigitsArePaddedWithZeros()
        Assert.Equal("007", CCommon.formatKetaNum(7, 3))
        ' A width smaller than the number's digits doesn't cut the number.
        Assert.Equal("1234", CCommon.formatKetaNum(1234, 2))
    End Sub

    <Fact>
    Public Sub NullCharEndsTheText()
        Assert.Equal("Title", CCommon.trimNullChar("Title" & ControlChars.NullChar & "junk"))
        ' A leading U+FEFF byte order mark is removed as well.
        Assert.Equal("Title", CCommon.trimNullChar(ChrW(&HFEFF) & "Title"))
    End Sub

    <Fact>
    Public Sub DateFormatsUseTheSettingsPattern()
        Dim d As New DateTime(2008, 1, 2, 13, 4, 5)
        Assert.Equal("2008年01月02日", CCommon.datetimeToString(d, "yyyy年MM月dd日"))
        ' A lone "d" yields the day number, not a short date pattern.
        Assert.Equal("2", CCommon.datetimeToString(d, "d"))
        ' The date comes from the first argument and the time of day from the second.
        Assert.Equal(New DateTime(2020, 5, 6, 13, 4, 5), CCommon.crvDateTime(New DateTime(2020, 5, 6, 1, 1, 1), d))
    End Sub

    <Fact>
    Public Sub UndoHistoryRoundTripsThroughTheUndoFile()
        Dim table As New DataTable("t")
        table.Columns.Add(CCommon.GC_COL_NAME_BEFORE_FILE_PATH)
        table.Rows.Add("/a/b.txt")
        Dim op As New CChangeDataOperation With {.changeDataTable = table, .selectedTab = CCommon.GE_TAB_INDEX.REPLACE}
        Dim data As New CChangeDataBinary With {.undoChangeData = New List(Of CChangeDataOperation) From {op}}
        Dim file As String = Path.Combine(Ui.NewFolder(), "UndoData.undo")
        ' Save and load round trip: the tab and the table's cell both come back.
        CCommon.saveToBinaryFile(data, file)
        Dim back As CChangeDataBinary = CCommon.loadFromBinaryFile(file)
        Assert.Equal(CCommon.GE_TAB_INDEX.REPLACE, back.undoChangeData(0).selectedTab)
        Assert.Equal("/a/b.txt", back.undoChangeData(0).changeDataTable.Rows(0)(0))
    End Sub

End Class

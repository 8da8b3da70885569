Imports System.Text
Imports Rename

Public Class Id3Tests

    ''' <summary>
    ''' Writes an MP3 with the given tag version, frames, padding and optional ID3v1 title into a
    ''' fresh folder, then reads it back. The assertion fails the calling test at once if readID3
    ''' reports failure, so callers only check decoded values.
    ''' </summary>
    Private Shared Function Read(ByVal version As Byte, ByVal frames As IEnumerable(Of Byte()), Optional ByVal padding As Integer = 64, Optional ByVal v1Title As String = Nothing) As CID3
        Dim file As String = Path.Combine(Ui.NewFolder(), "t.mp3")
        TagFiles.WriteMp3(file, version, frames, padding, v1Title)
        Dim id3 As New CID3(file)
        Assert.True(id3.readID3())
        Return id3
    End Function

    ''' <summary>An ID3v2.4 frame: the size is a synchsafe integer.</summary>
    Private Shared Function Frame24(ByVal id As String, ByVal data As Byte()) As Byte()
        ' The frame is four id bytes, the size, two zero flag bytes, then the body. A synchsafe
        ' size keeps seven bits per byte, so a 200-byte body is written as 1 and 72, which plain
        ' big-endian reading would take as 328.
        Return Encoding.ASCII.GetBytes(id).Concat(CCommon.setSynchSafeSize(data.Length)).Concat({0, 0}).Concat(data).ToArray()
    End Function

    ''' <summary>An ID3v2.2 frame: 3-character id and 3-byte size, no flags.</summary>
    Private Shared Function Frame22(ByVal id As String, ByVal data As Byte()) As Byte()
        ' The first size byte is always zero, so bodies stay under 65536 bytes. For example, 300
        ' bytes gives the size bytes 0, 1, 44.
        Return Encoding.ASCII.GetBytes(id).Concat({0, CByte(data.Length >> 8), CByte(data.Length And &HFF)}).Concat(data).ToArray()
    End Function

    <Fact>
    Public Sub TextEncodingsOfId3v23AreDecoded()
        Dim id3 As CID3 = Read(3, {TagFiles.Frame23("TIT2", TagFiles.Utf16("曲名")), TagFiles.Frame23("TPE1", TagFiles.Latin("Cafe"))})
        ' Tag-name tokens in the pattern are replaced by frame values while the literal underscore
        ' stays, so a UTF-16 title and a Latin-1 artist meet in one name.
        Assert.Equal("曲名_Cafe", id3.makeChangeFileName(CCommon.GC_TAG_NAME_TITLE & "_" & CCommon.GC_TAG_NAME_ARTIST))
        ' A UTF-16 comment: language, empty description ending in two zero bytes, then the text.
        Dim comment As Byte() = {1, AscW("j"c), AscW("p"c), AscW("n"c), &HFF, &HFE, 0, 0}
        ' Skip(1) drops the first byte of the helper's output, because the comment frame above
        ' already begins with its own encoding byte.
        Assert.Equal("メモ", Read(3, {TagFiles.Frame23("COMM", comment.Concat(TagFiles.Utf16("メモ").Skip(1)).ToArray())}).makeChangeFileName(CCommon.GC_TAG_NAME_COMMENT))
    End Sub

    <Fact>
    Public Sub Id3v24SynchsafeFramesAndUtf8AreRead()
        ' The leading 3 selects UTF-8 for the title. The artist body passes 127 bytes, so its size
        ' reads right only when decoded as synchsafe.
        Dim id3 As CID3 = Read(4, {Frame24("TIT2", New Byte() {3}.Concat(Encoding.UTF8.GetBytes("タイトル")).ToArray()), Frame24("TPE1", TagFiles.Latin(New String("a"c, 200)))})
        Assert.Equal("タイトル", id3.title)
        ' All 200 characters must come back, which shows the frame was not cut short by a misread
        ' size.
        Assert.Equal(200, id3.makeChangeFileName(CCommon.GC_TAG_NAME_ARTIST).Length)
    End Sub

    <Fact>
    Public Sub ExtendedHeadersAndThe24YearFrameAreRead()
        ' 2.3: extended header with a binary padding size and a CRC.
        Dim file As String = Path.Combine(Ui.NewFolder(), "t.mp3")
        TagFiles.WriteMp3(file, 3, {New Byte() {0, 0, 0, 10, &H80, 0, 0, 0, 0, 64, &HDE, &HAD, &HBE, &HEF}, TagFiles.Frame23("TIT2", TagFiles.Latin("Song"))})
        Dim bytes As Byte() = IO.File.ReadAllBytes(file)
        ' Byte 5 of the ten-byte tag header holds its flags. Setting it after writing marks the
        ' first block as an extended header, which the reader must skip to reach TIT2.
        bytes(5) = &H40
        IO.File.WriteAllBytes(file, bytes)
        Dim id3 As New CID3(file)
        Assert.True(id3.readID3())
        Assert.Equal("Song", id3.title)
        ' 2.4: extended header with a synchsafe CRC, and the year only in TDRC.
        TagFiles.WriteMp3(file, 4, {New Byte() {0, 0, 0, 12, 1, &H20, 15, 127, 127, 127, 127}, Frame24("TDRC", TagFiles.Latin("2021"))})
        bytes = IO.File.ReadAllBytes(file)
        bytes(5) = &H40
        IO.File.WriteAllBytes(file, bytes)
        id3 = New CID3(file)
        Assert.True(id3.readID3())
        Assert.Equal("2021", id3.makeChangeFileName(CCommon.GC_TAG_NAME_YEAR))
    End Sub

    <Fact>
    Public Sub Id3v22ShortFramesAreRead()
        Dim id3 As CID3 = Read(2, {Frame22("TT2", TagFiles.Latin("Old Song")), Frame22("TP1", TagFiles.Latin("Band"))})
        ' Version 2 frames have three-character ids, so the reader must map TT2 and TP1 to the
        ' same title and artist tokens as the longer ids.
        Assert.Equal("Old Song-Band", id3.makeChangeFileName(CCommon.GC_TAG_NAME_TITLE & "-" & CCommon.GC_TAG_NAME_ARTIST))
    End Sub

    <Fact>
    Public Sub GenreNumbersInBracketsAndId3v1GenreBytesGiveNames()
        ' A number in brackets is looked up as a genre name, while plain text is used as it
        ' stands.
        Assert.Equal("Rock", Read(3, {TagFiles.Frame23("TCON", TagFiles.Latin("(17)"))}).makeChangeFileName(CCommon.GC_TAG_NAME_GENRE))
        Assert.Equal("Chillout", Read(3, {TagFiles.Frame23("TCON", TagFiles.Latin("Chillout"))}).makeChangeFileName(CCommon.GC_TAG_NAME_GENRE))
        ' No ID3v2 tag: the ID3v1 genre byte (13) names the genre.
        Dim file As String = Path.Combine(Ui.NewFolder(), "v1.mp3")
        ' The file is 300 bytes with no ID3v2 header. Its last 128 bytes, from offset 172, form
        ' the ID3v1 block: TAG, then the title.
        Dim v1(299) As Byte
        Encoding.ASCII.GetBytes("TAGv1 Song").CopyTo(v1, 172)
        ' The block's final byte is the genre number, which the reader names Pop.
        v1(299) = 13
        IO.File.WriteAllBytes(file, v1)
        Dim id3 As New CID3(file)
        Assert.True(id3.readID3())
        Assert.Equal("v1 Song-Pop", id3.makeChangeFileName(CCommon.GC_TAG_NAME_TITLE & "-" & CCommon.GC_TAG_NAME_GENRE))
    End Sub

    <Fact>
    Public Sub TitleGrowsIntoThePaddingAndBeyondIt()
        Dim file As String = Path.Combine(Ui.NewFolder(), "t.mp3")
        TagFiles.WriteMp3(file, 3, {TagFiles.Frame23("TIT2", TagFiles.Latin("a")), TagFiles.Frame23("TPE1", TagFiles.Latin("Band"))}, 4)
        ' Keeps what follows the original tag (header, both frames and four padding bytes) for
        ' comparison with the file's end after the rewrite.
        Dim audio As Byte() = IO.File.ReadAllBytes(file).Skip(10 + 11 + 15 + 4).ToArray()
        ' The longer title cannot fit in four bytes of padding, so the tag has to grow while the
        ' audio moves unchanged.
        Assert.True(New CID3(file).writeID3("A much longer title than before"))
        Dim id3 As New CID3(file)
        Assert.True(id3.readID3())
        Assert.Equal("A much longer title than before-Band", id3.makeChangeFileName(CCommon.GC_TAG_NAME_TITLE & "-" & CCommon.GC_TAG_NAME_ARTIST))
        Dim bytes As Byte() = IO.File.ReadAllBytes(file)
        Assert.Equal(audio, bytes.Skip(bytes.Length - audio.Length).ToArray())
        ' A title frame with a group byte after its header keeps the frames after it in place.
        Dim grouped As Byte() = TagFiles.Frame23("TIT2", New Byte() {7}.Concat(TagFiles.Latin("Old")).ToArray())
        ' Byte 9 is the frame's second flag byte. This flag makes the leading 7 a group byte
        ' rather than title text.
        grouped(9) = &H20
        TagFiles.WriteMp3(file, 3, {grouped, TagFiles.Frame23("TPE1", TagFiles.Latin("Band"))})
        Assert.True(New CID3(file).writeID3("New"))
        id3 = New CID3(file)
        Assert.True(id3.readID3())
        Assert.Equal("New-Band", id3.makeChangeFileName(CCommon.GC_TAG_NAME_TITLE & "-" & CCommon.GC_TAG_NAME_ARTIST))
        ' An ID3v2 tag that cannot be read: the title goes into the ID3v1 block already there.
        TagFiles.WriteMp3(file, 9, {}, 4, "Old")
        Dim length As Long = New IO.FileInfo(file).Length
        Assert.True(New CID3(file).writeID3("New"))
        ' The length is unchanged because the existing ID3v1 block is overwritten in place, not
        ' appended.
        Assert.Equal(length, New IO.FileInfo(file).Length)
        Assert.Equal("TAGNew ", Encoding.ASCII.GetString(IO.File.ReadAllBytes(file), CInt(length) - 128, 7))
    End Sub

End Class

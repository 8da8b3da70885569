' Reads the text fields of an ID3v2 tag from a FileStream and can rewrite the file with a new
' title frame. readID3v2 parses the tag header and any extended header. It then reads the frames
' one by one, storing the payloads of the wanted frame IDs in _frameTable and the title frame's
' position and sizes in _tagWriteInfo. getID3TagFromFrame then decodes those payloads into the
' read-only properties. writeID3v2 relies on that state, so it needs a prior readID3v2 that found
' a title frame; it splices a rebuilt title frame into the file bytes, adjusts padding or the tag
' size field, closes the reader and overwrites the file.
Imports System.IO
Imports System.Text
Imports Ralvolix.Common

Public Class CID3v2
    Implements IDisposable


#Region "Member"

    '他クラス※
    Private _reader As BinaryReader = Nothing
    ''' <summary>
    ''' Maps a frame ID string to a List(Of Byte) holding that frame's payload, after the header and
    ''' any compression, encryption or grouping bytes; only IDs accepted by isReadFrameID are
    ''' stored, and only the first frame with a given ID.
    ''' </summary>
    Private _frameTable As Hashtable = Nothing

    'Field
    Private _title As String = String.Empty
    Private _artist As String = String.Empty
    Private _album As String = String.Empty
    Private _year As String = String.Empty
    Private _comment As String = String.Empty
    ''' <summary>
    ''' Stays 0 both when no track frame exists and when its number part is not numeric; _isTrackNo
    ''' tells these cases apart because it is True whenever the frame exists.
    ''' </summary>
    Private _trackNo As Integer = 0
    Private _isTrackNo As Boolean = False
    Private _genre As String = String.Empty

    '定数
    Private Const MC_TITLE_VERSION_2 As String = "TT2"
    ''' <summary>
    ''' Each field has a three-letter ID used for version 2 tags and a four-letter ID used for every
    ''' other version; readFrameHeader, getID3TagFromFrame and isReadFrameID choose between them by
    ''' _tagHeader.version.
    ''' </summary>
    Private Const MC_TITLE_VERSION_ELSE As String = "TIT2"
    Private Const MC_ARTIST_VERSION_2 As String = "TP1"
    Private Const MC_ARTIST_VERSION_ELSE As String = "TPE1"
    Private Const MC_ALBUM_VERSION_2 As String = "TAL"
    Private Const MC_ALBUM_VERSION_ELSE As String = "TALB"
    Private Const MC_YEAR_VERSION_2 As String = "TYE"
    Private Const MC_YEAR_VERSION_ELSE As String = "TYER"
    Private Const MC_COMMENT_VERSION_2 As String = "COM"
    Private Const MC_COMMENT_VERSION_ELSE As String = "COMM"
    Private Const MC_TRACK_NO_VERSION_2 As String = "TRK"
    Private Const MC_TRACK_NO_VERSION_ELSE As String = "TRCK"
    Private Const MC_GENRE_VERSION_2 As String = "TCO"
    Private Const MC_GENRE_VERSION_ELSE As String = "TCON"

    'Struct
    Private _tagHeader As TAG_HEADER
    ''' <summary>
    ''' Filled by readTagExtHeader, which runs only when the tag header's extended-header flag is
    ''' set.
    ''' </summary>
    Private _tagExtHeader As TAG_EXT_HEADER
    ''' <summary>
    ''' Carries what readFrameHeader and getID3TagFromFrame learn about the title frame over to
    ''' writeID3v2.
    ''' </summary>
    Private _tagWriteInfo As TAG_WRITE_INFO

    'Dispose用
    Private disposedValue As Boolean = False

#End Region

#Region "Property"

    Public ReadOnly Property title() As String
        Get
            Return Me._title
        End Get
    End Property

    Public ReadOnly Property artist() As String
        Get
            Return Me._artist
        End Get
    End Property

    Public ReadOnly Property album() As String
        Get
            Return Me._album
        End Get
    End Property

    Public ReadOnly Property year() As String
        Get
            Return Me._year
        End Get
    End Property

    Public ReadOnly Property comment() As String
        Get
            Return Me._comment
        End Get
    End Property

    Public ReadOnly Property trackNo() As Integer
        Get
            ' Number before the first '/' of the track frame, e.g. 5 for "5/12".
            Return Me._trackNo
        End Get
    End Property

    Public ReadOnly Property isTrackNo() As Boolean
        Get
            Return Me._isTrackNo
        End Get
    End Property

    Public ReadOnly Property genre() As String
        Get
            ' Either the names found for "(n)" references, joined without a separator, or the
            ' frame's remaining text when no reference resolves to a name.
            Return Me._genre
        End Get
    End Property

#End Region

#Region "Constructor"

    Public Sub New(ByVal fs As FileStream)
        ' readTagHeader takes the first byte read as the major version, so fs must already be past
        ' the three-byte tag identifier at the start of the file. Closing this reader in Dispose
        ' or writeID3v2 also closes fs.
        Me._reader = New BinaryReader(fs)
        Me._frameTable = New Hashtable
    End Sub

#End Region

#Region "Destructor"

    ''' <summary>
    ''' disposedValue makes the cleanup run once, so a second Dispose call does not close the reader
    ''' again.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                If Me._reader IsNot Nothing Then
                    Me._reader.Close()
                    Me._reader = Nothing
                End If

                If Me._frameTable IsNot Nothing Then
                    Me._frameTable = Nothing
                End If

            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(ByVal disposing As Boolean) に記述します。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#Region "Public Function"

    ''' <summary>
    ''' ID3v2読込処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function readID3v2() As Boolean

        ' Any exception while parsing, such as reading past the end of the stream or a frame too
        ' short for the indexes used on it, is reported as False; fields decoded before the
        ' failure keep their values.
        Try

            'TAGヘッダ
            If Not Me.readTagHeader() Then Return False

            'TAG拡張ヘッダ
            If Me._tagHeader.flag.isExtendedHeader Then Me.readTagExtHeader()

            'フレームヘッダ
            Me._tagWriteInfo.frameStartPos = Me._reader.BaseStream.Position

            'フレーム読込
            Me.readFrame()

            'フレームからID3Tag情報を取得
            Me.getID3TagFromFrame()

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' ID3v2Tag書込処理-タイトルのみ
    ''' </summary>
    ''' <param name="filePath">ファイルパス</param>
    ''' <param name="title">タイトル</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function writeID3v2(ByVal filePath As String, ByVal title As String) As Boolean

        Dim newID3Tag As New List(Of Byte)
        Dim newTitleFrame As New List(Of Byte)
        ' oldFileHeader receives the first headerSize bytes of the file and is edited in place;
        ' the bytes after that span stay in oldFileAllByte, which ID3Tag later refers to as the
        ' same list object.
        Dim oldFileHeader As List(Of Byte) = Nothing
        Dim ID3Tag As List(Of Byte) = Nothing
        Dim oldFileAllByte As New List(Of Byte)
        Dim NewSynchSafeSize(3) As Byte
        ' compSize is the new payload length: title byte count plus the encoding byte. For
        ' example, "Song" in a single-byte default encoding gives 5.
        Dim compSize As Integer = 0
        Dim mpegFrameID As String = String.Empty

        Dim isMpegFrame As Boolean = False

        '新規Tagフレーム（タイトル）
        newID3Tag.Add(Convert.ToByte("00", 16))
        ' Encoding byte 0 comes first, followed by the title in Encoding.Default bytes; no
        ' terminating null is added.
        newID3Tag.AddRange(Text.Encoding.Default.GetBytes(title.ToCharArray))

        'タイトルフレームサイズ取得
        compSize = Text.Encoding.Default.GetByteCount(title) + 1

        '最大サイズ確認
        If _tagHeader.version = 2 Then
            '2.2
            If Convert.ToInt32("FFFFFF", 16) < compSize Then
                ' A payload beyond the 2.2 three-byte size limit of 0xFFFFFF is rejected before
                ' the file is read.
                Return False
            End If
        ElseIf _tagHeader.version = 3 Then
            '2.3
            If Convert.ToInt64("FFFFFFFF", 16) < Convert.ToInt64(compSize) Then
                Return False
            End If
        Else
            '2.4以降
            If Convert.ToInt32("7F7F7F7F", 16) < compSize Then
                ' For 2.4 the limit is 0x7F7F7F7F, the largest value whose four bytes each keep
                ' their top bit clear.
                Return False
            End If
        End If

        'ファイル読込
        oldFileAllByte.AddRange(My.Computer.FileSystem.ReadAllBytes(filePath))

        'ヘッダ切り出し
        oldFileHeader = oldFileAllByte.GetRange(0, _tagHeader.headerSize)

        'ヘッダ削除
        oldFileAllByte.RemoveRange(0, _tagHeader.headerSize)

        'MPEGフレーム初期化
        ID3Tag = oldFileAllByte

        '何らかの理由で後ろにもID3tagがある場合の排除
        mpegFrameID = Text.Encoding.Default.GetString(ID3Tag.GetRange(0, 3).ToArray)
        ' Compares the first three bytes after the cut-off tag span with "3ID". When they match,
        ' isMpegFrame makes the later branches also rewrite bytes 6 to 9 of that trailing data,
        ' not only those of the leading header.
        If mpegFrameID.Equals("3ID") Then isMpegFrame = True Else isMpegFrame = False


        ' Without a title frame found by an earlier readID3v2, isTitleTag is False (its default
        ' before any read), and nothing is written.
        If Me._tagWriteInfo.isTitleTag Then
            'タイトル書込処理

            Dim displacementSize As Integer = 0
            Dim titleFrame As New List(Of Byte)
            ' Copy of the old title frame: a 6-byte header in 2.2, or otherwise a 10-byte header
            ' plus the addendum, followed by titleSize payload bytes. Later branches take its flag
            ' bytes 8 and 9 and the addendum that starts at offset 10.
            If Me._tagHeader.version = 2 Then
                titleFrame = oldFileHeader.GetRange(Convert.ToInt32(Me._tagWriteInfo.titlePos), Me._tagWriteInfo.titleSize + 6)
            Else
                titleFrame = oldFileHeader.GetRange(Convert.ToInt32(Me._tagWriteInfo.titlePos), Me._tagWriteInfo.titleSize + 10 + Me._tagWriteInfo.addTitleSize)
            End If

            'Tagフレーム生成
            If Me._tagHeader.version = 2 Then

                '2.2
                '2.2のフレームは3文字の識別子・3バイトのサイズで構成
                'ヘルプ検索　→ ID3Tagは開くが　タイトル生成は削除

                'FrameID付加
                newTitleFrame.AddRange(Text.Encoding.Default.GetBytes(MC_TITLE_VERSION_2.ToCharArray))

                'サイズ
                Dim newSize(2) As Byte
                ' On a little-endian machine BitConverter puts the low byte first; keeping three
                ' bytes and reversing them gives the big-endian 24-bit size. For example, compSize
                ' 6 gives 06 00 00 00, then 06 00 00, then 00 00 06.
                newSize = BitConverter.GetBytes(compSize)
                ReDim Preserve newSize(2)
                Array.Reverse(newSize)
                newTitleFrame.AddRange(newSize)

                'Data格納
                newTitleFrame.AddRange(newID3Tag)

            ElseIf Me._tagHeader.version = 3 Then

                '2.3
                '2.3の非synchsafeフレームは4文字の識別子・4バイトのサイズ（ただしアデンダム部が2バイト）・予約済2バイトで構成される。
                'ヘルプ検索　→ ID3Tagは開くが　タイトル生成は削除

                'FrameID付加
                newTitleFrame.AddRange(Text.Encoding.Default.GetBytes(MC_TITLE_VERSION_ELSE.ToCharArray))

                'サイズ
                Dim newSize(3) As Byte
                ' The size counts the new payload plus the kept addendum, because readFrameHeader
                ' subtracted the addendum from titleSize. For example, compSize 5 with a one-byte
                ' grouping ID gives 6, written as 00 00 00 06.
                newSize = BitConverter.GetBytes(compSize + Me._tagWriteInfo.addTitleSize)
                ReDim Preserve newSize(3)
                Array.Reverse(newSize)
                newTitleFrame.AddRange(newSize)

                'Flag格納
                newTitleFrame.AddRange(titleFrame.GetRange(8, 2).ToArray)

                'アデンダム取得（拡張部分を保持）
                If Not Me._tagWriteInfo.addTitleSize.Equals(0) Then
                    ' The old frame's compression, encryption and grouping bytes are copied
                    ' unchanged from offset 10, in their original order, ahead of the new payload.
                    newTitleFrame.AddRange(titleFrame.GetRange(10, Me._tagWriteInfo.addTitleSize).ToArray)
                End If

                'Data格納
                newTitleFrame.AddRange(newID3Tag)

            Else

                '2.4
                'フレームヘッダはsynchsafe整数

                'FrameID付加
                newTitleFrame.AddRange(Text.Encoding.Default.GetBytes(MC_TITLE_VERSION_ELSE.ToCharArray))

                'サイズ
                newTitleFrame.AddRange(CCommon.setSynchSafeSize(compSize + Me._tagWriteInfo.addTitleSize))

                'Flag格納
                newTitleFrame.AddRange(titleFrame.GetRange(8, 2).ToArray)

                'アデンダム取得（拡張部分を保持）
                If Not Me._tagWriteInfo.addTitleSize.Equals(0) Then
                    ' Same addendum copy as in the 2.3 branch; only the encoding of the size
                    ' differs between the two.
                    newTitleFrame.AddRange(titleFrame.GetRange(10, Me._tagWriteInfo.addTitleSize).ToArray)
                End If

                'Data格納
                newTitleFrame.AddRange(newID3Tag)

            End If

            If Me._tagHeader.version = 2 Then
                ' titlePos is an absolute stream position. It works as an index here because
                ' oldFileHeader starts at file offset 0. The removed length is the frame header (6
                ' bytes in 2.2, 10 otherwise) plus titleSize and the addendum bytes (addTitleSize).
                oldFileHeader.RemoveRange(Convert.ToInt32(Me._tagWriteInfo.titlePos), Me._tagWriteInfo.titleSize + 6)
            Else
                oldFileHeader.RemoveRange(Convert.ToInt32(Me._tagWriteInfo.titlePos), Me._tagWriteInfo.titleSize + 10 + Me._tagWriteInfo.addTitleSize)
            End If

            '変数でない場合はコンパイラからの指摘で0が代入されるが値がそれ以降に再セットされる
            '中のコードをメソッド化する場合は最初に設定するので注意

            'パディングサイズを算出し、Tagサイズ（ヘッダ）、Frameサイズ（ヘッダ）を再設定後、最後にID3Tagにパディングを付加する。
            If compSize.CompareTo((Me._tagWriteInfo.titleSize)) < 0 Then
                '変更後のサイズが変更前より小さくなった場合

                '変更後パディングサイズ
                displacementSize = Me._tagWriteInfo.titleSize - compSize

                'タグサイズ書込
                oldFileHeader.InsertRange(Convert.ToInt32(Me._tagWriteInfo.titlePos), newTitleFrame)

                ' Example: titleSize 10 and compSize 6 give displacementSize 4. The frame shrank
                ' by 4 bytes, and the 4 zero bytes appended at the end of the header span keep its
                ' length at headerSize, so the tag size field still matches.
                If isMpegFrame = False Then

                    'MPEGフレーム空白書込
                    For byteNum As Integer = 1 To displacementSize
                        oldFileHeader.Add(Convert.ToByte(ControlChars.NullChar))
                    Next
                Else
                    'MPEGフレーム空白書込　&タグサイズヘッダ書換
                    NewSynchSafeSize = CCommon.setSynchSafeSize(_tagHeader.headerSize - 10 - displacementSize)
                    ' In the "3ID" case no padding is added. Instead, bytes 6 to 9 of both the
                    ' header span and the trailing data get the value headerSize - 10 -
                    ' displacementSize, built by CCommon.setSynchSafeSize.
                    oldFileHeader.RemoveRange(6, 4)
                    ID3Tag.RemoveRange(6, 4)

                    oldFileHeader.InsertRange(6, NewSynchSafeSize)
                    ID3Tag.InsertRange(6, NewSynchSafeSize)
                End If

            ElseIf compSize.CompareTo((Me._tagWriteInfo.titleSize)) > 0 Then
                '変更後のサイズが変更前より大きくなった場合

                '変更後拡張サイズ
                displacementSize = compSize - Me._tagWriteInfo.titleSize

                ' Growth is refused when it would push the tag size past 0x7F7F7F7F; the file has
                ' not been written at this point.
                If Convert.ToInt32("7F7F7F7F", 16) < (displacementSize + _tagHeader.headerSize) Then
                    Return False
                End If

                ' Example: titleSize 6 and compSize 9 give displacementSize 3. The header span
                ' grows by 3 bytes and the size field at bytes 6 to 9 is rewritten from headerSize
                ' - 10 + 3; no existing padding is taken up.
                If isMpegFrame = False Then
                    'タグサイズ　&領域拡張
                    oldFileHeader.InsertRange(Convert.ToInt32(Me._tagWriteInfo.titlePos), newTitleFrame)

                    'タグサイズ書換
                    NewSynchSafeSize = CCommon.setSynchSafeSize(_tagHeader.headerSize - 10 + displacementSize)
                    oldFileHeader.RemoveRange(6, 4)
                    oldFileHeader.InsertRange(6, NewSynchSafeSize)
                Else
                    'タグサイズ　&領域拡張
                    oldFileHeader.InsertRange(Convert.ToInt32(Me._tagWriteInfo.titlePos), newTitleFrame)

                    'タグサイズ書換
                    NewSynchSafeSize = CCommon.setSynchSafeSize(_tagHeader.headerSize - 10 + displacementSize)
                    ' The "3ID" variant also rewrites the same four bytes in the trailing data.
                    oldFileHeader.RemoveRange(6, 4)
                    ID3Tag.RemoveRange(6, 4)
                    oldFileHeader.InsertRange(6, NewSynchSafeSize)
                    ID3Tag.InsertRange(6, NewSynchSafeSize)
                End If
            Else
                'サイズが変わらない場合
                displacementSize = Me._tagWriteInfo.titleSize
                ' With equal sizes, the new frame takes exactly the old frame's place, and neither
                ' padding nor the size field changes.
                oldFileHeader.InsertRange(Convert.ToInt32(Me._tagWriteInfo.titlePos), newTitleFrame)

            End If

            '変換後にID3v2が存在しない場合
        Else
            Return False
        End If

        '書込処理
        oldFileHeader.AddRange(ID3Tag)

        ' Closing the reader also closes the caller's FileStream, which releases the file when
        ' that stream is open on filePath; after this the instance cannot read again.
        If _reader IsNot Nothing Then
            _reader.Close()
            _reader = Nothing
        End If

        ' The whole file is replaced by the edited header span followed by the remaining bytes.
        ' Unlike readID3v2, this method catches no exceptions, so I/O errors reach the caller.
        My.Computer.FileSystem.WriteAllBytes(filePath, oldFileHeader.ToArray, False)

        Return True

    End Function

#End Region

#Region "Private Function"


    ''' <summary>
    ''' ID3v2TagHeader読込
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function readTagHeader() As Boolean

        ' The first byte read is the major version and the second the revision; the stream must
        ' start right after the tag identifier.
        Dim majorVersion As Integer = Convert.ToInt32(Me._reader.ReadByte)
        Dim minorVersion As Integer = Convert.ToInt32(Me._reader.ReadByte)

        ' getVersion maps the two bytes to 2, 3 or 4; 0 means unsupported and stops the read.
        Me._tagHeader.version = Me.getVersion(majorVersion, minorVersion)
        If Me._tagHeader.version = 0 Then Return False

        ' Index 7 of this list is used as the unsynchronisation flag and index 6 as the
        ' extended-header flag (the compression flag in 2.2).
        Dim flag As List(Of Boolean) = CCommon.getByteToBoolArray(Me._reader.ReadByte)

        If Me._tagHeader.version = 2 Then
            '2.2のヘッダ解釈

            Me._tagHeader.flag.isUnsynchronisation = flag(7)

            '2.2は拡張ヘッダ存在フラグがここではなく圧縮フラグ
            If flag(6) Then Return False
            ' A 2.2 tag with flag(6) set was rejected above, so a 2.2 read never reads an extended
            ' header.
            Me._tagHeader.flag.isExtendedHeader = False


        Else
            '2.3・2.4以降のヘッダ解釈
            Me._tagHeader.flag.isUnsynchronisation = flag(7)
            Me._tagHeader.flag.isExtendedHeader = flag(6)
        End If

        'Tagサイズ解釈
        Dim sizes(3) As Integer
        ' The four size bytes are read raw, not through readByteUnsync. readFrame uses the decoded
        ' value as the absolute position where scanning ends, and writeID3v2 uses it as the byte
        ' count cut from the file start, subtracting 10 before writing it back.
        For i As Integer = 0 To 3
            sizes(i) = Convert.ToInt32(Me._reader.ReadByte)
        Next
        Me._tagHeader.headerSize = CCommon.getSynchSafeSize(sizes, True)

        Return True

    End Function

    ''' <summary>
    ''' ID3v2タグ拡張ヘッダ読込
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub readTagExtHeader()

        'ヘッダサイズ読込
        Dim headerSize As New StringBuilder
        ' Four bytes become eight hex digits and then one integer, i.e. a big-endian read. For
        ' example, 00 00 00 0A gives "0000000A" and 10; a first byte of 0x80 or more gives a
        ' negative value.
        For i As Integer = 1 To 4
            headerSize.Append(Convert.ToString((Me.readByteUnsync()), 16).PadLeft(2, "0"c))
        Next
        Me._tagExtHeader.headerSize = Convert.ToInt32(headerSize.ToString, 16)

        'フラグ読込
        Dim flagBoolArray As List(Of Boolean) = Nothing

        ' For 2.3: a flag byte whose index 7 is the CRC flag, a second flag byte that is
        ' discarded, four padding-size bytes, and then four CRC bytes only when the CRC flag is
        ' set.
        If Me._tagHeader.version = 3 Then
            '2.3以降拡張ヘッダ

            'フラグ取得
            flagBoolArray = CCommon.getByteToBoolArray(Me.readByteUnsync)

            '2.4のフラグとは異なる
            Me.readByteUnsync()
            Me._tagExtHeader.flag.isCRC = flagBoolArray(7)

            '拡張ヘッダより前の現在のパディングサイズ（4 バイトの big-endian 整数を 16 進文字列にして読む）
            Dim strPaddingSize As String = BitConverter.ToString(Me.readBytesUnsync(4)).Replace("-", "")
            ' BitConverter.ToString gives, for example, "00-00-01-00"; with the dashes removed,
            ' "00000100" parses as 256.
            Me._tagExtHeader.paddingSize = Convert.ToInt32(strPaddingSize, 16)

            'CRCフラグがあればCRCを取得
            If Me._tagExtHeader.flag.isCRC Then
                Dim strDataCRC As String = BitConverter.ToString(Me.readBytesUnsync(4)).Replace("-", "")
                Me._tagExtHeader.dataCRC = Convert.ToInt32(strDataCRC, 16)
            End If

        ElseIf Me._tagHeader.version = 4 Then

            '2.4拡張ヘッダ
            'フラグ長取得
            Me._tagExtHeader.flagBytes = Convert.ToInt32(Me.readByteUnsync)

            'すでにフラグ長取得済で1バイト読み込んでいる→1バイトのみ
            '現行規格では1バイトのみだが、将来変更される可能性に備えて作成
            If Me._tagExtHeader.flagBytes = 1 Then

                ' Flags are decoded only when the flag-byte count is exactly 1; with any other
                ' count no further bytes are read here. Index 5 is taken as the CRC flag and index
                ' 4 as the restrictions flag.
                flagBoolArray = CCommon.getByteToBoolArray(Me.readByteUnsync)
                Me._tagExtHeader.flag.isCRC = flagBoolArray(5)
                Me._tagExtHeader.flag.isRestrictions = flagBoolArray(4)

                'CRCフラグがあればCRCを取得
                If Me._tagExtHeader.flag.isCRC Then
                    ' 2.4 stores the 32-bit CRC as a 5-byte synchsafe integer.
                    Me._tagExtHeader.dataCRC = CCommon.getSynchSafeSize(Array.ConvertAll(Me.readBytesUnsync(5), Function(b) CInt(b)), False)
                End If

                'restrictionsフラグがあればフラグを取得
                If Me._tagExtHeader.flag.isRestrictions Then
                    ' One restrictions byte follows the CRC bytes when both flags are set.
                    Me._tagExtHeader.restrictionsFlag = Me.readByteUnsync
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Frame読込
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub readFrame()

        ' As a do-while loop, it reads at least one frame header even if the position is already
        ' at or past headerSize. It stops when readFrameHeader returns False (padding or an
        ' oversized frame) or when the absolute position reaches headerSize.
        Do
            If Not readFrameHeader() Then
                Exit Do
            End If

        Loop While Me._reader.BaseStream.Position < Convert.ToInt64(Me._tagHeader.headerSize)

    End Sub

    ''' <summary>
    ''' FrameHeader読込
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function readFrameHeader() As Boolean

        ' strID3tagID is set to the title frame ID below; the title is the only frame whose
        ' location and size are recorded.
        Dim idLen As Integer = 4
        ' Created before idLen is adjusted, so its maximum length is 4; it receives three or four
        ' null chars to match idLen.
        Dim sbNull As New StringBuilder(0, idLen)

        Dim tagFrameHead As TAG_FRAME_HEADER = Nothing
        Dim strID3tagID As String = String.Empty


        Dim dataSizeByte(2) As Byte

        'タグの識別子はUnsyncしない。
        If Me._tagHeader.version = 2 Then
            idLen = 3
            strID3tagID = MC_TITLE_VERSION_2
        Else
            idLen = 4
            strID3tagID = MC_TITLE_VERSION_ELSE
        End If

        ' The ID bytes are read raw, not through readBytesUnsync. If fewer than idLen bytes
        ' remain, GetString with count idLen throws, and readID3v2 returns False.
        tagFrameHead.frameID = Text.Encoding.Default.GetString(Me._reader.ReadBytes(idLen), 0, idLen)
        'Nullのみならそこで終了　mp3audioデータ又は\0詰め
        '次ステップ　末端にMPEGフレームが存在する場合の対応　のため、ファイル後端の既存ID3Tagをこの段階で排除
        sbNull.Append(ControlChars.NullChar)
        sbNull.Append(ControlChars.NullChar)
        sbNull.Append(ControlChars.NullChar)
        If idLen = 4 Then
            sbNull.Append(ControlChars.NullChar)
        End If
        ' An all-zero ID means padding has begun, so the scan stops without reading a size.
        If tagFrameHead.frameID.Equals(sbNull.ToString) Then
            Return False
        End If

        If tagFrameHead.frameID.Equals(strID3tagID) Then
            If Me._tagHeader.version = 2 Then
                ' titlePos is the absolute position of the frame's first ID byte: the position
                ' after the ID minus its 3 or 4 bytes. With duplicate title frames, titlePos and
                ' titleSize follow the last one, while _frameTable keeps the first.
                Me._tagWriteInfo.titlePos = Me._reader.BaseStream.Position - 3
            Else
                Me._tagWriteInfo.titlePos = Me._reader.BaseStream.Position - 4
            End If

        End If

        If Me._tagHeader.version = 2 Then
            'ヘッダサイズ読込
            Dim headerSize As New StringBuilder
            ' Three size bytes form a big-endian 24-bit value through the hex-string method; for
            ' example, 00 01 02 gives "000102" and 258.
            For i As Integer = 1 To 3
                headerSize.Append(Convert.ToString((Me.readByteUnsync()), 16).PadLeft(2, "0"c))
            Next
            tagFrameHead.frameSize = Convert.ToInt32(headerSize.ToString, 16)

        ElseIf Me._tagHeader.version = 3 Then

            'ヘッダサイズ読込
            Dim headerSize As New StringBuilder
            ' 2.3 sizes are plain 32-bit big-endian values, parsed the same way from four bytes.
            For i As Integer = 0 To 3
                headerSize.Append(Convert.ToString((Me.readByteUnsync()), 16).PadLeft(2, "0"c))
            Next
            tagFrameHead.frameSize = Convert.ToInt32(headerSize.ToString, 16)

        Else
            Dim sizes(3) As Integer
            For i As Integer = 0 To 3
                sizes(i) = Convert.ToInt32(Me.readByteUnsync)
            Next
            'タグフレームサイズ解釈
            tagFrameHead.frameSize = CCommon.getSynchSafeSize(sizes, False)

        End If

        'ファイル残りサイズを超えるフレームは読込終了
        If Convert.ToInt64(tagFrameHead.frameSize) > Me._reader.BaseStream.Length - Me._reader.BaseStream.Position Then
            Return False
        End If


        If Me._tagHeader.version > 2 Then

            'ステータスフラグ取得
            tagFrameHead.statusFlag = Me.readByteUnsync

            '拡張ヘッダがある時形式フラグ読込
            Dim fBoolList As List(Of Boolean) = CCommon.getByteToBoolArray(Me.readByteUnsync)
            If Me._tagHeader.version = 3 Then
                '2.3拡張ヘッダのフレームフォーマットフラグは12か11どちらか
                tagFrameHead.formatFlag.isCompression = fBoolList(7)
                tagFrameHead.formatFlag.isEncryption = fBoolList(6)
                tagFrameHead.formatFlag.isGrouping = fBoolList(5)

            Else
                '2.4拡張ヘッダのフレームフォーマットフラグは6か3か2
                tagFrameHead.formatFlag.isCompression = fBoolList(3)
                tagFrameHead.formatFlag.isEncryption = fBoolList(2)
                tagFrameHead.formatFlag.isGrouping = fBoolList(6)

            End If

            ' Compression, encryption and grouping each add bytes after the frame header (4, 1 and
            ' 1) that are counted in the frame size. They are skipped and subtracted here, and for
            ' the title frame their total goes into addTitleSize so writeID3v2 can copy them back.
            If tagFrameHead.formatFlag.isCompression Then
                ' Example: a 2.3 title frame of size 12 with its encryption and grouping flags set
                ' skips 2 bytes, leaves frameSize 10 for the payload, and raises addTitleSize by
                ' 2.
                Me.readBytesUnsync(4)
                tagFrameHead.frameSize -= 4
                If tagFrameHead.frameID.Equals(strID3tagID) Then Me._tagWriteInfo.addTitleSize += 4
            End If

            If tagFrameHead.formatFlag.isEncryption Then
                Me.readBytesUnsync(1)
                tagFrameHead.frameSize -= 1
                If tagFrameHead.frameID.Equals(strID3tagID) Then Me._tagWriteInfo.addTitleSize += 1
            End If

            If tagFrameHead.formatFlag.isGrouping Then
                Me.readBytesUnsync(1)
                tagFrameHead.frameSize -= 1
                If tagFrameHead.frameID.Equals(strID3tagID) Then Me._tagWriteInfo.addTitleSize += 1
            End If

        End If

        If tagFrameHead.frameID.Equals(strID3tagID) Then
            ' titleSize is the payload length after the extra bytes were subtracted; writeID3v2
            ' compares the new payload length against it.
            Me._tagWriteInfo.titleSize = tagFrameHead.frameSize

        End If

        ' Frames of size zero are neither stored nor skipped, since they have no payload bytes.
        If 0 < tagFrameHead.frameSize Then
            If Me.isReadFrameID(tagFrameHead.frameID) Then
                Dim framedata As New List(Of Byte)
                ' The payload is read with unsynchronisation undone, so with that flag set it can
                ' consume more stream bytes than frameSize.
                framedata.AddRange(Me.readBytesUnsync(Convert.ToInt32(tagFrameHead.frameSize)))
                ' A later frame with an already stored ID has been consumed by the read above but
                ' is not kept.
                If Not Me._frameTable.ContainsKey(tagFrameHead.frameID) Then
                    Me._frameTable.Add(tagFrameHead.frameID, framedata)
                End If
            Else
                ' Other frames are skipped by seeking frameSize raw bytes, without the 0xFF
                ' handling used for stored frames.
                Me._reader.BaseStream.Seek(tagFrameHead.frameSize, SeekOrigin.Current)
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' フレームからID3Tag情報を取得
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub getID3TagFromFrame()

        Dim strTitleFrameID As String = String.Empty
        Dim strArtistFrameID As String = String.Empty
        Dim strAlbumFrameID As String = String.Empty
        Dim strYearFrameID As String = String.Empty
        Dim strCommentFrameID As String = String.Empty
        Dim strTrakNoFrameID As String = String.Empty
        Dim strGenreFrameID As String = String.Empty

        ' Version 2 uses the three-letter IDs and every other version the four-letter ones,
        ' matching the keys isReadFrameID let into _frameTable.
        If Me._tagHeader.version = 2 Then
            strTitleFrameID = MC_TITLE_VERSION_2
            strArtistFrameID = MC_ARTIST_VERSION_2
            strAlbumFrameID = MC_ALBUM_VERSION_2
            strYearFrameID = MC_YEAR_VERSION_2
            strCommentFrameID = MC_COMMENT_VERSION_2
            strTrakNoFrameID = MC_TRACK_NO_VERSION_2
            strGenreFrameID = MC_GENRE_VERSION_2
        Else
            strTitleFrameID = MC_TITLE_VERSION_ELSE
            strArtistFrameID = MC_ARTIST_VERSION_ELSE
            strAlbumFrameID = MC_ALBUM_VERSION_ELSE
            strYearFrameID = MC_YEAR_VERSION_ELSE
            strCommentFrameID = MC_COMMENT_VERSION_ELSE
            strTrakNoFrameID = MC_TRACK_NO_VERSION_ELSE
            strGenreFrameID = MC_GENRE_VERSION_ELSE
        End If


        'タイトル
        If Me._frameTable.ContainsKey(strTitleFrameID) Then

            ' frameData is the same List stored in _frameTable, so removing the encoding byte
            ' below changes the stored payload; the decoding assumes this method runs once per
            ' read.
            Dim frameData As List(Of Byte) = CType(Me._frameTable.Item(strTitleFrameID), List(Of Byte))
            Dim textEncode As Encoding = Nothing
            ' The first payload byte picks the text encoding. 1 is UTF-16 with its byte order
            ' taken from the BOM: a second byte of 0xFE selects big-endian "unicodeFFFE", and
            ' anything else selects little-endian "utf-16". 2 is big-endian UTF-16, 3 is UTF-8,
            ' and 0 or any other value uses Encoding.Default.
            Select Case Convert.ToInt32(frameData(0))
                Case 1
                    If frameData(1).Equals(Convert.ToByte("FE", 16)) Then
                        textEncode = Encoding.GetEncoding("unicodeFFFE")
                    Else
                        textEncode = Encoding.GetEncoding("utf-16")
                    End If
                Case 2
                    textEncode = Encoding.GetEncoding("unicodeFFFE")
                Case 3
                    textEncode = Encoding.GetEncoding("utf-8")
                Case Else
                    textEncode = Encoding.Default
            End Select
            frameData.RemoveAt(0)
            Me._title = CCommon.trimNullChar(textEncode.GetString(frameData.ToArray))
            ' isTitleTag is the flag writeID3v2 checks before it changes the file.
            Me._tagWriteInfo.isTitleTag = True

        Else
            Me._tagWriteInfo.isTitleTag = False
        End If

        'Artist
        If Me._frameTable.ContainsKey(strArtistFrameID) Then

            ' Same encoding-byte rule as for the title; artist, album and year differ only in the
            ' field they fill.
            Dim frameData As List(Of Byte) = CType(Me._frameTable.Item(strArtistFrameID), List(Of Byte))
            Dim textEncode As Encoding = Nothing
            Select Case Convert.ToInt32(frameData(0))
                Case 1
                    If frameData(1).Equals(Convert.ToByte("FE", 16)) Then
                        textEncode = Encoding.GetEncoding("unicodeFFFE")
                    Else
                        textEncode = Encoding.GetEncoding("utf-16")
                    End If
                Case 2
                    textEncode = Encoding.GetEncoding("unicodeFFFE")
                Case 3
                    textEncode = Encoding.GetEncoding("utf-8")
                Case Else
                    textEncode = Encoding.Default
            End Select
            frameData.RemoveAt(0)
            Me._artist = CCommon.trimNullChar(textEncode.GetString(frameData.ToArray))

        End If


        'Album
        If Me._frameTable.ContainsKey(strAlbumFrameID) Then

            Dim frameData As List(Of Byte) = CType(Me._frameTable.Item(strAlbumFrameID), List(Of Byte))
            Dim textEncode As Encoding = Nothing
            Select Case Convert.ToInt32(frameData(0))
                Case 1
                    If frameData(1).Equals(Convert.ToByte("FE", 16)) Then
                        textEncode = Encoding.GetEncoding("unicodeFFFE")
                    Else
                        textEncode = Encoding.GetEncoding("utf-16")
                    End If
                Case 2
                    textEncode = Encoding.GetEncoding("unicodeFFFE")
                Case 3
                    textEncode = Encoding.GetEncoding("utf-8")
                Case Else
                    textEncode = Encoding.Default
            End Select
            frameData.RemoveAt(0)
            Me._album = CCommon.trimNullChar(textEncode.GetString(frameData.ToArray))

        End If
        'Year
        ' 2.4 replaced the year frame with the recording time frame TDRC.
        If Me._tagHeader.version = 4 AndAlso Not Me._frameTable.ContainsKey(strYearFrameID) Then strYearFrameID = "TDRC"
        ' TDRC is used only in a 2.4 tag without TYER, and its text goes into _year as it is, even
        ' when it holds more than a year.
        If Me._frameTable.ContainsKey(strYearFrameID) Then

            Dim frameData As List(Of Byte) = CType(Me._frameTable.Item(strYearFrameID), List(Of Byte))
            Dim textEncode As Encoding = Nothing
            Select Case Convert.ToInt32(frameData(0))
                Case 1
                    If frameData(1).Equals(Convert.ToByte("FE", 16)) Then
                        textEncode = Encoding.GetEncoding("unicodeFFFE")
                    Else
                        textEncode = Encoding.GetEncoding("utf-16")
                    End If
                Case 2
                    textEncode = Encoding.GetEncoding("unicodeFFFE")
                Case 3
                    textEncode = Encoding.GetEncoding("utf-8")
                Case Else
                    textEncode = Encoding.Default
            End Select
            frameData.RemoveAt(0)
            Me._year = CCommon.trimNullChar(textEncode.GetString(frameData.ToArray))

        End If

        'Comment
        If Me._frameTable.ContainsKey(strCommentFrameID) Then

            ' The payload is an encoding byte, three language bytes, a null-terminated description
            ' and then the text; only the text is kept.
            Dim frameData As List(Of Byte) = CType(Me._frameTable.Item(strCommentFrameID), List(Of Byte))
            Dim nullPosition As Integer = 0
            Dim charSize As Integer = 1
            Dim textEncode As Encoding = Nothing
            Select Case Convert.ToInt32(frameData(0))
                Case 1
                    ' For encoding 1 the byte-order check looks at index 4, the first byte after
                    ' the language code, which is the description's BOM.
                    If frameData(4).Equals(Convert.ToByte("FE", 16)) Then
                        textEncode = Encoding.GetEncoding("unicodeFFFE")
                    Else
                        textEncode = Encoding.GetEncoding("utf-16")
                    End If
                    ' charSize 2 makes the terminator search below step through whole UTF-16
                    ' units; for UTF-8 and single-byte encodings it stays 1.
                    charSize = 2
                Case 2
                    textEncode = Encoding.GetEncoding("unicodeFFFE")
                    charSize = 2
                Case 3
                    textEncode = Encoding.GetEncoding("utf-8")
                Case Else
                    textEncode = Encoding.Default
            End Select

            ' After the encoding byte and the three language bytes are dropped, the loop counts up
            ' to and including the first null character (one zero byte, or two at an even offset
            ' in UTF-16) and removes that description. Example: 00 L L L 00 'h' 'i' leaves 'h'
            ' 'i'. With no null character the whole remainder is removed and the comment is empty.
            frameData.RemoveRange(0, 4)
            ' UTF-16 example: after the first four bytes are dropped, FF FE 00 00 'h' 00 reaches
            ' index 2, where both bytes are zero, giving nullPosition 4. The BOM and the empty
            ' description are removed, and 'h' 00 is decoded. A payload under four bytes makes
            ' RemoveRange throw, which readID3v2 reports as False.
            For index As Integer = 0 To frameData.Count - 1 Step charSize
                nullPosition = Math.Min(index + charSize, frameData.Count)
                If frameData(index) = 0 AndAlso frameData(nullPosition - 1) = 0 Then
                    Exit For
                End If
            Next
            frameData.RemoveRange(0, nullPosition)

            Me._comment = CCommon.trimNullChar(textEncode.GetString(frameData.ToArray))

        End If

        'TrackNo
        If Me._frameTable.ContainsKey(strTrakNoFrameID) Then

            Dim frameData As List(Of Byte) = CType(Me._frameTable.Item(strTrakNoFrameID), List(Of Byte))
            Dim strBuf() As String = Nothing
            Dim textEncode As Encoding = Nothing
            Select Case Convert.ToInt32(frameData(0))
                Case 1
                    If frameData(1).Equals(Convert.ToByte("FE", 16)) Then
                        textEncode = Encoding.GetEncoding("unicodeFFFE")
                    Else
                        textEncode = Encoding.GetEncoding("utf-16")
                    End If
                Case 2
                    textEncode = Encoding.GetEncoding("unicodeFFFE")
                Case 3
                    textEncode = Encoding.GetEncoding("utf-8")
                Case Else
                    textEncode = Encoding.Default
            End Select

            frameData.RemoveAt(0)
            ' Text such as "5/12" splits into "5" and "12", and only the part before the first '/'
            ' is used; a part that CStringUtil.isNumericRegex rejects gives 0.
            strBuf = textEncode.GetString(frameData.ToArray).Split(Convert.ToChar("/"))

            If Ralvolix.Common.CStringUtil.isNumericRegex(CCommon.trimNullChar(strBuf(0))) Then
                ' Convert.ToInt32 throws on a value beyond the Int32 range, and readID3v2 catches
                ' that.
                Me._trackNo = Convert.ToInt32(CCommon.trimNullChar(strBuf(0)))
            Else
                Me._trackNo = 0
            End If

            ' True whenever the frame exists, even when trackNo stayed 0.
            Me._isTrackNo = True
        Else
            Me._isTrackNo = False
        End If

        'Genre
        If Me._frameTable.ContainsKey(strGenreFrameID) Then

            Dim frameData As List(Of Byte) = CType(Me._frameTable.Item(strGenreFrameID), List(Of Byte))
            Dim textEncode As Encoding = Nothing
            Dim genreArray As New List(Of String)
            Dim sb As New StringBuilder
            Dim sbBuf As StringBuilder = Nothing
            Select Case Convert.ToInt32(frameData(0))
                Case 1
                    If frameData(1).Equals(Convert.ToByte("FE", 16)) Then
                        textEncode = Encoding.GetEncoding("unicodeFFFE")
                    Else
                        textEncode = Encoding.GetEncoding("utf-16")
                    End If
                Case 2
                    textEncode = Encoding.GetEncoding("unicodeFFFE")
                Case 3
                    textEncode = Encoding.GetEncoding("utf-8")
                Case Else
                    textEncode = Encoding.Default
            End Select

            frameData.RemoveAt(0)
            Dim charArray() As Char = Nothing
            ' The text is scanned char by char. Each "(...)" group goes into genreArray with its
            ' parentheses stripped, and every char outside a group goes into sb.
            charArray = textEncode.GetChars(frameData.ToArray)
            ' Example: in "(17)(20)Rock" the groups "17" and "20" are collected, i then stands at
            ' index 8 where 'R' is appended, and sb ends as "Rock".
            For i As Integer = 0 To charArray.Length - 1

                'Start genre
                Do While i < charArray.Length AndAlso charArray(i).Equals(Convert.ToChar("("))
                    sbBuf = New StringBuilder
                    ' The inner loop also advances the outer index i, so after a group i points
                    ' just past ")", where the next group may start at once. A missing ")" runs i
                    ' to the end, and the length check below then stops the scan.
                    For i2 As Integer = i To charArray.Length - 1
                        If charArray(i2).Equals(Convert.ToChar(")")) Then
                            sbBuf.Append(charArray(i2))
                            i += 1
                            Exit For
                        Else
                            sbBuf.Append(charArray(i2))
                            i += 1
                        End If
                    Next
                    genreArray.Add(System.Text.RegularExpressions.Regex.Replace(sbBuf.ToString, "\(|\)", ""))
                    sbBuf = Nothing
                Loop

                If i.Equals(charArray.Length) Then
                    Exit For
                End If
                sb.Append(charArray(i))

            Next
            Dim sbGenre As New StringBuilder

            For Each str As String In genreArray
                ' Each numeric group is looked up through CCommon.getGenre as an Int16, and the
                ' names are appended without a separator. Groups that fail isNumericRegex or give
                ' an empty name are left out, and a number beyond the Int16 range makes
                ' Convert.ToInt16 throw.
                If CStringUtil.isNumericRegex(str) AndAlso Not String.IsNullOrEmpty(CCommon.getGenre(Convert.ToInt16(str))) Then
                    sbGenre.Append(CCommon.getGenre(Convert.ToInt16(str)))
                End If
            Next


            '参照ジャンルがない場合不正データとしてそのまま
            If sbGenre.Length <= 0 Then
                ' When no group resolved to a name, the text outside the groups is used; in the
                ' example above that is "Rock" if 17 and 20 gave no names.
                Me._genre = CCommon.trimNullChar(sb.ToString)
            Else
                Me._genre = CCommon.trimNullChar(sbGenre.ToString)
            End If


        End If

    End Sub

#End Region

#Region "Private Function"

    ''' <summary>
    ''' ID3v2のバージョン取得
    ''' </summary>
    ''' <param name="majorVersion"></param>
    ''' <param name="minorVersion"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getVersion(ByVal majorVersion As Integer, ByVal minorVersion As Integer) As Integer

        ' Major 2 gives 2; major 3 gives 3 with revision 0 and 4 with revision 1; major 4 gives 4
        ' for any revision. Every other combination gives 0, which readTagHeader treats as
        ' unsupported.
        If majorVersion = 2 Then
            Return 2
        ElseIf majorVersion = 3 Then
            If minorVersion = 0 Then
                Return 3
            ElseIf minorVersion = 1 Then
                Return 4
            End If
        End If
        If majorVersion = 4 Then
            Return 4
        End If
        Return 0

    End Function


    ''' <summary>
    ''' Byte読込（Unsync対応）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function readByteUnsync() As Byte

        ' With unsynchronisation on, the byte after any 0xFF is read and discarded whatever its
        ' value: FF 00 E0 returns FF, and the next call returns E0. ReadByte throws at the end of
        ' the stream, and readID3v2 catches that.
        Dim byteData As Byte = Me._reader.ReadByte
        If Me._tagHeader.flag.isUnsynchronisation Then
            If byteData.Equals(Convert.ToByte("FF", 16)) Then
                Me._reader.ReadByte()
            End If
        End If
        Return byteData

    End Function

    ''' <summary>
    ''' ビット読込（Unsync対応）
    ''' <param name="count">読込数を指定</param>
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function readBytesUnsync(ByVal count As Integer) As Byte()

        ' The unsync path returns exactly count bytes or throws at the end of the stream; the
        ' plain ReadBytes path can return fewer bytes when the stream ends, so callers then
        ' receive a shorter array.
        If Me._tagHeader.flag.isUnsynchronisation Then
            Dim byteList As New List(Of Byte)
            For i As Integer = 0 To count - 1
                Dim byteData As Byte = Me._reader.ReadByte
                If byteData.Equals(Convert.ToByte("FF", 16)) Then
                    Me._reader.ReadByte()
                End If
                byteList.Add(byteData)
            Next
            Return byteList.ToArray
        Else
            Return (Me._reader.ReadBytes(count))
        End If

    End Function

    ''' <summary>
    ''' 読込指定FrameIDかを確認
    ''' </summary>
    ''' <param name="frameID">FrameID</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function isReadFrameID(ByVal frameID As String) As Boolean
        ' Only these seven IDs (and TDRC in 2.4) are stored in _frameTable; all other frames are
        ' skipped with Seek.
        If Me._tagHeader.version = 2 Then
            If frameID.Equals(MC_TITLE_VERSION_2) Then Return True
            If frameID.Equals(MC_ARTIST_VERSION_2) Then Return True
            If frameID.Equals(MC_ALBUM_VERSION_2) Then Return True
            If frameID.Equals(MC_YEAR_VERSION_2) Then Return True
            If frameID.Equals(MC_COMMENT_VERSION_2) Then Return True
            If frameID.Equals(MC_TRACK_NO_VERSION_2) Then Return True
            If frameID.Equals(MC_GENRE_VERSION_2) Then Return True

        Else
            If frameID.Equals(MC_TITLE_VERSION_ELSE) Then Return True
            If frameID.Equals(MC_ARTIST_VERSION_ELSE) Then Return True
            If frameID.Equals(MC_ALBUM_VERSION_ELSE) Then Return True
            If frameID.Equals(MC_YEAR_VERSION_ELSE) Then Return True
            If Me._tagHeader.version = 4 AndAlso frameID.Equals("TDRC") Then Return True
            If frameID.Equals(MC_COMMENT_VERSION_ELSE) Then Return True
            If frameID.Equals(MC_TRACK_NO_VERSION_ELSE) Then Return True
            If frameID.Equals(MC_GENRE_VERSION_ELSE) Then Return True

        End If

        Return False

    End Function

#End Region

#Region "Struct"

    ''' <summary>
    ''' ID3v2Tag情報格納構造体
    ''' </summary>
    ''' <remarks></remarks>
    Private Structure TAG_HEADER
        ''' <summary>バージョン</summary>
        Public version As Integer
        ''' <summary>フラグ</summary>
        Public flag As TAG_HEADER_FLAG
        ''' <summary>ヘッダサイズ</summary>
        Public headerSize As Integer
    End Structure

    ''' <summary>
    ''' ID3v2TagHeaderFlag構造体
    ''' </summary>
    ''' <remarks></remarks>
    Private Structure TAG_HEADER_FLAG
        ''' <summary>unsynchronisation</summary>
        Public isUnsynchronisation As Boolean
        ''' <summary>拡張ヘッダ</summary>
        Public isExtendedHeader As Boolean
    End Structure

    ''' <summary>
    ''' ID3v2Tag拡張ヘッダー
    ''' </summary>
    ''' <remarks></remarks>
    Private Structure TAG_EXT_HEADER
        ''' <summary>ヘッダサイズ</summary>
        Public headerSize As Integer
        ''' <summary>フラグ数</summary>
        Public flagBytes As Integer
        ''' <summary>フラグ</summary>
        Public flag As TAG_EXT_HEADER_FLAG
        ''' <summary>パディングサイズ</summary>
        Public paddingSize As Integer
        ''' <summary>データCRC</summary>
        Public dataCRC As Integer
        ''' <summary>制限フラグバイト</summary>
        Public restrictionsFlag As Byte
    End Structure

    ''' <summary>
    ''' TagHeaderFlag
    ''' </summary>
    ''' <remarks></remarks>
    Private Structure TAG_EXT_HEADER_FLAG
        ''' <summary>CRCの有無</summary>
        Public isCRC As Boolean
        ''' <summary>制限の有無</summary>
        Public isRestrictions As Boolean
    End Structure

    ''' <summary>
    ''' TagFrameFormatFlag
    ''' </summary>
    ''' <remarks></remarks>
    Private Structure TAG_FRAME_FORMAT_FLAG
        ''' <summary>圧縮</summary>
        Public isCompression As Boolean
        ''' <summary>暗号署名</summary>
        Public isEncryption As Boolean
        ''' <summary>グループ識別</summary>
        Public isGrouping As Boolean
    End Structure

    ''' <summary>
    ''' TAGフレーム構造体
    ''' </summary>
    ''' <remarks></remarks>
    Private Structure TAG_FRAME_HEADER

        ''' <summary>セクション識別子</summary>
        Public frameID As String
        ''' <summary>
        ''' セクションサイズ
        ''' </summary>
        ''' <remarks></remarks>
        Public frameSize As Integer
        ''' <summary>ステータスフラグ</summary>
        Public statusFlag As Byte
        ''' <summary>書式フラグ</summary>
        Public formatFlag As TAG_FRAME_FORMAT_FLAG
    End Structure

    ''' <summary>
    ''' ID3v2書込情報格納構造体
    ''' </summary>
    ''' <remarks></remarks>
    Private Structure TAG_WRITE_INFO
        ''' <summary>
        ''' Set by getID3TagFromFrame when a title frame was stored; without it writeID3v2 returns
        ''' False.
        ''' </summary>
        Public isTitleTag As Boolean
        ''' <summary>
        ''' Stream position where frame headers begin, recorded by readID3v2 after the tag and
        ''' extended headers.
        ''' </summary>
        Public frameStartPos As Long
        ''' <summary>
        ''' Absolute stream position of the title frame's first ID byte; writeID3v2 uses it as an
        ''' index into the bytes read from the file start.
        ''' </summary>
        Public titlePos As Long
        ''' <summary>
        ''' Total compression (4), encryption (1) and grouping (1) bytes after the title frame
        ''' header, 0 when there are none; readFrameHeader only ever adds to it.
        ''' </summary>
        Public addTitleSize As Integer
        ''' <summary>
        ''' Payload length of the title frame, excluding its header and those extra bytes.
        ''' </summary>
        Public titleSize As Integer
    End Structure

#End Region

End Class

' Reads an audio file's ID3 tags into private fields, rewrites its title, and builds a new file
' name from the tag values. readID3 must run before makeChangeFileName, because the name is
' assembled from the fields that readID3 fills. ID3v2 values, read through CID3v2, take
' precedence, and the 128-byte ID3v1 block at the end of the file only fills fields left empty.
' writeID3 first tries the ID3v2 title through CID3v2; otherwise it edits or appends the ID3v1
' block, which readID3v1Block leaves in _buffer for parsing or rewriting.
Imports System.Text
Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' ファイルのタグを操作する
''' </summary>
Public Class CID3

    Private _filePath As String = String.Empty
    Private _title As String = String.Empty
    Private _artist As String = String.Empty
    Private _album As String = String.Empty
    Private _year As String = String.Empty
    Private _comment As String = String.Empty
    Private _trackNo As Integer = 0
    ''' <summary>
    ''' Only the ID3v2 path sets this; when it is False, makeChangeFileName removes the track
    ''' placeholder instead of filling it.
    ''' </summary>
    Private _isTrackNo As Boolean = False
    Private _genreV1 As Short = 0
    Private _genreV2 As String = String.Empty
    ''' <summary>
    ''' Holds the last 128 bytes of the file as an ID3v1 block; an upper bound of 128 gives 129
    ''' elements, but only indexes 0 to 127 are filled and written.
    ''' </summary>
    Private _buffer(128) As Byte
    ''' <summary>
    ''' Set only after a successful CID3v2 read; it stops ID3v1 from overwriting the track and
    ''' genre, and it picks which genre field the file name uses.
    ''' </summary>
    Private _isReadID3v2 As Boolean = False

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="filePath">対象のファイルパス</param>
    Public Sub New(ByVal filePath As String)
        _filePath = filePath
    End Sub

    ''' <summary>
    ''' タイトル
    ''' </summary>
    Public ReadOnly Property title() As String
        Get
            ' Spaces are stripped here because writeID3 pads the ID3v1 title with spaces to 30
            ' bytes.
            Return _title.Trim
        End Get
    End Property

    ''' <summary>
    ''' ID3v1 の位置（ファイル末尾 128 バイト）を _buffer に読み込む。128 バイト以下のファイルは読まずに False を返す
    ''' （長さを先に確かめるので、ReadByte が -1 を返して Convert.ToByte が失敗することはない）
    ''' </summary>
    Private Function readID3v1Block(ByVal fs As FileStream) As Boolean
        ' Seeking to -128 needs at least 128 bytes; the check also rejects a file of exactly 128
        ' bytes.
        If fs.Length <= 128 Then
            Return False
        End If
        fs.Seek(-128, SeekOrigin.End)
        For index As Integer = 0 To 127
            _buffer(index) = Convert.ToByte(fs.ReadByte)
        Next index
        Return True
    End Function

    ''' <summary>
    ''' ID3情報を読み込む
    ''' </summary>
    ''' <remarks>タグがない場合はFalse</remarks>
    Public Function readID3() As Boolean

        ' The stream is read-only; this method never writes.
        Using fs As New FileStream(_filePath, FileMode.Open, FileAccess.Read)
            Try
                Dim id3BeginStr(2) As Byte

                'ID3情報があるか読み込む（ID3v1）
                If Not readID3v1Block(fs) Then
                    ' A file of 128 bytes or less returns False here, even if it begins with an
                    ' ID3v2 header.
                    Return False
                End If

                'ID3v2関連の読み込み
                fs.Seek(0, SeekOrigin.Begin)
                For index As Integer = 0 To 2
                    id3BeginStr(index) = Convert.ToByte(fs.ReadByte)
                Next index

                ' An ID3v2 header begins with the three bytes "ID3" at offset 0.
                If Encoding.Default.GetString(id3BeginStr, 0, 3).Equals("ID3") Then
                    'ID3v2ありの場合
                    Using id3v2 As New CID3v2(fs)
                        ' Fields are copied only when the whole ID3v2 read succeeds; otherwise
                        ' they stay empty for ID3v1 to supply.
                        If id3v2.readID3v2 = True Then
                            _title = id3v2.title
                            _artist = id3v2.artist
                            _album = id3v2.album
                            _year = id3v2.year
                            _comment = id3v2.comment
                            _trackNo = id3v2.trackNo
                            _isTrackNo = id3v2.isTrackNo
                            _genreV2 = id3v2.genre
                            _isReadID3v2 = True
                        End If
                    End Using
                End If

            Finally
                If IsNothing(fs) = False Then
                    fs.Close()
                End If
            End Try
        End Using

        'エラー処理 TAGがない場合Falseで返す  ID3v2が読めていたら、エラーとせずに続行する
        If Encoding.Default.GetString(_buffer, 0, 3).Equals("TAG") = False Then
            If _isReadID3v2 = False Then
                Return False
            End If
        Else
            'ID3v2が取れていない場合のみ、正しい値を入れる
            If String.IsNullOrEmpty(_title) Then
                ' ID3v1 layout used here: title at bytes 3 to 32, artist 33 to 62, album 63 to 92,
                ' year 93 to 96, and comment 97 to 124.
                _title = CCommon.trimNullChar(Encoding.Default.GetString(_buffer, 3, 30))
            End If

            If String.IsNullOrEmpty(_artist) Then
                _artist = CCommon.trimNullChar(Encoding.Default.GetString(_buffer, 33, 30))
            End If

            If String.IsNullOrEmpty(_album) Then
                _album = CCommon.trimNullChar(Encoding.Default.GetString(_buffer, 63, 30))
            End If

            If String.IsNullOrEmpty(_year) Then
                _year = CCommon.trimNullChar(Encoding.Default.GetString(_buffer, 93, 4))
            End If

            If String.IsNullOrEmpty(_comment) Then
                _comment = CCommon.trimNullChar(Encoding.Default.GetString(_buffer, 97, 28))
            End If

            If _isReadID3v2 = False Then
                ' The byte goes through its decimal text, so byte 7 becomes "7" and then 7.
                _trackNo = Convert.ToInt32(_buffer(126).ToString)
            End If

            If _isReadID3v2 = False Then
                ' Byte 127 is a genre index; makeChangeFileName turns it into a name through
                ' CCommon.getGenre.
                _genreV1 = Convert.ToInt16(_buffer(127))
            End If
        End If
        ' True means that a TAG block or an ID3v2 tag was read.
        Return True

    End Function

    ''' <summary>
    '''ID3情報 タイトルを書き込む
    ''' </summary>
    ''' <param name="title">タイトル</param>
    Public Function writeID3(ByVal title As String) As Boolean

        ' Becomes False when no ID3v1 block could be read, and later selects appending a new block
        ' over overwriting in place.
        Dim result As Boolean = True

        ' Opened read-only; writes go through CID3v2 or through the second stream below.
        Using fs As New FileStream(_filePath, FileMode.Open, FileAccess.Read)
            Try
                Dim id3BeginStr(2) As Byte

                'ID3v2でのタイトル書き込み
                For index As Integer = 0 To 2
                    id3BeginStr(index) = Convert.ToByte(fs.ReadByte)
                Next index

                If Encoding.Default.GetString(id3BeginStr, 0, 3).Equals("ID3") Then
                    'ID3v2ありの場合
                    Using id3v2 As New CID3v2(fs)
                        If id3v2.readID3v2 Then
                            If id3v2.title.Trim.Equals(title) Then
                                ' An unchanged title returns False, so the caller can tell that
                                ' nothing was written.
                                Return False
                            Else
                                If id3v2.writeID3v2(_filePath, title) Then
                                    _title = id3v2.title
                                    ' A successful ID3v2 write ends here and leaves the ID3v1
                                    ' block untouched.
                                    Return True
                                Else
                                    '書き込みに失敗しているので、ID3v1のタイトルも損なわれている
                                    'ID3v2でタイトルを上書きしているが、それは確定
                                    '後ろの4フレームは再書き込みをかける

                                    'ID3情報があるか読み込む
                                    If Not readID3v1Block(fs) Then
                                        result = False
                                    End If
                                End If
                            End If
                        Else
                            '新規ID3v2を書き込むケース（ID3v2 が読めない場合も、末尾の ID3v1 のタイトルを書き込む）
                            If Not readID3v1Block(fs) Then
                                result = False
                            End If
                        End If

                    End Using
                Else
                    'ID3v2なしの場合
                    'ID3v1のタイトルを書き込む（もともと書かれていなかった場合は新しいタグを書く）
                    'ID3情報があるか読み込む
                    If Not readID3v1Block(fs) Then
                        result = False
                    End If
                End If

            Finally
                If IsNothing(fs) = False Then
                    fs.Close()
                End If
            End Try
        End Using

        ' After any branch above, the "TAG" test decides between editing the existing block and
        ' building a new one.
        If Encoding.Default.GetString(_buffer, 0, 3).Equals("TAG") = False Then
            result = False
        Else

            _title = CCommon.trimNullChar(Encoding.Default.GetString(_buffer, 3, 30))
            ' As with ID3v2, a title equal to the stored one returns False without writing.
            If _title.Trim.Equals(title) Then
                Return False
            End If
        End If

        '書き込み準備
        Dim totalCount As Integer = Encoding.Default.GetByteCount(title)
        ' A title longer than the 30-byte field is refused rather than cut.
        If totalCount > 30 Then
            Return False
        End If

        Dim sb As New StringBuilder
        sb.Append(title)
        ' Pads to 30 bytes in the encoding the title is written in: "あい" is 4 bytes in Shift_JIS,
        ' so 26 spaces follow.
        For index As Integer = 1 To 30 - totalCount
            sb.Append(" ")
        Next index

        'バイナリ書き込み
        Using fs As New FileStream(_filePath, FileMode.Open, FileAccess.Write)
            Try
                ' result is False when no "TAG" block exists or no block could be read, so a whole
                ' new block is built.
                If result = False Then
                    '新規（ファイル終端に追加）の場合
                    Array.Clear(_buffer, 0, 128)
                    Encoding.Default.GetBytes("TAG".ToUpper.ToCharArray).CopyTo(_buffer, 0)
                    Encoding.Default.GetBytes(sb.ToString.ToCharArray).CopyTo(_buffer, 3)
                    _buffer(127) = Convert.ToByte(12)

                    ' Writing at the end keeps the existing content, so the new block becomes the
                    ' file's last 128 bytes.
                    fs.Seek(0, SeekOrigin.End)
                Else
                    ' Only bytes 3 to 32 change; the other fields read into _buffer are written
                    ' back unchanged.
                    Encoding.Default.GetBytes(sb.ToString.ToCharArray).CopyTo(_buffer, 3)
                    fs.Seek(-128, SeekOrigin.End)
                End If

                fs.Write(_buffer, 0, 128)

            Finally
                If IsNothing(fs) = False Then
                    fs.Close()
                End If
            End Try
        End Using

        ' True after either ID3v1 write, the appended block or the in-place edit.
        Return True

    End Function

    ''' <summary>
    ''' ID3情報を元に名称を変更する
    ''' </summary>
    ''' <param name="beforeFileName">変更前名称</param>
    Public Function makeChangeFileName(ByVal beforeFileName As String) As String

        ' Each placeholder from CCommon is replaced in turn; with no placeholders the name comes
        ' back as given.
        Dim resultName As String = beforeFileName

        'タイトル
        If resultName.Contains(CCommon.GC_TAG_NAME_TITLE) Then
            ' The Contains gate is case-sensitive, while the replacement ignores case and treats
            ' the placeholder as a regular-expression pattern.
            resultName = Regex.Replace(resultName, CCommon.GC_TAG_NAME_TITLE, _title.Trim, RegexOptions.IgnoreCase)
        End If

        'アーティスト
        If resultName.Contains(CCommon.GC_TAG_NAME_ARTIST) Then
            resultName = Regex.Replace(resultName, CCommon.GC_TAG_NAME_ARTIST, _artist.Trim, RegexOptions.IgnoreCase)
        End If

        'アルバム
        If resultName.Contains(CCommon.GC_TAG_NAME_ALBUM) Then
            resultName = Regex.Replace(resultName, CCommon.GC_TAG_NAME_ALBUM, _album.Trim, RegexOptions.IgnoreCase)
        End If

        '年
        If resultName.Contains(CCommon.GC_TAG_NAME_YEAR) Then
            resultName = Regex.Replace(resultName, CCommon.GC_TAG_NAME_YEAR, _year.Trim, RegexOptions.IgnoreCase)
        End If

        'コメント
        If resultName.Contains(CCommon.GC_TAG_NAME_COMMENT) Then
            resultName = Regex.Replace(resultName, CCommon.GC_TAG_NAME_COMMENT, _comment.Trim, RegexOptions.IgnoreCase)
        End If

        'トラックNo
        If resultName.Contains(CCommon.GC_TAG_NAME_TRACKNO) Then
            If _isTrackNo = True Then
                Dim trackNoStr As String = String.Empty
                ' Numbers below 10 get two digits, so 7 becomes "07" while 12 stays "12".
                If _trackNo < 10 Then
                    trackNoStr = _trackNo.ToString("00")
                Else
                    trackNoStr = _trackNo.ToString
                End If
                resultName = Regex.Replace(resultName, CCommon.GC_TAG_NAME_TRACKNO, trackNoStr, RegexOptions.IgnoreCase)
            Else
                '書きこんで何もなかった見たいな場合をケアするため
                resultName = Regex.Replace(resultName, CCommon.GC_TAG_NAME_TRACKNO, "", RegexOptions.IgnoreCase)
            End If
        End If

        'ジャンル
        If resultName.Contains(CCommon.GC_TAG_NAME_GENRE) Then
            ' An ID3v1-only read maps the genre byte to a name; after an ID3v2 read, the ID3v2
            ' genre text is used as is.
            If _isReadID3v2 = False Then
                resultName = Regex.Replace(resultName, CCommon.GC_TAG_NAME_GENRE, CCommon.getGenre(_genreV1), RegexOptions.IgnoreCase)
            Else
                resultName = Regex.Replace(resultName, CCommon.GC_TAG_NAME_GENRE, _genreV2, RegexOptions.IgnoreCase)
            End If
        End If

        Return resultName

    End Function

End Class

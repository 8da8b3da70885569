Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' アプリケーション共通の列挙子・定数・関数
''' </summary>
Public NotInheritable Class CCommon

#Region "列挙子"
    ''' <summary>
    ''' タブのインデックス（frmMain のタブの並び順）
    ''' </summary>
    Public Enum GE_TAB_INDEX As Integer
        ''' <summary>
        ''' The values follow frmMain's tab order, so a tab's SelectedIndex can be compared with
        ''' these members directly, as tabControl_SelectedIndexChanged does. Moving a tab means
        ''' renumbering here. OTHER has no tab of its own.
        ''' </summary>
        CHANGE_NAME = 0     '変更
        REPLACE = 1         '置換
        INSERT = 2          '挿入
        DELETE = 3          '削除
        SEQUENCE = 4        '連番
        ATTRIBUTES = 5      'タイムスタンプ・属性
        TAG = 6             'タグ情報
        OTHER = 7           'タブ以外（取り消し画面）
    End Enum

    ''' <summary>
    ''' ファイル変更の結果
    ''' </summary>
    Public Enum GE_RETURN_CHANGE_FILE As Integer
        RETURN_SUCCESS = 0
        RETURN_WARNING = 1
        RETURN_ERROR = 2
    End Enum

    ''' <summary>
    ''' 対象ファイルコンボボックスのインデックス
    ''' </summary>
    Public Enum GE_TARGET_FILE_CMB_INDEX As Integer
        ''' <summary>
        ''' These are positions in the target-file combo box, so its items must stay in this order:
        ''' MP3 first, then Exif.
        ''' </summary>
        MP3 = 0
        EXIF = 1
    End Enum
#End Region

#Region "定数"
    ' 変更内容データテーブルの列名
    Public Const GC_COL_NAME_CHANGE_FILE_PATH As String = "ChangeFilePath"
    ''' <summary>
    ''' Every changeable property has a Before and an After column, so one row holds the old and new
    ''' value of nine properties: the file path, the title, three timestamps and four attribute
    ''' flags.
    ''' </summary>
    Public Const GC_COL_NAME_BEFORE_FILE_PATH As String = "BeforeFilePath"
    Public Const GC_COL_NAME_AFTER_FILE_PATH As String = "AfterFilePath"
    Public Const GC_COL_NAME_BEFORE_TITLE As String = "BeforeTitle"
    Public Const GC_COL_NAME_AFTER_TITLE As String = "AfterTitle"
    Public Const GC_COL_NAME_BEFORE_CREATE_TIME As String = "BeforeCreateTime"
    Public Const GC_COL_NAME_AFTER_CREATE_TIME As String = "AfterCreateTime"
    Public Const GC_COL_NAME_BEFORE_UPDATE_TIME As String = "BeforeUpdateTime"
    Public Const GC_COL_NAME_AFTER_UPDATE_TIME As String = "AfterUpdateTime"
    Public Const GC_COL_NAME_BEFORE_ACCESS_TIME As String = "BeforeAccessTime"
    Public Const GC_COL_NAME_AFTER_ACCESS_TIME As String = "AfterAccessTime"
    Public Const GC_COL_NAME_BEFORE_READ_ONLY As String = "BeforeReadOnly"
    Public Const GC_COL_NAME_AFTER_READ_ONLY As String = "AfterReadOnly"
    Public Const GC_COL_NAME_BEFORE_HIDDEN As String = "BeforeHidden"
    Public Const GC_COL_NAME_AFTER_HIDDEN As String = "AfterHidden"
    Public Const GC_COL_NAME_BEFORE_ARCHIVE As String = "BeforeArchive"
    Public Const GC_COL_NAME_AFTER_ARCHIVE As String = "AfterArchive"
    Public Const GC_COL_NAME_BEFORE_SYSTEM As String = "BeforeSystem"
    Public Const GC_COL_NAME_AFTER_SYSTEM As String = "AfterSystem"

    ' 一覧の属性列の表示（読み取り専用・アーカイブ・システム・隠しの順に 1 文字ずつ）
    Public Const GC_ATTRIBUTES_READ_ONLY As String = "R"
    Public Const GC_ATTRIBUTES_HIDDEN As String = "H"
    Public Const GC_ATTRIBUTES_ARCHIVE As String = "A"
    Public Const GC_ATTRIBUTES_SYSTEM As String = "S"
    ''' <summary>
    ''' This character fills the position of any attribute that is not set.
    ''' </summary>
    Public Const GC_ATTRIBUTES_ELSE As String = "-"

    ''' <summary>
    ''' 元に戻した項目の文字色
    ''' </summary>
    Public Shared ReadOnly GC_UNDO_FORE_COLOR As Color = Color.Blue

    ' ファイル名に挿入するタグ名
    Public Const GC_TAG_NAME_FILENAME As String = "<FILENAME>"
    ''' <summary>
    ''' The tokens are wrapped in angle brackets so they stand apart from ordinary text in a name
    ''' pattern. btnInsertTag_Click inserts them at the caret in txtNameFromTag.
    ''' </summary>
    Public Const GC_TAG_NAME_TITLE As String = "<TITLE>"
    Public Const GC_TAG_NAME_ARTIST As String = "<ARTIST>"
    Public Const GC_TAG_NAME_ALBUM As String = "<ALBUM>"
    Public Const GC_TAG_NAME_YEAR As String = "<YEAR>"
    Public Const GC_TAG_NAME_COMMENT As String = "<COMMENT>"
    Public Const GC_TAG_NAME_TRACKNO As String = "<TRACKNO>"
    Public Const GC_TAG_NAME_GENRE As String = "<GENRE>"
    Public Const GC_TAG_NAME_IMAGEDESCRIPTION As String = "<IMAGEDESCRIPTION>"
    Public Const GC_TAG_NAME_MAKE As String = "<MAKE>"
    Public Const GC_TAG_NAME_MODEL As String = "<MODEL>"
    Public Const GC_TAG_NAME_CREATORTOOL As String = "<CREATORTOOL>"
    Public Const GC_TAG_NAME_DATETIMEORIGINAL As String = "<DATETIMEORIGINAL>"

    ' タグ情報コンボボックス（MP3）
    Public Const GC_MP3CMB_FILENAME As String = "ファイル名"
    ''' <summary>
    ''' btnInsertTag_Click matches cmbTagInfo.Text against these labels with Select Case. Each label
    ''' must differ from every other MP3 and Exif label, or the earlier branch wins.
    ''' </summary>
    Public Const GC_MP3CMB_TITLE As String = "タイトル"
    Public Const GC_MP3CMB_ARTIST As String = "アーティスト"
    Public Const GC_MP3CMB_ALBUM As String = "アルバム"
    Public Const GC_MP3CMB_YEAR As String = "年"
    Public Const GC_MP3CMB_COMMENT As String = "コメント"
    Public Const GC_MP3CMB_TRACKNO As String = "トラック番号"
    Public Const GC_MP3CMB_GENRE As String = "ジャンル"

    ' タグ情報コンボボックス（Exif）
    Public Const GC_EXIFCMB_IMAGEDESCRIPTION As String = "画像の説明"
    Public Const GC_EXIFCMB_MAKE As String = "メーカー"
    Public Const GC_EXIFCMB_MODEL As String = "機種"
    Public Const GC_EXIFCMB_CREATORTOOL As String = "ソフトウェア"
    Public Const GC_EXIFCMB_ARTIST As String = "作者"
    Public Const GC_EXIFCMB_DATETIMEORIGINAL As String = "撮影日時"

    ' 挿入タブのプリセット
    Public Const GC_INSERT_NOW As String = "現在時刻"
    Public Const GC_INSERT_CREATE_TIME As String = "作成日時"
    Public Const GC_INSERT_UPDATE_TIME As String = "更新日時"
    Public Const GC_INSERT_FOLDER_NAME As String = "フォルダ名"

    ' 位置コンボボックスの文字列
    Public Const GC_CMBSTR_FROM_TOP As String = "先頭から"
    Public Const GC_CMBSTR_FROM_BTM As String = "末尾から"
    Public Const GC_CMBSTR_TO_TOP As String = "先頭に"
    Public Const GC_CMBSTR_TO_BTM As String = "末尾に"

    ''' <summary>
    ''' ID3v1 のジャンル（番号順）
    ''' </summary>
    Private Shared ReadOnly MC_GENRE As String() = New String() { _
        "Blues", "Classic Rock", "Country", "Dance", "Disco", "Funk", "Grunge", "Hip-Hop", _
        "Jazz", "Metal", "New Age", "Oldies", "Other", "Pop", "R&B", "Rap", _
        "Reggae", "Rock", "Techno", "Industrial", "Alternative", "Ska", "Death Metal", "Pranks", _
        "Soundtrack", "Euro-Techno", "Ambient", "Trip-Hop", "Vocal", "Jazz+Funk", "Fusion", "Trance", _
        "Classical", "Instrumental", "Acid", "House", "Game", "Sound Clip", "Gospel", "Noise", _
        "AlternRock", "Bass", "Soul", "Punk", "Space", "Meditative", "Instrumental Pop", "Instrumental Rock", _
        "Ethnic", "Gothic", "Darkwave", "Techno-Industrial", "Electronic", "Pop-Folk", "Eurodance", "Dream", _
        "Southern Rock", "Comedy", "Cult", "Gangsta", "Top 40", "Christian Rap", "Pop/Funk", "Jungle", _
        "Native American", "Cabaret", "New Wave", "Psychadelic", "Rave", "Showtunes", "Trailer", "Lo-Fi", _
        "Tribal", "Acid Punk", "Acid Jazz", "Polka", "Retro", "Musical", "Rock & Roll", "Hard Rock"}
#End Region

#Region "フィールド"
    ''' <summary>
    ''' 取込待ち画面のキャンセルボタンが押されたか
    ''' </summary>
    Public Shared cancelButtonDown As Boolean = False
#End Region

#Region "関数"
    ''' <summary>
    ''' 一覧の行のファイルパス（フォルダ列 + 名前列 + 拡張子列）
    ''' </summary>
    Public Shared Function makeFilePath(ByVal lvItem As ListViewItem) As String
        ' This overload passes the row's own name column (sub-item 0), so the result is the file's
        ' current path as shown in the list.
        Return makeFilePath(lvItem.SubItems(0).Text, lvItem)
    End Function

    ''' <summary>
    ''' 一覧の行のフォルダ・拡張子に、指定した名前（拡張子なし）を合わせたファイルパス
    ''' </summary>
    Public Shared Function makeFilePath(ByVal fileName As String, ByVal lvItem As ListViewItem) As String
        ' The path is built from the folder (sub-item 3) plus the name and the extension (sub-item
        ' 1). The extension column must already carry its dot: "C:\Music", "song" and ".mp3" give
        ' "C:\Music\song.mp3".
        Return Path.Combine(lvItem.SubItems(3).Text, fileName & lvItem.SubItems(1).Text)
    End Function

    ''' <summary>
    ''' 一覧の行のコピー（Mono の Clone はサブアイテムを元の行に結び付けたままにし、
    ''' 別の一覧に入れると名前しか表示されないため、コピーのサブアイテムで行を作り直す）
    ''' </summary>
    Public Shared Function copyListViewItem(ByVal lvItem As ListViewItem) As ListViewItem
        Dim copy As ListViewItem = DirectCast(lvItem.Clone, ListViewItem)
        ' The upper bound is Count - 1, so the array has exactly one slot per sub-item.
        Dim subItems(copy.SubItems.Count - 1) As ListViewItem.ListViewSubItem
        ' CopyTo is reached through the ICollection interface of the sub-item collection.
        DirectCast(copy.SubItems, ICollection).CopyTo(subItems, 0)
        ' The first sub-item becomes the row's text. Only the image index and
        ' UseItemStyleForSubItems are taken from the clone, so other item-level settings do not
        ' carry over.
        Return New ListViewItem(subItems, copy.ImageIndex) With {.UseItemStyleForSubItems = copy.UseItemStyleForSubItems}
    End Function

    ''' <summary>
    ''' 最初の Null 文字以降と、先頭のバイトオーダーマーク（UTF-16 のタグを読むと残る）を取り除く
    ''' </summary>
    Public Shared Function trimNullChar(ByVal value As String) As String
        ' TrimStart removes every leading U+FEFF, not just one, before the null search.
        value = value.TrimStart(ChrW(&HFEFF))
        ' The string is cut at the first null, which drops fixed-length padding: "Title" followed
        ' by nulls gives "Title", and a string that starts with a null gives "".
        Dim index As Integer = value.IndexOf(ControlChars.NullChar)
        If index >= 0 Then
            Return value.Substring(0, index)
        End If
        Return value
    End Function

    ''' <summary>
    ''' ID3v1 のジャンル番号からジャンル名を取得する（該当なしは空文字）
    ''' </summary>
    Public Shared Function getGenre(ByVal genreNo As Integer) As String
        ' The table holds 80 names, so valid numbers are 0 to 79. For example, 80 or -1 returns an
        ' empty string.
        If genreNo < 0 OrElse genreNo >= MC_GENRE.Length Then
            Return String.Empty
        End If
        Return MC_GENRE(genreNo)
    End Function

    ''' <summary>
    ''' synchsafe 整数（各バイト下位 7 ビット）のサイズを取得する
    ''' </summary>
    ''' <param name="sizes">4 バイト（上位から）</param>
    ''' <param name="isTagHeader">True の場合、タグヘッダ 10 バイトを含めたサイズを返す</param>
    Public Shared Function getSynchSafeSize(ByVal sizes As Integer(), ByVal isTagHeader As Boolean) As Integer
        Dim size As Integer = 0
        For Each b As Integer In sizes
            ' Each element gives its low 7 bits, most significant first, so a high bit set in any
            ' byte is ignored. Bytes 0, 0, 2, 1 give (2 << 7) Or 1 = 257. An empty array gives 0.
            size = (size << 7) Or (b And &H7F)
        Next
        If isTagHeader Then
            ' With the header flag, 257 becomes 267, the size counted from the start of the tag
            ' header.
            size += 10
        End If
        Return size
    End Function

    ''' <summary>
    ''' サイズを synchsafe 整数の 4 バイト（上位から）にする
    ''' </summary>
    Public Shared Function setSynchSafeSize(ByVal size As Integer) As Byte()
        Dim bytes(3) As Byte
        ' Bytes are filled from the last one backwards, 7 bits at a time: 267 becomes 0, 0, 2, 11,
        ' since 2 × 128 + 11 = 267. Bits above the 28th are dropped. Once converted to Integer,
        ' the result round-trips through getSynchSafeSize with False.
        For i As Integer = 3 To 0 Step -1
            bytes(i) = CByte(size And &H7F)
            size >>= 7
        Next
        Return bytes
    End Function

    ''' <summary>
    ''' バイトのビットを Boolean のリストにする（インデックス i がビット i）
    ''' </summary>
    Public Shared Function getByteToBoolArray(ByVal value As Byte) As List(Of Boolean)
        Dim bits As New List(Of Boolean)
        For i As Integer = 0 To 7
            ' Index 0 is the least significant bit: 5 (binary 101) gives True, False, True, then
            ' five False.
            bits.Add(((value >> i) And 1) = 1)
        Next
        Return bits
    End Function

    ''' <summary>
    ''' 数値を指定桁数まで 0 で埋めた文字列にする
    ''' </summary>
    Public Shared Function formatKetaNum(ByVal num As Integer, ByVal keta As Integer) As String
        ' PadLeft only widens and never truncates: (7, 3) gives "007", but (1234, 3) stays "1234".
        Return num.ToString().PadLeft(keta, "0"c)
    End Function

    ''' <summary>
    ''' 日時を書式文字列で文字列にする（和暦の書式は日本の暦で）
    ''' </summary>
    Public Shared Function datetimeToString(ByVal dt As DateTime, ByVal format As String) As String
        ' An empty format returns "" rather than reaching ToString, which would treat an empty
        ' format as the general pattern.
        If String.IsNullOrEmpty(format) Then
            Return String.Empty
        End If
        Dim culture As New Globalization.CultureInfo("ja-JP")
        ' The check is case-sensitive, so only a lowercase "g" (the era specifier) switches to
        ' JapaneseCalendar. The era name and the year within the era then follow the Japanese era
        ' system.
        If format.Contains("g") Then
            culture.DateTimeFormat.Calendar = New Globalization.JapaneseCalendar()
        End If
        ' 1 文字の書式は標準書式と見なされないように % を付ける
        If format.Length = 1 Then
            ' For example, "d" alone is the short-date pattern, while "%d" gives just the day of
            ' the month, such as "5".
            format = "%" & format
        End If
        Return dt.ToString(format, culture)
    End Function

    ''' <summary>
    ''' 日付部分と時刻部分（秒まで）を合わせた日時にする
    ''' </summary>
    Public Shared Function crvDateTime(ByVal datePart As DateTime, ByVal timePart As DateTime) As DateTime
        ' Milliseconds and finer ticks are dropped, and the result's Kind is Unspecified, so
        ' values that differ only within a second come out equal.
        Return New DateTime(datePart.Year, datePart.Month, datePart.Day, timePart.Hour, timePart.Minute, timePart.Second)
    End Function

    ''' <summary>
    ''' 連番の開始番号・ステップとして使える数値か
    ''' </summary>
    Public Shared Function isNumericTextStep(ByVal text As String) As Boolean
        Dim number As Integer
        ' Both checks must pass. Integer.TryParse also rejects digit strings outside Integer
        ' range, such as "9999999999". Its parsed value is discarded.
        Return Ralvolix.Common.CStringUtil.isNumericRegex(text) AndAlso Integer.TryParse(text, number)
    End Function

    ''' <summary>
    ''' 取り消しデータをバイナリファイルに保存する
    ''' </summary>
    Public Shared Sub saveToBinaryFile(ByVal changeData As CChangeDataBinary, ByVal filePath As String)
        ' FileMode.Create overwrites any existing file. BinaryFormatter requires CChangeDataBinary
        ' and everything it references to be serializable, or Serialize throws.
        Using fs As New FileStream(filePath, FileMode.Create, FileAccess.Write)
            Dim formatter As New BinaryFormatter()
            formatter.Serialize(fs, changeData)
        End Using
    End Sub

    ''' <summary>
    ''' 取り消しデータをバイナリファイルから読み込む
    ''' </summary>
    Public Shared Function loadFromBinaryFile(ByVal filePath As String) As CChangeDataBinary
        ' Open throws if the file does not exist. DirectCast throws InvalidCastException if the
        ' stream holds another type. Using still closes the stream after the Return.
        Using fs As New FileStream(filePath, FileMode.Open, FileAccess.Read)
            Dim formatter As New BinaryFormatter()
            Return DirectCast(formatter.Deserialize(fs), CChangeDataBinary)
        End Using
    End Function

    ''' <summary>
    ''' バックアップファイルのパス（同じフォルダの「名前.bak」、既にあれば「名前(n).bak」）
    ''' </summary>
    Public Shared Function makeBuckUpFile(ByVal filePath As String) As String
        ' The candidate names are "a.mp3.bak", then "a.mp3(1).bak", "a.mp3(2).bak" and so on. The
        ' original extension is kept, and only existing files are checked; nothing is created
        ' here.
        Dim buckUpFilePath As String = filePath & ".bak"
        Dim count As Integer = 1
        While File.Exists(buckUpFilePath)
            buckUpFilePath = filePath & "(" & count.ToString() & ").bak"
            count += 1
        End While
        Return buckUpFilePath
    End Function

    ''' <summary>
    ''' MP3 のタグ情報コンボボックスの項目
    ''' </summary>
    Public Shared Function getMP3TagInfoArray() As String()
        ' The array order is the combo's item order, and each call returns a new array.
        Return New String() {GC_MP3CMB_FILENAME, GC_MP3CMB_TITLE, GC_MP3CMB_ARTIST, GC_MP3CMB_ALBUM, _
                             GC_MP3CMB_YEAR, GC_MP3CMB_COMMENT, GC_MP3CMB_TRACKNO, GC_MP3CMB_GENRE}
    End Function

    ''' <summary>
    ''' Exif のタグ情報コンボボックスの項目
    ''' </summary>
    Public Shared Function getExifTagInfoArray() As String()
        ' The Exif list keeps this order, with the artist label after the software label.
        Return New String() {GC_EXIFCMB_IMAGEDESCRIPTION, GC_EXIFCMB_MAKE, GC_EXIFCMB_MODEL, _
                             GC_EXIFCMB_CREATORTOOL, GC_EXIFCMB_ARTIST, GC_EXIFCMB_DATETIMEORIGINAL}
    End Function
#End Region

End Class

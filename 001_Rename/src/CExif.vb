' Reads six string tags from an image file's Exif data and puts them into a file-name template. A
' caller creates the object with a path, calls readExif to fill the cached tag fields from the
' bitmap's property items, and then calls makeChangeFileName, which swaps each CCommon tag
' placeholder found in the name for the matching field. readExif must run first; otherwise every
' placeholder becomes an empty string. Each tag found sets its own bit in a flag, so the scan can
' stop once all six have been read.
Option Strict On
Option Explicit On

Imports System.Text.RegularExpressions
Imports Ralvolix.Common

''' <summary>
''' 画像ファイル用Exif情報取得クラス
''' </summary>
Public Class CExif

#Region "定数"

    'TIFF IFD 0 の タグ
    ''' <summary>画像タイトル</summary>
    Private Const c_Tag_ImageDescription As Int32 = 270
    ''' <summary>製造者</summary>
    Private Const c_Tag_Make As Int32 = 271
    ''' <summary>モデル名</summary>
    Private Const c_Tag_Model As Int32 = 272
    ''' <summary>撮影器具上のソフトウェア</summary>
    Private Const c_Tag_CreatorTool As Int32 = 305
    ''' <summary>撮影者</summary>
    Private Const c_Tag_Artist As Int32 = 315

    'TIFF ExifIFDの タグ
    ''' <summary>撮影日時(原画像生成日時)</summary>
    Private Const c_Tag_DateTimeOriginal As Int32 = 36867

    ''' <summary>取得判定値</summary>
    Private Const c_JudgmentValue As Int32 = 63

#End Region

#Region "フィールド"

    ''' <summary>ファイルパス</summary>
    Private _filePath As String = String.Empty

    ''' <summary>画像名</summary>
    Private _imageDescription As String = String.Empty
    ''' <summary>製造者</summary>
    Private _make As String = String.Empty
    ''' <summary>モデル名</summary>
    Private _model As String = String.Empty
    ''' <summary>撮影器具</summary>
    Private _creatorTool As String = String.Empty
    ''' <summary>撮影者</summary>
    Private _artist As String = String.Empty
    ''' <summary>撮影日時</summary>
    Private _dateTimeOriginal As String = String.Empty

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="filePath">画像ファイルのパス</param>
    Public Sub New(ByVal filePath As String)
        _filePath = filePath
    End Sub

#End Region

#Region "パブリックメソッド"

    ''' <summary>
    ''' ExifInfoを読み込む
    ''' </summary>
    Public Sub readExif()
        '情報取得 確認用
        Dim intCheckFlag As Int32 = 0

        ' Opening the file as a Bitmap decodes the image, and a missing or non-image file makes
        ' the constructor throw to the caller; Using disposes the bitmap, which releases the file
        ' when the scan ends.
        Using bmp As New Bitmap(_filePath)

            Dim pitem As Drawing.Imaging.PropertyItem

            ' Only ASCII-typed items (Type 2) whose Id matches one of the tag constants are used;
            ' every other item is passed over.
            For Each pitem In bmp.PropertyItems

                '画像名 string
                If pitem.Id = c_Tag_ImageDescription And pitem.Type = 2 Then
                    ' The raw bytes are decoded as ASCII and passed to CCommon.trimNullChar
                    ' because Exif ASCII values include a trailing NUL byte; bit 1 marks this tag
                    ' as read.
                    _imageDescription = CCommon.trimNullChar(System.Text.Encoding.ASCII.GetString(pitem.Value))
                    intCheckFlag = intCheckFlag Or 1
                '製造者 string
                ElseIf pitem.Id = c_Tag_Make And pitem.Type = 2 Then
                    _make = CCommon.trimNullChar(System.Text.Encoding.ASCII.GetString(pitem.Value))
                    intCheckFlag = intCheckFlag Or 2
                'モデル名 string
                ElseIf pitem.Id = c_Tag_Model And pitem.Type = 2 Then
                    _model = CCommon.trimNullChar(System.Text.Encoding.ASCII.GetString(pitem.Value))
                    intCheckFlag = intCheckFlag Or 4
                '撮影器具上のソフトウェア
                ElseIf pitem.Id = c_Tag_CreatorTool And pitem.Type = 2 Then
                    _creatorTool = CCommon.trimNullChar(System.Text.Encoding.ASCII.GetString(pitem.Value))
                    intCheckFlag = intCheckFlag Or 8
                '撮影者 string
                ElseIf pitem.Id = c_Tag_Artist And pitem.Type = 2 Then
                    _artist = CCommon.trimNullChar(System.Text.Encoding.ASCII.GetString(pitem.Value))
                    intCheckFlag = intCheckFlag Or 16
                Else
                    '撮影日時 string(yyyy:mm:dd hh:mm:ss )
                    If pitem.Id = c_Tag_DateTimeOriginal And pitem.Type = 2 Then
                        ' The value is kept as raw text in the Exif layout yyyy:MM:dd HH:mm:ss and
                        ' is parsed only later, in makeChangeFileName.
                        _dateTimeOriginal = CCommon.trimNullChar(System.Text.Encoding.ASCII.GetString(pitem.Value))
                        intCheckFlag = intCheckFlag Or 32
                    End If

                    ' 63 is 1+2+4+8+16+32, so all six tags have been read. This check runs only
                    ' for items that are not one of the first five tags, so the loop stops at the
                    ' first such item seen after the last bit is set.
                    If intCheckFlag.Equals(c_JudgmentValue) Then
                        Exit For
                    End If
                End If
            Next
        End Using

    End Sub

    ''' <summary>
    ''' 新ファイル名作成用メソッド
    ''' </summary>
    ''' <param name="beforeFileName">変更前ファイル名</param>
    ''' <returns>変更後ファイル名</returns>
    Public Function makeChangeFileName(ByVal beforeFileName As String) As String

        Dim changeFileName As String = beforeFileName

        ' Contains compares with exact case but Regex.Replace ignores case, so a placeholder is
        ' replaced in every casing only when it also appears once in the constant's own casing;
        ' the constant is used as a regex pattern as it stands.
        If changeFileName.Contains(CCommon.GC_TAG_NAME_IMAGEDESCRIPTION) Then
            ' Surrounding spaces are trimmed from the tag value before it goes into the name.
            changeFileName = Regex.Replace(changeFileName, CCommon.GC_TAG_NAME_IMAGEDESCRIPTION, _imageDescription.Trim, RegexOptions.IgnoreCase)
        End If
        If changeFileName.Contains(CCommon.GC_TAG_NAME_MAKE) Then
            changeFileName = Regex.Replace(changeFileName, CCommon.GC_TAG_NAME_MAKE, _make.Trim, RegexOptions.IgnoreCase)
        End If
        If changeFileName.Contains(CCommon.GC_TAG_NAME_MODEL) Then
            changeFileName = Regex.Replace(changeFileName, CCommon.GC_TAG_NAME_MODEL, _model.Trim, RegexOptions.IgnoreCase)
        End If
        If changeFileName.Contains(CCommon.GC_TAG_NAME_CREATORTOOL) Then
            changeFileName = Regex.Replace(changeFileName, CCommon.GC_TAG_NAME_CREATORTOOL, _creatorTool.Trim, RegexOptions.IgnoreCase)
        End If
        If changeFileName.Contains(CCommon.GC_TAG_NAME_ARTIST) Then
            changeFileName = Regex.Replace(changeFileName, CCommon.GC_TAG_NAME_ARTIST, _artist.Trim, RegexOptions.IgnoreCase)
        End If
        If changeFileName.Contains(CCommon.GC_TAG_NAME_DATETIMEORIGINAL) Then
            Dim dt As DateTime
            Dim changeDateTime As String = String.Empty
            ' The format string matches the Exif layout, and Nothing as the provider means the
            ' current culture; an empty or malformed value fails the parse, and the placeholder
            ' then becomes an empty string, not the raw text.
            If Date.TryParseExact(_dateTimeOriginal.Trim, "yyyy:MM:dd HH:mm:ss", Nothing, Globalization.DateTimeStyles.None, dt) Then
                ' A parsed date is rewritten with the user's format from
                ' My.Settings.formatDateTime.
                changeDateTime = CCommon.datetimeToString(dt, My.Settings.formatDateTime)
            End If
            changeFileName = Regex.Replace(changeFileName, CCommon.GC_TAG_NAME_DATETIMEORIGINAL, changeDateTime, RegexOptions.IgnoreCase)
        End If

        ' Placeholders that do not occur in the name leave it unchanged, so a name with no tags is
        ' returned as given.
        Return changeFileName
    End Function

#End Region

End Class

Imports System.IO

''' <summary>
''' パスに関する汎用関数を提供するクラス。
''' </summary>
Public NotInheritable Class CPathUtil

    ''' <summary>
    ''' パス及びファイル名に使用できない文字の有無を判定します。
    ''' </summary>
    ''' <param name="astrPathName">パス及びファイル名文字列</param>
    ''' <returns>
    ''' <b>False = </b>無効文字は含まれていない。<br></br>
    ''' <b>True = </b>無効文字が含まれている。
    ''' </returns>
    Public Shared Function hasInvalidFileNameChars(ByVal astrPathName As String) As [Boolean]
        'パス及びファイル名に使用できない文字一覧を取得
        Dim mchrInvalidFname As Char() = Path.GetInvalidFileNameChars()
        'パス及びファイル名に使用できない文字が含まれるか。
        If astrPathName.IndexOfAny(mchrInvalidFname) < 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' パスに使用できない文字の有無を判定します。
    ''' </summary>
    ''' <param name="astrPathName">パス及びファイル名文字列</param>
    ''' <returns>
    ''' <b>False = </b>無効文字は含まれていない。<br></br>
    ''' <b>True = </b>無効文字が含まれている。
    ''' </returns>
    Public Shared Function hasInvalidPathChars(ByVal astrPathName As String) As [Boolean]
        'パスに使用できない文字一覧を取得
        Dim mchrInvalidPath As Char() = Path.GetInvalidPathChars()
        'パスに使用できない文字が含まれるか。
        If astrPathName.IndexOfAny(mchrInvalidPath) < 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' 状況に応じて相対パス、ネットワークパス、または UNC を完全なパスに変換します。
    ''' </summary>
    ''' <param name="astrRelativePath">変換する相対パス、ネットワークパス、または UNC 名。</param>
    ''' <returns>状況に応じて <paramref name="astrRelativePath"/> を変換したフォルダ パス。</returns>
    Public Shared Function getAbsolutePath(ByVal astrRelativePath As String) As String
        Return Path.GetFullPath(astrRelativePath)
    End Function

    ''' <summary>
    ''' 状況に応じて相対パス、ネットワークパス、または UNC を完全なパスに変換します。
    ''' </summary>
    ''' <param name="astrRelativePath">変換する相対パス、ネットワークパス、または UNC 名。</param>
    ''' <param name="astrBasePath">変換結果の起点となるベースパス</param>
    ''' <returns>状況に応じて <paramref name="astrRelativePath"/> を変換したフォルダ パス。</returns>
    Public Shared Function getAbsolutePath(ByVal astrRelativePath As String _
                                         , ByVal astrBasePath As String) As String
        '変換対象のベースパスが存在する。
        'かつ、ディレクトリの末尾が"パス区切り文字(半角:\)" で終わっていない 。
        If Directory.Exists(astrBasePath) = True _
            AndAlso astrBasePath.EndsWith(Path.DirectorySeparatorChar) = False Then
            'ベースパスの末尾に"パス区切り文字(半角:\)"を付与し、ディレクトリを表すURIとする。
            astrBasePath += Path.DirectorySeparatorChar
        End If
        'ベースパスのフォルダを基点として結合する（Uri と同じく、末尾が区切り文字でないベースは親フォルダを基点とする）
        '"#" や "%" を URI の記号として読まないよう、Uri ではなくパスとして結合する
        Dim mstrBaseFolder As String = Path.GetDirectoryName(astrBasePath)

        'フォルダパスを返す為、フルパスを返す
        Return Path.GetFullPath(Path.Combine(If(mstrBaseFolder, astrBasePath), astrRelativePath))
    End Function

    ''' <summary>
    ''' 相対パスに変換します。
    ''' </summary>
    ''' <param name="astrAbsolutePath">変換する絶対パス。</param>
    ''' <returns>状況に応じて <paramref name="astrAbsolutePath"/> を変換した相対パス。</returns>
    Public Shared Function getRelativePath(ByVal astrAbsolutePath As String) As String
        Return getRelativePath(astrAbsolutePath, Environment.CurrentDirectory + Path.DirectorySeparatorChar)
    End Function

    ''' <summary>
    ''' 相対パスに変換します。
    ''' </summary>
    ''' <param name="astrAbsolutePath">変換する絶対パス。</param>
    ''' <param name="astrBasePath">変換結果の起点となるベースパス</param>
    ''' <returns>状況に応じて <paramref name="astrAbsolutePath"/> を変換した相対パス。</returns>
    Public Shared Function getRelativePath(ByVal astrAbsolutePath As String _
                                         , ByVal astrBasePath As String) As String

        '変換後パス
        Dim mstrRes As String

        '変換対象のベースパスが存在する。
        'かつ、ディレクトリの末尾が"パス区切り文字(半角:\)" で終わっていない 。
        If Directory.Exists(astrBasePath) = True _
            AndAlso astrBasePath.EndsWith(Path.DirectorySeparatorChar) = False Then
            'ベースパスの末尾に"パス区切り文字(半角:\)"を付与し、ディレクトリを表すURIとする。
            astrBasePath += Path.DirectorySeparatorChar
        End If
        'ベースパスを基点とする Uri オブジェクトを生成
        Dim mobjBaseUri As New Uri(astrBasePath)

        'ベースパスを基点とした絶対 Uri を生成
        Dim mobjAbsoluteUri As New Uri(mobjBaseUri, astrAbsolutePath)
        '相対パスを取得
        mstrRes = mobjBaseUri.MakeRelativeUri(mobjAbsoluteUri).ToString

        'URIエスケープ文字列をなしにする為、デコード（"+" はそのまま）後、置換を行い返す。
        Return Uri.UnescapeDataString(mstrRes).Replace(Path.AltDirectorySeparatorChar, Path.DirectorySeparatorChar)
    End Function

End Class

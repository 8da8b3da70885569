''' <summary>
''' 制御文字を定義するためのクラス。
''' 何が制御文字であるかをわかりやすくするためのクラスです。
''' </summary>
Public NotInheritable Class CControlChars

    ' 制御文字一覧
    ''' <summary>SC_COMMA : &#0044;（半角カンマ, U+002C）</summary>
    Public Const SC_COMMA As Char = ","c
    ''' <summary>SC_PERIOD : &#0046;（半角ピリオド, U+002E）</summary>
    Public Const SC_PERIOD As Char = "."c
    ''' <summary>SC_HANKAKU_SPACE : &#x0020;（半角スペース, U+0020）</summary>
    Public Const SC_HANKAKU_SPACE As Char = " "c
    ''' <summary>SC_ZENKAKU_SPACE : &#x3000;（全角スペース, U+3000）</summary>
    Public Const SC_ZENKAKU_SPACE As Char = "　"c

End Class

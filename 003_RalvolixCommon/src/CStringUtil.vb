Imports System.Text
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Security.Cryptography
Public NotInheritable Class CStringUtil
    ''' <summary>
    ''' 使用する数値型.<br></br>
    ''' (使用する数値型に合わせてCStringUtil.isNumericメソッドの判定が自動処理されます。)
    ''' </summary>
    Public Enum SE_NUMERIC_TYPE
        ''' <summary>16bit符号付整数型、Shortを使用</summary>
        TYPE_SHORT
        ''' <summary>32bit符号付整数型、Integerを使用</summary>
        TYPE_INTEGER
        ''' <summary>64bit符号付整数型、Longを使用</summary>
        TYPE_LONG
        ''' <summary>128ビット十進数型、Decimalを使用</summary>
        TYPE_DECIMAL
        ''' <summary>単精度浮動小数点数型、Singleを使用 ※指数部で 38 ケタ、仮数部で 7 ケタの精度まで表現可能</summary>
        TYPE_SINGLE
        ''' <summary>倍精度浮動小数点数型、Doubleを使用 ※指数部で 308 ケタ、仮数部で 15 ケタの精度まで表現可能</summary>
        TYPE_DOUBLE
    End Enum
    ''' <summary>
    ''' 渡された文字が数値であるかを判定します。<br></br>
    ''' つまり、第二パラメータ<paramref name="aenmType"/>を省略した場合は、
    ''' 使用する数値型Doubleに使用可能な値であるかを返します。
    ''' </summary>
    ''' <param name="astrValue">判定する値</param>
    ''' <param name="aenmType">使用する数値型。<br></br>省略された場合は、SE_NUMERIC_TYPE.TYPE_DOUBLE
    ''' <see cref="CStringUtil.SE_NUMERIC_TYPE"/></param>
    ''' <returns>
    ''' True = 数値である<br></br>
    ''' False = 数値でない
    ''' </returns>
    Public Shared Function isNumeric(ByVal astrValue As String _
                                   , Optional ByVal aenmType As CStringUtil.SE_NUMERIC_TYPE = CStringUtil.SE_NUMERIC_TYPE.TYPE_DOUBLE) As Boolean
        '何もしない・判定用'
        Dim mshtCheck As Short = 0&
        Dim mintCheck As Integer = 0&
        Dim mlngCheck As Long = 0&
        Dim mdecCheck As Decimal = 0D
        Dim msglCheck As Single = 0&
        Dim mdblCheck As Double = 0&

        '変換の種類によって、スタイルを変更する。
        Select Case aenmType
            Case CStringUtil.SE_NUMERIC_TYPE.TYPE_SHORT
                Return Short.TryParse(astrValue, Globalization.NumberStyles.Any, Nothing, mshtCheck)
            Case CStringUtil.SE_NUMERIC_TYPE.TYPE_INTEGER
                Return Integer.TryParse(astrValue, Globalization.NumberStyles.Any, Nothing, mintCheck)
            Case CStringUtil.SE_NUMERIC_TYPE.TYPE_LONG
                Return Long.TryParse(astrValue, Globalization.NumberStyles.Any, Nothing, mlngCheck)
            Case CStringUtil.SE_NUMERIC_TYPE.TYPE_DECIMAL
                Return Decimal.TryParse(astrValue, Globalization.NumberStyles.Any, Nothing, mdecCheck)
            Case CStringUtil.SE_NUMERIC_TYPE.TYPE_SINGLE
                Return Single.TryParse(astrValue, Globalization.NumberStyles.Any, Nothing, msglCheck)
            Case CStringUtil.SE_NUMERIC_TYPE.TYPE_DOUBLE
                Return Double.TryParse(astrValue, Globalization.NumberStyles.Any, Nothing, mdblCheck)
        End Select
    End Function

    ''' <summary>
    ''' 渡された文字が数値であるかを正規表現にて判定します。
    ''' </summary>
    ''' <param name="astrValue">判定する値</param>
    ''' <returns>
    ''' True = 数値である<br></br>
    ''' False = 数値でない
    ''' </returns>
    Public Shared Function isNumericRegex(ByVal astrValue As String) As Boolean
        Return Regex.IsMatch(astrValue, "^[0-9]+$")
    End Function

    ''' <summary>
    ''' 渡された文字が全て全角文字であるかを検証します。
    ''' </summary>
    ''' <param name="astrTarget">検証する文字列</param>
    ''' <returns>
    ''' True = 検証文字列は全て全角文字である。<br></br>
    ''' False = 検証文字列の半角文字が存在する
    ''' </returns>
    Public Shared Function isZenkaku(ByVal astrTarget As String) As Boolean
        'バイト参照から、文字数の2倍よりバイト数が小さければ半角が含まれている。'
        Return byteLength(astrTarget).Equals(astrTarget.Length * 2)
    End Function

    ''' <summary>
    ''' 渡された文字が全て半角文字であるかを検証します。
    ''' </summary>
    ''' <param name="astrTarget">検証する文字列</param>
    ''' <returns>
    ''' True = 検証文字列は全て半角文字である。<br></br>
    ''' False = 検証文字列の全角文字が存在する
    ''' </returns>
    Public Shared Function isHankaku(ByVal astrTarget As String) As Boolean
        '全てが半角であるために、文字数とバイト数が一致する。'
        Return byteLength(astrTarget).Equals(astrTarget.Length)
    End Function

    ''' <summary>
    ''' 指定された文字列を十進数型 (<c>Short</c>) の値に変換します。<br></br>
    ''' 変換できない場合、<b>False</b>を返し、
    ''' <b>ashtRes</b> 引数は0に設定されます。
    ''' </summary>
    ''' <param name="astrValue">変換する文字列</param>
    ''' <param name="ashtRes"><b>True時</b>, <b>astrValue</b>を十進数(short)に変換した値を返します。<br></br>
    ''' <b>False時</b>, 0を返します。</param>
    ''' <returns><b>True時</b>, <b>astrValue</b> が正常に変換された場合。<br></br>
    ''' <b>False時</b>, <b>astrValue</b> が <b>Nothing</b> または変換できない場合。</returns>
    Public Overloads Shared Function toNumeric(ByVal astrValue As String _
                                             , ByRef ashtRes As Short) As Boolean
        'boolean型、及び out/refに値の設定を行う。' 
        Dim mblnRes As Boolean = Short.TryParse(astrValue, Globalization.NumberStyles.Any, Nothing, ashtRes)
        'mblnResがFalseであれば無申告型として0を設定する。''
        If mblnRes.Equals(False) Then ashtRes = 0
        '戻り値にmblnRes(変換結果)を設定する。
        Return mblnRes
    End Function

    ''' <summary>
    ''' 指定された文字列を十進数型 (<c>Integer</c>) の値に変換します。<br></br>
    ''' 変換できない場合、<b>False</b>を返し、
    ''' <b>aintRes</b> 引数は0に設定されます。
    ''' </summary>
    ''' <param name="astrValue">変換する文字列</param>
    ''' <param name="aintRes"><b>True時</b>, <b>astrValue</b>を十進数(int)に変換した値を返します。<br></br>
    ''' <b>False時</b>, 0を返します。</param>
    ''' <returns><b>True時</b>, <b>astrValue</b> が正常に変換された場合。<br></br>
    ''' <b>False時</b>, <b>astrValue</b> が <b>Nothing</b> または変換できない場合。</returns>
    ''' <remarks>実態は<c>System.Int32</c></remarks>
    Public Overloads Shared Function toNumeric(ByVal astrValue As String _
                                             , ByRef aintRes As Integer) As Boolean
        'boolean型、及び out/refに値の設定を行う。'
        Dim mblnRes As Boolean = Integer.TryParse(astrValue, Globalization.NumberStyles.Any, Nothing, aintRes)
        'mblnResがFalseであれば無申告型として0を設定する。''
        If mblnRes.Equals(False) Then aintRes = 0
        '戻り値にmblnRes(変換結果)を設定する。
        Return mblnRes
    End Function

    ''' <summary>
    ''' 指定された文字列を十進数型 (<c>Long</c>) の値に変換します。<br></br>
    ''' 変換できない場合、<b>False</b>を返し、
    ''' <b>alngRes</b> 引数は0に設定されます。
    ''' </summary>
    ''' <param name="astrValue">変換する文字列</param>
    ''' <param name="alngRes"><b>True時</b>, <b>astrValue</b>を十進数(long)に変換した値を返します。<br></br>
    ''' <b>False時</b>, 0を返します。</param>
    ''' <returns><b>True時</b>, <b>astrValue</b> が正常に変換された場合。<br></br>
    ''' <b>False時</b>, <b>astrValue</b> が <b>Nothing</b> または変換できない場合。</returns>
    ''' <remarks>実態は<c>System.Int64</c></remarks>
    Public Overloads Shared Function toNumeric(ByVal astrValue As String _
                                             , ByRef alngRes As Long) As Boolean
        'boolean型、及び out/refに値の設定を行う。'
        Dim mblnRes As Boolean = Long.TryParse(astrValue, Globalization.NumberStyles.Any, Nothing, alngRes)
        'mblnResがFalseであれば無申告型として0を設定する。''
        If mblnRes.Equals(False) Then alngRes = 0
        '戻り値にmblnRes(変換結果)を設定する。
        Return mblnRes
    End Function

    ''' <summary>
    ''' 指定された文字列を十進数型 (<c>Decimal</c>) の値に変換します。<br></br>
    ''' 変換できない場合、<b>False</b>を返し、
    ''' <b>adecRes</b> 引数は0に設定されます。
    ''' </summary>
    ''' <param name="astrValue">変換する文字列</param>
    ''' <param name="adecRes"><b>True時</b>, <b>astrValue</b>を十進数(Decimal)に変換した値を返します。<br></br>
    ''' <b>False時</b>, 0を返します。</param>
    ''' <returns><b>True時</b>, <b>astrValue</b> が正常に変換された場合。<br></br>
    ''' <b>False時</b>, <b>astrValue</b> が <b>Nothing</b> または変換できない場合。</returns>
    ''' <remarks>実態は<c>System.Decimal</c></remarks>
    Public Overloads Shared Function toNumeric(ByVal astrValue As String _
                                             , ByRef adecRes As Decimal) As Boolean
        'boolean型、及び out/refに値の設定を行う。'
        Dim mblnRes As Boolean = Decimal.TryParse(astrValue, Globalization.NumberStyles.Any, Nothing, adecRes)
        'mblnResがFalseであれば無申告型として0を設定する。''
        If mblnRes.Equals(False) Then adecRes = 0D
        '戻り値にmblnRes(変換結果)を設定する。
        Return mblnRes
    End Function

    ''' <summary>
    ''' 指定された文字列を十進数型 (<c>Single</c>) の値に変換します。<br></br>
    ''' 変換できない場合、<b>False</b>を返し、
    ''' <b>asglRes</b> 引数は0に設定されます。
    ''' </summary>
    ''' <param name="astrValue">変換する文字列</param>
    ''' <param name="asglRes"><b>True時</b>, <b>astrValue</b>を十進数(single)に変換した値を返します。<br></br>
    ''' <b>False時</b>, 0を返します。</param>
    ''' <returns><b>True時</b>, <b>astrValue</b> が正常に変換された場合。<br></br>
    ''' <b>False時</b>, <b>astrValue</b> が <b>Nothing</b> または変換できない場合。</returns>
    ''' <remarks>実態は<c>System.Single</c></remarks>
    Public Overloads Shared Function toNumeric(ByVal astrValue As String _
                                             , ByRef asglRes As Single) As Boolean
        'boolean型、及び out/refに値の設定を行う。'
        Dim mblnRes As Boolean = Single.TryParse(astrValue, Globalization.NumberStyles.Any, Nothing, asglRes)
        'mblnResがFalseであれば無申告型として0を設定する。''
        If mblnRes.Equals(False) Then asglRes = 0.0F
        '戻り値にmblnRes(変換結果)を設定する。
        Return mblnRes
    End Function

    ''' <summary>
    ''' 指定された文字列を十進数型 (<c>Double</c>) の値に変換します。<br></br>
    ''' 変換できない場合、<b>False</b>を返し、
    ''' <b>adblRes</b> 引数は0に設定されます。
    ''' </summary>
    ''' <param name="astrValue">変換する文字列</param>
    ''' <param name="adblRes"><b>True時</b>, <b>astrValue</b>を十進数(double)に変換した値を返します。<br></br>
    ''' <b>False時</b>, 0を返します。</param>
    ''' <returns><b>True時</b>, <b>astrValue</b> が正常に変換された場合。<br></br>
    ''' <b>False時</b>, <b>astrValue</b> が <b>Nothing</b> または変換できない場合。</returns>
    ''' <remarks>実態は<c>System.Double</c></remarks>
    Public Overloads Shared Function toNumeric(ByVal astrValue As String _
                                             , ByRef adblRes As Double) As Boolean
        'boolean型、及び out/refに値の設定を行う。'
        Dim mblnRes As Boolean = Double.TryParse(astrValue, Globalization.NumberStyles.Any, Nothing, adblRes)
        'mblnResがFalseであれば無申告型として0を設定する。''
        If mblnRes.Equals(False) Then adblRes = 0.0R
        '戻り値にmblnRes(変換結果)を設定する。
        Return mblnRes
    End Function

    ''' <summary>
    ''' 指定された基数で表された文字列を十進数(<c>Short</c>)に変換します。<br></br>
    ''' 変換できない場合、<b>False</b>を返し、
    ''' <b>ashtRes</b> 引数は0に設定されます。
    ''' </summary>
    ''' <param name="astrValue">変換する文字列</param>
    ''' <param name="aintRadix">変換前の基数</param>
    ''' <param name="ashtRes"><b>True時</b>, <b>astrValue</b>を十進数(short)に変換した値を返します。<br></br>
    ''' <b>False時</b>, 0を返します。</param>
    ''' <returns><b>True時</b>, <b>astrValue</b>が正常に変換された場合。<br></br>
    ''' <b>False時</b>, <b>astrValue</b>が空文字列、2,8,10,16進数以外の数値または最上位ビットに値が含まれている場合</returns>
    ''' <remarks>最上位ビット(符号フラグ)が立っている値は変換失敗とします。</remarks>
    Public Overloads Shared Function radixToNumeric(ByVal astrValue As String _
                                                  , ByVal aintRadix As Integer _
                                                  , ByRef ashtRes As Short) As Boolean
        Try
            '基数が2,8,10,16ならtrue / 以外ならfalseを返す
            Select Case aintRadix
                Case 2, 8, 10, 16
                    '引数の文字列(astrValue)を基数(aintRadix)で表された値から十進数型(Int16)整数に変換する
                    ashtRes = Convert.ToInt16(astrValue, aintRadix)

                    '変換後に最上位ビット(符号フラグ)が立っていたらfalseを返す
                    If (ashtRes And &H8000).Equals(0) = False Then
                        ashtRes = 0
                        Return False
                    End If

                    Return True
                Case Else
                    ashtRes = 0
                    Return False
            End Select
        Catch ex As Exception
            ashtRes = 0
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 指定された基数で表された文字列を十進数(<c>Integer</c>)に変換します。<br></br>
    ''' 変換できない場合、<b>False</b>を返し、
    ''' <b>aintRes</b> 引数は0に設定されます。
    ''' </summary>
    ''' <param name="astrValue">変換する文字列</param>
    ''' <param name="aintRadix">変換前の基数</param>
    ''' <param name="aintRes"><b>True時</b>, <b>astrValue</b>を十進数(int)に変換した値を返します。<br></br>
    ''' <b>False時</b>, 0を返します。</param>
    ''' <returns><b>True時</b>, <b>astrValue</b>が正常に変換された場合。<br></br>
    ''' <b>False時</b>, <b>astrValue</b>が空文字列、2,8,10,16進数以外の数値または最上位ビットに値が含まれている場合</returns>
    ''' <remarks>最上位ビット(符号フラグ)が立っている値は変換失敗とします。</remarks>
    Public Overloads Shared Function radixToNumeric(ByVal astrValue As String _
                                                  , ByVal aintRadix As Integer _
                                                  , ByRef aintRes As Integer) As Boolean
        Try
            '基数が2,8,10,16ならtrue / 以外ならfalseを返す
            Select Case aintRadix
                Case 2, 8, 10, 16
                    '引数の文字列(astrValue)を基数(aintRadix)で表された値から十進数型(Int32)整数に変換する
                    aintRes = Convert.ToInt32(astrValue, aintRadix)

                    '変換後に最上位ビット(符号フラグ)が立っていたらfalseを返す
                    If (aintRes And Integer.MinValue).Equals(0) = False Then
                        aintRes = 0
                        Return False
                    End If

                    Return True
                Case Else
                    aintRes = 0
                    Return False
            End Select
        Catch ex As Exception
            aintRes = 0
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 指定された基数で表された文字列を十進数(<c>Long</c>)に変換します。<br></br>
    ''' 変換できない場合、<b>False</b>を返し、
    ''' <b>alngRes</b> 引数は0に設定されます。
    ''' </summary>
    ''' <param name="astrValue">変換する文字列</param>
    ''' <param name="aintRadix">変換前の基数</param>
    ''' <param name="alngRes"><b>True時</b>, <b>astrValue</b>を十進数(long)に変換した値を返します。<br></br>
    ''' <b>False時</b>, 0を返します。</param>
    ''' <returns><b>True時</b>, <b>astrValue</b>が正常に変換された場合。<br></br>
    ''' <b>False時</b>, <b>astrValue</b>が空文字列、2,8,10,16進数以外の数値または最上位ビットに値が含まれている場合</returns>
    ''' <remarks>最上位ビット(符号フラグ)が立っている値は変換失敗とします。</remarks>
    Public Overloads Shared Function radixToNumeric(ByVal astrValue As String _
                                                  , ByVal aintRadix As Integer _
                                                  , ByRef alngRes As Long) As Boolean
        Try
            '基数が2,8,10,16ならtrue / 以外ならfalseを返す
            Select Case aintRadix
                Case 2, 8, 10, 16
                    '引数の文字列(astrValue)を基数(aintRadix)で表された値から十進数型(Int64)整数に変換する
                    alngRes = Convert.ToInt64(astrValue, aintRadix)

                    '変換後に最上位ビット(符号フラグ)が立っていたらfalseを返す
                    If (alngRes And Long.MinValue).Equals(0L) = False Then
                        alngRes = 0
                        Return False
                    End If

                    Return True
                Case Else
                    alngRes = 0
                    Return False
            End Select
        Catch ex As Exception
            alngRes = 0
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 十進数(<c>Short</c>)を基数指定をもとに変換します。<br></br></summary>
    ''' <param name="ashtValue">変換する十進数</param>
    ''' <param name="aintRadix">変換後の基数</param>
    ''' <param name="astrRes">2,8,10,16何れかの場合、
    ''' 指定された基数で表された<b>ashtValue</b>を返します。<br></br>
    ''' 2,8,10,16何れでもない基数指定の場合、Empty文字列を返します。</param>
    ''' <returns><b>True時</b>, 基数が2,8,10,16進数何れかの数値の場合<br></br>
    ''' <b>False時</b>, 基数が2,8,10,16進数以外の数値</returns>
    Public Overloads Shared Function numericToRadix(ByVal ashtValue As Short _
                                                  , ByVal aintRadix As Integer _
                                                  , ByRef astrRes As String) As Boolean
        '基数が2,8,10,16ならtrue / 以外ならfalseを返す
        Select Case aintRadix
            Case 2, 8, 10, 16
                '指定された基数(aintRadix)で表されたashtValue(10進数: Short型)の文字列に変換する
                astrRes = CType(Convert.ToString(ashtValue, aintRadix), String).ToUpper
                Return True
            Case Else
                astrRes = String.Empty
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 十進数(<c>Integer</c>)を基数指定をもとに変換します。<br></br></summary>
    ''' <param name="aintValue">変換する十進数</param>
    ''' <param name="aintRadix">変換後の基数</param>
    ''' <param name="astrRes">2,8,10,16何れかの場合、
    ''' 指定された基数で表された<b>aintValue</b>を返します。<br></br>
    ''' 2,8,10,16何れでもない基数指定の場合、Empty文字列を返します。</param>
    ''' <returns><b>True時</b>, 基数が2,8,10,16進数何れかの数値の場合<br></br>
    ''' <b>False時</b>, 基数が2,8,10,16進数以外の数値</returns>
    Public Overloads Shared Function numericToRadix(ByVal aintValue As Integer _
                                                  , ByVal aintRadix As Integer _
                                                  , ByRef astrRes As String) As Boolean
        '基数が2,8,10,16ならtrue / 以外ならfalseを返す
        Select Case aintRadix
            Case 2, 8, 10, 16
                '指定された基数(aintRadix)で表されたaintValue(10進数: Integer型)の文字列に変換する
                astrRes = CType(Convert.ToString(aintValue, aintRadix), String).ToUpper
                Return True
            Case Else
                astrRes = String.Empty
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 十進数(<c>Long</c>)を基数指定をもとに変換します。<br></br></summary>
    ''' <param name="alngValue">変換する十進数</param>
    ''' <param name="aintRadix">変換後の基数</param>
    ''' <param name="astrRes">2,8,10,16何れかの場合、
    ''' 指定された基数で表された<b>alngValue</b>を返します。<br></br>
    ''' 2,8,10,16何れでもない基数指定の場合、Empty文字列を返します。</param>
    ''' <returns><b>True時</b>, 基数が2,8,10,16進数何れかの数値の場合<br></br>
    ''' <b>False時</b>, 基数が2,8,10,16進数以外の数値</returns>
    Public Overloads Shared Function numericToRadix(ByVal alngValue As Long _
                                                  , ByVal aintRadix As Integer _
                                                  , ByRef astrRes As String) As Boolean
        '基数が2,8,10,16ならtrue / 以外ならfalseを返す
        Select Case aintRadix
            Case 2, 8, 10, 16
                '指定された基数(aintRadix)で表されたalngValue(10進数: Long型)の文字列に変換する
                astrRes = CType(Convert.ToString(alngValue, aintRadix), String).ToUpper
                Return True
            Case Else
                astrRes = String.Empty
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 任意の基数(2,8,10,16)を他の(2,8,10,16)基数に変換します。
    ''' </summary>
    ''' <param name="astrValue">変換する値。</param>
    ''' <param name="aintBeforeRadix">変換前の基数</param>
    ''' <param name="aintAfterRadix">変換後の基数</param>
    ''' <param name="astrRes">True時、<paramref name="aintBeforeRadix"/>から<paramref name="aintAfterRadix"/>へ変換した文字列。
    ''' False時、Empty文字列。</param>
    ''' <returns>True:変換成功、False:変換失敗</returns>
    Public Shared Function radixToOtherRadix(ByVal astrValue As String _
                                           , ByVal aintBeforeRadix As Integer _
                                           , ByVal aintAfterRadix As Integer _
                                           , ByRef astrRes As String) As Boolean

        Dim mintRes As Integer = 0
        If radixToNumeric(astrValue, aintBeforeRadix, mintRes).Equals(False) Then
            astrRes = String.Empty
            Return False
        End If

        If numericToRadix(mintRes, aintAfterRadix, astrRes).Equals(False) Then
            astrRes = String.Empty
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' 文字列をyyyyMMdd書式指定をもとに日時へ変換します。<br></br></summary>
    ''' <param name="astrValue">変換する値</param>
    ''' <param name="adtmRes">
    ''' <b>True時</b><br></br>変換した日時<br></br>
    ''' <b>False時</b><br></br>MinValue</param>
    ''' <returns><b>True時</b>, 変換成功。
    ''' <br></br><b>False時</b>, 変換失敗。<br></br>変換できないパターンについては別メソッドを参照</returns>
    ''' <remarks>変換できないパターン<br></br>
    ''' <list type="bullet">
    ''' <item>{年:1月} {日:未設定} {時:未設定} の場合、<b>False</b>を返し、
    ''' <b>adtmRes</b> 引数は<b>Date.MinValue</b>を返します。</item>
    ''' <item>{年:2月} {日:30} {時:未設定} の場合、<b>False</b>を返し、
    ''' <b>adtmRes</b> 引数は<b>Date.MinValue</b>を返します。</item>
    ''' </list></remarks>
    Public Overloads Shared Function toDateTime(ByVal astrValue As String _
                                              , ByRef adtmRes As Date) As Boolean
        Return CStringUtil.toDateTime(astrValue, "yyyyMMdd", adtmRes)
    End Function

    ''' <summary>
    ''' 文字列を指定書式をもとに日時へ変換します。<br></br></summary>
    ''' <param name="astrValue">変換する値</param>
    ''' <param name="astrFormat">変換する前の値の書式</param>
    ''' <param name="adtmRes">
    ''' <b>True時</b><br></br>変換した日時<br></br>
    ''' <b>False時</b><br></br>MinValue</param>
    ''' <returns><b>True時</b>, 変換成功。
    ''' <br></br><b>False時</b>, 変換失敗。<br></br>変換できないパターンについては別メソッドの説明を参照</returns>
    ''' <remarks>変換できないパターン<br></br>
    ''' <list type="bullet">
    ''' <item>{年:1月} {日:未設定} {時:未設定} の場合、<b>False</b>を返し、
    ''' <b>adtmRes</b> 引数は<b>Date.MinValue</b>を返します。</item>
    ''' <item>{年:2月} {日:30} {時:未設定} の場合、<b>False</b>を返し、
    ''' <b>adtmRes</b> 引数は<b>Date.MinValue</b>を返します。</item>
    ''' </list></remarks>
    Public Overloads Shared Function toDateTime(ByVal astrValue As String _
                                              , ByVal astrFormat As String _
                                              , ByRef adtmRes As Date) As Boolean
        '戻り値の取得後、事前処理した値を無申告と見なし、かつnull,emptyを考慮し、MinValueを返す
        'falseの場合、失敗。
        If DateTime.TryParseExact(astrValue, _
                                  astrFormat, _
                                  Globalization.DateTimeFormatInfo.InvariantInfo, _
                                  Globalization.DateTimeStyles.None, _
                                  adtmRes).Equals(False) Then
            'out引数を無使用時の値として設定
            adtmRes = DateTime.MinValue
            '変換不能であった為、false
            Return False
        End If

        '戻り値true(成功とする。)
        Return True
    End Function

    ''' <summary>
    ''' 日付を示す文字列を指定のフォーマットで返します。
    ''' </summary>
    ''' <param name="astrValue">日付を示す文字列</param>
    ''' <returns>"yyyy/MM/dd"フォーマットの日付を示す文字列</returns>
    ''' <remarks>
    ''' 想定されるの日付文字列の書式は以下の通りです。<br></br>
    ''' <b>yyyyMMdd</b> 例)20070101<br></br>
    ''' <br></br>変換失敗した場合は、<b>astrValue</b>を返します。
    ''' </remarks>
    Public Overloads Shared Function formatDateString(ByVal astrValue As String) As String
        Return CStringUtil.formatDateString(astrValue, "yyyyMMdd", "yyyy/MM/dd")
    End Function

    ''' <summary>
    ''' 日付を示す文字列を指定のフォーマットで返します。
    ''' </summary>
    ''' <param name="astrValue">日付を示す文字列</param>
    ''' <param name="astrBeforeFormat"><b>astrValue</b>の変換前の文字列の形式</param>
    ''' <returns>"yyyy/MM/dd"フォーマットの日付を示す文字列</returns>
    Public Overloads Shared Function formatDateString(ByVal astrValue As String _
                                                    , ByVal astrBeforeFormat As String) As String
        Return CStringUtil.formatDateString(astrValue, astrBeforeFormat, "yyyy/MM/dd")
    End Function

    ''' <summary>
    ''' 日付を示す文字列を指定のフォーマットで返します。
    ''' </summary>
    ''' <param name="astrValue">日付を示す文字列</param>
    ''' <param name="astrBeforeFormat"><b>astrValue</b>の変換前の文字列の形式</param>
    ''' <param name="astrAfterFormat">変換後のフォーマット</param>
    ''' <returns><b>astrAfterFormat</b>に指定された形式の日付を示す文字列</returns>
    ''' <remarks>例として、dateに"20070101"という文字列で指定された日付が入っているものとする。<br></br>
    ''' <code>
    ''' CStringUtil.formatDateString(date, "yyyyMMdd", "yyyy/MM/dd")
    ''' </code>
    ''' とすると、"2007/01/01"が返される。
    ''' </remarks>
    Public Overloads Shared Function formatDateString(ByVal astrValue As String _
                                                    , ByVal astrBeforeFormat As String _
                                                    , ByVal astrAfterFormat As String) As String
        Dim mdtmValue As Date = Nothing

        If CStringUtil.toDateTime(astrValue, astrBeforeFormat, mdtmValue).Equals(False) Then
            Return astrValue
        End If

        Dim mstrRes As String = String.Empty

        Try
            mstrRes = mdtmValue.ToString(astrAfterFormat)
            Return mstrRes
        Catch ex As Exception
            Return astrValue
        End Try
    End Function

    ''' <summary>
    ''' <b>指定された文字列のバイト数を起点とした指定バイトからの残りを文字列を取得します。</b><br></br>
    ''' (1バイト文字=半角, 2バイト文字=全角とします。Shift_JISを使用します。)
    ''' <example>指定された文字列が以下の場合
    ''' <pre>Dim test As String = "私は東京都の会社員です。"</pre>
    ''' <pre>CStringUtil.byteSubstring(test, 2)</pre>
    ''' の場合、<pre>"は東京都の会社員です。"</pre>が返されます。
    ''' </example>
    ''' </summary>
    ''' <param name="astrValue">取得元の文字列</param>
    ''' <param name="aintStart">取得した部分文字列の開始位置</param>
    ''' <returns>部分文字列</returns>
    Public Overloads Shared Function byteSubstring(ByVal astrValue As String _
                                                 , ByVal aintStart As Integer) As String
        Dim mbytStr() As Byte
        Dim mencShiftJis As Encoding = Encoding.GetEncoding("Shift_JIS")
        mbytStr = mencShiftJis.GetBytes(astrValue)
        Return mencShiftJis.GetString(mbytStr, aintStart, (mbytStr.Length - aintStart))
    End Function

    ''' <summary>
    ''' <b>指定された文字列のバイト数を起点とした指定バイトからの指定バイト分を文字列を取得します。</b><br></br>
    ''' (1バイト文字=半角, 2バイト文字=全角とします。Shift_JISを使用します。)
    ''' <example>指定された文字列が以下の場合
    ''' <pre>Dim test As String = "私は東京都の会社員です。"</pre>
    ''' <pre>CStringUtil.byteSubstring(test, 2, 6)</pre>
    ''' の場合、<pre>"は東京"</pre>が返されます。
    ''' </example>
    ''' </summary>
    ''' <param name="astrValue">取得元の文字列</param>
    ''' <param name="aintStart">取得した部分文字列の開始位置</param>
    ''' <param name="aintLength">取得する長さ</param>
    ''' <returns>部分文字列</returns>
    Public Overloads Shared Function byteSubstring(ByVal astrValue As String _
                                                 , ByVal aintStart As Integer _
                                                 , ByVal aintLength As Integer) As String

        Dim mbytStr() As Byte
        Dim mencShiftJis As Encoding = Encoding.GetEncoding("Shift_JIS")
        mbytStr = mencShiftJis.GetBytes(astrValue)
        Return mencShiftJis.GetString(mbytStr, aintStart, aintLength)
    End Function

    ''' <summary>
    ''' 文字列をbyte長を基準に右詰め、かつbyte長を超える分を切り捨てます。
    ''' </summary>
    ''' <param name="astrValue">対象</param>
    ''' <param name="aintTotalBytes">指定する長さ</param>
    ''' <returns>右詰された文字列</returns>
    ''' <remarks>PadLeftメソッドでは表現しきれない全角文字の有無に対応する場合に使用してください。<br></br>
    ''' パディング文字には半角スペースを使用します。<br></br>
    ''' <example>例として、strに"ABCDE"という文字列が入っているものとし、intTotalBytesに"10"が設定されているものとする。
    ''' <code>
    ''' CStringUtil.bytePadLeft(str,intTotalBytes)
    ''' </code>
    ''' とすると、文字列"     ABCDE"が返される。
    ''' </example>
    ''' <pre>
    ''' パディングの方法は
    ''' 1.文字長が指定byte長に達する迄、指定された文字をパディング
    ''' 2.パディング後の文字列のbyte長が指定byte長を超える場合、末尾から指定byte長分を切り出す
    ''' </pre></remarks>
    Public Overloads Shared Function bytePadLeft(ByVal astrValue As String _
                                               , ByVal aintTotalBytes As Integer) As String
        Return CStringUtil.bytePadLeft(astrValue, aintTotalBytes, CControlChars.SC_HANKAKU_SPACE)
    End Function

    ''' <summary>
    ''' 文字列をbyte長を基準に右詰め、かつbyte長を超える分を切り捨てます。
    ''' </summary>
    ''' <param name="astrValue">対象</param>
    ''' <param name="aintTotalBytes">指定する長さ</param>
    ''' <param name="achrPaddingChar">パディングする文字</param>
    ''' <returns>右詰された文字列</returns>
    ''' <remarks>PadLeftメソッドでは表現しきれない全角文字の有無に対応する場合に使用してください。<br></br>
    ''' <example>例として、strに"ABCDE"という文字列が入っているものとし、intTotalBytesに"10"、
    ''' achrPaddingCharに"X"が設定されているものとする。
    ''' <code>
    ''' CStringUtil.bytePadLeft(str,intTotalBytes,"X"c)
    ''' </code>
    ''' とすると、文字列"XXXXXABCDE"が返される。
    ''' </example>
    ''' <pre>
    ''' パディングの方法は
    ''' 1.文字長が指定byte長に達する迄、指定された文字をパディング
    ''' 2.パディング後の文字列のbyte長が指定byte長を超える場合、末尾から指定byte長分を切り出す
    ''' </pre>
    ''' </remarks>
    Public Overloads Shared Function bytePadLeft(ByVal astrValue As String _
                                               , ByVal aintTotalBytes As Integer _
                                               , ByVal achrPaddingChar As Char) As String
        Dim mstrLeft As String = astrValue.PadLeft(aintTotalBytes, achrPaddingChar)
        'バイト切出し
        Return CStringUtil.byteSubstring(mstrLeft, CStringUtil.byteLength(mstrLeft) - aintTotalBytes, aintTotalBytes)
    End Function

    ''' <summary>
    ''' 文字列をbyte長を基準に左詰め、かつbyte長を超える分を切り捨てます。
    ''' </summary>
    ''' <param name="astrValue">対象</param>
    ''' <param name="aintTotalBytes">指定する長さ</param>
    ''' <returns>左詰された文字列</returns>
    ''' <remarks>PadRightメソッドでは表現しきれない全角文字の有無に対応する場合に使用してください。<br></br>
    ''' パディング文字には半角スペースを使用します。<br></br>
    ''' <example>例として、strに"ABCDE"という文字列が入っているものとし、intTotalBytesに"10"が設定されているものとする。
    ''' <code>
    ''' CStringUtil.bytePadRight(str,intTotalBytes)
    ''' </code>
    ''' とすると、文字列"ABCDE     "が返される。
    ''' </example>
    ''' <pre>
    ''' パディングの方法は
    ''' 1.文字長が指定byte長に達する迄、指定された文字をパディング
    ''' 2.パディング後の文字列のbyte長が指定byte長を超える場合、先頭から指定byte長分を切り出す
    ''' </pre></remarks>
    Public Overloads Shared Function bytePadRight(ByVal astrValue As String _
                                                , ByVal aintTotalBytes As Integer) As String
        Return CStringUtil.bytePadRight(astrValue, aintTotalBytes, CControlChars.SC_HANKAKU_SPACE)
    End Function

    ''' <summary>
    ''' 文字列をbyte長を基準に左詰め、かつbyte長を超える分を切り捨てます。
    ''' </summary>
    ''' <param name="astrValue">対象</param>
    ''' <param name="aintTotalBytes">指定する長さ</param>
    ''' <param name="achrPaddingChar">パディングする文字</param>
    ''' <returns>左詰された文字列</returns>
    ''' <remarks>PadRightメソッドでは表現しきれない全角文字の有無に対応する場合に使用してください。<br></br>
    ''' <example>例として、strに"ABCDE"という文字列が入っているものとし、intTotalBytesに"10"、
    ''' achrPaddingCharに"X"が設定されているものとする。
    ''' <code>
    ''' CStringUtil.bytePadRight(str,intTotalBytes,"X"c)
    ''' </code>
    ''' とすると、文字列"ABCDEXXXXX"が返される。
    ''' </example>
    ''' <pre>
    ''' パディングの方法は
    ''' 1.文字長が指定byte長に達する迄、指定された文字をパディング
    ''' 2.パディング後の文字列のbyte長が指定byte長を超える場合、先頭から指定byte長分を切り出す
    ''' </pre></remarks>
    Public Overloads Shared Function bytePadRight(ByVal astrValue As String _
                                                , ByVal aintTotalBytes As Integer _
                                                , ByVal achrPaddingChar As Char) As String
        Dim mstrRight As String = astrValue.PadRight(aintTotalBytes, achrPaddingChar)
        'バイト切出し
        Return CStringUtil.byteSubstring(mstrRight, 0, aintTotalBytes)
    End Function

    ''' <summary>
    ''' 指定した文字列のShift_JISでの<b>byte長</b>を返します。
    ''' </summary>
    ''' <param name="astrValue">判定する文字列</param>
    ''' <returns>指定文字列のShift_JISでの<b>バイト長</b>を返します。<br></br>
    ''' <b>Nothing</b>または空文字列の場合は<b>0</b>を返します。</returns>
    ''' <remarks>戻り値と文字数との差分が<b>0</b>であれば、全て半角文字の文字列であることがわかります。<br></br>
    ''' 差分が0を超える場合、全角文字が含まれていることがわかります。
    ''' <br></br>
    ''' <example>プログラムの利用例
    ''' <list type="table">
    ''' <item>
    ''' <term>Dim takoStr As String = "あいう"</term>
    ''' <description>全角のみ3文字</description>
    ''' </item>
    ''' <item>
    ''' <term>Dim result As Integer = CStringUtil.byteLength(takoStr) - takoStr.Length</term>
    ''' <description>balance: 3</description>
    ''' </item>
    ''' <item>
    ''' <term><b>takoStr = </b>"ABC"</term>
    ''' <description>半角のみ3文字</description>
    ''' </item>
    ''' <item>
    ''' <term>result = CStringUtil.byteLength(takoStr) - takoStr.Length</term>
    ''' <description>balance: 0</description>
    ''' </item>
    ''' </list>
    ''' </example></remarks>
    Public Overloads Shared Function byteLength(ByVal astrValue As String) As Integer
        'nullまたは空文字列ならば0を返す
        If (astrValue Is Nothing OrElse String.IsNullOrEmpty(astrValue)) Then
            Return 0
        End If

        'エンコーディングオブジェクト取得
        Dim mencShiftJis As Encoding = Encoding.GetEncoding("Shift_JIS")
        'バイト数を返す
        Return mencShiftJis.GetByteCount(astrValue)
    End Function
    ''' <summary>
    ''' 指定された文字列を指定された文字列を秘密鍵として暗号化します。
    ''' </summary>
    ''' <param name="astrValue">対象文字列</param>
    ''' <param name="astrKey">秘密鍵の文字列(暗号化とは合わせて複合化に必要。)、DESの鍵長を超える場合、XORで折り返して詰め込まれる。</param>
    ''' <returns>暗号文字列(Base64形式)</returns>
    ''' <remarks>
    ''' 実態はDES(Data Encryption Standard)と呼ばれるDESCryptoServiceProviderを用いた共通秘密鍵暗号方式<br></br>
    ''' <b>但し、秘密鍵が非常に短いため送信路も含めた高い安全性が要求される場合には、暗号方式の要検討が必要です。
    ''' </b>
    ''' <br></br><br></br>
    ''' <b>ピアからピアへの流れ</b>
    ''' <list type="number">
    ''' <listheader>
    ''' <description>ピアAにて</description>
    ''' </listheader>
    ''' <item>
    ''' <description><paramref name="astrValue"/>に対してencryptString()を行う。</description>
    ''' </item>
    ''' <item>
    ''' <description>ピアBへデータ送信</description>
    ''' </item>
    ''' <listheader>
    ''' <description>ピアBにて</description>
    ''' </listheader>
    ''' <item>
    ''' <description>ピアAより送信された暗号文字列に対し<paramref name="astrKey"/>を用いてdecryptString()により複合化を行う。</description>
    ''' </item>
    ''' </list>
    ''' </remarks>
    Public Shared Function encryptString(ByVal astrValue As String _
                                       , ByVal astrKey As String) As String
        Dim mbytValue() As Byte = Nothing
        Dim mbytKey() As Byte = Nothing
        Dim mbytEncrypt() As Byte = Nothing
        Dim mypcyEncryptor As ICryptoTransform = Nothing

        '対象文字をバイト配列に変換する
        mbytValue = Encoding.UTF8.GetBytes(astrValue)

        'DES暗号化サービス生成
        Using mprvCryptoServiceDES As New DESCryptoServiceProvider
            'バイト配列型秘密鍵をDES暗号化サービスに適応
            mbytKey = Encoding.UTF8.GetBytes(astrKey)
            'DES暗号化サービス側の秘密鍵長(byte)に秘密鍵(byte[])を合わせる。
            mprvCryptoServiceDES.Key = ResizeBytesArray(mbytKey, mprvCryptoServiceDES.Key.Length)
            'DES暗号化サービス側の初期ベクタ長(byte)に秘密鍵(byte[])を合わせる。
            mprvCryptoServiceDES.IV = ResizeBytesArray(mbytKey, mprvCryptoServiceDES.IV.Length)

            '暗号化設定された書き込み専用メモリストリームを作成する。
            Using mstrmMemory As New MemoryStream()
                Try
                    'DES暗号化オブジェクトの作成
                    mypcyEncryptor = mprvCryptoServiceDES.CreateEncryptor()
                    '書き込み専用暗号ストリームを作成。
                    Using mstrmCryptoStream As New CryptoStream(mstrmMemory, _
                                                                mypcyEncryptor, _
                                                                CryptoStreamMode.Write)
                        Try
                            '暗号化ストリームにデータ書き込み。
                            mstrmCryptoStream.Write(mbytValue, 0, mbytValue.Length)
                            '最終のブロックを書き込む
                            mstrmCryptoStream.FlushFinalBlock()
                            '暗号化オブジェクトを取得。
                            mbytEncrypt = mstrmMemory.ToArray()
                        Finally
                            'ストリームを閉じる
                            mstrmCryptoStream.Close()
                        End Try
                    End Using
                Finally
                    'ストリームを閉じる
                    mstrmMemory.Close()
                End Try
            End Using
        End Using

        '結果をBase64形式の文字列に変換。
        Return Convert.ToBase64String(mbytEncrypt)

    End Function

    ''' <summary>
    ''' 指定された文字列を指定された文字列を秘密鍵として複合化します。
    ''' </summary>
    ''' <param name="astrValue">暗号文字列(Base64形式)</param>
    ''' <param name="astrKey">暗号化とは合わせて複合化に必要な秘密鍵の文字列。DESの鍵長を超える場合、XORで折り返して詰め込まれる。</param>
    ''' <returns>複合文字列。複合化できない場合はNothing。</returns>
    ''' <remarks>
    ''' 実態はDES(Data Encryption Standard)と呼ばれるDESCryptoServiceProviderを用いた共通秘密鍵暗号方式<br></br>
    ''' 但し、秘密鍵が非常に短いため送信路も含めた高い安全性が要求される場合には、暗号方式の要検討が必要です。
    ''' <br></br>encryptString/decryptStringメソッドの同一環境の複合化処理側のメソッドについては、
    ''' 同一処理、かつ同一Keyである場合に限り複合化可能である事に注意してください。
    ''' <br></br><br></br>
    ''' <b>ピアからピアへの流れ</b>
    ''' <list type="number">
    ''' <listheader>
    ''' <description>ピアAにて</description>
    ''' </listheader>
    ''' <item>
    ''' <description>対象文字列に対してencryptString()を行う。</description>
    ''' </item>
    ''' <item>
    ''' <description>ピアBへデータ送信</description>
    ''' </item>
    ''' <listheader>
    ''' <description>ピアBにて</description>
    ''' </listheader>
    ''' <item>
    ''' <description>ピアAより送信された暗号文字列に対し<paramref name="astrKey"/>を用いてdecryptString()により複合化を行う。</description>
    ''' </item>
    ''' </list>
    ''' </remarks>
    Public Shared Function decryptString(ByVal astrValue As String _
                                       , ByVal astrKey As String) As String

        ' 暗号化に使用する秘密鍵用のバイト型配列を初期化 
        Dim mbytKey() As Byte = Nothing
        Dim mbytValue() As Byte = Nothing

        'DES暗号化サービスのインスタンス化
        Using mprvCryptoServiceDES As New DESCryptoServiceProvider()
            Try

                ' 秘密鍵を文字列からバイト型配列に変換 
                mbytKey = Encoding.UTF8.GetBytes(astrKey)
                'DES暗号化サービス側の秘密鍵長(byte)に秘密鍵(byte[])を合わせる。
                mprvCryptoServiceDES.Key = ResizeBytesArray(mbytKey, mprvCryptoServiceDES.Key.Length)
                'DES暗号化サービス側の初期ベクタ長(byte)に秘密鍵(byte[])を合わせる。
                mprvCryptoServiceDES.IV = ResizeBytesArray(mbytKey, mprvCryptoServiceDES.IV.Length)

                ' 暗号文をBase64形式の文字列からバイト型配列に変換 
                mbytValue = Convert.FromBase64String(astrValue)

                ' 暗号化された文字列を格納するためのメモリストリームを作成 
                Using mprvMemoryStream As New System.IO.MemoryStream(mbytValue)

                    Try
                        ' 複合化オブジェクトを生成
                        Dim mprvDecryptor As ICryptoTransform = mprvCryptoServiceDES.CreateDecryptor()

                        ' この読み込み専用ストリームから読み込むと複合化が行われる
                        Using mprvCryptoStream As New System.Security.Cryptography.CryptoStream(mprvMemoryStream, _
                                                                                                mprvDecryptor, _
                                                                                                CryptoStreamMode.Read)
                            Try
                                'データを複合
                                Using mstrmReader As New System.IO.StreamReader(mprvCryptoStream, Encoding.UTF8)
                                    Try
                                        'データの文字列を取得
                                        Return mstrmReader.ReadToEnd()
                                    Finally
                                        'ストリーム閉じる
                                        mstrmReader.Close()
                                    End Try
                                End Using
                            Finally
                                'ストリームを閉じる
                                mprvCryptoStream.Close()
                            End Try
                        End Using
                    Finally
                        'ストリームを閉じる
                        mprvMemoryStream.Close()
                    End Try
                End Using
            Catch ex As Exception
                Return Nothing
            End Try
        End Using
    End Function

    ''' <summary>
    ''' byte[]をnewSizeに合わせてリサイズします
    ''' </summary>
    ''' <param name="bytes">byte配列</param>
    ''' <param name="newSize">新しいサイズ</param>
    ''' <returns>新しいbyte[]</returns>
    ''' <remarks> newSizeがbytesより小さかった場合はXORで折り返させて詰める。 </remarks>
    Private Shared Function ResizeBytesArray(ByVal bytes() As Byte, ByVal newSize As Integer) As Byte()

        Dim mintResize As Integer = 0
        Dim mbytNewArray(newSize - 1) As Byte

        '指定された秘密鍵生成で利用するbyteが元配列より大きいか。
        If bytes.Length <= newSize Then

            ' 大きい場合は新しい値をコピー 
            For mintResize = 0 To bytes.Length - 1
                mbytNewArray(mintResize) = bytes(mintResize)
            Next
        Else

            ' 小さい場合はXORで詰める 
            Dim mintIdx As Integer = 0
            For mintResize = 0 To bytes.Length - 1
                mbytNewArray(mintIdx) = mbytNewArray(mintIdx) Xor bytes(mintResize)
                mintIdx += 1
                If (mintIdx >= mbytNewArray.Length) Then mintIdx = 0
            Next
        End If

        Return mbytNewArray
    End Function

End Class

Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
''' <summary>
''' オブジェクトに関する汎用関数を提供するクラス。
''' </summary>
Public NotInheritable Class CObjectUtil

    ''' <summary>
    ''' シリアル化/逆シリアル化を使用してオブジェクトをディープコピー(クローン)します。
    ''' </summary>
    ''' <param name="aobjValue">ディープコピー(クローン)元オブジェクト</param>
    ''' <returns>ディープコピー(クローン)オブジェクト</returns>
    ''' <remarks>参照型のコピーを行うため、<see cref="System.ICloneable.Clone()"/>と違い、この処理ではメンバ変数レベルで完全にコピーが行われます。
    ''' </remarks>
    Public Shared Function deepCopyClone(ByVal aobjValue As Object) As Object
        ' Stays Nothing only if Deserialize never completes; any exception from Serialize or
        ' Deserialize reaches the caller, because the Try has no Catch.
        Dim mobjRes As Object = Nothing

        ' The stream holds the whole serialized object graph, so every object reachable from the
        ' argument must be serializable or Serialize throws.
        Using mobjStrm As New MemoryStream
            ' The Finally only guarantees that the stream is closed; it does not handle errors.
            Try
                'シリアル化/逆シリアル化のためのフォーマッタを生成します。
                Dim mobjBinary As New BinaryFormatter
                '書き込み専用メモリストリームにオブジェクトをシリアル化します。
                mobjBinary.Serialize(mobjStrm, aobjValue)
                'ストリームの位置をリセットします。
                mobjStrm.Position = 0
                '読み取り専用メモリストリームからオブジェクトを逆シリアル化します。
                mobjRes = mobjBinary.Deserialize(mobjStrm)
            Finally
                'ストリームを閉じる
                mobjStrm.Close()
            End Try
        End Using

        'deepCopyCloneの戻り値にmobjRes(逆シリアル化されたオブジェクト)を設定します。
        Return mobjRes

    End Function

    ''' <summary>
    ''' Nullの場合文字列にNulls(Empty)を返します。
    ''' </summary>
    ''' <param name="aobjValue">値</param>
    ''' <returns>文字列型オブジェクト</returns>
    Public Shared Function nvl(ByVal aobjValue As Object) As String

        'nvlの結果を文字列に変換して返す。
        Return nvl(aobjValue, String.Empty).ToString()

    End Function

    ''' <summary>
    ''' Nullの場合別の値を置き換えます。
    ''' </summary>
    ''' <param name="aobjValue">値</param>
    ''' <param name="aobjConvertValue">Nullの場合に設定する値</param>
    Public Shared Function nvl(ByVal aobjValue As Object _
                             , ByVal aobjConvertValue As Object) As Object
        ' Nothing and DBNull.Value both map to the substitute, so missing references and database
        ' nulls are treated alike.
        If aobjValue Is Nothing Then
            Return aobjConvertValue
        End If
        ' For example, nvl(DBNull.Value, 0) returns 0, while nvl(0, 1) returns 0 because only
        ' these two null forms are replaced.
        If IsDBNull(aobjValue) Then
            Return aobjConvertValue
        Else
            ' Any other value, including an empty string, is returned unchanged.
            Return aobjValue
        End If
    End Function

End Class

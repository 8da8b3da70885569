Imports Ralvolix.Common

''' <summary>
''' 003_RalvolixCommon の使用例（コンソール）
''' </summary>
Module Program

    Sub Main()
        Console.WriteLine("isNumeric(""12.5"")          = " & CStringUtil.isNumeric("12.5").ToString())
        ' radixToOtherRadix writes its result into binary through the last argument and returns a
        ' Boolean that is ignored here; "FF" in base 16 gives "11111111".
        Dim binary As String = Nothing
        CStringUtil.radixToOtherRadix("FF", 16, 2, binary)
        Console.WriteLine("FF (16) -> 2               = " & binary)
        Dim d As Date
        ' toDateTime reads the eight-digit date into d; on a failed parse d would be Date.MinValue
        ' instead.
        CStringUtil.toDateTime("20080102", d)
        Console.WriteLine("toDateTime(""20080102"")     = " & d.ToString("yyyy-MM-dd"))
        ' Full-width characters count as two bytes, so "aあい" prints 5.
        Console.WriteLine("byteLength(""aあい"")         = " & CStringUtil.byteLength("aあい").ToString())
        Console.WriteLine("bytePadLeft(""ABC"", 6)       = [" & CStringUtil.bytePadLeft("ABC", 6) & "]")
        ' The text decrypts back only with the same key.
        Dim secret As String = CStringUtil.encryptString("メモ", "key")
        Console.WriteLine("encrypt/decrypt            = " & CStringUtil.decryptString(secret, "key"))
        Console.WriteLine("hasInvalidFileNameChars    = " & CPathUtil.hasInvalidFileNameChars("a/b").ToString())
        Console.WriteLine("getAbsolutePath(""b"", ""/tmp"") = " & CPathUtil.getAbsolutePath("b", "/tmp"))
        ' deepCopyClone returns Object, so the copy is cast back to its list type.
        Dim copy As List(Of String) = DirectCast(CObjectUtil.deepCopyClone(New List(Of String) From {"x"}), List(Of String))
        Console.WriteLine("deepCopyClone              = " & copy(0))
        Console.WriteLine("nvl(Nothing)               = [" & CObjectUtil.nvl(Nothing) & "]")
        Console.WriteLine("CControlChars.SC_ZENKAKU_SPACE = [" & CControlChars.SC_ZENKAKU_SPACE & "]")
    End Sub

End Module

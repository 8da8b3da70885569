Imports Ralvolix.Common

Public Class CommonLibraryTests

    <Fact>
    Public Sub NumericChecksFollowTheChosenType()
        Assert.True(CStringUtil.isNumeric("12.5"))
        Assert.False(CStringUtil.isNumeric("12.5", CStringUtil.SE_NUMERIC_TYPE.TYPE_INTEGER))
        ' 40000 is above the Short range limit of 32767.
        Assert.False(CStringUtil.isNumeric("40000", CStringUtil.SE_NUMERIC_TYPE.TYPE_SHORT))
        Assert.False(CStringUtil.isNumeric("abc"))
        Assert.True(CStringUtil.isNumericRegex("0123"))
        ' The regex check accepts digits only: leading zeros pass, a sign fails.
        Assert.False(CStringUtil.isNumericRegex("-1"))
        Dim value As Integer
        Assert.True(CStringUtil.toNumeric("42", value))
        Assert.Equal(42, value)
    End Sub

    <Fact>
    Public Sub RadixConversionsRoundTrip()
        Dim text As String = Nothing
        Assert.True(CStringUtil.radixToOtherRadix("FF", 16, 2, text))
        Assert.Equal("11111111", text)
        ' Octal 777 is 7 × 64 + 7 × 8 + 7 = 511.
        Assert.True(CStringUtil.radixToOtherRadix("777", 8, 10, text))
        Assert.Equal("511", text)
        ' A radix of 7 is refused and the call returns False.
        Assert.False(CStringUtil.radixToOtherRadix("12", 7, 10, text))
        Dim number As Integer
        Assert.True(CStringUtil.radixToNumeric("1010", 2, number))
        Assert.Equal(10, number)
        Assert.True(CStringUtil.numericToRadix(255, 16, text))
        ' ToLower keeps the check independent of the case of the hex digits.
        Assert.Equal("ff", text.ToLower())
    End Sub

    <Fact>
    Public Sub DatesAreParsedAndReformatted()
        Dim d As Date
        Assert.True(CStringUtil.toDateTime("20080102", d))
        Assert.Equal(New Date(2008, 1, 2), d)
        Assert.False(CStringUtil.toDateTime("2008-13-40", d))
        ' A failed parse resets d to Date.MinValue even though it held 2008-01-02.
        Assert.Equal(Date.MinValue, d)
        ' The expected text is built with ToString, so it follows the current culture's
        ' separators.
        Assert.Equal(New Date(2008, 1, 2).ToString("yyyy/MM/dd"), CStringUtil.formatDateString("20080102"))
        ' Input that isn't a date comes back unchanged.
        Assert.Equal("not a date", CStringUtil.formatDateString("not a date"))
    End Sub

    <Fact>
    Public Sub ByteWidthCountsFullWidthAsTwo()
        ' a counts 1, あ and い 2 each: 1 + 2 + 2 = 5; Nothing counts 0.
        Assert.Equal(5, CStringUtil.byteLength("aあい"))
        Assert.Equal(0, CStringUtil.byteLength(Nothing))
        ' From byte 3 on, a (1) and あ (2) are skipped, leaving い; with a length of 2 from byte 1,
        ' only あ is taken.
        Assert.Equal("い", CStringUtil.byteSubstring("aあい", 3))
        Assert.Equal("あ", CStringUtil.byteSubstring("aあい", 1, 2))
        Assert.Equal("     ABCDE", CStringUtil.bytePadLeft("ABCDE", 10))
        Assert.Equal("ABCDE     ", CStringUtil.bytePadRight("ABCDE", 10))
        ' A width of 4 below the 5 bytes of "aあい" cuts from the left, dropping a.
        Assert.Equal("あい", CStringUtil.bytePadLeft("aあい", 4))
    End Sub

    <Fact>
    Public Sub EncryptedTextComesBackOnlyWithTheKey()
        Dim secret As String = CStringUtil.encryptString("秘密のメモ abc", "key1")
        Assert.NotEqual("秘密のメモ abc", secret)
        Assert.Equal("秘密のメモ abc", CStringUtil.decryptString(secret, "key1"))
        ' A wrong key may throw or give other text; TryDecrypt turns a throw into Nothing, so
        ' either way the plain text isn't returned.
        Assert.NotEqual("秘密のメモ abc", TryDecrypt(secret, "other"))
    End Sub

    Private Shared Function TryDecrypt(ByVal text As String, ByVal key As String) As String
        Try
            Return CStringUtil.decryptString(text, key)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    <Fact>
    Public Sub PathsAreCheckedAndConverted()
        Assert.True(CPathUtil.hasInvalidFileNameChars("a/b"))
        Assert.False(CPathUtil.hasInvalidFileNameChars("ab.txt"))
        Assert.True(CPathUtil.hasInvalidPathChars("a" & ControlChars.NullChar))
        Dim dir As String = Ui.NewFolder()
        Assert.Equal(Path.Combine(dir, "sub", "b.txt"), CPathUtil.getAbsolutePath("sub/b.txt", dir))
        ' The relative path comes back with "/" between its parts.
        Assert.Equal("sub/b.txt", CPathUtil.getRelativePath(Path.Combine(dir, "sub", "b.txt"), dir))
        ' "+", "#" and "%" are parts of file names, not URI syntax.
        Assert.Equal(Path.Combine(dir, "a#1 100%41.txt"), CPathUtil.getAbsolutePath("a#1 100%41.txt", dir))
        ' The plus sign and the space stay as they are.
        Assert.Equal("a+b #1.txt", CPathUtil.getRelativePath(Path.Combine(dir, "a+b #1.txt"), dir))
    End Sub

    <Fact>
    Public Sub DeepCopiesAreIndependentAndNvlReplacesNothing()
        Dim original As New List(Of String) From {"a"}
        Dim copy As List(Of String) = DirectCast(CObjectUtil.deepCopyClone(original), List(Of String))
        copy.Add("b")
        ' Adding to the copy leaves the original with its single item.
        Assert.Equal({"a"}, original)
        Assert.Equal("", CObjectUtil.nvl(Nothing))
        ' DBNull also gets the default; a non-null value comes back as it is, 5 and not "5".
        Assert.Equal("x", CObjectUtil.nvl(DBNull.Value, "x"))
        Assert.Equal(5, CObjectUtil.nvl(5, "x"))
    End Sub

End Class

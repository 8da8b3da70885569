' For one ListView row, renames an MP3 or JPEG file from the data in its ID3 tag or EXIF block,
' or, for MP3, writes the file name into the tag. tagInfoConfig.targetFile picks the branch and
' the extension filter; missing or non-matching files are skipped with RETURN_SUCCESS. In a run
' the file is moved or its tag is written, then the change is saved and logged; otherwise the
' proposed name goes to column 2 in orange-red. Names with invalid file-name characters are
' skipped. Any exception becomes errorMessage and RETURN_ERROR.
Imports System.IO
Imports System.Text.RegularExpressions

Public Class CChangeTagInfo
    Inherits CRenameParent

#Region "シングルトン"
    Private Shared _singleton As New CChangeTagInfo
    Private Sub New()
        MyBase.New()
    End Sub
    Public Shared ReadOnly Property instance() As CRenameParent
        Get
            Return _singleton
        End Get
    End Property
#End Region

#Region "メッセージ文字"
    Private Const MC_sMSG_ERR_INVALID_FILE_NAME_CHARS As String = "変更後のファイル名にファイル名に使用出来ない文字が含まれています。"
#End Region

    ''' <summary>
    ''' isSelected and itemsCount are not read. The whole body sits inside one Try, so a failed
    ''' copy, move or tag write returns RETURN_ERROR with the exception's message.
    ''' </summary>
    Protected Overrides Function changeFileOverrides(ByVal isJikko As Boolean, ByVal isSelected As Boolean, ByVal itemsCount As Integer, ByVal lvitm As System.Windows.Forms.ListViewItem) As CCommon.GE_RETURN_CHANGE_FILE
        Dim tagInfoConfig As TAG_INFO_CONFIG
        tagInfoConfig = Me.tagInfoConfig    'メンバ変数を取得
        Dim beforeFileName As String = String.Empty
        Dim afterFileName As String = String.Empty
        Dim filePath As String = CCommon.makeFilePath(lvitm.SubItems(0).Text, lvitm)
        Dim newFilePath As String = String.Empty
        Try
            If (System.IO.File.Exists(filePath) = False) Then
                Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
            End If
            Select Case tagInfoConfig.targetFile
                Case CCommon.GE_TARGET_FILE_CMB_INDEX.MP3
                    ' The extension is lower-cased before the comparison, so ".MP3" also matches.
                    If System.IO.Path.GetExtension(filePath).ToLower.Equals(".mp3") = False Then
                        Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
                    End If
                    Dim id3 As New CID3(filePath)
                    If isJikko = True Then
                        ' With isTagFromName the current file name from column 0 is written into
                        ' the ID3 tag and the file keeps its name.
                        If tagInfoConfig.isTagFromName = True Then
                            Dim buckUpFilePath As String = String.Empty
                            Dim beChangeNormal As Boolean = Me.checkReadOnly(filePath)
                            ' The backup copy is made before the tag write and before the
                            ' read-only bit is put back; its path comes from makeBuckUpFile.
                            If tagInfoConfig.isMakeBuckUp = True Then
                                buckUpFilePath = CCommon.makeBuckUpFile(filePath)
                                System.IO.File.Copy(filePath, buckUpFilePath)
                            End If
                            Dim isWritten As Boolean = id3.writeID3(lvitm.SubItems(0).Text)
                            ' The read-only bit is put back once the write has been tried, whether
                            ' or not it succeeded.
                            If beChangeNormal = True Then
                                System.IO.File.SetAttributes(filePath, _
                                                        System.IO.File.GetAttributes(filePath) Or IO.FileAttributes.ReadOnly)
                            End If
                            ' After a failed write, the backup (if one was made) is deleted and
                            ' the item ends with RETURN_SUCCESS; nothing is saved or logged.
                            If isWritten = False Then
                                If System.IO.File.Exists(buckUpFilePath) = True Then
                                    System.IO.File.Delete(buckUpFilePath)
                                End If
                                Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
                            End If
                            ' The tag change is recorded and logged only after writeID3 has
                            ' reported success.
                            Me.saveChangeTagInfo(filePath, id3.title, lvitm.SubItems(0).Text)
                            Me.logWriteTagInfo(filePath, id3.title, lvitm.SubItems(0).Text, False)
                        Else
                            ' A tag that cannot be read skips the file without an error.
                            If id3.readID3 = False Then
                                Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
                            End If
                            beforeFileName = lvitm.SubItems(0).Text
                            afterFileName = id3.makeChangeFileName(tagInfoConfig.changeName)
                            ' The file-name token in the template is replaced by the current name
                            ' (its "$" doubled, so it is taken as text). The replacement ignores case.
                            If afterFileName.Contains(CCommon.GC_TAG_NAME_FILENAME) Then
                                afterFileName = Regex.Replace(afterFileName, _
                                                              CCommon.GC_TAG_NAME_FILENAME, _
                                                              beforeFileName.Replace("$", "$$"), _
                                                              RegexOptions.IgnoreCase)
                            End If
                            '不正な文字を含む場合は終了
                            If Ralvolix.Common.CPathUtil.hasInvalidFileNameChars(afterFileName) Then
                                Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
                            End If
                            ' The names run against their use here: newFilePath is the current
                            ' path and filePath is the target.
                            newFilePath = CCommon.makeFilePath(beforeFileName, lvitm)
                            filePath = CCommon.makeFilePath(afterFileName, lvitm)
                            '同じなら終了
                            If (Me.checkFileName(newFilePath, filePath) = False) Then
                                Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
                            End If
                            ' The row, the saved change and the log entry are updated only after
                            ' MoveFile returns.
                            My.Computer.FileSystem.MoveFile(newFilePath, filePath)
                            lvitm.SubItems(0).Text = afterFileName
                            If (lvitm.SubItems(0).ForeColor = CCommon.GC_UNDO_FORE_COLOR) Then
                                lvitm.UseItemStyleForSubItems = False
                                lvitm.SubItems(0).ForeColor = System.Drawing.Color.Black
                            End If
                            '変更を保存
                            Me.saveChangeFileName(newFilePath, filePath)
                            Me.logWriteFileName(newFilePath, filePath, False)
                        End If
                    Else
                        ' The preview builds the name the same way but compares it with the
                        ' current name as plain text and never touches the file.
                        If id3.readID3 = False Then
                            Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
                        End If
                        beforeFileName = lvitm.SubItems(0).Text
                        afterFileName = id3.makeChangeFileName(tagInfoConfig.changeName)
                        If afterFileName.Contains(CCommon.GC_TAG_NAME_FILENAME) Then
                            afterFileName = Regex.Replace(afterFileName, _
                                                          CCommon.GC_TAG_NAME_FILENAME, _
                                                          beforeFileName.Replace("$", "$$"), _
                                                          RegexOptions.IgnoreCase)
                        End If
                        '不正な文字を含む場合は終了
                        If Ralvolix.Common.CPathUtil.hasInvalidFileNameChars(afterFileName) Then
                            Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
                        End If
                        '同じなら終了
                        If (String.Equals(beforeFileName, afterFileName) = True) Then
                            Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
                        End If
                        lvitm.UseItemStyleForSubItems = False
                        lvitm.SubItems(2).Text = afterFileName
                        lvitm.SubItems(2).ForeColor = System.Drawing.Color.OrangeRed
                    End If
                Case CCommon.GE_TARGET_FILE_CMB_INDEX.EXIF
                    ' Only .jpg, .jpeg and .jpe, in any case, reach the EXIF reader.
                    If System.IO.Path.GetExtension(filePath).ToLower.Equals(".jpg") = False AndAlso _
                        System.IO.Path.GetExtension(filePath).ToLower.Equals(".jpeg") = False AndAlso _
                        System.IO.Path.GetExtension(filePath).ToLower.Equals(".jpe") = False Then
                        Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
                    End If
                    Dim exif As New CExif(filePath)
                    ' JPEG files have no tag-writing mode; a run always attempts a rename from the
                    ' EXIF data.
                    If isJikko = True Then
                        exif.readExif()
                        beforeFileName = lvitm.SubItems(0).Text
                        afterFileName = exif.makeChangeFileName(tagInfoConfig.changeName)
                        If afterFileName.Contains(CCommon.GC_TAG_NAME_FILENAME) Then
                            afterFileName = Regex.Replace(afterFileName, _
                                                          CCommon.GC_TAG_NAME_FILENAME, _
                                                          beforeFileName.Replace("$", "$$"), _
                                                          RegexOptions.IgnoreCase)
                        End If
                        '不正な文字を含む場合は終了
                        If Ralvolix.Common.CPathUtil.hasInvalidFileNameChars(afterFileName) Then
                            Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
                        End If
                        ' As in the MP3 branch, newFilePath holds the current path and filePath
                        ' the target.
                        newFilePath = CCommon.makeFilePath(beforeFileName, lvitm)
                        filePath = CCommon.makeFilePath(afterFileName, lvitm)
                        '同じなら終了
                        If (Me.checkFileName(newFilePath, filePath) = False) Then
                            Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
                        End If
                        My.Computer.FileSystem.MoveFile(newFilePath, filePath)
                        lvitm.SubItems(0).Text = afterFileName
                        If (lvitm.SubItems(0).ForeColor = CCommon.GC_UNDO_FORE_COLOR) Then
                            lvitm.UseItemStyleForSubItems = False
                            lvitm.SubItems(0).ForeColor = System.Drawing.Color.Black
                        End If
                        '変更を保存
                        Me.saveChangeFileName(newFilePath, filePath)
                        Me.logWriteFileName(newFilePath, filePath, False)
                    Else
                        exif.readExif()
                        beforeFileName = lvitm.SubItems(0).Text
                        afterFileName = exif.makeChangeFileName(tagInfoConfig.changeName)
                        If afterFileName.Contains(CCommon.GC_TAG_NAME_FILENAME) Then
                            afterFileName = Regex.Replace(afterFileName, _
                                                          CCommon.GC_TAG_NAME_FILENAME, _
                                                          beforeFileName.Replace("$", "$$"), _
                                                          RegexOptions.IgnoreCase)
                        End If
                        '不正な文字を含む場合は終了
                        If Ralvolix.Common.CPathUtil.hasInvalidFileNameChars(afterFileName) Then
                            Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
                        End If
                        '同じなら終了
                        If (String.Equals(beforeFileName, afterFileName) = True) Then
                            Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
                        End If
                        ' The proposed name is shown only when it differs from the current one.
                        lvitm.UseItemStyleForSubItems = False
                        lvitm.SubItems(2).Text = afterFileName
                        lvitm.SubItems(2).ForeColor = System.Drawing.Color.OrangeRed
                    End If
            End Select
        Catch ex As System.Exception
            ' The stack trace goes to the console only; the caller gets ex.Message through
            ' errorMessage.
            Me.errorMessage = ex.Message
            Console.WriteLine(ex.StackTrace)
            Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_ERROR
        End Try

    End Function
End Class

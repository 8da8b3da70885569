' Removes part of a listed file's name. The part can be a bracketed number, every occurrence of a
' given string, or a run of characters at a position counted from the start or the end.
' changeFileOverrides checks the position settings against the name and builds the new name. It
' then either moves the file and saves and logs the change (isJikko True) or shows the proposed
' name in column 2 in orange-red. makeDeleteChangeName builds the position-based name.
Imports System.Text.RegularExpressions

Public Class CDeleteFileName
    Inherits CRenameParent

#Region "シングルトン"
    Private Shared _singleton As New CDeleteFileName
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
    Private Const MC_sMSG_ERR_DEL_POS_OVER As String = "削除する文字数、または、位置を正しく設定しなおしてください。"
#End Region

    ''' <summary>
    ''' isSelected is not read. Bad position settings are an error only when itemsCount is 1; with
    ''' more items the offending file is skipped with RETURN_SUCCESS.
    ''' </summary>
    Protected Overrides Function changeFileOverrides(ByVal isJikko As Boolean, ByVal isSelected As Boolean, ByVal itemsCount As Integer, ByVal lvitm As System.Windows.Forms.ListViewItem) As CCommon.GE_RETURN_CHANGE_FILE
        Dim deleteConf As DELETE_CONFIG
        deleteConf = Me.deleteConfig    'メンバ変数を取得
        Dim beforeFileName As String = String.Empty     '変更前のファイル
        Dim filePath As String = String.Empty
        Dim afterFileName As String = String.Empty      '変更後のファイル
        Dim newFilePath As String = String.Empty
        If isJikko = True Then
            beforeFileName = lvitm.SubItems(0).Text
            ' Adding 1 lets delPosNum be checked as 1-based. For example, "abcde" gives 6:
            ' position 2 with count 4 passes and leaves "a", but position 3 with count 4 is
            ' rejected because 7 > 6. Counted from the end, the count may not pass the position.
            Dim stringLength As Integer = beforeFileName.Length + 1

            '削除する位置の指定がある場合、文字数と位置を比較する
            If deleteConf.isDelPos Then
                ' Counting from the end, delPosNum below delCnt is also rejected because the
                ' removal would run past the end. For example, position 2 with count 3 starts two
                ' characters before the end but needs three.
                If stringLength <= deleteConf.delPosNum OrElse _
                    stringLength <= deleteConf.delCnt OrElse _
                    stringLength < (deleteConf.delPosNum + deleteConf.delCnt) OrElse _
                    (deleteConf.isDelBtm AndAlso deleteConf.delPosNum < deleteConf.delCnt) Then
                    If itemsCount = 1 Then
                        Me.errorMessage = MC_sMSG_ERR_DEL_POS_OVER
                        Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_ERROR
                    Else
                        Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
                    End If
                End If
            End If
            If deleteConf.isDelStr Then                                         '指定文字列の場合
                If deleteConf.isDelNum1Str Then
                    ' Removes every parenthesised digit run, first with ASCII and then with
                    ' full-width parentheses, so "a(1)b（23）" becomes "ab". isDelNum2Str does the
                    ' same with square brackets.
                    afterFileName = Regex.Replace(beforeFileName, "\(\d+\)", "")
                    afterFileName = Regex.Replace(afterFileName, "\（\d+\）", "")
                ElseIf deleteConf.isDelNum2Str Then
                    afterFileName = Regex.Replace(beforeFileName, "\[\d+\]", "")
                    afterFileName = Regex.Replace(afterFileName, "\［\d+\］", "")
                Else
                    ' Otherwise every occurrence of delStr is removed, matching case exactly.
                    afterFileName = beforeFileName.Replace(deleteConf.delStr, "")
                End If
            Else                                                                '指定文字列でない場合
                afterFileName = Me.makeDeleteChangeName(beforeFileName)
            End If
            ' newFilePath holds the current path and filePath the target, despite the names.
            newFilePath = CCommon.makeFilePath(beforeFileName, lvitm)
            filePath = CCommon.makeFilePath(afterFileName, lvitm)
            '同じなら終了
            If (Me.checkFileName(newFilePath, filePath) = False) Then
                Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
            End If
            '変更
            My.Computer.FileSystem.MoveFile(newFilePath, filePath)
            ' The row, the saved change and the log entry follow only after MoveFile returns; a
            ' MoveFile exception is not caught here.
            lvitm.SubItems(0).Text = afterFileName
            If (lvitm.SubItems(0).ForeColor = CCommon.GC_UNDO_FORE_COLOR) Then
                lvitm.UseItemStyleForSubItems = False
                lvitm.SubItems(0).ForeColor = System.Drawing.Color.Black
            End If
            '変更を保存
            Me.saveChangeFileName(newFilePath, filePath)
            Me.logWriteFileName(newFilePath, filePath, False)
        Else
            beforeFileName = lvitm.SubItems(0).Text
            Dim stringLength As Integer = beforeFileName.Length + 1

            '削除する位置の指定がある場合、文字数と位置を比較する
            If deleteConf.isDelPos Then
                ' The preview runs the same check, so a single item with bad settings returns
                ' RETURN_ERROR here as well.
                If stringLength <= deleteConf.delPosNum OrElse _
                    stringLength <= deleteConf.delCnt OrElse _
                    stringLength < (deleteConf.delPosNum + deleteConf.delCnt) OrElse _
                    (deleteConf.isDelBtm AndAlso deleteConf.delPosNum < deleteConf.delCnt) Then
                    If itemsCount = 1 Then
                        Me.errorMessage = MC_sMSG_ERR_DEL_POS_OVER
                        Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_ERROR
                    Else
                        Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
                    End If
                End If
            End If

            If deleteConf.isDelStr Then                                     '指定文字列の場合
                If deleteConf.isDelNum1Str Then
                    afterFileName = Regex.Replace(beforeFileName, "\(\d+\)", "")
                    afterFileName = Regex.Replace(afterFileName, "\（\d+\）", "")
                ElseIf deleteConf.isDelNum2Str Then
                    afterFileName = Regex.Replace(beforeFileName, "\[\d+\]", "")
                    afterFileName = Regex.Replace(afterFileName, "\［\d+\］", "")
                Else
                    afterFileName = beforeFileName.Replace(deleteConf.delStr, "")
                End If
            Else                                                            '指定文字列でない場合
                afterFileName = Me.makeDeleteChangeName(beforeFileName)
            End If
            '同じなら終了
            If (String.Equals(beforeFileName, afterFileName) = True) Then
                Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
            End If
            ' Only a name that differs from the current one is shown in column 2; the file is not
            ' touched.
            lvitm.UseItemStyleForSubItems = False
            lvitm.SubItems(2).Text = afterFileName
            lvitm.SubItems(2).ForeColor = System.Drawing.Color.OrangeRed
        End If

        Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
    End Function

    ''' <summary>
    ''' delPosNum is 1-based. From the start, "abcdef" with delPosNum 2 and delCnt 3 removes indices
    ''' 1 to 3, giving "aef". From the end, startIndex is Length - delPosNum, so delPosNum 3 and
    ''' delCnt 2 removes "de", giving "abcf". With neither isDelTop nor isDelBtm set, String.Empty
    ''' is returned.
    ''' </summary>
    Private Function makeDeleteChangeName(ByVal beforeFileName As String) As String
        Dim deleteConf As DELETE_CONFIG
        deleteConf = Me.deleteConfig    'メンバ変数を取得
        Dim ret As String = String.Empty
        If deleteConf.isDelTop Then
            Dim startIndex As Integer = deleteConf.delPosNum - 1
            ret = beforeFileName
            ret = ret.Remove(startIndex, deleteConf.delCnt)
        ElseIf deleteConf.isDelBtm Then
            ret = beforeFileName
            Dim startIndex As Integer = ret.Length - deleteConf.delPosNum
            ret = ret.Remove(startIndex, deleteConf.delCnt)
        End If
        Return ret
    End Function
End Class

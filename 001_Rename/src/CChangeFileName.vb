' Renames one listed file either to the fixed name in changeNameConfig or, when several items are
' involved, to that name with a running sequence number. The number goes at the front, at the end
' or at a set position. When isJikko is True, changeFileOverrides moves the file on disk and saves
' and logs the move; otherwise it writes the proposed name into column 2 in orange-red as a
' preview. The number text in seq advances by stepNum after each numbered item and is written back
' to changeNameConfig, which makeSequenceChangeName reads, so the next item gets the next number.
Imports System.Text
Public Class CChangeFileName
    Inherits CRenameParent

#Region "シングルトン"
    Private Shared _singleton As New CChangeFileName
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
    ''' <summary>
    ''' Error text for a sequence insert position beyond the name's length; it is shown only in the
    ''' run branch.
    ''' </summary>
    Private Const MC_sMSG_ERR_ADD_POS_OVER As String = "連番を設定する位置を正しく設定しなおしてください。"
#End Region

    Protected Overrides Function changeFileOverrides(ByVal isJikko As Boolean, ByVal isSelected As Boolean, ByVal itemsCount As Integer, ByVal lvitm As System.Windows.Forms.ListViewItem) As CCommon.GE_RETURN_CHANGE_FILE
        Dim changeNameConf As CHANGE_NAME_CONFIG
        changeNameConf = Me.changeNameConfig    'メンバ変数を取得
        Dim beforeFileName As String = String.Empty
        Dim afterFileName As String = String.Empty
        Dim newFileName As String = String.Empty
        ' seq is kept as text and parsed here. It advances only after makeSequenceChangeName has
        ' used its current value.
        Dim tmpSeq As Integer = Integer.Parse(changeNameConf.seq)
        If isJikko = True Then
            If isSelected = True Then
                ' Numbering applies to a selection of more than one item, or, when nothing is
                ' selected, to any itemsCount other than 1, including 0. A single item simply
                ' takes changeName.
                If itemsCount > 1 Then
                    'まとめてリネー
                    If changeNameConf.isAddPos = True Then
                        ' Guards the Insert in makeSequenceChangeName: addPosNum may not exceed
                        ' the name length. In a run this stops with RETURN_ERROR before seq
                        ' advances; the preview branch skips the item silently instead.
                        If changeNameConf.changeName.Length < changeNameConf.addPosNum Then
                            Me.errorMessage = MC_sMSG_ERR_ADD_POS_OVER
                            Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_ERROR
                        End If
                    End If
                    newFileName = Me.makeSequenceChangeName
                    tmpSeq = tmpSeq + changeNameConf.stepNum
                    ' tmpSeq is the parsed number plus stepNum, passed with keta to formatKetaNum
                    ' to give the text used by the next item.
                    changeNameConf.seq = CCommon.formatKetaNum(tmpSeq, changeNameConf.keta)
                Else
                    newFileName = changeNameConf.changeName
                End If
            Else
                If itemsCount.Equals(1) = False Then
                    If changeNameConf.isAddPos = True Then
                        If changeNameConf.changeName.Length < changeNameConf.addPosNum Then
                            Me.errorMessage = MC_sMSG_ERR_ADD_POS_OVER
                            Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_ERROR
                        End If
                    End If
                    newFileName = Me.makeSequenceChangeName
                    tmpSeq = tmpSeq + changeNameConf.stepNum
                    changeNameConf.seq = CCommon.formatKetaNum(tmpSeq, changeNameConf.keta)
                Else
                    newFileName = changeNameConf.changeName
                End If
            End If

            beforeFileName = CCommon.makeFilePath(lvitm.SubItems(0).Text, lvitm)
            afterFileName = CCommon.makeFilePath(newFileName, lvitm)
            '同じなら終了
            If (Me.checkFileName(beforeFileName, afterFileName) = False) Then
                ' The advanced seq is written back before the early exit, so a file skipped
                ' because its name is already right still uses up its number.
                changeNameConfig = changeNameConf
                Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
            End If
            '変更
            My.Computer.FileSystem.MoveFile(beforeFileName, afterFileName)
            ' Column 0, the saved change and the log entry are updated only after MoveFile
            ' returns; if MoveFile throws, none of them happen.
            lvitm.SubItems(0).Text = newFileName
            If (lvitm.SubItems(0).ForeColor = CCommon.GC_UNDO_FORE_COLOR) Then
                lvitm.UseItemStyleForSubItems = False
                lvitm.SubItems(0).ForeColor = System.Drawing.Color.Black
            End If
            '変更を保存
            Me.saveChangeFileName(beforeFileName, afterFileName)
            Me.logWriteFileName(beforeFileName, afterFileName, False)
        Else
            If isSelected = True Then
                If itemsCount > 1 Then
                    'まとめてリネー
                    If changeNameConf.isAddPos = True Then
                        ' In the preview an out-of-range position skips the item with
                        ' RETURN_SUCCESS, so no error is raised while the list is still being
                        ' edited.
                        If changeNameConf.changeName.Length < changeNameConf.addPosNum Then
                            '変更予定リストで連番の挿入位置がおかしい場合は変更せずに終了
                            changeNameConfig = changeNameConf
                            Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
                        End If
                    End If
                    newFileName = Me.makeSequenceChangeName
                    tmpSeq = tmpSeq + changeNameConf.stepNum
                    changeNameConf.seq = CCommon.formatKetaNum(tmpSeq, changeNameConf.keta)
                Else
                    newFileName = changeNameConf.changeName
                End If
            Else
                If itemsCount.Equals(1) = False Then
                    If changeNameConf.isAddPos = True Then
                        If changeNameConf.changeName.Length < changeNameConf.addPosNum Then
                            '変更予定リストで連番の挿入位置がおかしい場合は変更せずに終了
                            changeNameConfig = changeNameConf
                            Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
                        End If
                    End If
                    newFileName = Me.makeSequenceChangeName
                    tmpSeq = tmpSeq + changeNameConf.stepNum
                    changeNameConf.seq = CCommon.formatKetaNum(tmpSeq, changeNameConf.keta)
                Else
                    newFileName = changeNameConf.changeName
                End If
            End If
            '同じなら終了
            If (String.Equals(lvitm.SubItems(0).Text, newFileName) = True) Then
                changeNameConfig = changeNameConf
                Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
            End If
            lvitm.UseItemStyleForSubItems = False
            lvitm.SubItems(2).Text = newFileName
            lvitm.SubItems(2).ForeColor = System.Drawing.Color.OrangeRed
        End If

        changeNameConfig = changeNameConf
        Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
    End Function

    ''' <summary>
    ''' Select Case True takes the first flag that is True, in the order isAddTop, isAddBtm,
    ''' isAddPos. With changeName "photo" and seq "01", the top gives "01photo" and the bottom gives
    ''' "photo01". Position 2 from the start gives "ph01oto", and 2 from the end inserts at 5 - 2 =
    ''' 3, giving "pho01to". If no matching flag is set, String.Empty is returned.
    ''' </summary>
    Private Function makeSequenceChangeName() As String
        Dim changeNameConf As CHANGE_NAME_CONFIG
        changeNameConf = Me.changeNameConfig    'メンバ変数を取得
        Dim ret As String = String.Empty
        Dim sbld As New StringBuilder
        Dim position As Integer
        Select Case True
            Case changeNameConf.isAddTop
                sbld.Append(changeNameConf.seq)
                sbld.Append(changeNameConf.changeName)
                ret = sbld.ToString
            Case changeNameConf.isAddBtm
                sbld.Append(changeNameConf.changeName)
                sbld.Append(changeNameConf.seq)
                ret = sbld.ToString
            Case changeNameConf.isAddPos
                If changeNameConf.isAddTopPos Then
                    ret = changeNameConf.changeName
                    ret = ret.Insert(changeNameConf.addPosNum, changeNameConf.seq)
                ElseIf changeNameConf.isAddBtmPos Then
                    ret = changeNameConf.changeName
                    position = ret.Length - changeNameConf.addPosNum
                    ret = ret.Insert(position, changeNameConf.seq)
                End If
        End Select
        Return ret
    End Function

End Class

''' <summary>
''' メッセージ表示用モジュール
''' </summary>
Module modMessage

    ''' <summary>
    ''' The same caption is used for both the information box and the Yes/No question box.
    ''' </summary>
    Private Const MC_CAPTION_CONFIRM As String = "確認"                                     'キャプション（確認）
    Private Const MC_CAPTION_ERR As String = "エラー"                                       'キャプション（エラー）
    Private Const MC_CAPTION_SYSTEM_ERR As String = "システムエラー"                        'キャプション（システムエラー） 
    Private Const MC_CAPTION_WARNING As String = "警告"                                     'キャプション（警告）

    ''' <summary>
    ''' システムエラー表示用
    ''' </summary>
    ''' <param name="ex">例外クラス</param>
    Public Sub showSystemErrorMessage(ByVal ex As Exception)
        ' The text puts the exception message and the stack trace under headings, with two blank
        ' lines after each part; ex must not be Nothing, or ex.Message throws.
        Dim bld As New System.Text.StringBuilder
        bld.AppendLine("システムエラーが発生しました。")
        bld.AppendLine("以下のエラー内容を開発元にお知らせ下さい。")
        bld.AppendLine("")
        bld.AppendLine("")
        bld.AppendLine("【エラー内容】")
        bld.AppendLine(ex.Message)
        bld.AppendLine("")
        bld.AppendLine("")
        bld.AppendLine("【スタックトレース】")
        bld.AppendLine(ex.StackTrace)
        bld.AppendLine("")
        bld.AppendLine("")
        ' The box has only an OK button and an error icon, so the call just blocks until it is
        ' closed.
        MessageBox.Show(bld.ToString, MC_CAPTION_SYSTEM_ERR, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' エラーメッセージの表示
    ''' </summary>
    ''' <param name="sMsg">表示メッセージ</param>
    Public Sub showErrorMessage(ByVal sMsg As String)
        MessageBox.Show(sMsg, MC_CAPTION_ERR, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' ワーニングメッセージの表示
    ''' </summary>
    ''' <param name="sMsg">表示メッセージ</param>
    Public Sub showWarningMessage(ByVal sMsg As String)
        MessageBox.Show(sMsg, MC_CAPTION_WARNING, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    ''' <summary>
    ''' Shows an OK-only information box with the confirm caption.
    ''' </summary>
    Public Sub showInformationMessage(ByVal sMsg As String)
        MessageBox.Show(sMsg, MC_CAPTION_CONFIRM, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' 確認メッセージの表示
    ''' </summary>
    ''' <param name="sMsg">表示メッセージ</param>
    ''' <returns>確認結果(System.Windows.Forms.DialogResult)</returns>
    Public Function showQuestionMessage(ByVal sMsg As String) As DialogResult
        Dim result As DialogResult

        ' Button2 makes No the default, so pressing Enter answers No.
        result = MessageBox.Show(sMsg, MC_CAPTION_CONFIRM, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        ' Mono lets Escape or the close box cancel a Yes/No box; that counts as No.
        If result = DialogResult.Cancel Then result = DialogResult.No
        ' Callers can test for Yes or No without handling Cancel.
        Return result
    End Function
End Module

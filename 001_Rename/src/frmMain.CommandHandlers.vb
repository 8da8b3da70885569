' These handlers sit behind the main form's menus, toolbar, context menu and buttons, and hand the
' real work to helpers elsewhere in frmMain. The settings dialogs are shown modally, and only an
' OK result re-reads My.Settings to refresh the sequence samples, the tray icon and the Startup
' and SendTo shortcuts. Most list commands share one pattern: detach the list's event handlers,
' show a busy message and wait cursor, do the work, restore the cursor, then reattach. Clear
' operations first push a snapshot of the list onto _undoListViewItemList at index 0, and UndoList
' later hands the restore to undoFileData. A shared Validating routine checks and normalises the
' input boxes through ErrorProvider.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Imports Ralvolix.Common
Imports Ralvolix.Common.Controls

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " フォーム内コントロールイベントプロシージャ(メニュー） "

    '[ 設定フォームを起動する ]
    Private Sub btnConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles btnConfig1.Click, btnConfig2.Click, _
                        tsmSequensMain.Click, tsmSequensTool.Click
        ' sb stays Nothing unless the top or bottom branch runs, and each of those branches builds
        ' a new builder.
        Dim sb As StringBuilder = Nothing

        ' The Using block disposes the dialog after its modal showing, and settings are applied
        ' only on an OK result.
        Using confRenban As New frmConfig_Renban

            If confRenban.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                ' _seq comes from CCommon.formatKetaNum over My.Settings.number and
                ' My.Settings.ketaString, both parsed with Integer.Parse, which throws if either
                ' setting is not an integer string.
                _seq = CCommon.formatKetaNum(Integer.Parse(My.Settings.number), Integer.Parse(My.Settings.ketaString))

                Dim addPos As Integer
                Dim sampleText As String
                Dim btmPos As Integer

                ' Select Case True runs the first case whose setting is True, checked in the order
                ' top, bottom, position; if none is set, both sample boxes keep their previous
                ' text.
                Select Case True
                    Case My.Settings.checkAddTop
                        sb = New StringBuilder
                        sb.Append(_seq)
                        sb.Append(MC_SAMPLE)
                        txtSeqSample.Text = sb.ToString
                        txtSeqSample2.Text = sb.ToString

                    Case My.Settings.checkAddBtm
                        sb = New StringBuilder
                        sb.Append(MC_SAMPLE)
                        sb.Append(_seq)
                        txtSeqSample.Text = sb.ToString
                        txtSeqSample2.Text = sb.ToString

                    ' Position mode inserts _seq into MC_SAMPLE at an offset counted from the
                    ' start or the end, depending on the sub-setting.
                    Case My.Settings.checkAddPos
                        sampleText = MC_SAMPLE
                        addPos = CInt(My.Settings.addPosString)
                        ' The offset is capped at 4, so an addPosString of "7" inserts at index 4.
                        If addPos > 4 Then
                            addPos = 4
                        End If

                        ' If neither checkAddTopPos nor checkAddBtmPos is set, the sample boxes
                        ' are left unchanged.
                        If My.Settings.checkAddTopPos Then
                            sampleText = sampleText.Insert(addPos, _seq)
                            txtSeqSample.Text = sampleText
                            txtSeqSample2.Text = sampleText
                        ElseIf My.Settings.checkAddBtmPos Then
                            ' An offset from the end becomes an index from the start: with a
                            ' 6-character sample and addPos 2, btmPos is 4, so _seq goes before
                            ' the last two characters.
                            btmPos = sampleText.Length - addPos
                            sampleText = sampleText.Insert(btmPos, _seq)
                            txtSeqSample.Text = sampleText
                            txtSeqSample2.Text = sampleText
                        End If
                End Select
            End If

        End Using
    End Sub

    '[ 詳細設定フォームを起動する ]
    Private Sub tsmAdvancedSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles tsmAdvancedSettingsMain.Click, tsmAdvancedSettingsTool.Click, tsmAdvancedSettingsCtxt.Click
        ' sourcePath is the shortcut in the user's Startup folder and targetPath the one in the
        ' SendTo folder; both use the file name Rename.lnk.
        Dim sourcePath As String
        Dim targetPath As String
        Dim oWS As Object

        'パス生成
        sourcePath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Startup), "Rename.lnk")
        targetPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.SendTo), "Rename.lnk")

        'ショートカットオブジェクト
        oWS = CreateObject("WScript.Shell")

        Using confAdvanced As New frmConfig_Advanced

            ' The screen tab page is held so that it can be taken out for this showing and put
            ' back afterwards.
            Dim newTabPage As TabPage = confAdvanced.TabScreen

            ' When opened from the tray context menu the screen tab is hidden; the page is
            ' re-added after the dialog closes, whether or not OK was pressed.
            If sender Is tsmAdvancedSettingsCtxt Then
                confAdvanced.TabControl.TabPages.Remove(newTabPage)
            End If

            If confAdvanced.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                'ユーザー設定
                If confAdvanced.FontColorChanged Then
                    Call changeFont()
                End If

                ' In resident mode the tray icon and Startup shortcut are created only if the icon
                ' is not already visible, so a repeated OK does not recreate them.
                If My.Settings.checkResident Then
                    Me.Update()
                    If NotifyIcon.Visible = False Then
                        'アイコン
                        NotifyIcon.Icon = Me.Icon

                        'ヒント
                        NotifyIcon.Text = Me.Text & vbCrLf & _
                                          String.Format("全ファイル  {0:d} 件", lstFileData.Items.Count)

                        NotifyIcon.Visible = True

                        ' The Startup shortcut points at Application.ExecutablePath, so this
                        ' executable runs at logon.
                        With oWS.CreateShortcut(sourcePath)
                            .TargetPath = Application.ExecutablePath
                            .Description = Me.Text & MC_DEL_SHORTCUT
                            .Save()
                        End With
                    End If
                Else
                    Me.Update()
                    ' Opened from the tray menu, the form is made visible and restored to normal,
                    ' because the tray icon is about to be hidden.
                    If sender Is tsmAdvancedSettingsCtxt Then
                        Me.Visible = True

                        Me.WindowState = FormWindowState.Normal
                    End If

                    NotifyIcon.Visible = False

                    ' Leaving resident mode removes the Startup shortcut if it exists.
                    If File.Exists(sourcePath) Then
                        'ショートカットを削除する
                        File.Delete(sourcePath)
                    End If
                End If

                ' While checkSendTo is set, the SendTo shortcut is rewritten on every OK;
                ' otherwise any existing one is deleted.
                If My.Settings.checkSendTo Then
                    With oWS.CreateShortcut(targetPath)
                        .TargetPath = Application.ExecutablePath
                        .Description = Me.Text & MC_DEL_SHORTCUT
                        .Save()
                    End With
                Else
                    If File.Exists(targetPath) Then
                        '送るメニューのショートカットを削除する
                        File.Delete(targetPath)
                    End If
                End If
            End If

            If sender Is tsmAdvancedSettingsCtxt Then
                confAdvanced.TabControl.TabPages.Add(newTabPage)
            End If

        End Using

    End Sub

    Private Sub tsmVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles tsmVersionMain.Click, tsmVersionTool.Click, tsmVersionCtxt.Click

        ' Shows the about dialog modally and disposes it when it closes.
        Using oAbout As New frmAbout
            oAbout.ShowDialog(Me)
        End Using

    End Sub

    Private Sub tsmHelpMain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles tsmHelpMain.Click, tsmHelpTool.Click, tsmHelpCtxt.Click

        Dim startPath As String

        ' The help file is looked for beside the executable; if it is missing, the command does
        ' nothing. Otherwise Process.Start opens it with its associated viewer.
        startPath = Path.Combine(Application.StartupPath, "Rename.chm")

        If File.Exists(startPath) Then
            Process.Start(startPath)
        End If

    End Sub

    Private Sub tsmIsDispToolbar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles tsmIsDispToolbar.Click

        ' The toolbar follows the menu item's Checked state as it stands when this handler runs.
        ToolStrip.Visible = tsmIsDispToolbar.Checked
        ' Under Mono, a panel whose strip was hidden at start stays hidden and keeps its old size
        ' until the panel itself is hidden and shown again.
        ToolStrip.Parent.Visible = False
        ToolStrip.Parent.Visible = True

    End Sub

    Private Sub tsmIsDispStatusbar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles tsmIsDispStatusbar.Click

        ' The status bar follows the menu item's Checked state in the same way.
        StatusStrip.Visible = tsmIsDispStatusbar.Checked

    End Sub

#End Region

#Region " フォーム内コントロールイベントプロシージャ "

    Private Sub tabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
                Handles tabControl.SelectedIndexChanged

        ' Errors from the previous tab are cleared so their icons do not linger. The
        ' execute-confirm commands are disabled on the attributes tab, and on the tag tab in
        ' tag-from-name mode. Elsewhere they are enabled only when the list has items; with an
        ' empty list their current state is left as it is.
        ErrorProvider.Clear()
        Select Case Me.tabControl.SelectedIndex
            Case CCommon.GE_TAB_INDEX.ATTRIBUTES
                btnExecConf.Enabled = False
                tsmExecConfMain.Enabled = False
                tsmExecConfTool.Enabled = False
            Case CCommon.GE_TAB_INDEX.TAG
                If rbtTagFromName.Checked Then
                    btnExecConf.Enabled = False
                    tsmExecConfMain.Enabled = False
                    tsmExecConfTool.Enabled = False
                ElseIf rbtNameFromTag.Checked Then
                    If lstFileData.Items.Count > 0 Then
                        btnExecConf.Enabled = True
                        tsmExecConfMain.Enabled = True
                        tsmExecConfTool.Enabled = True
                    End If
                End If
            Case Else
                If lstFileData.Items.Count > 0 Then
                    btnExecConf.Enabled = True
                    tsmExecConfMain.Enabled = True
                    tsmExecConfTool.Enabled = True
                End If
        End Select

    End Sub

    Private Sub btnInsertTag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles btnInsertTag.Click

        ' The placeholder token for the chosen combo entry is inserted at the caret, keeping the
        ' text after it. The MP3 and EXIF artist entries insert the same token. Unmatched combo
        ' text inserts nothing, but focus still moves.
        Select Case cmbTagInfo.Text
            Case CCommon.GC_MP3CMB_FILENAME
                txtNameFromTag.Text = txtNameFromTag.Text.Insert( _
                                              txtNameFromTag.SelectionStart, CCommon.GC_TAG_NAME_FILENAME)
            Case CCommon.GC_MP3CMB_ARTIST
                txtNameFromTag.Text = txtNameFromTag.Text.Insert( _
                                              txtNameFromTag.SelectionStart, CCommon.GC_TAG_NAME_ARTIST)
            Case CCommon.GC_MP3CMB_ALBUM
                txtNameFromTag.Text = txtNameFromTag.Text.Insert( _
                                              txtNameFromTag.SelectionStart, CCommon.GC_TAG_NAME_ALBUM)
            Case CCommon.GC_MP3CMB_YEAR
                txtNameFromTag.Text = txtNameFromTag.Text.Insert( _
                                              txtNameFromTag.SelectionStart, CCommon.GC_TAG_NAME_YEAR)
            Case CCommon.GC_MP3CMB_TRACKNO
                txtNameFromTag.Text = txtNameFromTag.Text.Insert( _
                                              txtNameFromTag.SelectionStart, CCommon.GC_TAG_NAME_TRACKNO)
            Case CCommon.GC_MP3CMB_GENRE
                txtNameFromTag.Text = txtNameFromTag.Text.Insert( _
                                              txtNameFromTag.SelectionStart, CCommon.GC_TAG_NAME_GENRE)
            Case CCommon.GC_MP3CMB_TITLE
                txtNameFromTag.Text = txtNameFromTag.Text.Insert( _
                                              txtNameFromTag.SelectionStart, CCommon.GC_TAG_NAME_TITLE)
            Case CCommon.GC_MP3CMB_COMMENT
                txtNameFromTag.Text = txtNameFromTag.Text.Insert( _
                                              txtNameFromTag.SelectionStart, CCommon.GC_TAG_NAME_COMMENT)
            Case CCommon.GC_EXIFCMB_IMAGEDESCRIPTION
                txtNameFromTag.Text = txtNameFromTag.Text.Insert( _
                                              txtNameFromTag.SelectionStart, CCommon.GC_TAG_NAME_IMAGEDESCRIPTION)
            Case CCommon.GC_EXIFCMB_MAKE
                txtNameFromTag.Text = txtNameFromTag.Text.Insert( _
                                              txtNameFromTag.SelectionStart, CCommon.GC_TAG_NAME_MAKE)
            Case CCommon.GC_EXIFCMB_MODEL
                txtNameFromTag.Text = txtNameFromTag.Text.Insert( _
                                              txtNameFromTag.SelectionStart, CCommon.GC_TAG_NAME_MODEL)
            Case CCommon.GC_EXIFCMB_CREATORTOOL
                txtNameFromTag.Text = txtNameFromTag.Text.Insert( _
                                              txtNameFromTag.SelectionStart, CCommon.GC_TAG_NAME_CREATORTOOL)
            Case CCommon.GC_EXIFCMB_ARTIST
                txtNameFromTag.Text = txtNameFromTag.Text.Insert( _
                                              txtNameFromTag.SelectionStart, CCommon.GC_TAG_NAME_ARTIST)
            Case CCommon.GC_EXIFCMB_DATETIMEORIGINAL
                txtNameFromTag.Text = txtNameFromTag.Text.Insert( _
                                              txtNameFromTag.SelectionStart, CCommon.GC_TAG_NAME_DATETIMEORIGINAL)
        End Select

        txtNameFromTag.Focus()
        ' The caret goes to the end of the text, not to just after the inserted token.
        txtNameFromTag.SelectionStart = txtNameFromTag.Text.Length

    End Sub

#End Region

#Region " 日付/時刻関連 - プロシージャ "

    Private Sub btnNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles btnNow.Click

        ' The button toggles live-clock mode. Stopping the timer restores the pickers through
        ' disableEnable_Control and unlocks the checkboxes. Starting it locks the checkboxes so
        ' the set of fields being updated cannot change while ticking.
        If Timer.Enabled Then
            Timer.Enabled = False

            Call Me.disableEnable_Control(Me.chkCreate, dtpCreateDate, dtpCreateTime)
            Call Me.disableEnable_Control(Me.chkUpdate, dtpUpdateDate, dtpUpdateTime)
            Call Me.disableEnable_Control(Me.chkAccess, dtpAccessDate, dtpAccessTime)

            chkCreate.Enabled = True
            chkUpdate.Enabled = True
            chkAccess.Enabled = True

            btnNow.Text = MC_START_NOW

        Else
            Timer.Enabled = True

            chkCreate.Enabled = False
            chkUpdate.Enabled = False
            chkAccess.Enabled = False

            btnNow.Text = MC_STOP_NOW

        End If

    End Sub

    Private Sub Timer_Tick(sender As Object, e As EventArgs) Handles Timer.Tick

        ' Each tick copies the current time into the time picker of every checked field and keeps
        ' it disabled; the date pickers are not touched here.
        If chkCreate.Checked Then
            dtpCreateTime.Value = DateTime.Now
            dtpCreateTime.Enabled = False
        End If
        If chkUpdate.Checked Then
            dtpUpdateTime.Value = DateTime.Now
            dtpUpdateTime.Enabled = False
        End If
        If chkAccess.Checked Then
            dtpAccessTime.Value = DateTime.Now
            dtpAccessTime.Enabled = False
        End If

    End Sub

#End Region

#Region " 情報表示ペインバリデートイベントプロシージャ "

    ''' <summary>
    ''' This shared Validating routine has no Handles clause. The sender's own error is cleared
    ''' first, and Select Case True then picks the branch that matches the sender.
    ''' </summary>
    Private Sub ControlValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

        Dim con As Control = DirectCast(sender, Control)

        ErrorProvider.SetError(con, "")

        Select Case True
            Case sender Is Me.grpImport
                ' Validating the import group clears any error left on the folder path box.
                ErrorProvider.SetError(txtFolderPass, "")

            Case sender Is txtFolderPass
                ' A missing directory sets an error. For an existing path that does not start with
                ' two or more backslashes, runs of backslashes collapse to one, so "C:\\data\\\x"
                ' becomes "C:\data\x". A path starting "\\server" is left as typed.
                If Directory.Exists(Trim(txtFolderPass.Text)) = False Then
                    ErrorProvider.SetError(txtFolderPass, MC_sMSG_ERR_NOTFOUND_PASS)
                ElseIf Regex.IsMatch(Trim(txtFolderPass.Text), "^\\{2,}") = False Then
                    txtFolderPass.Text = Regex.Replace(Trim(txtFolderPass.Text), "\\{2,}", "\")
                End If

            Case sender Is txtExtension
                ' Extensions are normalised entry by entry: "jpg,*.txt,.png" stays comma-separated
                ' but becomes ".jpg,*.txt,.png". An empty box becomes "*". Empty entries among
                ' several stay empty, so "jpg,,png" becomes ".jpg,,.png". Trailing commas are
                ' trimmed, so "jpg," becomes ".jpg".
                Dim _extStr() As String = Split(Trim(txtExtension.Text), ",")
                Dim _sb As New StringBuilder
                Dim _str As String

                For Each _str In _extStr
                    '空白文字の場合かつ拡張子が一つ存在する場合、ワイルドカード追加
                    If String.IsNullOrEmpty(_str) AndAlso _extStr.Length = 1 Then
                        _str = "*"
                    ElseIf Not String.IsNullOrEmpty(_str) AndAlso _
                        Not _str.StartsWith(".") AndAlso Not _str.StartsWith("*") Then
                        _str = "." & _str
                    End If
                    _sb.Append(_str).Append(",")
                Next
                txtExtension.Text = Regex.Replace(_sb.ToString, ",+$", "")

            Case sender Is txtChangeName
                ' ToUpper does not change emptiness, so this is an emptiness test; the
                ' invalid-character check runs only on non-empty text.
                If String.IsNullOrEmpty(txtChangeName.Text.ToUpper) Then
                    ErrorProvider.SetError(txtChangeName, MC_sMSG_ERR_CHANGENAME_NULL)
                ElseIf CPathUtil.hasInvalidFileNameChars(txtChangeName.Text) Then
                    ErrorProvider.SetError(txtChangeName, "変更後のファイル名にファイル名に使用出来ない文字が含まれています。")
                End If

            Case sender Is txtRepBefore
                ' Only emptiness is checked for the text to be replaced; the replacement text is
                ' also checked for characters invalid in file names.
                If String.IsNullOrEmpty(txtRepBefore.Text) Then
                    ErrorProvider.SetError(txtRepBefore, "置換前の文字列を入力してください。")
                End If

            Case sender Is txtRepAfter
                If String.IsNullOrEmpty(txtRepAfter.Text) Then
                    ErrorProvider.SetError(txtRepAfter, "置換後の文字列を入力してください。")
                ElseIf CPathUtil.hasInvalidFileNameChars(txtRepAfter.Text) Then
                    ErrorProvider.SetError(txtRepAfter, "置換後の文字列にファイル名に使用出来ない文字が含まれています。")
                End If

            Case sender Is txtPresetHeader
                ' The header and footer may be empty; only invalid file-name characters raise an
                ' error, with the icon moved to the left of the box.
                If CPathUtil.hasInvalidFileNameChars(txtPresetHeader.Text) Then
                    ErrorProvider.SetIconAlignment(txtPresetHeader, ErrorIconAlignment.MiddleLeft)
                    ErrorProvider.SetError(txtPresetHeader, "先頭文字列にファイル名に使用出来ない文字が含まれています。")
                End If

            Case sender Is txtPresetFooter
                If CPathUtil.hasInvalidFileNameChars(txtPresetFooter.Text) Then
                    ErrorProvider.SetIconAlignment(txtPresetFooter, ErrorIconAlignment.MiddleLeft)
                    ErrorProvider.SetError(txtPresetFooter, "末尾文字列にファイル名に使用出来ない文字が含まれています。")
                End If

            Case sender Is txtInsert
                ' The text to insert must be non-empty and free of characters invalid in file
                ' names.
                If String.IsNullOrEmpty(txtInsert.Text) Then
                    ErrorProvider.SetError(txtInsert, "挿入する文字列を入力してください。")
                ElseIf CPathUtil.hasInvalidFileNameChars(txtInsert.Text) Then
                    ErrorProvider.SetError(txtInsert, "挿入する文字列にファイル名に使用出来ない文字が含まれています。")
                End If

            Case sender Is txtInsertPos
                ' A blank insert position is rewritten to "0" before the numeric check, so blank
                ' input never raises an error.
                If String.IsNullOrEmpty(Trim(txtInsertPos.Text)) Then
                    txtInsertPos.Text = "0"
                End If
                If Not CStringUtil.isNumericRegex(txtInsertPos.Text) Then
                    ErrorProvider.SetIconAlignment(txtInsertPos, ErrorIconAlignment.MiddleLeft)
                    ErrorProvider.SetError(txtInsertPos, "挿入する位置には数値を入力してください。")
                End If

            Case sender Is cmbDelStr
                ' The delete-string combo must not be empty; its error icon is placed on the left.
                If String.IsNullOrEmpty(cmbDelStr.Text) Then
                    ErrorProvider.SetIconAlignment(cmbDelStr, ErrorIconAlignment.MiddleLeft)
                    ErrorProvider.SetError(cmbDelStr, MC_sMSG_ERR_DELSTR_NULL)
                End If

            Case sender Is txtDelNum
                ' A blank or exactly "0" delete count becomes "1", so " 0 " becomes "1"; other
                ' text goes on to the numeric check.
                If String.IsNullOrEmpty(Trim(txtDelNum.Text)) OrElse Trim(txtDelNum.Text).Equals("0") Then
                    txtDelNum.Text = "1"
                End If
                If Not CStringUtil.isNumericRegex(txtDelNum.Text) Then
                    ErrorProvider.SetIconAlignment(txtDelNum, ErrorIconAlignment.MiddleLeft)
                    ErrorProvider.SetError(txtDelNum, "削除する文字数には数値を入力してください。")
                End If

            Case sender Is txtDelPos
                ' The delete position follows the same rule: blank or "0" becomes "1" before the
                ' numeric check.
                If String.IsNullOrEmpty(Trim(txtDelPos.Text)) OrElse Trim(txtDelPos.Text).Equals("0") Then
                    txtDelPos.Text = "1"
                End If
                If Not CStringUtil.isNumericRegex(txtDelPos.Text) Then
                    ErrorProvider.SetIconAlignment(txtDelPos, ErrorIconAlignment.MiddleLeft)
                    ErrorProvider.SetError(txtDelPos, "削除する位置には数値を入力してください。")
                End If

            ' The name-from-tag box has no checks; only the clearing done at the top applies.
            Case sender Is txtNameFromTag

        End Select

    End Sub

#End Region

#Region " リストビュー反映処理プロシージャ  Refrects ListView  - Proc"

#Region " 全選択処理 "

    Private Sub AllSelect(sender As Object, e As EventArgs) _
           Handles tsmAllSelectMain.Click, tsmAllSelectCtxt.Click, tsmAllSelectTool.Click

        ' Handlers are detached so the bulk selection does not fire per-item events; they are
        ' reattached at the end.
        Call lstFileDataRemoveHandler()

        Call lblMemoText("全選択中・・・", Cursors.WaitCursor)

        lstFileData.allSelect()

        Call lblMemoText(String.Empty, Cursors.Default)
        lblSelectedFileText()

        ' The search box takes the text of the first selected item.
        txtSearchString.Text = lstFileData.SelectedItems(0).Text

        Call lstFileDataAddHandler()

    End Sub

#End Region

#Region " 選択状態切り替え "

    Private Sub SelectChange(sender As Object, e As EventArgs) _
            Handles tsmSelectChangeMain.Click, tsmSelectChangeCtxt.Click, tsmSelectChangeTool.Click

        Dim changeText As String

        Call lstFileDataRemoveHandler()

        lblMemoText("選択切り替え中・・・", Cursors.WaitCursor)

        ' selectChangeEx inverts the selection and returns the text that is placed in the search
        ' box.
        changeText = lstFileData.selectChangeEx()

        Call lblMemoText(String.Empty, Cursors.Default)
        lblSelectedFileText()

        txtSearchString.Text = changeText

        Call lstFileDataAddHandler()

    End Sub

#End Region

#Region " 全削除処理 "

    Private Sub AllClear_List(sender As Object, e As EventArgs) _
                Handles tsmAllClearMain.Click, tsmAllClearCtxt.Click, tsmAllClearTool.Click

        '-- ダイアログ表示
        If showQuestionMessage("全ファイルを削除してもよろしいですか？") = Windows.Forms.DialogResult.No Then
            ' Answering No leaves before the handlers are detached, so there is nothing to
            ' restore.
            Exit Sub
        End If

        Call lstFileDataRemoveHandler()

        lblMemoText("全削除中・・・", Cursors.WaitCursor)

        With lstFileData
            ' SuspendLayout/BeginUpdate are paired with EndUpdate/ResumeLayout so the list
            ' repaints once after clearing.
            Call .SuspendLayout()
            Call .BeginUpdate()

            '-- 元に戻す用のデータを保持
            _undoListViewItemList.Insert(0, New CListViewItemList(lstFileData.Items))

            '-- リストを削除
            Call lstFileData.Items.Clear()

            Call .EndUpdate()
            Call .ResumeLayout(False)
        End With

        lblMemoText(String.Empty, Cursors.Default)

        Call Me.disableEnable_Menu(ME_MENU_ENABLE_INDEX.ENABLE_LIST_MENU_CLEAR)

        Call Me.processListAfter()

        lstFileData.Focus()

        Call lstFileDataAddHandler()

    End Sub

#End Region

#Region " 選択中のアイテムを消す "

    Private Sub Clear_SelectedItem(sender As Object, e As EventArgs) _
            Handles tsmClearMain.Click, tsmClearCtxt.Click, tsmClearTool.Click

        Dim undoFlag As Boolean

        ' With nothing selected, no question is asked and nothing changes.
        If (lstFileData.SelectedItems.Count <= 0) Then
            Exit Sub
        End If
        If showQuestionMessage("選択したファイルを削除してもよろしいですか？") = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Call lstFileDataRemoveHandler()

        lblMemoText("選択ファイル削除中・・・", Cursors.WaitCursor)

        '-- 元に戻す用のデータを保持
        _undoListViewItemList.Insert(0, New CListViewItemList(lstFileData.Items))

        undoFlag = lstFileData.clearSelectedItem()

        ' When clearSelectedItem returns True, the clear-state menu settings are applied;
        ' otherwise only the three Undo items are enabled. Both paths then run processListAfter.
        If undoFlag Then
            Call Me.disableEnable_Menu(ME_MENU_ENABLE_INDEX.ENABLE_LIST_MENU_CLEAR)
            Call Me.processListAfter()
        Else
            tsmUndoMain.Enabled = True
            tsmUndoCtxt.Enabled = True
            tsmUndoTool.Enabled = True

            Call Me.processListAfter()
        End If

        lblMemoText(String.Empty, Cursors.Default)

        lstFileData.Focus()

        Call lstFileDataAddHandler()

    End Sub

#End Region

#Region " ごみ箱へ移動実行 "

    Private Sub Recycle_SelectedItem(sender As Object, e As EventArgs) _
            Handles tsmRecycleMain.Click, tsmRecycleCtxt.Click, tsmRecycleTool.Click

        ' The recycle and full-delete commands differ only in the True or False passed to
        ' deleteFileData.
        deleteFileData(True)

    End Sub

#End Region

#Region " 完全削除実行 "

    Private Sub FullDelete_SelectedItem(sender As Object, e As EventArgs) _
            Handles tsmFullDeleteMain.Click, tsmFullDeleteCtxt.Click, tsmFullDeleteTool.Click

        deleteFileData(False)

    End Sub

#End Region

#End Region

#Region " 元に戻す実行 "

    Private Sub UndoList(sender As Object, e As EventArgs) _
            Handles tsmUndoMain.Click, tsmUndoCtxt.Click, tsmUndoTool.Click

        ' Answering No leaves before any handler or button state is changed.
        If showQuestionMessage(MC_sMSG_QUESTION_UNDO) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        lstFileDataRemoveHandler()

        disableEnable_Btn(False)
        lblMemoText("元に戻しています・・・", Cursors.WaitCursor)

        ' Forces a repaint so the busy message and disabled buttons appear before the long
        ' undoFileData call.
        Me.Update()  ' back color repaint

        undoFileData()

        lblMemoText(String.Empty, Cursors.Default)
        disableEnable_Btn(True)

        ' After undo the menus return to their after-import state.
        disableEnable_Menu(ME_MENU_ENABLE_INDEX.ENABLE_LIST_MENU_IMP)

        lstFileDataAddHandler()

    End Sub

#End Region

#Region " インポート処理 "

    Private Sub Import_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
                btnImport.Click, tsmImportMain.Click, tsmImportTool.Click

        ' Button and menu imports share importFiles.
        Call importFiles()

    End Sub

#End Region

#Region " 検索ボタンクリック(検索文字列にて検索） - プロシージャ "

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        ' The search text is upper-cased before searching; True marks a search from the search
        ' box, and the other button passes False with the changed-name text.
        searchListView(txtSearchString.Text.ToUpper, True)

    End Sub

    Private Sub btnlstSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnlstSearch.Click

        searchListView(txtChangeName.Text.ToUpper, False)

    End Sub

#End Region

End Class

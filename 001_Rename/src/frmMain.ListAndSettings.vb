' Drives the file list view and keeps the form's state across sessions. List events copy the
' selected item's name into the search box, rename a file on disk through in-place label editing,
' and start processing on Enter, double-click or the context menu. The _isDialogBoxEnter flag is
' shared by the focus, key-down and key-up handlers to decide whether an Enter press belongs to
' the list. Label editing follows a fixed order: the context-menu shortcuts are cleared before
' editing, and _undoShortcutKeys restores them on every exit path of the edit. loadForm restores
' the controls from My.Settings before attaching its event handlers, and saveForm writes them back
' and then stores or deletes the undo history file.
Imports System.IO
Imports System.Data.OleDb
Imports System.Runtime.Serialization.Formatters.Binary
Imports Ralvolix.Common
Imports Ralvolix.Common.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '*****************************************************************************
    ' * ListView (lstFileData)  EventHandler メソッド定義
    ' *****************************************************************************

    ''' <summary>
    ''' リストボックス上(lstFileData)でマウスボタンを離した時に選択されている内容をテキストボックス(txtSearchString)に表示する
    ''' </summary>
    Private Sub lstFileData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstFileData.MouseUp
        ' This handler and lstFileData_KeyUp both copy the first selected item's text into
        ' txtSearchString and then refresh the selection label. The search box therefore follows
        ' the list whether the selection changes by mouse or by arrow key.
        Dim Item As ListViewItem

        '選択されていない場合も初期化
        If lstFileData.SelectedItems.Count > 0 Then
            ' Exit For stops after the first item. With several items selected, the search box
            ' shows only the first one in SelectedItems order, and the later items are ignored.
            For Each Item In lstFileData.SelectedItems
                txtSearchString.Text = Item.Text
                Exit For
            Next
            '選択された内容をラベルに表示
            lblSelectedFileText()
        Else
            ' A click on empty space leaves nothing selected. The search box is then emptied
            ' rather than left holding the previous item's name, and the label is refreshed to
            ' match.
            txtSearchString.Text = String.Empty
            lblSelectedFileText()
        End If
    End Sub

    ''' <summary>
    ''' The flag is set True whenever the list gains focus and is cleared by an Enter key-down that
    ''' arrives at the list. An Enter whose key-down went to another control or window before focus
    ''' moved here therefore reaches KeyUp with the flag still True, and it does not start
    ''' processing.
    ''' </summary>
    Private Sub lstFileData_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFileData.GotFocus
        _isDialogBoxEnter = True
    End Sub

    ''' <summary>
    ''' キーを離した時に発生するメソッド
    ''' </summary>
    Private Sub lstFileData_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstFileData.KeyUp
        Dim Item As ListViewItem

        '上・下矢印キーが離された場合は選択されている内容を検索キーにセット
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            '選択された内容をテキストボックスに表示
            For Each Item In lstFileData.SelectedItems
                ' The list moves its selection on key-down, so by key-up SelectedItems already
                ' holds the newly reached item, and that item's text is what lands in the search
                ' box.
                txtSearchString.Text = Item.Text
                Exit For
            Next
            ' If nothing is selected, the loop does nothing and the search box keeps its previous
            ' text, but the label is still refreshed.
            lblSelectedFileText()
        End If

        ' The Nothing check guards a list with no focused item. BeginEdit starts in-place editing
        ' of that item, which leads into the BeforeLabelEdit and AfterLabelEdit handlers when
        ' label editing is enabled on the list. AfterLabelEdit reads FocusedItem again, so the
        ' item that gets renamed is the one focused here.
        If e.KeyCode = Keys.F2 And Not lstFileData.FocusedItem Is Nothing Then
            lstFileData.FocusedItem.BeginEdit()
        End If

        ' Enter starts processing only when the list saw its key-down, which cleared the flag. A
        ' press that began elsewhere is skipped, and the next full press inside the list runs
        ' startProc.
        If e.KeyCode = Keys.Enter AndAlso _isDialogBoxEnter = False Then
            startProc()
        End If

    End Sub

    ''' <summary>
    ''' Paired with lstFileData_GotFocus. This handler clears the flag on Enter key-down, and
    ''' lstFileData_KeyUp tests it when the same key is released.
    ''' </summary>
    Private Sub lstFileData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstFileData.KeyDown
        If e.KeyCode = Keys.Enter Then
            _isDialogBoxEnter = False
        End If
    End Sub

    ''' <summary>
    ''' ファイルドロップをした時の処理
    ''' </summary>
    Private Sub lstFileData_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstFileData.DragDrop

        ' The sender is the list the files were dropped onto, so the item count checked below is
        ' that list's own.
        Dim lstInsertFile As ListView = CType(sender, ListView)

        ' Menu and button states change only when the list already holds items and the drag
        ' carries file paths. A drop onto an empty list, or a drop carrying any other data format,
        ' leaves everything as it was.
        If lstInsertFile.Items.Count > 0 AndAlso e.Data.GetDataPresent(DataFormats.FileDrop) Then
            disableEnable_Menu(ME_MENU_ENABLE_INDEX.ENABLE_LIST_MENU_IMP)
            lblAllFileText()
            '実行ボタン等をDisabled状態にする
            Select Case tabControl.SelectedIndex
                Case CCommon.GE_TAB_INDEX.ATTRIBUTES
                    btnExecConf.Enabled = False
                    tsmExecConfMain.Enabled = False
                    tsmExecConfTool.Enabled = False
                Case CCommon.GE_TAB_INDEX.TAG
                    If cmbTargetFile.SelectedIndex.Equals(CCommon.GE_TARGET_FILE_CMB_INDEX.MP3) Then
                        If rbtTagFromName.Checked Then
                            btnExecConf.Enabled = False
                            tsmExecConfMain.Enabled = False
                            tsmExecConfTool.Enabled = False
                        End If
                    End If

            End Select

        End If

    End Sub

    ''' <summary>
    ''' アイテムのラベル編集が開始された時に発生するメソッド
    ''' </summary>
    ''' <remarks>
    ''' * EditLabel実行時にもショートカットキーが有効な場合に<br/>
    '''   キー入力が出来ないので無効化する<br/>
    ''' </remarks>
    Private Sub lstFileData_BeforeLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles lstFileData.BeforeLabelEdit

        ' The eight items cleared here are the same eight that _undoShortcutKeys gives shortcuts
        ' back to. A menu item added to one list but not the other would either keep catching keys
        ' during editing or lose its shortcut after the first edit.
        tsmUndoCtxt.ShortcutKeys = Keys.None
        tsmAllSelectCtxt.ShortcutKeys = Keys.None
        tsmSelectChangeCtxt.ShortcutKeys = Keys.None
        tsmAllClearCtxt.ShortcutKeys = Keys.None
        tsmClearCtxt.ShortcutKeys = Keys.None
        tsmRecycleCtxt.ShortcutKeys = Keys.None
        tsmFullDeleteCtxt.ShortcutKeys = Keys.None
        tsmProcStartCtxt.ShortcutKeys = Keys.None
    End Sub

    ''' <summary>
    ''' アイテムのラベル編集終了後に実施するメソッド
    ''' </summary>
    Private Sub lstFileData_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles lstFileData.AfterLabelEdit
        Dim prevName As String
        Dim aftername As String
        Dim lvEditTarget As ListView

        '新しい値がある場合
        If Not e.Label Is Nothing Then
            lvEditTarget = CType(sender, ListView)
            '空の名前、ファイル名に使用出来ない文字を含む名前ならcancel
            If e.Label.Length = 0 OrElse CPathUtil.hasInvalidFileNameChars(e.Label) Then
                If e.Label.Length > 0 Then
                    showErrorMessage(MC_sMSG_ERR_INVALID_FILE_NAME_CHARS)
                End If
                _undoShortcutKeys()
                e.CancelEdit = True
                Exit Sub
            End If
            ' Both paths are built by CCommon.makeFilePath from the focused item, the second with
            ' the edited label supplied, and are then compared as whole strings. This relies on
            ' the edited item being the focused one.
            prevName = CCommon.makeFilePath(lvEditTarget.FocusedItem)
            aftername = CCommon.makeFilePath(e.Label, lvEditTarget.FocusedItem)

            '同じ名前だったならcancel
            If String.Equals(prevName, aftername) Then
                _undoShortcutKeys()
                e.CancelEdit = True
                Exit Sub
            Else
                '同一ファイル名が存在する場合
                If File.Exists(aftername) Then
                    _undoShortcutKeys()
                    e.CancelEdit = True
                    Exit Sub
                Else
                    ' The file is renamed on disk before the edit is accepted. The new label then
                    ' stays because CancelEdit is left False. A file that cannot be moved shows
                    ' the error and cancels the edit.
                    Try
                        ' MoveFile called without the overwrite argument does not replace an
                        ' existing file. A target created between the check above and this call
                        ' also ends in the Catch rather than being overwritten, as do access
                        ' errors and files held open elsewhere.
                        My.Computer.FileSystem.MoveFile(prevName, aftername)
                    Catch ex As Exception
                        showErrorMessage(ex.Message)
                        _undoShortcutKeys()
                        e.CancelEdit = True
                        Exit Sub
                    End Try
                End If

            End If
        Else
            '編集内容がない場合リスト個別編集キャンセル
            e.CancelEdit = True
        End If

        ' Reached after a successful rename and after the Nothing-label branch. Together with the
        ' early exits above, every path out of this handler restores the shortcuts that
        ' BeforeLabelEdit removed.
        _undoShortcutKeys()
    End Sub

    ''' <summary>ショートカット可能キーの復元</summary>
    Private Sub _undoShortcutKeys()
        ' These combinations are reinstated after each label edit, so they replace whatever
        ' shortcuts these items were given anywhere else. Changing a shortcut elsewhere without
        ' changing it here would be undone by the first rename.
        tsmUndoCtxt.ShortcutKeys = Keys.Control Or Keys.Z
        tsmAllSelectCtxt.ShortcutKeys = Keys.Control Or Keys.A
        tsmSelectChangeCtxt.ShortcutKeys = Keys.Control Or Keys.I
        tsmAllClearCtxt.ShortcutKeys = Keys.Control Or Keys.Delete
        tsmClearCtxt.ShortcutKeys = Keys.Delete
        tsmRecycleCtxt.ShortcutKeys = Keys.Delete Or Keys.Alt
        tsmFullDeleteCtxt.ShortcutKeys = Keys.Delete Or Keys.Shift
        tsmProcStartCtxt.ShortcutKeys = Keys.F10 '実行開始

    End Sub

    ''' <summary>
    ''' ダブルクリック時の動作
    ''' </summary>
    Private Sub lstFileData_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstFileData.MouseDoubleClick
        ' ダブルクリック時にも処理開始ボタンを操作した時と同様の
        ' 動作（データベース作成・処理実行確認・処理開始）を行う
        startProc()
    End Sub

    ' リストコンテキストメニュー

    Private Sub tsmProcStartCtxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmProcStartCtxt.Click
        ' コンテキストメニューからも処理開始ボタンを操作した時と同様の
        ' 動作（データベース作成・処理実行確認・処理開始）を行う
        startProc()
    End Sub

    '***************************************************************************
    '* 詳細ダイアログ表示処理
    '***************************************************************************
    Private Sub showPropertyDialog(ByVal sender As Object, ByVal e As EventArgs)
        ' The dialog opens only when exactly one item is selected. With no selection or several
        ' selected items nothing happens, since only a single path can be passed on.
        If Me.lstFileData.SelectedItems.Count = 1 Then
            Dim strClickedFilePath As String
            strClickedFilePath = CCommon.makeFilePath(Me.lstFileData.SelectedItems(0))
            Try
                ' Any exception from the native call is shown in a message box instead of reaching
                ' the caller, so a failed dialog does not end the event handler with an error.
                CWin32API.showFilePropertyDialog(strClickedFilePath, Me.Handle)
            Catch ex As Exception
                modMessage.showErrorMessage(ex.Message)
            End Try
        End If
    End Sub

    ' FORMロード処理

    Private Sub loadForm()

        ' conf is a local alias for the shared My.Settings instance, so the reads below see the
        ' values saveForm last stored with Save.
        Dim conf As My.MySettings = My.Settings

        ' * 処理番号初期化
        _seq = conf.seqNumber

        '*****************************************************************************
        '* ユーティリティよりMP3情報格納配列の取得処理
        '*****************************************************************************
        _mp3TagInfoArray = CCommon.getMP3TagInfoArray()

        '*****************************************************************************
        '* ユーティリティよりExif情報格納配列の取得処理
        '*****************************************************************************
        _exifTagInfoArray = CCommon.getExifTagInfoArray

        'ロード
        Me.SuspendLayout()

        'フォームの幅
        If conf.formHeight > 0 Then
            ' A stored size of 0 or less keeps the form at its current size, so a width or height
            ' that was never saved is not applied.
            Me.Height = conf.formHeight
        End If
        If conf.formWidth > 0 Then
            Me.Width = conf.formWidth
        End If

        ' Height and Width are applied first and the window is maximized afterwards, so restoring
        ' the window returns to the saved normal size.
        If conf.checkMaximized = True Then
            Me.WindowState = FormWindowState.Maximized
        End If

        'ツールバーの設定
        Me.tsmIsDispToolbar.Checked = conf.checkDispToolbar
        Me.ToolStrip.Visible = conf.checkDispToolbar
        'ツールバーコントロールの位置
        Select Case conf.toolbarPos
            Case MC_TOOLBAR_POS_LEFT
                Me.ToolStripContainer1.LeftToolStripPanel.Controls.Add(ToolStrip)
            Case MC_TOOLBAR_POS_RIGHT
                Me.ToolStripContainer1.RightToolStripPanel.Controls.Add(ToolStrip)
            Case MC_TOOLBAR_POS_BOTTOM
                Me.ToolStripContainer1.BottomToolStripPanel.Controls.Add(ToolStrip)
            Case Else
                Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(ToolStrip)
        End Select
        Me.ToolStrip.Location = New System.Drawing.Point(conf.toolbarLocationX, conf.toolbarLocationY)

        ''ステータスバーの設定
        Me.tsmIsDispStatusbar.Checked = conf.checkDispStatusbar
        Me.StatusStrip.Visible = conf.checkDispStatusbar

        '深さコンボBOXの値の設定
        Me.cmbDeep.SuspendLayout()
        Me.cmbDeep.Items.Clear()
        ' The index stored in deepIndex maps straight onto this list: 0 is MC_NONE_SPECIFIED, and
        ' 1 to 10 are the depth strings "1" to "10", so a stored 3 selects "3". The stored index
        ' must be between -1 and 10, since setting SelectedIndex outside the list's range throws.
        Me.cmbDeep.Items.AddRange(New String() {MC_NONE_SPECIFIED, "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cmbDeep.SelectedIndex = conf.deepIndex
        Me.cmbDeep.ResumeLayout(False)

        ' The depth combo's enabled state is set right after from this restored check, because the
        ' chkSubIn handler that keeps the two in step is attached only at the end of this method.
        Me.chkSubIn.Checked = conf.checkSubIn

        '同時に下のフォルダも読み込むチェックボックス
        Me.cmbDeep.Enabled = (Me.chkSubIn.Checked)

        Me.chkAddList.Checked = conf.checkAddList

        'フォルダパス
        Me.txtFolderPass.Text = conf.folderPassName

        '検索文字列内にある場合にチェックのある文字列表示
        Me.chkAimai.Checked = conf.checkAimai

        '拡張子(拡張子がこの文字のもののみ表示する)
        Me.txtExtension.Text = conf.extensionName

        '検索文字列
        Me.txtSearchString.Text = conf.searchString

        'ファイル一覧表示エリアの色
        Me.lstFileData.SuspendLayout()
        Me.lstFileData.BackColor = conf.listBackColor
        Me.lstFileData.ForeColor = conf.listForeColor
        Me.lstFileData.ResumeLayout(False)

        ' * ファイル一覧全体選択・変更対象選択ラジオボタン（初期設定は全体選択）
        If conf.checkChangeAllFile = True Then
            Me.rbtChangeAllFile.Checked = True
        Else
            Me.rbtChangeSelectedFile.Checked = True
        End If

        '最後に開いたタブの設定
        Select Case conf.selectTabIndex
            ' Only the seven known tab values are applied. Any other stored value leaves the tab
            ' control on whichever tab it already shows.
            Case CCommon.GE_TAB_INDEX.CHANGE_NAME
                Me.tabControl.SelectedIndex = CCommon.GE_TAB_INDEX.CHANGE_NAME
            Case CCommon.GE_TAB_INDEX.REPLACE
                Me.tabControl.SelectedIndex = CCommon.GE_TAB_INDEX.REPLACE
            Case CCommon.GE_TAB_INDEX.INSERT
                Me.tabControl.SelectedIndex = CCommon.GE_TAB_INDEX.INSERT
            Case CCommon.GE_TAB_INDEX.DELETE
                Me.tabControl.SelectedIndex = CCommon.GE_TAB_INDEX.DELETE
            Case CCommon.GE_TAB_INDEX.SEQUENCE
                Me.tabControl.SelectedIndex = CCommon.GE_TAB_INDEX.SEQUENCE
            Case CCommon.GE_TAB_INDEX.ATTRIBUTES
                Me.tabControl.SelectedIndex = CCommon.GE_TAB_INDEX.ATTRIBUTES
            Case CCommon.GE_TAB_INDEX.TAG
                Me.tabControl.SelectedIndex = CCommon.GE_TAB_INDEX.TAG
        End Select

        '***************************************************************************
        '*  タブ：文字列変換 Tab[TextConvert]
        '***************************************************************************
        '文字列変換、変換に使用する文字列
        Me.txtChangeName.Text = conf.changeNameString

        '検索文字列内にある場合にチェックのある文字列表示
        Me.chkAimai2.Checked = conf.checkAimai2

        '連番表示
        Me.txtSeqSample2.Text = conf.seqSample
        '置き換え元文字列
        Me.txtRepBefore.Text = conf.beforeReplaceString
        '置き換え後文字列
        Me.txtRepAfter.Text = conf.afterReplaceString

        '大文字小文字の区別をする
        Me.chkUpAndLow.Checked = conf.checkUpAndLow

        '***************************************************************************
        '* タブ：文字列挿入（追加）Tab[InsertString]
        '***************************************************************************

        'プリセット挿入
        Me.cmbInsertPreset.SuspendLayout()
        Me.cmbInsertPreset.Items.Clear()
        Me.cmbInsertPreset.Items.AddRange(New String() {CCommon.GC_INSERT_NOW, _
                                             CCommon.GC_INSERT_CREATE_TIME, _
                                             CCommon.GC_INSERT_UPDATE_TIME, _
                                             CCommon.GC_INSERT_FOLDER_NAME})
        ' The order of these four entries fixes what insertPresetIndex means: 0 is GC_INSERT_NOW,
        ' 1 GC_INSERT_CREATE_TIME, 2 GC_INSERT_UPDATE_TIME and 3 GC_INSERT_FOLDER_NAME. saveForm
        ' stores the same index back.
        Me.cmbInsertPreset.SelectedIndex = conf.insertPresetIndex
        Me.cmbInsertPreset.ResumeLayout(False)

        '挿入プリセットヘッダー部分
        Me.txtPresetHeader.Text = conf.presetHeader

        '挿入プリセットフッター部分
        Me.txtPresetFooter.Text = conf.presetFooter

        ' * プリセット（初期設定：プリセット挿入を選択状態）
        If conf.checkInsertPreset Then
            Me.rbtInsertPreset.Checked = True
        Else
            Me.rbtInsertStr.Checked = True
        End If

        '挿入する文字列
        Me.txtInsert.Text = conf.insertString

        '挿入位置コンボボックス
        Me.cmbInsertPos.SuspendLayout()
        Me.cmbInsertPos.Items.Clear()
        Me.cmbInsertPos.Items.AddRange(New String() {CCommon.GC_CMBSTR_TO_TOP & "挿入", _
                                                    CCommon.GC_CMBSTR_TO_BTM & "挿入", _
                                                    CCommon.GC_CMBSTR_FROM_TOP, _
                                                    CCommon.GC_CMBSTR_FROM_BTM})
        ' insertPosIndex works the same way. Indexes 0 and 1 are GC_CMBSTR_TO_TOP and
        ' GC_CMBSTR_TO_BTM with a suffix appended, and 2 and 3 are GC_CMBSTR_FROM_TOP and
        ' GC_CMBSTR_FROM_BTM. Reordering the array would change what the stored index selects.
        Me.cmbInsertPos.SelectedIndex = conf.insertPosIndex
        Me.cmbInsertPos.ResumeLayout(False)

        '挿入位置（右・左）
        Me.txtInsertPos.Text = conf.insertPos

        ' * 挿入（初期設定：プリセット挿入選択状態）
        Me.grpInsertPreset.Enabled = Me.rbtInsertPreset.Checked
        ' Group enabling is set by hand from the restored radio buttons. The CheckedChanged
        ' handlers that normally keep it in step are attached only at the end of this method, so
        ' without these lines both groups would keep their initial state.
        Me.grpInsertStr.Enabled = Me.rbtInsertStr.Checked

        '***************************************************************************
        '* タブ：文字列削除 Tab[DeleteString]
        '***************************************************************************
        '削除文字列
        Me.cmbDelStr.SuspendLayout()
        Me.cmbDelStr.Items.Clear()
        Me.cmbDelStr.Items.AddRange(New String() {MC_DEL_COPY, MC_DEL_COPY_VISTA, MC_DEL_SHORTCUT, _
                                                 MC_DEL_NUM1, MC_DEL_NUM2})
        ' delStrIndex selects among the five MC_DEL entries in the order added, 0 being
        ' MC_DEL_COPY and 4 MC_DEL_NUM2.
        Me.cmbDelStr.SelectedIndex = conf.delStrIndex
        Me.cmbDelStr.ResumeLayout(False)

        ' * フラグ（初期設定：文字指定状態）
        If conf.checkDelStr Then
            Me.rbtDelStr.Checked = True
        Else
            Me.rbtDelPos.Checked = True
        End If

        '削除位置（左・右）コンボボックス
        Me.cmbDelPos.SuspendLayout()
        Me.cmbDelPos.Items.AddRange(New String() {CCommon.GC_CMBSTR_FROM_TOP, CCommon.GC_CMBSTR_FROM_BTM})
        ' delPosIndex 0 selects GC_CMBSTR_FROM_TOP and 1 selects GC_CMBSTR_FROM_BTM, in the order
        ' appended just above.
        Me.cmbDelPos.SelectedIndex = conf.delPosIndex
        Me.cmbDelPos.ResumeLayout(False)

        '削除する文字数
        Me.txtDelNum.Text = conf.delNum

        '削除位置
        Me.txtDelPos.Text = conf.delPos

        ' * 削除（初期設定文字指定状態）
        Me.grpDelStr.Enabled = Me.rbtDelStr.Checked
        ' As on the insert tab, each group's enabled state is copied from its radio button here,
        ' since the radio handlers are attached later.
        Me.grpPosDel.Enabled = Me.rbtDelPos.Checked

        '***************************************************************************
        '* タブ：連番表示 Tab[SequenceDisp]
        '***************************************************************************
        '連番表示
        Me.txtSeqSample.Text = conf.seqSample
        'Seq新規ユーザーならパス
        Me.chkSeqFresh.Checked = conf.checkSeqFresh

        '***************************************************************************
        '* タブ：日付変更 Tab[DateChange]
        '***************************************************************************

        '****************************************************************************
        '* デフォルト日時設定処理
        '****************************************************************************
        Me.dtpCreateDate.Value = DateTime.Now
        ' The six date and time pickers start at the current moment on each load. Only the three
        ' checkboxes below are kept in settings; the chosen dates are not.
        Me.dtpCreateTime.Value = DateTime.Now
        Me.dtpUpdateDate.Value = DateTime.Now
        Me.dtpUpdateTime.Value = DateTime.Now
        Me.dtpAccessDate.Value = DateTime.Now
        Me.dtpAccessTime.Value = DateTime.Now

        '****************************************************************************
        '* (作成日時)
        '****************************************************************************
        Me.chkCreate.Checked = conf.checkCreate

        '****************************************************************************
        '* (更新日時)
        '****************************************************************************
        Me.chkUpdate.Checked = conf.checkUpdate

        '****************************************************************************
        '* (アクセス日時)
        '****************************************************************************
        Me.chkAccess.Checked = conf.checkAccess

        ' These calls run after the three checkboxes are restored, so each date and time picker
        ' pair starts in a state that matches its checkbox before the CheckedChanged handlers are
        ' attached.
        disableEnable_Control(Me.chkCreate, Me.dtpCreateDate, Me.dtpCreateTime)
        disableEnable_Control(Me.chkUpdate, Me.dtpUpdateDate, Me.dtpUpdateTime)
        disableEnable_Control(Me.chkAccess, Me.dtpAccessDate, Me.dtpAccessTime)

        '***************************************************************************
        '* タブ：タグ変更 Tab[Change Tag]
        '***************************************************************************

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '変更対象選択
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Me.cmbTargetFile.SuspendLayout()
        Me.cmbTargetFile.Items.Clear()
        Me.cmbTargetFile.Items.AddRange(New String() {MC_TARGET_FILE_MP3, MC_TARGET_FILE_EXIF})
        ' Index 0 is MP3 and 1 is Exif by this order, as CCommon.GE_TARGET_FILE_CMB_INDEX numbers
        ' them. The comparisons below and in the drop handler rely on it.
        Me.cmbTargetFile.SelectedIndex = conf.targetFileIndex
        Me.cmbTargetFile.ResumeLayout(False)

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '変更対象選択 - タグ変更用タグ情報選択コンボボックス
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Me.cmbTagInfo.SelectedIndex = conf.tagIndex

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '変更対象選択 - タグ変更 - バックアップチェックボックス
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Me.chkBuckUp.Checked = conf.checkBuckUp

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '変更対象選択 - ファイル名変更 - ファイル名変更ボタン
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        If Me.cmbTargetFile.SelectedIndex = CCommon.GE_TARGET_FILE_CMB_INDEX.MP3 Then
            ' Under MP3, tag-from-name enables the backup checkbox and name-from-tag disables it,
            ' and the name-from-tag group follows its radio button. When Exif is the stored
            ' target, this whole block is skipped and those controls keep their initial state.
            If conf.checkTagFromName = True Then
                Me.rbtTagFromName.Checked = True
                Me.chkBuckUp.Enabled = True
            Else
                Me.rbtNameFromTag.Checked = True
                Me.chkBuckUp.Enabled = False
            End If

            '変更対象選択 - ファイル名からタグ変更 - タグ変更
            Me.grpNameFromTag.Enabled = Me.rbtNameFromTag.Checked
        End If

        ' The name-from-tag pattern is restored whatever target is selected, so switching to MP3
        ' later still shows the saved text.
        Me.txtNameFromTag.Text = conf.nameFromTagString

        ' Layout was suspended above so the many property changes are laid out once. Passing False
        ' resumes without forcing an immediate layout pass.
        Me.ResumeLayout(False)
        ' Clears only the local reference; My.Settings itself and its loaded values are
        ' unaffected.
        conf = Nothing

        ''***************************************************************************
        ''* その他
        ''***************************************************************************

        'ステータスバーの初期化
        Me.tssLblMemo.Text = String.Empty

        'フォームの初期化処理（初期制御）
        lblAllFileText()
        lblSelectedFileText()

        'フォント変更
        changeFont()

        'フォルダ名を入力しておいた場合
        If Not String.IsNullOrEmpty(Me.txtFolderPass.Text) Then
            ' When a folder path was restored, the folder text box becomes the active control in
            ' the container, so the user starts there.
            ToolStripContainer1.ActiveControl = txtFolderPass
        End If

        '初期バリデート
        Me.ErrorProvider.Clear()

        'フォームの描画に時間かかっているため
        Me.DoubleBuffered = True

        ''***************************************************************************
        ''* バリデートハンドラ
        ''***************************************************************************

        '処理番号設定のバリデート
        AddHandler grpImport.Validating, AddressOf ControlValidating
        ' All of these controls share ControlValidating, which the framework raises when focus
        ' leaves one of them.
        AddHandler txtFolderPass.Validating, AddressOf ControlValidating
        AddHandler txtExtension.Validating, AddressOf ControlValidating

        '文字列変換 Tab[TextConvert]
        AddHandler txtChangeName.Validating, AddressOf ControlValidating
        AddHandler txtRepBefore.Validating, AddressOf ControlValidating
        AddHandler txtRepAfter.Validating, AddressOf ControlValidating

        '文字列挿入 Tab[InsertString]
        AddHandler txtInsert.Validating, AddressOf ControlValidating
        AddHandler txtInsertPos.Validating, AddressOf ControlValidating
        AddHandler txtDelNum.Validating, AddressOf ControlValidating
        AddHandler txtDelPos.Validating, AddressOf ControlValidating
        AddHandler txtPresetHeader.Validating, AddressOf ControlValidating
        AddHandler txtPresetFooter.Validating, AddressOf ControlValidating

        '文字列削除 Tab[DeleteString]
        AddHandler cmbDelStr.Validating, AddressOf ControlValidating

        'タグ名（フリック）Tab[Tag]
        AddHandler txtNameFromTag.Validating, AddressOf ControlValidating

        '***************************************************************************
        '* 全てのコンポーネント共通
        '***************************************************************************
        'リサイズ
        AddHandler Me.Resize, AddressOf frmMain_Resize

        ''***************************************************************************
        ''* チェックボックス(Enabled処理設定ボタン)系イベントハンドラメソッドの関連
        ''***************************************************************************

        ' * 日付変更チェックボックスコントロールイベントハンドラ追加処理
        AddHandler chkUpdate.CheckedChanged, AddressOf Do_Enable_Group
        ' The date checkboxes, the subfolder checkbox and the radio buttons below all share
        ' Do_Enable_Group, which takes over the enabling this method did by hand above. Because it
        ' is attached only now, the restores above did not run it.
        AddHandler chkCreate.CheckedChanged, AddressOf Do_Enable_Group
        AddHandler chkAccess.CheckedChanged, AddressOf Do_Enable_Group

        '深さ：N階層下も読み込む
        AddHandler chkSubIn.CheckedChanged, AddressOf Do_Enable_Group

        ' * ラジオボタンコントロールイベントハンドラ追加処理
        AddHandler Me.rbtInsertPreset.CheckedChanged, AddressOf Do_Enable_Group
        AddHandler Me.rbtInsertStr.CheckedChanged, AddressOf Do_Enable_Group
        AddHandler Me.rbtDelStr.CheckedChanged, AddressOf Do_Enable_Group
        AddHandler Me.rbtDelPos.CheckedChanged, AddressOf Do_Enable_Group
        AddHandler Me.rbtChangeAllFile.CheckedChanged, AddressOf Do_Enable_Group
        AddHandler Me.rbtChangeSelectedFile.CheckedChanged, AddressOf Do_Enable_Group

        ' * Tagを参照にしてファイル名を変更を行う場合のラジオボタンコントロールイベントハンドラ追加
        AddHandler rbtTagFromName.CheckedChanged, AddressOf Do_Enable_Group
        AddHandler rbtNameFromTag.CheckedChanged, AddressOf Do_Enable_Group

        '***************************************************************************
        ' *  処理番号設定画面Enter⇒タブ入力制御
        '***************************************************************************

        'フォルダパス内完全一致
        AddHandler txtSearchString.KeyPress, AddressOf EnterToTab

        '処理番号設定
        AddHandler txtFolderPass.KeyPress, AddressOf EnterToTab
        ' Every control attached below, whether text box, picker, combo box or checkbox, routes
        ' its key presses through EnterToTab. The list view is not among them, so Enter there
        ' stays with lstFileData_KeyUp.
        AddHandler txtExtension.KeyPress, AddressOf EnterToTab

        '文字列変換 Tab[TextConvert]
        AddHandler txtChangeName.KeyPress, AddressOf EnterToTab
        AddHandler txtRepBefore.KeyPress, AddressOf EnterToTab
        AddHandler txtRepAfter.KeyPress, AddressOf EnterToTab

        '文字列挿入 Tab[InsertString]
        AddHandler txtInsertPos.KeyPress, AddressOf EnterToTab
        AddHandler txtInsert.KeyPress, AddressOf EnterToTab

        '文字列削除 Tab[DeleteString]
        AddHandler txtDelPos.KeyPress, AddressOf EnterToTab
        AddHandler txtDelNum.KeyPress, AddressOf EnterToTab
        AddHandler txtPresetHeader.KeyPress, AddressOf EnterToTab
        AddHandler txtPresetFooter.KeyPress, AddressOf EnterToTab

        '日付変更 Tab[DateChange]
        AddHandler dtpUpdateDate.KeyPress, AddressOf EnterToTab
        AddHandler dtpCreateDate.KeyPress, AddressOf EnterToTab
        AddHandler dtpAccessDate.KeyPress, AddressOf EnterToTab
        AddHandler dtpUpdateTime.KeyPress, AddressOf EnterToTab
        AddHandler dtpCreateTime.KeyPress, AddressOf EnterToTab
        AddHandler dtpAccessTime.KeyPress, AddressOf EnterToTab

        '挿入プリセットComboBox
        AddHandler cmbInsertPreset.KeyPress, AddressOf EnterToTab

        '挿入位置ComboBox
        AddHandler cmbInsertPos.KeyPress, AddressOf EnterToTab

        '文字列挿入 Tab[InsertString] - 削除文字列 Tab[DeleteString]
        AddHandler cmbDelStr.KeyPress, AddressOf EnterToTab
        AddHandler cmbDelPos.KeyPress, AddressOf EnterToTab

        '深さ：N階層下も読み込む
        AddHandler chkSubIn.KeyPress, AddressOf EnterToTab

        '検索文字列内にある場合にチェックのある文字列表示
        AddHandler chkAimai.KeyPress, AddressOf EnterToTab

        '文字列挿入 Tab[InsertString] - 変更対象選択コンボボックス
        AddHandler chkAimai.KeyPress, AddressOf EnterToTab
        AddHandler cmbTargetFile.KeyPress, AddressOf EnterToTab
        AddHandler cmbTagInfo.KeyPress, AddressOf EnterToTab

        ' * 変更対象選択タグ変更テキストボックスをタグからファイル名の変更の場合のEnterイベント追加
        AddHandler txtNameFromTag.KeyPress, AddressOf EnterToTab

        '***************************************************************************
        ' * ファイル名変更処理
        '***************************************************************************
        AddHandler btnExecRename.Click, AddressOf ChangeName
        ' All six rename and confirm controls, buttons and menu entries alike, share ChangeName as
        ' their Click handler. The confirm button and its two menu entries are the ones
        ' lstFileData_DragDrop may disable.
        AddHandler btnExecConf.Click, AddressOf ChangeName
        AddHandler tsmExecRenameMain.Click, AddressOf ChangeName
        AddHandler tsmExecConfMain.Click, AddressOf ChangeName
        AddHandler tsmExecRenameTool.Click, AddressOf ChangeName
        AddHandler tsmExecConfTool.Click, AddressOf ChangeName

        '***************************************************************************
        ' * プロパティメニューイベント
        '***************************************************************************
        AddHandler tsmProperty.Click, AddressOf Me.showPropertyDialog
    End Sub

    ''' <summary>
    ''' Copies the form's current state back into My.Settings, saves it, and then writes or removes
    ''' the undo file. Settings are saved before the undo file is touched, so a failure while
    ''' writing the undo data comes after the settings are already stored.
    ''' </summary>
    Private Sub saveForm()
        Dim changeData As CChangeDataBinary
        Dim changeDataOperation As CChangeDataOperation


        Dim conf As My.MySettings = My.Settings

        'シーケンス表示のための秒数
        conf.seqNumber = _seq

        '********************************************************
        '* Form[保存]最大化状態保持
        '********************************************************

        Select Case Me.WindowState
            ' Size is stored only in the normal state. When the window is maximized or minimized,
            ' the previously saved size is kept, so the next load maximizes over the last normal
            ' size.
            Case FormWindowState.Normal
                conf.formHeight = Me.Height
                conf.formWidth = Me.Width

                conf.checkMaximized = False
            Case FormWindowState.Maximized
                conf.checkMaximized = True
            Case FormWindowState.Minimized
                conf.checkMaximized = False
            Case Else
                conf.checkMaximized = False
        End Select

        'ツールバーの設定

        conf.checkDispToolbar = Me.tsmIsDispToolbar.Checked
        'ツールバーコントロールの位置
        If Me.ToolStripContainer1.LeftToolStripPanel.Controls.Count > 0 Then
            ' The panels are checked in the order left, right, bottom, top, and each non-empty one
            ' overwrites the value, so the last match wins. If the top panel holds any control,
            ' top is stored. If no panel holds a control, toolbarPos keeps its previous value.
            conf.toolbarPos = MC_TOOLBAR_POS_LEFT
        End If
        If Me.ToolStripContainer1.RightToolStripPanel.Controls.Count > 0 Then
            conf.toolbarPos = MC_TOOLBAR_POS_RIGHT
        End If

        If Me.ToolStripContainer1.BottomToolStripPanel.Controls.Count > 0 Then
            conf.toolbarPos = MC_TOOLBAR_POS_BOTTOM
        End If

        '上部
        If Me.ToolStripContainer1.TopToolStripPanel.Controls.Count > 0 Then
            conf.toolbarPos = MC_TOOLBAR_POS_TOP
        End If
        ' The location is stored relative to whichever panel holds the toolbar, which matches how
        ' loadForm reapplies it after moving the toolbar into that panel.
        conf.toolbarLocationX = ToolStrip.Location.X
        conf.toolbarLocationY = ToolStrip.Location.Y

        'ステータスバーの設定
        conf.checkDispStatusbar = Me.tsmIsDispStatusbar.Checked

        '深さコンボBOXの値の設定
        conf.deepIndex = Me.cmbDeep.SelectedIndex


        '同時に下のフォルダも読み込むか？
        conf.checkSubIn = Me.chkSubIn.Checked

        '除外追加
        conf.checkAddList = Me.chkAddList.Checked

        'フォルダパス
        conf.folderPassName = Me.txtFolderPass.Text

        '検索文字列内にある場合にチェックのある文字列表示
        conf.checkAimai = Me.chkAimai.Checked

        '拡張子(拡張子がこの文字のもののみ表示する)
        conf.extensionName = Me.txtExtension.Text

        '検索文字列
        conf.searchString = Me.txtSearchString.Text

        'ファイル一覧表示エリアの色
        conf.listBackColor = Me.lstFileData.BackColor
        conf.listForeColor = Me.lstFileData.ForeColor

        ' * ファイル一覧全体選択・変更対象選択ラジオボタン（初期設定は全体選択）
        conf.checkChangeAllFile = Me.rbtChangeAllFile.Checked

        '選択済みタブ
        Select Case Me.tabControl.SelectedIndex
            Case CCommon.GE_TAB_INDEX.CHANGE_NAME
                conf.selectTabIndex = _
                    CCommon.GE_TAB_INDEX.CHANGE_NAME
            Case CCommon.GE_TAB_INDEX.REPLACE
                conf.selectTabIndex = _
                    CCommon.GE_TAB_INDEX.REPLACE
            Case CCommon.GE_TAB_INDEX.INSERT
                conf.selectTabIndex = _
                    CCommon.GE_TAB_INDEX.INSERT
            Case CCommon.GE_TAB_INDEX.DELETE
                conf.selectTabIndex = _
                    CCommon.GE_TAB_INDEX.DELETE
            Case CCommon.GE_TAB_INDEX.SEQUENCE
                conf.selectTabIndex = _
                CCommon.GE_TAB_INDEX.SEQUENCE
            Case CCommon.GE_TAB_INDEX.ATTRIBUTES
                conf.selectTabIndex = _
                CCommon.GE_TAB_INDEX.ATTRIBUTES
            Case CCommon.GE_TAB_INDEX.TAG
                conf.selectTabIndex = _
                CCommon.GE_TAB_INDEX.TAG
        End Select


        '文字列変換、変換に使用する文字列

        conf.changeNameString = Me.txtChangeName.Text

        'タブ
        '検索文字列内にある場合にチェックのある文字列表示
        conf.checkAimai2 = Me.chkAimai2.Checked

        '連番表示
        conf.seqSample = Me.txtSeqSample2.Text

        '置き換え元文字列
        conf.beforeReplaceString = Me.txtRepBefore.Text

        '置き換え後文字列
        conf.afterReplaceString = Me.txtRepAfter.Text

        '大文字小文字の区別をする
        conf.checkUpAndLow = Me.chkUpAndLow.Checked

        '文字列挿入（追加）
        'プリセット（初期設定：プリセット選択状態）
        conf.checkInsertPreset = Me.rbtInsertPreset.Checked

        '挿入プリセットヘッダー部分
        conf.presetHeader = Me.txtPresetHeader.Text

        '挿入プリセットフッター部分
        conf.presetFooter = Me.txtPresetFooter.Text

        '挿入する文字列
        conf.insertString = Me.txtInsert.Text

        '挿入プリセット
        conf.insertPresetIndex = Me.cmbInsertPreset.SelectedIndex

        '挿入位置
        conf.insertPosIndex = Me.cmbInsertPos.SelectedIndex

        '挿入位置（後・前）
        conf.insertPos = Me.txtInsertPos.Text

        '文字列挿入 Tab[InsertString] - 削除文字列 Tab[DeleteString] - ラジオボタン
        conf.checkDelStr = Me.rbtDelStr.Checked

        '削除文字列内容
        conf.delStrIndex = Me.cmbDelStr.SelectedIndex

        '削除位置（左・右）
        conf.delPosIndex = Me.cmbDelPos.SelectedIndex

        '削除する文字数
        conf.delNum = Me.txtDelNum.Text

        '削除位置
        conf.delPos = Me.txtDelPos.Text

        '連番表示
        conf.seqSample = Me.txtSeqSample.Text

        'Seqの新規ユーザーならパス
        conf.checkSeqFresh = Me.chkSeqFresh.Checked

        '作成日時変更チェックボックス
        conf.checkCreate = Me.chkCreate.Checked

        '更新日時変更チェックボックス
        conf.checkUpdate = Me.chkUpdate.Checked

        'アクセス日時変更チェックボックス
        conf.checkAccess = Me.chkAccess.Checked

        'タグ変更－変更対象選択コンボボックス選択インデックス
        conf.targetFileIndex = Me.cmbTargetFile.SelectedIndex

        'タグ変更－タグ変更用タグ情報選択コンボボックス
        conf.tagIndex = Me.cmbTagInfo.SelectedIndex

        'タグ変更－ファイル名変更
        conf.checkTagFromName = rbtTagFromName.Checked

        'タグ変更－バックアップチェック
        conf.checkBuckUp = chkBuckUp.Checked

        '変更対象選択 - ファイル名からタグ変更 - タグ変更
        conf.nameFromTagString = txtNameFromTag.Text

        ' Save writes all the values above in one step; until this call the assignments exist only
        ' in memory.
        conf.Save()
        conf = Nothing

        '' * 取り消し処理クラスを出力する
        If _undoChangeData.Count <= 0 Then
            'ファイルがある場合ファイル削除
            If File.Exists(_undoFilePath) Then File.Delete(_undoFilePath)
        Else
            ' With an empty undo history, the previous file is deleted instead, so nothing from an
            ' earlier session remains. Otherwise every recorded operation is packed into one
            ' CChangeDataBinary and written to _undoFilePath.
            changeData = New CChangeDataBinary
            For Each changeDataOperation In _undoChangeData
                '' * クラス書き込み 設定
                changeDataOperation.changeDataTable.RemotingFormat = SerializationFormat.Binary
                ' Setting RemotingFormat to Binary just above makes each DataTable serialize in
                ' binary form instead of the default XML when the container is written. DoEvents
                ' processes pending window messages between entries, so the form keeps repainting
                ' while a long history is prepared.
                System.Windows.Forms.Application.DoEvents()
            Next changeDataOperation
            changeData.undoChangeData = _undoChangeData
            CCommon.saveToBinaryFile(changeData, _undoFilePath)
        End If

    End Sub

End Class

' Handles the main form's file-list actions: deleting listed files, opening one file with its
' associated program, and running or previewing a rename. All of them work on lstFileData rows,
' and the file path comes from the row's sub-items or from CCommon.makeFilePath. ChangeName checks
' the selection and gets a CRenameParent from _factory for the active tab. checkBeforeChangeFile
' validates that tab's inputs and stores its config on that object, and then each row is passed to
' changeFile; a real run records an undo entry in _undoChangeData. startProc shares _watcher and
' _watchedProcess with ProcessExited and WatcherChanged, which keep the list in step with files
' created or deleted while the started process runs.
Option Explicit On

Imports System.IO

Imports RALVOLIX.COMMON.LOG

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "deleteFileData ファイル削除"
    ''' <summary>
    ''' Deletes the files behind the selected rows after confirmation, to the recycle bin or
    ''' permanently, and removes each row whether or not its file still existed. The handlers that
    ''' lstFileDataRemoveHandler detaches stay off for the whole run and are reattached at the end,
    ''' so they do not run once for each removed row.
    ''' </summary>
    Private Sub deleteFileData(ByVal isSendToRecycleBin As Boolean)
        ' Nothing selected: return before any dialog is shown.
        If lstFileData.SelectedItems.Count <= 0 Then
            Return
        End If

        Dim r As DialogResult
        If isSendToRecycleBin Then
            r = showQuestionMessage(MC_sMSG_QUESTION_RECYCLE)
        Else
            ' The default button is No (Button2), so pressing Enter does not delete.
            r = MessageBox.Show("選択したファイルを完全に削除してもよろしいですか？", "警告", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
            ' Mono lets Escape or the close box cancel a Yes/No box; that counts as No.
            If r = DialogResult.Cancel Then r = DialogResult.No
        End If

        ' Any answer other than No goes ahead.
        If r = DialogResult.No Then
            Return
        End If

        lstFileDataRemoveHandler()

        If isSendToRecycleBin Then
            lblMemoText("ごみ箱に移動中・・・", Cursors.WaitCursor)
        Else
            lblMemoText("完全削除中・・・", Cursors.WaitCursor)
        End If
        lstFileData.SuspendLayout()
        lstFileData.BeginUpdate()

        Dim path As String
        ' The selection is copied to an array first, because removing rows while enumerating
        ' SelectedItems directly would change the collection under the loop.
        For Each item As ListViewItem In lstFileData.SelectedItems.Cast(Of ListViewItem).ToArray()
            ' The folder is sub-item 3 and the file name is sub-items 0 and 1 joined; e.g. folder
            ' C:\a with "photo" and ".jpg" gives C:\a\photo.jpg.
            path = IO.Path.Combine(item.SubItems(3).Text, item.SubItems(0).Text & item.SubItems(1).Text)
            ' A file already gone from disk is not an error; its row is still removed below.
            If IO.File.Exists(path) Then
                If isSendToRecycleBin Then
                    ' OnlyErrorDialogs shows only error dialogs, and UICancelOption.DoNothing
                    ' means a cancelled dialog does not throw.
                    My.Computer.FileSystem.DeleteFile(path, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                Else
                    My.Computer.FileSystem.DeleteFile(path, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                End If
            End If

            lstFileData.Items.Remove(item)

            ' DoEvents lets the form repaint and keeps the wait cursor responsive during a long
            ' delete, while BeginUpdate holds back list redraws.
            Application.DoEvents()
        Next

        lstFileData.EndUpdate()
        lstFileData.ResumeLayout(False)

        lblMemoText(String.Empty, Cursors.Default)

        processListAfter()

        ' An emptied list puts the menus back into their start state.
        If lstFileData.Items.Count <= 0 Then
            disableEnable_Menu(ME_MENU_ENABLE_INDEX.ENABLE_START)
        End If

        lstFileDataAddHandler()
    End Sub
#End Region

#Region "startProc ファイルのプロセス起動"
    ''' <summary>
    ''' Opens the single selected file with the program the OS associates with it and, if the folder
    ''' box names an existing directory, watches that folder tree until the started process exits. A
    ''' selection of zero rows or of more than one does nothing, and a row whose file no longer
    ''' exists is removed instead of opened.
    ''' </summary>
    Private Sub startProc()
        If lstFileData.SelectedItems.Count = 1 Then
            Try
                Dim fileName As String = CCommon.makeFilePath(lstFileData.SelectedItems(0))
                If IO.File.Exists(fileName) Then
                    '直接アプリケーションを起動する
                    Dim p As Process = System.Diagnostics.Process.Start(fileName)
                    ' Process.Start returns Nothing when no new process was started, for example
                    ' when an already running program takes the file; no watcher is set up then.
                    If p Is Nothing = False Then
                        If IO.Directory.Exists(txtFolderPass.Text) Then
                            ' The watcher lives until the started process exits (ProcessExited) or
                            ' an exception below disposes it. A watcher still running for an
                            ' earlier file is ended first, and only the last file's exit ends
                            ' this one.
                            ProcessExited(_watchedProcess, EventArgs.Empty)
                            ' The process is recorded so ProcessExited can tell its Exited event
                            ' apart from those of earlier processes, whose handlers stay attached.
                            _watchedProcess = p
                            _watcher = New System.IO.FileSystemWatcher
                            With _watcher
                                .Path = txtFolderPass.Text
                                ' An empty Filter watches every file name.
                                .Filter = ""
                                .IncludeSubdirectories = True
                                ' SynchronizingObject = Me raises watcher and process events on
                                ' the form's UI thread, so WatcherChanged and ProcessExited can
                                ' update lstFileData directly.
                                .SynchronizingObject = Me
                            End With
                            With p
                                .EnableRaisingEvents = True
                                .SynchronizingObject = Me
                            End With
                            _watcher.EnableRaisingEvents = True    '監視を開始
                            ' Only Created and Deleted are handled; renamed and changed files do
                            ' not reach the list.
                            AddHandler _watcher.Created, AddressOf Me.WatcherChanged
                            AddHandler _watcher.Deleted, AddressOf Me.WatcherChanged
                            AddHandler p.Exited, AddressOf Me.ProcessExited
                        End If
                    End If
                Else
                    ' A row whose file is missing is dropped rather than reported.
                    lstFileData.Items.Remove(lstFileData.SelectedItems(0))
                End If
            Catch ex As Exception
                ' A failure in Process.Start or in the watcher setup is shown to the user, and a
                ' watcher that was already created is stopped and released; _watchedProcess keeps
                ' whatever value it had at that point.
                showErrorMessage(ex.Message)
                If _watcher Is Nothing = False Then
                    _watcher.EnableRaisingEvents = False
                    _watcher.Dispose()
                    _watcher = Nothing
                End If
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Stops and disposes the folder watcher, but only when sender is the process recorded in
    ''' _watchedProcess. Exited events from earlier processes also arrive here and are ignored.
    ''' startProc also calls this directly with _watchedProcess to end a previous watch.
    ''' </summary>
    Private Sub ProcessExited(ByVal sender As Object, ByVal e As System.EventArgs)
        If _watcher Is Nothing = False AndAlso sender Is _watchedProcess Then
            _watcher.EnableRaisingEvents = False
            _watcher.Dispose()
            _watcher = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Keeps lstFileData in step with the watched folder: a newly created file is added as a row
    ''' and a deleted file's row is removed. Either way the total and selected counts are refreshed
    ''' at the end.
    ''' </summary>
    Private Sub WatcherChanged(ByVal source As Object, ByVal e As System.IO.FileSystemEventArgs)
        Select Case e.ChangeType
            Case WatcherChangeTypes.Created
                ' The three flags given to addList come from the settings checkSystem,
                ' checkReadOnly and checkHiddenFile, passed in that order as its second to fourth
                ' arguments.
                Dim isAddReadOnly As Boolean = My.Settings.checkSystem
                Dim isAddHidden As Boolean = My.Settings.checkReadOnly
                Dim isAddSystem As Boolean = My.Settings.checkHiddenFile
                ' File.Exists is False for directories, so a created folder adds no row; a file
                ' removed again before this handler runs is skipped as well.
                If IO.File.Exists(e.FullPath) Then
                    Me.lstFileData.addList(e.FullPath, isAddReadOnly, isAddHidden, isAddSystem, Nothing, 0)
                End If
            Case WatcherChangeTypes.Deleted
                ' The first row whose built path matches exactly is removed; String.Equals
                ' compares ordinally and is case-sensitive.
                For Each item As ListViewItem In lstFileData.Items
                    If String.Equals(e.FullPath, CCommon.makeFilePath(item)) Then
                        lstFileData.Items.Remove(item)
                        ' Leaving the loop at once is required, because continuing For Each after
                        ' removing from Items would invalidate the enumerator.
                        Exit For
                    End If
                Next
        End Select

        lblAllFileText()
        lblSelectedFileText()
    End Sub
#End Region

#Region "ChangeName ファイル名の変更"
    ''' <summary>
    ''' Runs the active tab's operation over the selected rows or over all rows. From the execute
    ''' button or either execute menu item it renames for real, writes a log and records an undo
    ''' entry. From any other sender it only builds the new names as a preview, with no confirmation
    ''' and no undo entry. The attributes tab always runs for real.
    ''' </summary>
    Private Sub ChangeName(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If rbtChangeSelectedFile.Checked Then
            If tabControl.SelectedIndex = CCommon.GE_TAB_INDEX.SEQUENCE Then
                ' Numbering needs at least two selected rows; with one selected row,
                ' MC_sMSG_ERR_SEQUENCE is shown and the method returns.
                If lstFileData.SelectedItems.Count <= 1 Then
                    ErrorProvider.Clear()
                    showErrorMessage(MC_sMSG_ERR_SEQUENCE)
                    Return
                End If
            Else
                If lstFileData.SelectedItems.Count <= 0 Then
                    ErrorProvider.Clear()
                    showErrorMessage(MC_sMSG_ERR_CHANGE_NOTSELECT)
                    Return
                End If
            End If
        End If

        ' The factory returns the CRenameParent object for the current tab, and
        ' checkBeforeChangeFile then gives it that tab's settings.
        Dim changeFile As CRenameParent = _factory.create(CType(tabControl.SelectedIndex, CCommon.GE_TAB_INDEX))

        ' This CancelEventArgs is only passed to the validators; the checks read their results
        ' from ErrorProvider.
        Dim cancelArgs As New System.ComponentModel.CancelEventArgs
        Dim isNeedsLog As Boolean = False
        Dim memoStr As String = String.Empty

        If checkBeforeChangeFile(changeFile, cancelArgs) = False Then
            Return
        End If

        ' Each case decides between a real run and a preview by the identity of sender and sets
        ' the status-bar text; the sequence tab uses the same text for both.
        Select Case CType(tabControl.SelectedIndex, CCommon.GE_TAB_INDEX)
            Case CCommon.GE_TAB_INDEX.CHANGE_NAME
                If Object.ReferenceEquals(sender, btnExecRename) OrElse _
                        Object.ReferenceEquals(sender, tsmExecRenameMain) OrElse _
                        Object.ReferenceEquals(sender, tsmExecRenameTool) Then
                    isNeedsLog = True
                    memoStr = "ファイル名変更中・・・"
                Else
                    isNeedsLog = False
                    memoStr = "変更後ファイル名作成中・・・"
                End If
            Case CCommon.GE_TAB_INDEX.REPLACE
                If Object.ReferenceEquals(sender, btnExecRename) OrElse _
                        Object.ReferenceEquals(sender, tsmExecRenameMain) OrElse _
                        Object.ReferenceEquals(sender, tsmExecRenameTool) Then
                    isNeedsLog = True
                    memoStr = "ファイル名置換中・・・"
                Else
                    isNeedsLog = False
                    memoStr = "置換後ファイル名作成中・・・"
                End If
            Case CCommon.GE_TAB_INDEX.INSERT
                If Object.ReferenceEquals(sender, btnExecRename) OrElse _
                        Object.ReferenceEquals(sender, tsmExecRenameMain) OrElse _
                        Object.ReferenceEquals(sender, tsmExecRenameTool) Then
                    isNeedsLog = True
                    memoStr = "ファイル名に挿入中・・・"
                Else
                    isNeedsLog = False
                    memoStr = "挿入後ファイル名作成中・・・"
                End If
            Case CCommon.GE_TAB_INDEX.DELETE
                If Object.ReferenceEquals(sender, btnExecRename) OrElse _
                        Object.ReferenceEquals(sender, tsmExecRenameMain) OrElse _
                        Object.ReferenceEquals(sender, tsmExecRenameTool) Then
                    isNeedsLog = True
                    memoStr = "ファイル名から削除中・・・"
                Else
                    isNeedsLog = False
                    memoStr = "削除後ファイル名作成中・・・"
                End If
            Case CCommon.GE_TAB_INDEX.SEQUENCE
                If Object.ReferenceEquals(sender, btnExecRename) OrElse _
                        Object.ReferenceEquals(sender, tsmExecRenameMain) OrElse _
                        Object.ReferenceEquals(sender, tsmExecRenameTool) Then
                    isNeedsLog = True
                    memoStr = "ファイル名＋連番作成中・・・"
                Else
                    isNeedsLog = False
                    memoStr = "ファイル名＋連番作成中・・・"
                End If
            Case CCommon.GE_TAB_INDEX.ATTRIBUTES
                isNeedsLog = True
                memoStr = "タイムスタンプ・属性変更中・・・"
            Case CCommon.GE_TAB_INDEX.TAG
                If Object.ReferenceEquals(sender, btnExecRename) OrElse _
                        Object.ReferenceEquals(sender, tsmExecRenameMain) OrElse _
                        Object.ReferenceEquals(sender, tsmExecRenameTool) Then
                    isNeedsLog = True
                    If cmbTargetFile.SelectedIndex = CCommon.GE_TARGET_FILE_CMB_INDEX.MP3 Then
                        If rbtTagFromName.Checked Then
                            memoStr = "MP3ファイルのタイトル変更中・・・"
                        Else
                            memoStr = "タグ情報からファイル名変更中・・・"
                        End If
                    Else
                        memoStr = "タグ情報からファイル名変更中・・・"
                    End If
                Else
                    isNeedsLog = False
                    memoStr = "タグ情報から変更後ファイル名作成中・・・"
                End If
        End Select

        If isNeedsLog = True Then
            ' In MP3 title-from-name mode, the frmTagInfo dialog over the rows to be processed
            ' takes the place of the generic confirmation. Cancelling it aborts, and any other
            ' result jumps straight to execRename.
            If tabControl.SelectedIndex.Equals(CCommon.GE_TAB_INDEX.TAG) Then
                If cmbTargetFile.SelectedIndex.Equals(CCommon.GE_TARGET_FILE_CMB_INDEX.MP3) AndAlso rbtTagFromName.Checked Then
                    Dim changeNameList As New List(Of ListViewItem)
                    If rbtChangeSelectedFile.Checked Then
                        For Each item As ListViewItem In lstFileData.SelectedItems
                            changeNameList.Add(item)
                        Next
                    Else
                        For Each item As ListViewItem In lstFileData.Items
                            changeNameList.Add(item)
                        Next
                    End If

                    Using f As New frmTagInfo(changeNameList)
                        If f.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                            Return
                        End If
                    End Using
                    GoTo execRename

                End If
            End If
            ' Every other real run needs an answer other than No to the confirmation; No aborts
            ' before anything is changed.
            If showQuestionMessage(MC_sMSG_QUESTION_FILE_NAME_CHANGE) = Windows.Forms.DialogResult.No Then
                Return
            End If
        End If
execRename:
        '実行中メッセージの表示
        tssLblMemo.Text = memoStr

        'ファイル名情報取得及び個別変更処理
        If isNeedsLog Then
            ' Only a real run clears the log; a preview never calls deleteLogFile.
            changeFile.deleteLogFile()
        End If
        ' Each run starts with a fresh table from makeChangeDataTable, and after a real run that
        ' table becomes the undo record's data.
        changeFile.changeDataTable = makeChangeDataTable()

        lstFileData.SuspendLayout()
        lstFileData.BeginUpdate()
        ' In selected-only mode every row's sub-item 2 is blanked first, so unselected rows show
        ' no leftover result from an earlier pass.
        If rbtChangeSelectedFile.Checked Then
            '選択アイテムのみファイル名変更の場合
            For Each item As ListViewItem In lstFileData.Items
                item.SubItems(2).Text = String.Empty
            Next

            For Each item As ListViewItem In lstFileData.SelectedItems
                ' The count passed is the number of rows in this pass. The first RETURN_ERROR ends
                ' the pass: list drawing is restored, the message is shown and no undo entry is
                ' made, while rows already handled are left as they are.
                If changeFile.changeFile(isNeedsLog, True, lstFileData.SelectedItems.Count, item) = CCommon.GE_RETURN_CHANGE_FILE.RETURN_ERROR Then
                    lstFileData.EndUpdate()
                    lstFileData.ResumeLayout(False)
                    tssLblMemo.Text = String.Empty
                    showErrorMessage(changeFile.errorMessage)
                    Return
                End If

                Application.DoEvents()
            Next
        Else
            'リスト全アイテムに対してファイル名変更の場合
            For Each item As ListViewItem In lstFileData.Items
                item.SubItems(2).Text = String.Empty
                If changeFile.changeFile(isNeedsLog, False, lstFileData.Items.Count, item) = CCommon.GE_RETURN_CHANGE_FILE.RETURN_ERROR Then
                    lstFileData.EndUpdate()
                    lstFileData.ResumeLayout(False)
                    tssLblMemo.Text = String.Empty
                    showErrorMessage(changeFile.errorMessage)
                    Return
                End If

                Application.DoEvents()
            Next
        End If
        lstFileData.EndUpdate()
        lstFileData.ResumeLayout(False)

        '実行完了後処理
        tssLblMemo.Text = String.Empty
        If isNeedsLog Then
            ' A warning from isComplete is shown and ends the method here, so that run gets no
            ' undo entry.
            If changeFile.isComplete(CType(tabControl.SelectedIndex, CCommon.GE_TAB_INDEX)) = CCommon.GE_RETURN_CHANGE_FILE.RETURN_WARNING Then
                showWarningMessage(changeFile.warningMessage)
                Return
            End If

            Dim data As CChangeDataOperation = New CChangeDataOperation
            data.changeDataTable = changeFile.changeDataTable
            ' Tag runs other than MP3 title-from-name change file names, so their undo entry is
            ' filed under CHANGE_NAME.
            If tabControl.SelectedIndex.Equals(CCommon.GE_TAB_INDEX.TAG) Then
                If cmbTargetFile.SelectedIndex.Equals(CCommon.GE_TARGET_FILE_CMB_INDEX.MP3) AndAlso rbtTagFromName.Checked Then
                    data.selectedTab = CCommon.GE_TAB_INDEX.TAG
                Else
                    data.selectedTab = CCommon.GE_TAB_INDEX.CHANGE_NAME
                End If
            Else
                data.selectedTab = CType(tabControl.SelectedIndex, CCommon.GE_TAB_INDEX)
            End If

            data.changeTime = DateTime.Now
            ' The newest entry goes first. If the list grows past the undoCount setting, the last
            ' (oldest) entry is dropped; e.g. undoCount 3 with 3 entries: the insert makes 4, 3 <
            ' 4, the last is removed and 3 remain. Only one entry is dropped per run, and
            ' undoCount must parse as an integer.
            _undoChangeData.Insert(0, data)
            If Integer.Parse(My.Settings.undoCount.Trim()) < _undoChangeData.Count Then
                _undoChangeData.RemoveAt(_undoChangeData.Count - 1)
            End If
            ' The table now belongs to the undo record, so the rename object's reference to it is
            ' cleared.
            changeFile.changeDataTable = Nothing

            Me.execUndoEnable(True)

            showInformationMessage(changeFile.informationMessage)

            ' When the list was filled by a search, that search is run again after the rename.
            If _isListSearch Then
                afterChangeFileSearch()
            End If
        End If

    End Sub
#End Region

#Region "checkBeforeChangeFile ファイル名変更前チェック"
    ''' <summary>
    ''' Validates the active tab's inputs and, if they pass, copies them into the matching config on
    ''' changeFile. On a failure it shows the error, focuses a control and returns False. A tab with
    ''' no case here passes with no config set. The ketaString, addPosString and stepString settings
    ''' are read with Integer.Parse, so they must hold integers.
    ''' </summary>
    Private Function checkBeforeChangeFile(ByVal changeFile As CRenameParent, _
                                           ByVal e As System.ComponentModel.CancelEventArgs) As Boolean
        Select Case CType(tabControl.SelectedIndex, CCommon.GE_TAB_INDEX)
            Case CCommon.GE_TAB_INDEX.CHANGE_NAME
                ' ControlValidating records any problem in ErrorProvider, and the result is read
                ' from there rather than from e.
                ControlValidating(txtChangeName, e)

                If String.IsNullOrEmpty(ErrorProvider.GetError(txtChangeName)) = False Then
                    showErrorMessage(ErrorProvider.GetError(txtChangeName))
                    txtChangeName.Focus()
                    Return False
                End If

                Dim changeName As New CRenameParent.CHANGE_NAME_CONFIG
                changeName.changeName = txtChangeName.Text
                ' The current _seq value is passed in as the number to use.
                changeName.seq = _seq
                changeName.keta = Integer.Parse(My.Settings.ketaString)
                changeName.isAddTop = My.Settings.checkAddTop
                changeName.isAddBtm = My.Settings.checkAddBtm
                changeName.isAddPos = My.Settings.checkAddPos
                changeName.isAddTopPos = My.Settings.checkAddTopPos
                changeName.isAddBtmPos = My.Settings.checkAddBtmPos
                changeName.addPosNum = Integer.Parse(My.Settings.addPosString)
                changeName.stepNum = Integer.Parse(My.Settings.stepString)

                changeFile.changeNameConfig = changeName

            Case CCommon.GE_TAB_INDEX.REPLACE
                Dim errMsg As New Text.StringBuilder
                ControlValidating(txtRepBefore, e)
                ControlValidating(txtRepAfter, e)

                If String.IsNullOrEmpty(ErrorProvider.GetError(txtRepBefore)) = False Then
                    errMsg.AppendLine(ErrorProvider.GetError(txtRepBefore))
                End If

                If String.IsNullOrEmpty(ErrorProvider.GetError(txtRepAfter)) = False Then
                    errMsg.AppendLine(ErrorProvider.GetError(txtRepAfter))
                End If

                ' Both fields' messages are joined one per line, and focus goes to txtRepBefore
                ' even when only txtRepAfter failed.
                If String.IsNullOrEmpty(errMsg.ToString()) = False Then
                    showErrorMessage(errMsg.ToString())
                    txtRepBefore.Focus()
                    Return False
                End If

                Dim replace As New CRenameParent.REPLACE_CONFIG
                replace.repBefore = txtRepBefore.Text
                replace.repAfter = txtRepAfter.Text
                replace.isUpAndLow = chkUpAndLow.Checked

                changeFile.replaceConfig = replace
            Case CCommon.GE_TAB_INDEX.INSERT
                Dim errMsg As New System.Text.StringBuilder
                ' focusCtrl ends on the last failing control in checking order: header, then
                ' footer or insert text, then position. It is set whenever a message is appended,
                ' so it is not Nothing at the Focus call below.
                Dim focusCtrl As Control = Nothing
                If rbtInsertPreset.Checked Then
                    ControlValidating(txtPresetHeader, e)
                    ControlValidating(txtPresetFooter, e)
                    If String.IsNullOrEmpty(ErrorProvider.GetError(txtPresetHeader)) = False Then
                        errMsg.AppendLine(ErrorProvider.GetError(txtPresetHeader))
                        focusCtrl = txtPresetHeader
                    End If
                    If String.IsNullOrEmpty(ErrorProvider.GetError(txtPresetFooter)) = False Then
                        errMsg.AppendLine(ErrorProvider.GetError(txtPresetFooter))
                        focusCtrl = txtPresetFooter
                    End If
                Else
                    ControlValidating(txtInsert, e)
                    If String.IsNullOrEmpty(ErrorProvider.GetError(txtInsert)) = False Then
                        errMsg.AppendLine(ErrorProvider.GetError(txtInsert))
                        focusCtrl = txtInsert
                    End If
                End If

                ' The position box is checked only while it is visible.
                If txtInsertPos.Visible Then
                    ControlValidating(txtInsertPos, e)

                    If String.IsNullOrEmpty(ErrorProvider.GetError(txtInsertPos)) = False Then
                        errMsg.AppendLine(ErrorProvider.GetError(txtInsertPos))
                        focusCtrl = txtInsertPos
                    End If
                End If

                If String.IsNullOrEmpty(errMsg.ToString()) = False Then
                    showErrorMessage(errMsg.ToString())
                    focusCtrl.Focus()
                    Return False
                End If

                Dim insert As New CRenameParent.INSERT_CONFIG

                ' Every field is reset first, and only the chosen mode and position fields are
                ' then filled.
                insert.isInsertTop = False
                insert.isInsertBtm = False
                insert.isInsertPos = False
                insert.isInTopPos = False
                insert.isInBtmPos = False
                insert.insertPosNum = 0
                insert.insertPreset = String.Empty
                insert.presetHeader = String.Empty
                insert.presetFooter = String.Empty
                insert.formatStr = String.Empty
                insert.insertStr = String.Empty
                If rbtInsertPreset.Checked Then
                    insert.isInsertPreset = True
                    insert.presetHeader = Trim(txtPresetHeader.Text)
                    insert.presetFooter = Trim(txtPresetFooter.Text)
                    insert.formatStr = My.Settings.formatDateTime
                    insert.insertPreset = cmbInsertPreset.Text
                Else
                    insert.isInsertPreset = False
                    insert.insertStr = txtInsert.Text
                End If
                ' Any other index leaves all position flags False.
                Select Case cmbInsertPos.SelectedIndex
                    Case ME_INSERT_POS_CMB_INDEX.INSERT_TOP
                        insert.isInsertTop = True
                    Case ME_INSERT_POS_CMB_INDEX.INSERT_BTM
                        insert.isInsertBtm = True
                    Case ME_INSERT_POS_CMB_INDEX.IN_TOP_POS
                        insert.isInsertPos = True
                        insert.isInTopPos = True
                        ' Both positional modes set isInsertPos and parse txtInsertPos into
                        ' insertPosNum; isInTopPos or isInBtmPos tells top from bottom.
                        insert.insertPosNum = Integer.Parse(txtInsertPos.Text)
                    Case ME_INSERT_POS_CMB_INDEX.IN_BTM_POS
                        insert.isInsertPos = True
                        insert.isInBtmPos = True
                        insert.insertPosNum = Integer.Parse(txtInsertPos.Text)
                End Select

                changeFile.insertConfig = insert
            Case CCommon.GE_TAB_INDEX.DELETE
                ' The delete-string box is validated only in string mode, and the count and
                ' position boxes only in position mode.
                If rbtDelStr.Checked Then
                    ControlValidating(cmbDelStr, e)

                    If String.IsNullOrEmpty(ErrorProvider.GetError(cmbDelStr)) = False Then
                        showErrorMessage(ErrorProvider.GetError(cmbDelStr))
                        cmbDelStr.Focus()
                        Return False
                    End If
                End If

                If rbtDelPos.Checked Then
                    Dim errMsg As New Text.StringBuilder
                    ControlValidating(txtDelNum, e)
                    ControlValidating(txtDelPos, e)

                    If String.IsNullOrEmpty(ErrorProvider.GetError(txtDelNum)) = False Then
                        errMsg.AppendLine(ErrorProvider.GetError(txtDelNum))
                    End If

                    If String.IsNullOrEmpty(ErrorProvider.GetError(txtDelPos)) = False Then
                        errMsg.AppendLine(ErrorProvider.GetError(txtDelPos))
                    End If

                    If String.IsNullOrEmpty(errMsg.ToString()) = False Then
                        showErrorMessage(errMsg.ToString())
                        txtDelNum.Focus()
                        Return False
                    End If
                End If

                Dim del As New CRenameParent.DELETE_CONFIG
                del.isDelStr = rbtDelStr.Checked
                ' The special entries MC_DEL_NUM1 and MC_DEL_NUM2 are flagged, and delStr is
                ' copied in either mode.
                If String.Equals(cmbDelStr.Text, MC_DEL_NUM1) Then
                    del.isDelNum1Str = True
                ElseIf String.Equals(cmbDelStr.Text, MC_DEL_NUM2) Then
                    del.isDelNum2Str = True
                End If
                del.delStr = cmbDelStr.Text
                If rbtDelPos.Checked Then
                    del.isDelPos = rbtDelPos.Checked
                    del.delCnt = Integer.Parse(txtDelNum.Text)
                    ' Any other index leaves both isDelTop and isDelBtm False.
                    Select Case cmbDelPos.SelectedIndex
                        Case ME_DEL_POS_CMB_INDEX.DEL_TOP
                            del.isDelTop = True
                            del.isDelBtm = False
                        Case ME_DEL_POS_CMB_INDEX.DEL_BTM
                            del.isDelTop = False
                            del.isDelBtm = True
                    End Select
                    del.delPosNum = Integer.Parse(txtDelPos.Text)
                Else
                    ' Outside position mode every position field is zeroed.
                    del.isDelPos = rbtDelPos.Checked
                    del.delCnt = 0
                    del.isDelTop = False
                    del.isDelBtm = False
                    del.delPosNum = 0
                End If

                changeFile.deleteConfig = del
            Case CCommon.GE_TAB_INDEX.SEQUENCE
                Dim seq As New CRenameParent.SEQUENCE_CONFIG
                ' The same numbering settings as the name tab, plus the chkSeqFresh state.
                seq.seq = _seq
                seq.isSeqFresh = chkSeqFresh.Checked
                seq.keta = Integer.Parse(My.Settings.ketaString)
                seq.isAddTop = My.Settings.checkAddTop
                seq.isAddBtm = My.Settings.checkAddBtm
                seq.isAddPos = My.Settings.checkAddPos
                seq.isAddTopPos = My.Settings.checkAddTopPos
                seq.isAddBtmPos = My.Settings.checkAddBtmPos
                seq.addPosNum = Integer.Parse(My.Settings.addPosString)
                seq.stepNum = Integer.Parse(My.Settings.stepString)

                changeFile.sequenceConfig = seq
            Case CCommon.GE_TAB_INDEX.ATTRIBUTES
                ' At least one timestamp box must be ticked or one attribute box moved off
                ' Indeterminate. For example, all three times unticked and all four attributes
                ' Indeterminate shows MC_sMSG_ERR_ATTRIBUTES_NOTSELECT.
                If chkCreate.Checked = False AndAlso chkUpdate.Checked = False AndAlso chkAccess.Checked = False AndAlso _
                        chkReadOnly.CheckState = CheckState.Indeterminate AndAlso chkArchive.CheckState = CheckState.Indeterminate AndAlso _
                        chkSystem.CheckState = CheckState.Indeterminate AndAlso chkHidden.CheckState = CheckState.Indeterminate Then
                    showErrorMessage(MC_sMSG_ERR_ATTRIBUTES_NOTSELECT)
                    Return False
                End If

                Dim changeAttributes As New CRenameParent.ATTRIBUTES_CONFIG
                changeAttributes.isCreate = chkCreate.Checked
                changeAttributes.isUpdate = chkUpdate.Checked
                changeAttributes.isAccess = chkAccess.Checked
                ' Each timestamp is built by CCommon.crvDateTime from its separate date and time
                ' pickers. The attribute CheckStates are passed unchanged, Indeterminate included.
                changeAttributes.createTime = CCommon.crvDateTime(dtpCreateDate.Value, dtpCreateTime.Value)
                changeAttributes.updateTime = CCommon.crvDateTime(dtpUpdateDate.Value, dtpUpdateTime.Value)
                changeAttributes.accessTime = CCommon.crvDateTime(dtpAccessDate.Value, dtpAccessTime.Value)
                changeAttributes.attReadOnly = chkReadOnly.CheckState
                changeAttributes.attArchive = chkArchive.CheckState
                changeAttributes.attSystem = chkSystem.CheckState
                changeAttributes.attHidden = chkHidden.CheckState

                changeFile.attributesConfig = changeAttributes
            Case CCommon.GE_TAB_INDEX.TAG
                ' A stale error on the pattern box is cleared before the check.
                ErrorProvider.SetError(txtNameFromTag, "")
                ' A name pattern is required when names are built from tags or when Exif is chosen.
                If rbtNameFromTag.Checked OrElse _
                        cmbTargetFile.SelectedIndex.Equals(CCommon.GE_TARGET_FILE_CMB_INDEX.EXIF) Then
                    If String.IsNullOrEmpty(txtNameFromTag.Text.ToUpper()) Then
                        ErrorProvider.SetError(txtNameFromTag, MC_sMSG_ERR_CHANGENAME_NULL)
                        showErrorMessage(MC_sMSG_ERR_CHANGENAME_NULL)
                        txtNameFromTag.Focus()
                        Return False
                    End If
                End If

                Dim changeTagInfo As New CRenameParent.TAG_INFO_CONFIG
                changeTagInfo.targetFile = CType(cmbTargetFile.SelectedIndex, CCommon.GE_TARGET_FILE_CMB_INDEX)
                changeTagInfo.isMakeBuckUp = chkBuckUp.Checked
                ' isTagFromName is True only for MP3 with the title-from-name option chosen; every
                ' other target gets False.
                If changeTagInfo.targetFile.Equals(CCommon.GE_TARGET_FILE_CMB_INDEX.MP3) Then
                    If rbtTagFromName.Checked Then
                        changeTagInfo.isTagFromName = True
                    Else
                        changeTagInfo.isTagFromName = False
                    End If
                Else
                    changeTagInfo.isTagFromName = False
                End If
                changeTagInfo.changeName = txtNameFromTag.Text

                changeFile.tagInfoConfig = changeTagInfo
        End Select

        Return True

    End Function
#End Region

End Class

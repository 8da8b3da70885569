' Loads files into the lstFileData list from a folder tree or from the command line, filters that
' list by name and extension, and keeps menus, buttons, status labels and fonts in step with it.
' importFiles validates the folder box, saves an undo snapshot, then walks the folders through
' getFilesMostDeep, which uses getLayered to stop at the depth chosen in cmbDeep. searchListView
' saves a snapshot into _undoListViewItemList, then hands each item to searchListView_Sub, which
' removes the items that fail the match. msgNotFound and undoFileData restore from the newest
' snapshot. Snapshots are inserted at index 0 and read from index 0, so the newest is undone
' first. _isListSearch records that the last change was a search, and importFiles reads it to
' decide whether to save a snapshot.
Imports System.ComponentModel
Imports Ralvolix.Common
Imports Ralvolix.Common.Controls

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '----------------------------------------------
    ' フォント変更
    '
    ' 2008/07/22
    '
    Private Sub changeFont()

        ' Applies the saved form font to every control and status label, and the saved colors to
        ' the file list. Layout of the form and of the list is suspended for the whole pass, so
        ' the changes lay out once at the end.
        Dim oLvItem As ListViewItem

        ' フォーム
        Me.SuspendLayout()

        Dim settings As My.MySettings = My.Settings

        ' フォームコントロール
        changeFontInControls(Me)
        ' The status labels are ToolStrip items, not Controls, so the recursive walk above never
        ' reaches them and each one is set here.
        tssLblMemo.Font = settings.formFont
        tssLblSelectedFile.Font = settings.formFont
        tssLblAllFile.Font = settings.formFont

        ' リストビュー
        lstFileData.SuspendLayout()

        For Each oLvItem In lstFileData.Items

            ' With this False, the item's own style is no longer copied onto its sub-items, which
            ' is what lets the per-sub-item ForeColor below show.
            oLvItem.UseItemStyleForSubItems = False
            With My.Settings
                ' Each item must have at least eight sub-items, since index 7 is set; an item with
                ' fewer would throw here.
                oLvItem.SubItems(0).ForeColor = .listForeColor
                oLvItem.SubItems(1).ForeColor = .listForeColor
                oLvItem.SubItems(3).ForeColor = .listForeColor
                oLvItem.SubItems(4).ForeColor = .listForeColor
                oLvItem.SubItems(5).ForeColor = .listForeColor
                oLvItem.SubItems(6).ForeColor = .listForeColor
                oLvItem.SubItems(7).ForeColor = .listForeColor
            End With

        Next

        ' Clearing to Empty first means the assignment that follows is a change even when the
        ' setting equals the color already shown.
        lstFileData.BackColor = Color.Empty
        lstFileData.BackColor = settings.listBackColor

        ' False defers the layout pass; Me.ResumeLayout below ends the outer suspension.
        lstFileData.ResumeLayout(False)

        ' 設定値の開放
        settings = Nothing

        Me.ResumeLayout(False)

    End Sub

    '----------------------------------------------
    ' フォント変更(再帰処理)
    '
    ' ownerコントロールに含まれるオブジェクトのフォントを変更する。
    '
    ' 2008/07/22
    '
    Private Sub changeFontInControls(ByVal owner As Control)

        Dim ctrl As Control

        ' Depth-first walk: every child gets formFont, then its own children do, so nested
        ' containers at any depth are covered.
        For Each ctrl In owner.Controls
            ctrl.Font = My.Settings.formFont
            ' 再帰処理
            changeFontInControls(ctrl)
        Next

    End Sub

    '----------------------------------------------
    ' コントロールの有効化、無効化
    '
    ' 2008/03/29
    Private Sub disableEnable_AllControls(ByVal isEnable As Boolean)

        Dim c As Control

        ' Only the form's direct children are switched; controls inside a container follow their
        ' parent's Enabled state.
        For Each c In Me.Controls
            ' _isNotClosing is set to the opposite of isEnable on each pass, so it is True while
            ' controls are off; on a form with no controls it stays unchanged.
            c.Enabled = isEnable
            ' 2008/03/19
            _isNotClosing = Not isEnable
        Next

    End Sub

    '----------------------------------------------
    ' CheckBoxがチェックされていればDateTimePickerを有効にする。
    '
    ' 2008/05/19
    Private Sub disableEnable_Control(ByVal CheckBox As CheckBox, _
                        ByRef DateTimePicker1 As DateTimePicker, _
                        ByRef DateTimePicker2 As DateTimePicker)

        ' Both pickers follow the checkbox, so an unchecked box leaves them uneditable.
        DateTimePicker1.Enabled = CheckBox.Checked
        DateTimePicker2.Enabled = CheckBox.Checked

    End Sub

    '----------------------------------------------
    ' メニューの有効化、無効化
    '
    ' 2008/07/20
    Private Sub disableEnable_Menu(ByVal idx As ME_MENU_ENABLE_INDEX)

        ' There are three states. ENABLE_START turns every list command off, Undo included.
        ' ENABLE_LIST_MENU_IMP turns them all on, and turns Undo on only when
        ' _undoListViewItemList has an entry. ENABLE_LIST_MENU_CLEAR turns them off but Undo on,
        ' so an emptied list can be restored. Each command has Main, Ctxt and Tool items that are
        ' set together.
        With Me
            Select Case idx

                Case ME_MENU_ENABLE_INDEX.ENABLE_START

                    .tsmUndoMain.Enabled = False
                    .tsmUndoCtxt.Enabled = False
                    .tsmUndoTool.Enabled = False

                    .tsmAllSelectMain.Enabled = False
                    .tsmAllSelectCtxt.Enabled = False
                    .tsmAllSelectTool.Enabled = False

                    .tsmSelectChangeMain.Enabled = False
                    .tsmSelectChangeCtxt.Enabled = False
                    .tsmSelectChangeTool.Enabled = False

                    .tsmAllClearMain.Enabled = False
                    .tsmAllClearCtxt.Enabled = False
                    .tsmAllClearTool.Enabled = False

                    .tsmClearMain.Enabled = False
                    .tsmClearCtxt.Enabled = False
                    .tsmClearTool.Enabled = False

                    .tsmRecycleMain.Enabled = False
                    .tsmRecycleCtxt.Enabled = False
                    .tsmRecycleTool.Enabled = False

                    .tsmFullDeleteMain.Enabled = False
                    .tsmFullDeleteCtxt.Enabled = False
                    .tsmFullDeleteTool.Enabled = False

                    .btnExecConf.Enabled = False
                    .tsmExecConfMain.Enabled = False
                    .tsmExecConfTool.Enabled = False

                    .btnExecRename.Enabled = False
                    .tsmExecRenameMain.Enabled = False
                    .tsmExecRenameTool.Enabled = False

                    .rbtChangeSelectedFile.Enabled = False
                    .rbtChangeAllFile.Enabled = False
                    .tsmProperty.Enabled = False


                Case ME_MENU_ENABLE_INDEX.ENABLE_LIST_MENU_IMP

                    ' Undo follows the snapshot list, so after importFiles has cleared the list
                    ' with nothing to save, Undo stays off.
                    If _undoListViewItemList.Count > 0 Then

                        .tsmUndoMain.Enabled = True
                        .tsmUndoCtxt.Enabled = True
                        .tsmUndoTool.Enabled = True

                    Else

                        .tsmUndoMain.Enabled = False
                        .tsmUndoCtxt.Enabled = False
                        .tsmUndoTool.Enabled = False
                    End If

                    .tsmAllSelectMain.Enabled = True
                    .tsmAllSelectCtxt.Enabled = True
                    .tsmAllSelectTool.Enabled = True

                    .tsmSelectChangeMain.Enabled = True
                    .tsmSelectChangeCtxt.Enabled = True
                    .tsmSelectChangeTool.Enabled = True

                    .tsmAllClearMain.Enabled = True
                    .tsmAllClearCtxt.Enabled = True
                    .tsmAllClearTool.Enabled = True

                    .tsmClearMain.Enabled = True
                    .tsmClearCtxt.Enabled = True
                    .tsmClearTool.Enabled = True

                    .tsmRecycleMain.Enabled = True
                    .tsmRecycleCtxt.Enabled = True
                    .tsmRecycleTool.Enabled = True

                    .tsmFullDeleteMain.Enabled = True
                    .tsmFullDeleteCtxt.Enabled = True
                    .tsmFullDeleteTool.Enabled = True

                    .btnExecConf.Enabled = True
                    .tsmExecConfMain.Enabled = True
                    .tsmExecConfTool.Enabled = True

                    .btnExecRename.Enabled = True
                    .tsmExecRenameMain.Enabled = True
                    .tsmExecRenameTool.Enabled = True

                    .rbtChangeSelectedFile.Enabled = True
                    .rbtChangeAllFile.Enabled = True
                    .tsmProperty.Enabled = True


                Case ME_MENU_ENABLE_INDEX.ENABLE_LIST_MENU_CLEAR

                    .tsmUndoMain.Enabled = True
                    .tsmUndoCtxt.Enabled = True
                    .tsmUndoTool.Enabled = True

                    .tsmAllSelectMain.Enabled = False
                    .tsmAllSelectCtxt.Enabled = False
                    .tsmAllSelectTool.Enabled = False

                    .tsmSelectChangeMain.Enabled = False
                    .tsmSelectChangeCtxt.Enabled = False
                    .tsmSelectChangeTool.Enabled = False

                    .tsmAllClearMain.Enabled = False
                    .tsmAllClearCtxt.Enabled = False
                    .tsmAllClearTool.Enabled = False

                    .tsmClearMain.Enabled = False
                    .tsmClearCtxt.Enabled = False
                    .tsmClearTool.Enabled = False

                    .tsmRecycleMain.Enabled = False
                    .tsmRecycleCtxt.Enabled = False
                    .tsmRecycleTool.Enabled = False

                    .tsmFullDeleteMain.Enabled = False
                    .tsmFullDeleteCtxt.Enabled = False
                    .tsmFullDeleteTool.Enabled = False

                    .btnExecConf.Enabled = False
                    .tsmExecConfMain.Enabled = False
                    .tsmExecConfTool.Enabled = False

                    .btnExecRename.Enabled = False
                    .tsmExecRenameMain.Enabled = False
                    .tsmExecRenameTool.Enabled = False

                    .rbtChangeSelectedFile.Enabled = False
                    .rbtChangeAllFile.Enabled = False
                    .tsmProperty.Enabled = False

            End Select

        End With

    End Sub

    '----------------------------------------------
    ' ボタンの有効化、無効化
    '
    ' 2008/03/12
    Private Sub disableEnable_Btn(ByVal isEnable As Boolean)

        ' Turns every button that starts a long task off or on, plus the whole menu bar and
        ' toolbar, so no second import or search can start while one runs.
        With Me

            .btnOpnFolder.Enabled = isEnable
            .btnImport.Enabled = isEnable
            .btnSearch.Enabled = isEnable
            .btnlstSearch.Enabled = isEnable
            .btnConfig1.Enabled = isEnable
            .btnConfig2.Enabled = isEnable
            .btnNow.Enabled = isEnable
            .btnExecConf.Enabled = isEnable
            .btnExecRename.Enabled = isEnable

            .MenuStrip1.Enabled = isEnable
            .ToolStrip.Enabled = isEnable

        End With

    End Sub
    '----------------------------------------------
    ' 基本の元に戻すボタンの使用可能設定
    '
    ' 2013/8/5
    Private Sub execUndoEnable(ByVal isEnable As Boolean)

        ' These ExecUndo items are separate from the tsmUndo items that disableEnable_Menu and
        ' undoFileData manage for the list.
        Me.btnExecUndo.Enabled = isEnable
        Me.tsmExecUndoMain.Enabled = isEnable
        Me.tsmExecUndoTool.Enabled = isEnable

    End Sub

    '----------------------------------------------
    ' ステータスバーの選択ファイル件数の表示処理
    '
    ' 2008/03/08
    Private Sub lblSelectedFileText()

        ' The count is read from the list at call time, so this must be called after every add,
        ' remove or selection change.
        tssLblSelectedFile.Text = String.Format("選択しているファイル  {0:d} 件", lstFileData.SelectedItems.Count.ToString())

    End Sub

    '----------------------------------------------
    ' ステータスバーの全ファイル件数の表示処理
    '
    ' 2008/03/08
    Private Sub lblAllFileText()

        tssLblAllFile.Text = String.Format("全ファイル  {0:d} 件", lstFileData.Items.Count.ToString())

    End Sub


    '2008/03/14
    Private Sub lblMemoText(ByVal memo As String, ByVal cursor As Cursor)

        ' Message and cursor change together; callers pair a progress message with WaitCursor and
        ' String.Empty with Default.
        Me.tssLblMemo.Text = memo
        Me.Cursor = cursor

    End Sub

    '----------------------------------------------
    ' ファイルのインポート処理
    '
    ' 2007/09/02
    ' 2008/04/05
    ' 2008/05/09
    ' 2008/05/22
    ' 2008/06/09
    ' 2008/07/22
    '
    Private Sub importFiles()

        ' Reads the folder named in txtFolderPass into the list. Validation runs first and leaves
        ' the list untouched on error. Then come the undo snapshot, the optional clearing of the
        ' list, and the folder walk behind a wait window. Last come the menu and status updates,
        ' which depend on whether anything was found.
        Dim isSystem As Boolean         ' システムファイルを読み込みフラグ
        Dim isReadonly As Boolean       ' 読み取り専用ファイルを読み込みフラグ
        Dim isSubIn As Boolean          ' サブフォルダ読み込みフラグ
        Dim isHidden As Boolean         ' 隠し属性を読み込みフラグ
        Dim iRootfolderLayered As Integer

        isSubIn = Me.chkSubIn.Checked
        isSystem = My.Settings.checkSystem
        isReadonly = My.Settings.checkReadOnly
        isHidden = My.Settings.checkHiddenFile

        ' Set before the walk to the absolute depth of the chosen folder; every deeper folder's
        ' depth is then measured against it.
        iRootfolderLayered = 0

        Dim cancelArgs As CancelEventArgs = New CancelEventArgs()
        Dim folderName As String

        ' 未入力チェック処理
        ControlValidating(Me.txtFolderPass, cancelArgs)
        ' The result is read from ErrorProvider, not from cancelArgs; a non-empty error text stops
        ' the import before anything changes.
        If ErrorProvider.GetError(Me.txtFolderPass) <> String.Empty Then
            showErrorMessage(ErrorProvider.GetError(Me.txtFolderPass))
            Me.txtFolderPass.Focus()
            Exit Sub
        End If

        Me.ErrorProvider.Clear()

        ' After an import the undo list holds at most one entry. It is emptied, then gets the
        ' current items only if the list is non-empty and the last change was not a search. So an
        ' import right after a search leaves nothing to undo.
        _undoListViewItemList.Clear()
        If Me.lstFileData.Items.Count > 0 Then
            If _isListSearch = False Then
                _undoListViewItemList.Insert(0, New CListViewItemList(Me.lstFileData.Items))
            End If
        End If
        ' Reset so that the next import saves a snapshot again.
        _isListSearch = False

        Me.lstFileData.SuspendLayout()
        ' Matched by EndUpdate after the walk, so the items added in between are painted once.
        Me.lstFileData.BeginUpdate()

        ' 【追加】選択されていなくて【一覧に追加する】が選択されていない場合一覧を空にする
        If Me.chkAddList.Checked = False Then
            ' With chkAddList checked, new files are appended to the items already there.
            Me.lstFileData.Items.Clear()
        End If

        folderName = Me.txtFolderPass.Text

        ' The wait window shows each path as it is read. It is disposed, and so closed, when the
        ' Using block ends, even if the walk throws.
        Using fWait As New frmWait
            fWait.Show(Me)
            Me.Cursor = Cursors.WaitCursor
            Me.disableEnable_AllControls(False)
            ' 2008/072/22
            iRootfolderLayered = Me.getLayered(folderName, 0)
            Me.getFilesMostDeep(folderName, isSubIn, isSystem, isReadonly, isHidden, iRootfolderLayered, fWait)
        End Using

        Me.Cursor = Cursors.Default
        Me.disableEnable_AllControls(True)

        Me.lstFileData.EndUpdate()
        Me.lstFileData.ResumeLayout(False)

        ' The menu state is set first and the tab rules after it, because ENABLE_LIST_MENU_IMP
        ' turns the ExecConf commands on and the Select then turns them off again where they do
        ' not apply.
        If Me.lstFileData.Items.Count > 0 Then

            Me.disableEnable_Menu(ME_MENU_ENABLE_INDEX.ENABLE_LIST_MENU_IMP)
            Me.lblAllFileText()
            Me.lblSelectedFileText()

            Select Case Me.tabControl.SelectedIndex

                ' On the ATTRIBUTES tab, the ExecConf button and menu items stay off.
                Case CCommon.GE_TAB_INDEX.ATTRIBUTES

                    Me.btnExecConf.Enabled = False
                    Me.tsmExecConfMain.Enabled = False
                    Me.tsmExecConfTool.Enabled = False

                Case CCommon.GE_TAB_INDEX.TAG

                    ' On the TAG tab they stay off only when the MP3 target and rbtTagFromName are
                    ' both chosen.
                    If (Me.cmbTargetFile.SelectedIndex.Equals(CCommon.GE_TARGET_FILE_CMB_INDEX.MP3) AndAlso _
                        Me.rbtTagFromName.Checked) Then
                        Me.btnExecConf.Enabled = False
                        Me.tsmExecConfMain.Enabled = False
                        Me.tsmExecConfTool.Enabled = False
                    End If

            End Select

            Me.lstFileData.Focus()

        Else
            ' Nothing was found, so every list command is turned off.
            Me.disableEnable_Menu(ME_MENU_ENABLE_INDEX.ENABLE_START)
        End If

    End Sub

    '----------------------------------------------
    ' ファイル・フォルダの再帰処理
    '
    ' 2007/09/05
    ' 2008/03/09
    ' 2008/07/22
    Private Sub getFilesMostDeep(ByVal rootPath As String, _
                       ByVal isSubIn As Boolean, _
                       ByVal isSystem As Boolean, _
                       ByVal isReadonly As Boolean, _
                       ByVal isHidden As Boolean, _
                       ByVal rootLayered As Integer, _
                       ByVal fWait As frmWait)

        ' Adds the files of rootPath, then recurses into its subfolders when isSubIn is set. Each
        ' call buffers its own folder's items in listViewItemList and adds them in one AddRange,
        ' so a folder's files appear before those of its subfolders. rootLayered is the absolute
        ' depth of the folder the import started from, and it is passed unchanged down the
        ' recursion.
        Dim foldername As String = String.Empty
        Dim fileName As String = String.Empty
        Dim isIgnore As Boolean
        Dim fileAttr As System.IO.FileAttributes

        isIgnore = False
        ' 2008/07/22
        Dim listViewItemList As List(Of ListViewItem) = New List(Of ListViewItem)

        ' ファイルを取り込む
        Try
            ' UnauthorizedAccessException and IOException (a path too long, a folder gone) are
            ' caught. If GetFiles throws, this folder contributes nothing. If GetDirectories
            ' throws, this folder's files are already added but its subfolders are skipped
            ' silently.
            For Each fileName In System.IO.Directory.GetFiles(rootPath)

                ' On cancel, the items gathered so far in this folder are still added before
                ' leaving; callers up the recursion see the same flag and leave too.
                If CCommon.cancelButtonDown = True Then
                    Me.lstFileData.Items.AddRange(listViewItemList.ToArray())
                    Exit Sub
                End If

                ' Shows the current file in the wait window.
                fWait.lblFilePath.Text = fileName

                ' ファイルがあれば取り込む
                If System.IO.File.Exists(fileName) Then
                    Me.lstFileData.addList(fileName, isSystem, isReadonly, isHidden, _
                    listViewItemList, 0)
                End If

                ' Lets the wait window repaint and handle clicks between files; a cancel is seen
                ' at the top of the next pass.
                System.Windows.Forms.Application.DoEvents()

            Next

            ' 2008/07/22
            Me.lstFileData.Items.AddRange(listViewItemList.ToArray())

            ' The depth limit is checked after this folder's files are added. getLayered gives
            ' rootPath's depth below the start folder, and when cmbDeep's text equals that depth,
            ' subfolders are not read. For example, with start folder "C:\Data" (depth 2) and
            ' cmbDeep "1", "C:\Data\A" gives 3 - 2 = 1, so its files are added but its subfolders
            ' are not. cmbDeep text that is not a number never matches, and the walk then goes to
            ' every level.
            If isSubIn = True Then
                ' サブフォルダ読込設定有りの場合
                '  ▲読込フォルダが深い場合、条件指定（階層を指定）がなされている場合
                '  ▼読込フォルダが浅い場合、条件指定がなされている場合かつ、全ての階層にならない場合
                ' もし、条件指定がなされている場合
                If Me.cmbDeep.Text.Equals(getLayered(rootPath, rootLayered).ToString()) Then
                    Exit Sub
                End If
                ' フォルダの再帰処理
                For Each foldername In System.IO.Directory.GetDirectories(rootPath)
                    ' Reset for each subfolder, so one skipped folder does not cause the next one
                    ' to be skipped.
                    isIgnore = False
                    ' フォルダがあれば再帰処理へ
                    If System.IO.Directory.Exists(foldername) Then
                        ' Hidden folders are skipped unless the checkHiddenFolder setting is on;
                        ' system folders are skipped whatever the settings.
                        fileAttr = System.IO.File.GetAttributes(foldername)
                        If ((fileAttr And System.IO.FileAttributes.Hidden) = System.IO.FileAttributes.Hidden) Then
                            If Not My.Settings.checkHiddenFolder Then
                                isIgnore = True
                            End If
                        End If
                        If ((fileAttr And System.IO.FileAttributes.System) = System.IO.FileAttributes.System) Then
                            isIgnore = True
                        End If
                        If Not isIgnore Then
                            Me.getFilesMostDeep(foldername, isSubIn, isSystem, isReadonly, isHidden, rootLayered, fWait)
                        End If
                        ' Leaves the loop as soon as a deeper call was cancelled, so no further
                        ' sibling folders are read.
                        If CCommon.cancelButtonDown = True Then Exit Sub
                    End If
                    System.Windows.Forms.Application.DoEvents()

                Next
            End If

        Catch ex As System.UnauthorizedAccessException
            ' 未処理
        Catch ex As System.IO.IOException
            ' 未処理
        End Try

    End Sub
    '----------------------------------------------
    '
    ' 2008/07/22
    Private Function getLayered(ByVal rootPath As String, Optional ByVal rootLayered As Integer = 0) As Integer

        ' Depth counts from the drive, or from rootLayered when that is non-zero: with rootLayered
        ' 2, "C:\Data\A\B" (4 segments) gives 2.
        Dim folderPath As String = rootPath

        ' The depth is the number of path segments, e.g. "C:\Data\Photos" splits into 3. A
        ' trailing separator is dropped first, so "C:\Data\" counts 2 like "C:\Data".
        Dim strSplit() As String = folderPath.TrimEnd(System.IO.Path.DirectorySeparatorChar).Split(System.IO.Path.DirectorySeparatorChar)
        Dim fileLayer As Integer = strSplit.Length()

        ' Zero selects the absolute depth; any other value is subtracted from it.
        If rootLayered = 0 Then
            Return fileLayer
        Else
            Return fileLayer - rootLayered
        End If

    End Function
    '----------------------------------------------
    ' ファイル一覧にファイルを取り込む
    ' 2008/05/11
    ' 2008/05/21
    Private Sub setCommandLineFiles()

        ' Fills the list from the paths the program was started with, then sets menus and status
        ' the same way importFiles does after a walk.
        Dim strCmpLine() As String
        Dim iCnt As Integer
        Dim isSystem As Boolean         ' システムファイルを読み込みフラグ
        Dim isReadonly As Boolean       ' 読み取り専用ファイルを読み込みフラグ
        Dim isHidden As Boolean         ' 隠し属性を読み込みフラグ
        isSystem = My.Settings.checkSystem
        isReadonly = My.Settings.checkReadOnly
        isHidden = My.Settings.checkHiddenFile

        Dim listViewItemList As List(Of ListViewItem) = New List(Of ListViewItem)

        ' Element 0 is the program's own path, so files start at index 1, and a single element
        ' means no files were passed.
        strCmpLine = System.Environment.GetCommandLineArgs()

        If strCmpLine.Length > 1 Then

            For iCnt = 1 To strCmpLine.Length() - 1

                ' ファイルがあれば取り込む
                If System.IO.File.Exists(strCmpLine(iCnt)) Then
                    ' File.Exists is False for a folder, so folder arguments are ignored rather
                    ' than walked.
                    Me.lstFileData.addList(strCmpLine(iCnt), isSystem, isReadonly, isHidden, _
                    listViewItemList, 0)
                End If

            Next

            ' All files found are added in one call.
            Me.lstFileData.Items.AddRange(listViewItemList.ToArray())
            ' Arguments that are all folders or missing paths leave the list empty.
            If Me.lstFileData.Items.Count = 0 Then
                Me.disableEnable_Menu(ME_MENU_ENABLE_INDEX.ENABLE_START)
                Exit Sub
            End If

            Me.disableEnable_Menu(ME_MENU_ENABLE_INDEX.ENABLE_LIST_MENU_IMP)
            Me.lblAllFileText()
            Me.lblSelectedFileText()

            ' Same tab rules as in importFiles, applied after ENABLE_LIST_MENU_IMP for the same
            ' reason.
            Select Case Me.tabControl.SelectedIndex

                Case CCommon.GE_TAB_INDEX.ATTRIBUTES

                    Me.btnExecConf.Enabled = False
                    Me.tsmExecConfMain.Enabled = False
                    Me.tsmExecConfTool.Enabled = False

                Case CCommon.GE_TAB_INDEX.TAG

                    If (Me.cmbTargetFile.SelectedIndex.Equals(CCommon.GE_TARGET_FILE_CMB_INDEX.MP3) AndAlso _
                        Me.rbtTagFromName.Checked) Then
                        Me.btnExecConf.Enabled = False
                        Me.tsmExecConfMain.Enabled = False
                        Me.tsmExecConfTool.Enabled = False
                    End If

            End Select
        Else
            Me.disableEnable_Menu(ME_MENU_ENABLE_INDEX.ENABLE_START)
        End If

    End Sub

    '----------------------------------------------
    ' ファイル一覧の検索、絞り込み処理
    '
    ' 2007/12/18
    ' 2008/02/25
    ' 2008/03/10
    ' 2008/03/13
    ' 2008/05/22
    ' 2008/06/09
    ' 2008/06/18
    ' 2008/07/22
    ' 2008/07/26
    '
    Private Sub searchListView(ByVal searchString As String, _
                               ByVal isSibori As Boolean)

        ' 検索文字列
        Dim searchExtension() As String = Nothing
        ' There are two modes. With isSibori True, the list is narrowed by name and extension, and
        ' items that do not match are removed. With False, the selected items and the items whose
        ' name matches searchString are kept, and the rest are removed. A snapshot is saved first,
        ' so either result can be undone with undoFileData.
        Dim itemsCount As Integer = lstFileData.Items.Count
        Dim eve As CancelEventArgs = New CancelEventArgs()

        ' 2008/07/22
        Me.tssLblMemo.Text = String.Empty

        ' An empty list is rejected before any snapshot is taken, so no empty undo entry is made.
        If itemsCount = 0 Then
            showErrorMessage(MC_sMSG_ERR_LISTITEMS_NOCOUNT)
            btnOpnFolder.Focus()
            Exit Sub
        End If

        ' 変更後ファイル名検索時は未入力チェック
        If isSibori = False Then

            ' Only the second mode requires txtChangeName and a selection, because it keeps the
            ' selected items whatever they are named.
            ControlValidating(Me.txtChangeName, eve)

            If ErrorProvider.GetError(Me.txtChangeName) <> String.Empty Then
                showErrorMessage(ErrorProvider.GetError(Me.txtChangeName))
                Me.txtChangeName.Focus()
                Exit Sub
            End If

            If lstFileData.SelectedItems.Count <= 0 Then
                showErrorMessage("変更後のファイル名で検索する場合は変更するファイルを選択してください。")
                Me.lstFileData.Focus()
                Exit Sub
            End If

        End If

        ' Upper-cased because searchListView_Sub compares against upper-cased item text.
        Dim trimEx As String = Trim(Me.txtExtension.Text.ToUpper())
        ' An empty box means every extension, as ControlValidating writes it.
        If trimEx.Length = 0 Then trimEx = "*"

        ' 2008/07/26
        disableEnable_Btn(False)
        lblMemoText("検索中・・・", Cursors.WaitCursor)
        ' The maximum is the item count before filtering; each item steps the bar once whether it
        ' is kept or removed, so the bar ends full.
        Me.tssProgressBar.Maximum = Me.lstFileData.Items.Count
        Me.tssProgressBar.Value = 0
        Me.tssProgressBar.Step = 1

        Me.lstFileData.SuspendLayout()
        ' The snapshot below is taken before any item is removed, so undoFileData can bring back
        ' the full list.
        Me.lstFileData.BeginUpdate()

        ' Undo処理用
        _undoListViewItemList.Insert(0, New CListViewItemList(Me.lstFileData.Items))

        ' An upper-cased, comma-separated list becomes one pattern per entry, e.g. ".JPG,.PNG"
        ' gives {".JPG", ".PNG"}. An empty box has become "*" above.
        searchExtension = Split(trimEx, ",")

        ' The copied array makes every original item get visited once while the live collection
        ' shrinks through removals inside the loop.
        For Each lvItm As ListViewItem In lstFileData.Items.Cast(Of ListViewItem).ToArray()
            ' 大文字、小文字を区別しています。
            searchListView_Sub(searchString, searchExtension, isSibori, lvItm)
            Me.tssProgressBar.PerformStep()
            Application.DoEvents()
        Next lvItm

        Me.lstFileData.EndUpdate()
        Me.lstFileData.ResumeLayout(False)

        ' 2008/07/26
        lblMemoText(String.Empty, Cursors.Default)
        disableEnable_Btn(True)

        Me.lblAllFileText()
        Me.lblSelectedFileText()

        ' In the keep-selected mode, nothing was found when every remaining item is selected,
        ' meaning no unselected item matched. In the narrowing mode, nothing was found when every
        ' item was removed. msgNotFound then either restores the list or keeps it.
        If isSibori = False Then
            If lstFileData.SelectedItems.Count = lstFileData.Items.Count Then
                msgNotFound(isSibori)
                Me.tssProgressBar.Value = 0
                Exit Sub
            End If

        Else
            If lstFileData.Items.Count = 0 Then
                msgNotFound(isSibori)
                Me.tssProgressBar.Value = 0
                Exit Sub
            End If
        End If

        ' On success, the list commands are re-enabled and _isListSearch marks the list as a
        ' search result, so the next importFiles drops the undo history instead of saving a
        ' snapshot.
        showInformationMessage(MC_sMSG_INFO_COMPLETE)
        Me.disableEnable_Menu(ME_MENU_ENABLE_INDEX.ENABLE_LIST_MENU_IMP)

        _isListSearch = True
        Me.tssProgressBar.Value = 0

        ' 2008/07/26
        lstFileData.Focus()

    End Sub

    '----------------------------------------------
    ' ファイル一覧の検索、絞り込み処理一個一個
    '
    ' 2008/05/22
    ' 2008/07/26
    '
    Private Sub searchListView_Sub(ByVal searchString As String, _
                                   ByVal extensionStringComma() As String, _
                                   ByVal isSibori As Boolean, _
                                   ByRef lvItm As ListViewItem)

        ' Decides for one item whether it stays, and removes it from lstFileData when it does not.
        ' The item name (Text) and extension (SubItems(1)) are upper-cased before each Like test;
        ' searchString and the extension entries are used as passed.
        Dim searchFix As System.Text.StringBuilder = Nothing
        Dim extensionBuilder As System.Text.StringBuilder = Nothing
        Dim searchPattern As String = String.Empty
        Dim extensionPattern As String = String.Empty
        Dim isNotThere As Boolean = False

        ' 絞り込みすべきか調べる。
        If isSibori = True Then

            ' Fuzzy narrowing wraps searchString in *, so "IMG" becomes "*IMG*" and any name
            ' containing it matches; each extension entry gets a trailing *.
            If chkAimai.Checked = True Then

                If String.IsNullOrEmpty(searchString) = False Then

                    searchFix = New System.Text.StringBuilder()

                    searchFix.Append("*")
                    searchFix.Append(searchString)
                    searchFix.Append("*")
                    ' 曖昧検索の場合
                    searchPattern = searchFix.ToString()
                End If

                Select Case True
                    Case extensionStringComma Is Nothing
                        ' 拡張子なしの場合
                        If Not lvItm.Text.ToUpper() Like searchPattern Then
                            ' 【曖昧検索】ファイルリストの選択しているファイルからファイル名を取得
                            ' 検索文字列にマッチしないなら、選択アイテムを絞り込む
                            Me.lstFileData.Items.Remove(lvItm)
                        End If
                    ' searchPattern is empty only when searchString is null or empty. The items
                    ' are then filtered by extension alone.
                    Case String.IsNullOrEmpty(searchPattern)
                        Dim st As String
                        ' 検索文字列なしの場合は拡張子のみで絞り込む。
                        For Each st In extensionStringComma

                            extensionBuilder = New System.Text.StringBuilder()
                            extensionBuilder.Append(st)
                            extensionBuilder.Append("*")
                            extensionPattern = extensionBuilder.ToString()

                            ' An item is kept as soon as any extension entry matches, and removed
                            ' only when none does. For example, entries {".JPG", ".PNG"} give
                            ' ".JPG*" and ".PNG*"; an item with extension ".PNG" fails the first,
                            ' matches the second and stays. The default "*" becomes "**", which
                            ' keeps every item.
                            If Not lvItm.SubItems(1).Text.ToUpper() Like extensionPattern Then
                                ' コンマにて比較
                                isNotThere = True
                            Else
                                ' 検索条件が存在すれば処理中断
                                isNotThere = False
                                Exit For
                            End If
                        Next st

                        ' isNotThere ends True only when the last entry tried failed, and because
                        ' a match exits the loop, that means no entry matched.
                        If isNotThere = True Then
                            Me.lstFileData.Items.Remove(lvItm)
                        End If
                    Case Else
                        Dim st As String
                        ' 拡張子、検索文字列ありの場合
                        For Each st In extensionStringComma

                            extensionBuilder = New System.Text.StringBuilder()
                            extensionBuilder.Append(st)
                            extensionBuilder.Append("*")
                            extensionPattern = extensionBuilder.ToString()

                            ' Name and extension must both match for the same entry. "IMG_01.PNG"
                            ' with searchString "IMG" and entries {".JPG", ".PNG"} fails on
                            ' ".JPG*", passes both tests on ".PNG*", and is kept.
                            If Not lvItm.Text.ToUpper() Like searchPattern OrElse _
                                Not lvItm.SubItems(1).Text.ToUpper() Like extensionPattern Then
                                ' コンマにて比較
                                isNotThere = True
                            Else
                                ' 検索条件が存在すれば処理中断
                                isNotThere = False
                                Exit For
                            End If
                        Next st

                        If isNotThere = True Then
                            Me.lstFileData.Items.Remove(lvItm)
                        End If

                End Select
            Else
                ' Without the fuzzy option, searchString itself is the Like pattern, so only
                ' wildcards typed into it widen the match. Extension entries also get no trailing
                ' *, so ".JPG" matches only ".JPG", while "*" matches any extension.
                Select Case True
                    Case extensionStringComma Is Nothing

                        ' 拡張子なしの場合
                        If Not lvItm.Text.ToUpper() Like searchString Then
                            '【曖昧検索無し】ファイルリストの選択しているファイルからファイル名を取得
                            Me.lstFileData.Items.Remove(lvItm)
                        End If

                    Case String.IsNullOrEmpty(searchString)

                        Dim st As String

                        ' 検索文字列なしの場合は拡張子のみで絞り込む。
                        For Each st In extensionStringComma

                            If Not lvItm.SubItems(1).Text.ToUpper() Like st Then
                                ' コンマにて比較
                                isNotThere = True
                            Else
                                ' 検索条件が存在すれば処理中断
                                isNotThere = False
                                Exit For
                            End If

                        Next st
                        ' 存在しない場合
                        If isNotThere = True Then
                            Me.lstFileData.Items.Remove(lvItm)
                        End If

                    Case Else

                        Dim st As String

                        '曖昧の検索する、検索文字列に一致しているものを残す場合はここを変更すると良い。

                        For Each st In extensionStringComma

                            ' Same any-entry rule as the fuzzy branch, with searchString and the
                            ' entry used as patterns unchanged.
                            If Not lvItm.Text.ToUpper() Like searchString OrElse _
                                Not lvItm.SubItems(1).Text.ToUpper() Like st Then
                                ' コンマにて比較
                                isNotThere = True
                            Else
                                ' 検索条件が存在すれば処理中断
                                isNotThere = False
                                Exit For
                            End If

                        Next st
                        ' 存在しない場合
                        If isNotThere = True Then
                            Me.lstFileData.Items.Remove(lvItm)
                        End If

                End Select
            End If
        Else
            ' 変更後ファイル名で検索します

            If chkAimai2.Checked = True Then
                ' In the keep-selected mode, a selected item is never removed; an unselected item
                ' stays only if its name contains searchString, tested here as "*searchString*".
                searchFix = New System.Text.StringBuilder()

                searchFix.Append("*")
                searchFix.Append(searchString)
                searchFix.Append("*")
                ' 曖昧検索の場合
                searchPattern = searchFix.ToString()

                If Not lvItm.Text.ToUpper() Like searchPattern Then
                    ' 【曖昧検索】ファイルリストの選択しているファイルからファイル名を取得
                    ' 検索文字列にマッチしないなら、選択アイテムを絞り込む
                    ' かつ、選択されていない場合
                    If lvItm.Selected = False Then
                        Me.lstFileData.Items.Remove(lvItm)
                    End If
                End If

            Else
                ' Without chkAimai2, the whole upper-cased name must equal searchString; = is used
                ' rather than Like, so no wildcards apply.
                If Not lvItm.Text.ToUpper() = searchString Then
                    '【曖昧検索無し】ファイルリストの選択しているファイルからファイル名を取得
                    If lvItm.Selected = False Then
                        Me.lstFileData.Items.Remove(lvItm)
                    End If
                End If
            End If

        End If

    End Sub


    '----------------------------------------------
    ' ファイルが見つからない時のメッセージ
    '
    ' 2008/02/25
    ' 2008/05/22
    Private Sub msgNotFound(ByVal isSibori As Boolean)

        ' In the narrowing mode every item was removed, so the snapshot saved by searchListView is
        ' undone to bring the list back. In the other mode the list is left as filtered, and
        ' _isListSearch marks it as a search result.
        showInformationMessage(MC_sMSG_INFO_NOTFOUND_SEARCH)
        Me.tssProgressBar.Value = 0

        If isSibori = True Then

            lblMemoText("元に戻しています・・・", Cursors.WaitCursor)
            disableEnable_Btn(False)
            ' undoFileData takes entry 0, which is the snapshot saved at the start of this search.
            undoFileData() ' Undo処理
            lblMemoText(String.Empty, Cursors.Default)
            disableEnable_Btn(True)

        Else
            _isListSearch = True
        End If

        ' 2008/05/25
        Me.disableEnable_Menu(ME_MENU_ENABLE_INDEX.ENABLE_LIST_MENU_IMP)

        ' 2008/06/09
        Me.Update()

    End Sub


    '2008/03/10
    Private Sub afterChangeFileSearch()

        ' With checkImportAgain on, the folder is read again, and importFiles also resets the undo
        ' list. Otherwise the undo list is cleared and its menu items are turned off, so no
        ' snapshot from before the change can be restored.
        If My.Settings.checkImportAgain = True Then
            Me.tssLblMemo.Text = String.Empty

            importFiles()

        Else
            Me.tsmUndoCtxt.Enabled = False
            Me.tsmUndoMain.Enabled = False
            Me.tsmUndoTool.Enabled = False
            _undoListViewItemList.Clear()

        End If

    End Sub

    '2008/03/12
    Private Sub processListAfter()

        ' Refreshes both counts and empties txtSearchString after a list change.
        Me.lblAllFileText()
        Me.lblSelectedFileText()
        ' 2008/06/09
        txtSearchString.Text = String.Empty

    End Sub

    ' 2008/05/21
    Private Sub lstFileDataRemoveHandler()
        ' Detaches the three list handlers. AddHandler attaches again on each call, so this method
        ' and lstFileDataAddHandler must alternate, or a handler would run more than once per
        ' event.
        RemoveHandler lstFileData.KeyUp, AddressOf lstFileData_KeyUp
        RemoveHandler lstFileData.MouseUp, AddressOf lstFileData_MouseUp
        RemoveHandler lstFileData.MouseDoubleClick, AddressOf lstFileData_MouseDoubleClick
    End Sub

    ' 2008/05/21
    Private Sub lstFileDataAddHandler()
        AddHandler lstFileData.KeyUp, AddressOf lstFileData_KeyUp
        AddHandler lstFileData.MouseUp, AddressOf lstFileData_MouseUp
        AddHandler lstFileData.MouseDoubleClick, AddressOf lstFileData_MouseDoubleClick
    End Sub

    '----------------------------------------------
    ' Undo処理
    ' 2008/06/01
    '
    Private Sub undoFileData()

        ' Restores the newest snapshot, at index 0 where every snapshot is inserted, so the undo
        ' list must hold at least one entry. The entry is removed after its items are put back,
        ' and Undo is turned off when none remain.
        Dim oListViewItemList As CListViewItemList = _undoListViewItemList.Item(0)

        Me.lstFileData.SuspendLayout()
        Me.lstFileData.BeginUpdate()

        Me.lstFileData.Items.Clear()
        ' The list is cleared first, so it becomes exactly the snapshot's items rather than a
        ' merge.
        Me.lstFileData.Items.AddRange(oListViewItemList.lvitmList.ToArray())
        _undoListViewItemList.RemoveAt(0)

        Me.lstFileData.EndUpdate()
        Me.lstFileData.ResumeLayout(False)

        Me.lblAllFileText()
        Me.lblSelectedFileText()

        ' 2008/06/10
        If _undoListViewItemList.Count <= 0 Then
            Me.tsmUndoMain.Enabled = False
            Me.tsmUndoCtxt.Enabled = False
            Me.tsmUndoTool.Enabled = False
        End If
    End Sub

End Class

' Builds and drives the main rename window. The constructor loads the undo history from a binary
' file beside the per-user config file, sets up eight sortable list columns, and then calls
' loadForm and setCommandLineFiles. Whether the notification-area icon is visible decides how a
' close ends: with the icon shown, the close is cancelled and the window minimizes, and without it
' saveForm runs. The shutdown message handler and the clear-all-data exit both hide the icon
' before closing so that the save branch is taken. The other handlers toggle option groups, route
' the Enter key between inputs, and fill the folder path from drag and drop or a folder dialog.
Imports System.Configuration

Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Declarations "

    ''' <summary>
    ''' When True, FormClosing cancels every close request outright; WndProc resets it to False when
    ''' the session is ending so the close can go through.
    ''' </summary>
    Private _isNotClosing As Boolean = False

    Private _isListSearch As Boolean = False

    Private _seq As String = String.Empty
    ''' <summary>
    ''' Full path of UndoData.undo, kept in the same folder as the per-user config file; it is set
    ''' once in the constructor.
    ''' </summary>
    Private _undoFilePath As String = String.Empty

    Private _isDialogBoxEnter As Boolean = False

#End Region

#Region " Windows フォーム デザイナで必要です。 "

    Public Sub New(ByVal isResident As Boolean)

        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。
        _factory = New CChangeFileFactory()
        _undoListViewItemList = New List(Of CListViewItemList)()

        Dim cfg As Configuration

        ' PerUserRoamingAndLocal gives the local per-user config path, whose folder may not exist
        ' yet on a first run, so it is created before the undo file path is built inside it.
        cfg = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.PerUserRoamingAndLocal)
        Dim dir As String = System.IO.Path.GetDirectoryName(cfg.FilePath)
        If Not Directory.Exists(dir) Then
            Directory.CreateDirectory(dir)
        End If
        _undoFilePath = Path.Combine(System.IO.Path.GetDirectoryName(cfg.FilePath), "UndoData.undo")

        If File.Exists(_undoFilePath) Then
            ' Restores the saved undo history; when it has no entries, or when no file exists at
            ' all, the undo commands start disabled.
            Dim changeDataBin As CChangeDataBinary = CCommon.loadFromBinaryFile(_undoFilePath)
            _undoChangeData = changeDataBin.undoChangeData

            If _undoChangeData.Count <= 0 Then
                execUndoEnable(False)
            End If
        Else
            _undoChangeData = New List(Of CChangeDataOperation)()
            execUndoEnable(False)
        End If

        ' Eight columns are built in this order: before-name, extension, after-name, folder,
        ' created, modified, accessed, attributes. The comparer modes set below must keep the same
        ' order.
        Dim listHeader1 As ColumnHeader = New ColumnHeader()
        With listHeader1
            .Text = "変更前のファイル名"
            .Width = 155
            .TextAlign = HorizontalAlignment.Left
        End With

        Dim listHeader2 As ColumnHeader = New ColumnHeader()
        With listHeader2
            .Text = "拡張子"
            .Width = 73
            .TextAlign = HorizontalAlignment.Left
        End With

        Dim listHeader3 As ColumnHeader = New ColumnHeader()
        With listHeader3
            .Text = "変更後のファイル名"
            .Width = 155
            .TextAlign = HorizontalAlignment.Left
        End With

        Dim listHeader4 As ColumnHeader = New ColumnHeader()
        With listHeader4
            .Text = "フォルダ名"
            .Width = 400
            .TextAlign = HorizontalAlignment.Left
        End With

        Dim listHeader5 As ColumnHeader = New ColumnHeader()
        With listHeader5
            .Text = "作成日時"
            .Width = 125
            .TextAlign = HorizontalAlignment.Left
        End With

        Dim listHeader6 As ColumnHeader = New ColumnHeader()
        With listHeader6
            .Text = "更新日時"
            .Width = 125
            .TextAlign = HorizontalAlignment.Left
        End With

        Dim listHeader7 As ColumnHeader = New ColumnHeader()
        With listHeader7
            .Text = "アクセス日時"
            .Width = 125
            .TextAlign = HorizontalAlignment.Left
        End With

        Dim listHeader8 As ColumnHeader = New ColumnHeader()
        With listHeader8
            .Text = "属性"
            .Width = 73
            .TextAlign = HorizontalAlignment.Left
        End With

        With Me.lstFileData
            .SuspendLayout()

            .Columns.AddRange(New ColumnHeader() {listHeader1, listHeader2, listHeader3, listHeader4, _
                        listHeader5, listHeader6, listHeader7, listHeader8})

            ' One comparer mode per column by index: columns 4 to 6 (the three timestamps) sort as
            ' dates and all others as strings, so adding a column needs a matching entry here.
            .columnComparermodes = _
                                        New Ralvolix.Common.Controls.SortListView.SE_COMPARERMODE() {Ralvolix.Common.Controls.SortListView.SE_COMPARERMODE.TYPE_STRING, _
                                                                                                    Ralvolix.Common.Controls.SortListView.SE_COMPARERMODE.TYPE_STRING, _
                                                                                                    Ralvolix.Common.Controls.SortListView.SE_COMPARERMODE.TYPE_STRING, _
                                                                                                    Ralvolix.Common.Controls.SortListView.SE_COMPARERMODE.TYPE_STRING, _
                                                                                                    Ralvolix.Common.Controls.SortListView.SE_COMPARERMODE.TYPE_DATE, _
                                                                                                    Ralvolix.Common.Controls.SortListView.SE_COMPARERMODE.TYPE_DATE, _
                                                                                                    Ralvolix.Common.Controls.SortListView.SE_COMPARERMODE.TYPE_DATE, _
                                                                                                    Ralvolix.Common.Controls.SortListView.SE_COMPARERMODE.TYPE_STRING}

            .ContextMenuStrip = Me.ContextMenuStrip1
            .SmallImageList = Me.ImageList
            .View = View.Details

            .ResumeLayout(False)
        End With

        ' setCommandLineFiles runs after loadForm, so the file count shown in the resident tooltip
        ' below includes whatever both have put into lstFileData.
        loadForm()

        setCommandLineFiles()

        ' The icon's visibility is what FormClosing checks, so a resident start makes the close
        ' box minimize instead of exit. The tooltip is the title plus a count line; for example,
        ' 12 listed files give "全ファイル  12 件".
        If isResident Then
            Me.Update()

            Me.NotifyIcon.Icon = Me.Icon
            Me.NotifyIcon.Text = Me.Text + vbCrLf + String.Format("全ファイル  {0:d} 件", Me.lstFileData.Items.Count)
            Me.NotifyIcon.Visible = True
        Else
            Me.Update()
            Me.NotifyIcon.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' フォーム破棄時の処理
    ''' </summary>
    Private Sub frmMain_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        ' Releases the undo data, factory and undo list-item references once the form is disposed.
        If _undoChangeData IsNot Nothing Then
            _undoChangeData = Nothing
        End If

        If _factory IsNot Nothing Then
            _factory = Nothing
        End If

        If _undoListViewItemList IsNot Nothing Then
            _undoListViewItemList = Nothing
        End If

    End Sub

#End Region

#Region " メニュー処理 "

    ''' <summary>
    ''' 終了メニュークリック時の処理
    ''' </summary>
    Private Sub tsmEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEndMain.Click
        ' Application.Exit raises FormClosing on open forms, so this form's handler still decides
        ' whether to save, minimize or cancel.
        Application.Exit()
    End Sub

    ''' <summary>
    ''' 全てのデータを削除し終了時の処理
    ''' </summary>
    Private Sub tsmEndClearMain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEndClearMain.Click
        ' 警告メッセージ表示
        If modMessage.showQuestionMessage(MC_sMSG_QUESTION_EXIT_CLEAR) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' ローカル保存フォルダの設定取得
        Dim cfg As Configuration

        cfg = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.PerUserRoamingAndLocal)

        ' Goes two levels up from the config file, to the folder that holds the config's own
        ' folder and the undo file; this whole tree is deleted further down.
        Dim applicationLocalData As String = System.IO.Path.GetDirectoryName(System.IO.Path.GetDirectoryName(cfg.FilePath))

        ' The shortcuts named Rename.lnk in the Startup and SendTo folders are removed only if
        ' they exist; missing ones are skipped.
        Dim startupFilePath As String = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.Startup), "Rename.lnk")
        Dim sendtoFilePath As String = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.SendTo), "Rename.lnk")

        ' スタートアップのショートカット削除
        If System.IO.File.Exists(startupFilePath) Then
            System.IO.File.Delete(startupFilePath)
        End If

        ' SendToファイル削除
        If System.IO.File.Exists(sendtoFilePath) Then
            System.IO.File.Delete(sendtoFilePath)
        End If

        ' Hiding the icon first makes FormClosing take the save branch instead of cancelling and
        ' minimizing. Application.Exit returns after the forms close, so the delete and reset
        ' below still run afterwards.
        Me.Update()
        Me.NotifyIcon.Visible = False
        Application.Exit()

        Directory.Delete(applicationLocalData, True)
        ' Under Mono the settings are not kept in that folder, so they are reset where they are.
        My.Settings.Reset()

    End Sub

    ''' <summary>
    ''' 常駐、全データクリア共通フォームクローズ処理
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' There are three outcomes. _isNotClosing cancels with no other effect; a visible tray
        ' icon means resident mode, so the close is turned into a minimize with errors cleared;
        ' otherwise the form settings are saved and the form closes.
        If Me._isNotClosing Then
            e.Cancel = True
        ElseIf NotifyIcon.Visible = True Then
            ' 常駐処理であれば常駐
            e.Cancel = True
            ErrorProvider.Clear()
            WindowState = FormWindowState.Minimized
        Else
            ' 完全終了
            Call saveForm()
        End If

    End Sub

    ''' <summary>
    ''' 常駐処理
    ''' </summary>
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Acts only when checkResident is set: on minimize the window is repainted and then
        ' hidden, leaving only the tray icon, whose tooltip file count is refreshed.
        If My.Settings.checkResident Then
            If WindowState = FormWindowState.Minimized Then
                Update()
                Me.Visible = False
                Me.NotifyIcon.Text = Me.Text + vbCrLf + String.Format("全ファイル  {0:d} 件", Me.lstFileData.Items.Count)
            End If
        End If
    End Sub

    ''' <summary>
    ''' ShutDown実行時の処理
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' シャットダウン時
        If m.Msg = WM_QUERYENDSESSION Then
            ' These are set before MyBase.WndProc, whose handling of this message raises
            ' FormClosing. With the flag cleared and the icon hidden, the close is neither
            ' cancelled nor minimized, and saveForm runs.
            _isNotClosing = False
            ' 通知領域上のアイコンを消す
            Me.NotifyIcon.Visible = False
        End If

        MyBase.WndProc(m)
    End Sub

#End Region

#Region " コントロール処理 "

    ''' <summary>
    ''' グループの有効、無効を選択したものにセットする
    ''' </summary>
    Private Sub Do_Enable_Group(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Select Case on True runs the first Case whose sender comparison is True, so the control
        ' that raised the event picks exactly one branch; an unlisted sender changes nothing.
        Dim select_flag As Boolean = True
        Select Case select_flag
            Case sender Is rbtInsertPreset
                grpInsertPreset.Enabled = True
                grpInsertStr.Enabled = False
            Case sender Is rbtInsertStr
                ErrorProvider.Clear()
                grpInsertPreset.Enabled = False
                grpInsertStr.Enabled = True
            Case sender Is rbtDelStr
                grpDelStr.Enabled = True
                grpPosDel.Enabled = False
            Case sender Is rbtDelPos
                ErrorProvider.Clear()
                grpDelStr.Enabled = False
                grpPosDel.Enabled = True
            Case sender Is chkCreate
                ' Each event flips the pickers instead of copying Checked, so the pickers stay in
                ' step with their check box only if both start matched.
                dtpCreateDate.Enabled = Not dtpCreateDate.Enabled
                dtpCreateTime.Enabled = Not dtpCreateTime.Enabled
            Case sender Is chkUpdate
                dtpUpdateDate.Enabled = Not dtpUpdateDate.Enabled
                dtpUpdateTime.Enabled = Not dtpUpdateTime.Enabled
            Case sender Is chkAccess
                dtpAccessDate.Enabled = Not dtpAccessDate.Enabled
                dtpAccessTime.Enabled = Not dtpAccessTime.Enabled
            Case sender Is chkSubIn
                cmbDeep.Enabled = Not cmbDeep.Enabled
            ' In tag-from-name mode the execute commands are disabled and backup is usable. In
            ' name-from-tag mode the execute commands are enabled only when files are listed, and
            ' backup is disabled.
            Case sender Is rbtTagFromName
                grpNameFromTag.Enabled = False
                btnExecConf.Enabled = False
                tsmExecConfMain.Enabled = False
                tsmExecConfTool.Enabled = False
                chkBuckUp.Enabled = True
            Case sender Is rbtNameFromTag
                ErrorProvider.Clear()
                grpNameFromTag.Enabled = True

                If Me.lstFileData.Items.Count > 0 Then
                    btnExecConf.Enabled = True
                    tsmExecConfMain.Enabled = True
                    tsmExecConfTool.Enabled = True
                End If
                chkBuckUp.Enabled = False
        End Select

    End Sub

    ''' <summary>
    ''' Comboboxのチェック状態によって、コントロールの表示状態を切り替える
    ''' </summary>
    Private Sub ScreenControlForCombobox(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInsertPos.SelectedIndexChanged, cmbTargetFile.SelectedIndexChanged
        Select Case True
            Case sender Is cmbInsertPos
                ' Only the two typed-position choices show the position box; every other index
                ' hides it together with its label.
                Select Case cmbInsertPos.SelectedIndex
                    ' Only the two position choices take a typed position, so the position box
                    ' is shown just for them.
                    Case ME_INSERT_POS_CMB_INDEX.IN_TOP_POS, ME_INSERT_POS_CMB_INDEX.IN_BTM_POS
                        Me.txtInsertPos.Visible = True
                        lblInsertPos.Visible = True
                    Case Else
                        Me.txtInsertPos.Visible = False
                        lblInsertPos.Visible = False
                End Select
            Case sender Is cmbTargetFile
                Select Case cmbTargetFile.SelectedIndex
                    ' Choosing MP3 refills the tag list with the MP3 entries and selects the first
                    ' one, so the array must hold at least one item. It also resets to
                    ' tag-from-name mode with execute disabled and the name template cleared.
                    Case CCommon.GE_TARGET_FILE_CMB_INDEX.MP3
                        Me.cmbTagInfo.SuspendLayout()

                        ' 種類選択Comboboxのクリア
                        Me.cmbTagInfo.Items.Clear()
                        Me.cmbTagInfo.Items.AddRange(_mp3TagInfoArray)
                        Me.cmbTagInfo.SelectedIndex = 0

                        Me.cmbTagInfo.ResumeLayout(False)
                        Me.rbtTagFromName.Visible = True
                        Me.rbtNameFromTag.Visible = True

                        Me.rbtTagFromName.Checked = True
                        Me.grpNameFromTag.Enabled = False
                        Me.btnExecConf.Enabled = False
                        Me.tsmExecConfMain.Enabled = False
                        Me.tsmExecConfTool.Enabled = False
                        Me.txtNameFromTag.Text = String.Empty

                        Me.chkBuckUp.Visible = True
                        Me.grpTagFromName.Visible = True

                    ' EXIF offers only naming from tags. The direction buttons, backup and
                    ' tag-from-name group are hidden, the name-from-tag group is enabled, and
                    ' execute is enabled only if files are listed. Any other index leaves the
                    ' controls unchanged.
                    Case CCommon.GE_TARGET_FILE_CMB_INDEX.EXIF
                        Me.cmbTagInfo.SuspendLayout()

                        ' 種類選択Comboboxのクリア
                        Me.cmbTagInfo.Items.Clear()
                        Me.cmbTagInfo.Items.AddRange(_exifTagInfoArray)
                        Me.cmbTagInfo.SelectedIndex = 0

                        Me.cmbTagInfo.ResumeLayout(False)

                        Me.rbtTagFromName.Visible = False
                        Me.rbtNameFromTag.Visible = False

                        If Me.grpNameFromTag.Enabled = False Then
                            Me.grpNameFromTag.Enabled = True
                        End If

                        If Me.lstFileData.Items.Count > 0 Then
                            btnExecConf.Enabled = True
                            tsmExecConfMain.Enabled = True
                            tsmExecConfTool.Enabled = True
                        End If
                        Me.txtNameFromTag.Text = String.Empty

                        Me.chkBuckUp.Visible = False
                        Me.grpTagFromName.Visible = False
                End Select
        End Select

    End Sub

#End Region

#Region " ドラッグ ＆ ドロップ "

    Private Sub txtFolderPass_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFolderPass.DragEnter
        ' ドラッグ中のマウス カーソルの形を、ファイルのドロップが可能なカーソルに変更する
        Dim files As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())

        ' Copy is offered only when the first dropped path is an existing folder; otherwise Effect
        ' stays None, so the drop handler below only receives drops whose first entry passed this
        ' check.
        If files IsNot Nothing AndAlso files.Length > 0 AndAlso Directory.Exists(files(0)) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub txtFolderPass_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFolderPass.DragDrop
        Dim files As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())

        ' When several items are dropped, only the first path is used.
        txtFolderPass.Text = files(0)
    End Sub

    Private Sub EnterToTab(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' On Enter, fields that finish an operation start it: import, search, or ChangeName with
        ' btnExecConf as sender when that button is enabled. Otherwise focus moves to a related
        ' input. Handled keeps the Enter character from being processed further.
        If e.KeyChar = ControlChars.Cr Then

            Select Case True
                Case sender Is txtFolderPass
                    Import_Click(sender, e)
                Case sender Is txtSearchString
                    btnSearch_Click(sender, e)
                Case sender Is txtChangeName
                    btnlstSearch_Click(sender, e)
                ' The next field depends on whether the position box is shown and on which insert
                ' mode is selected.
                Case sender Is cmbInsertPos
                    If txtInsertPos.Visible Then
                        txtInsertPos.Focus()
                    Else
                        If rbtInsertPreset.Checked Then
                            cmbInsertPreset.Focus()
                        Else
                            txtInsert.Focus()
                        End If
                    End If
                Case sender Is txtInsertPos
                    If btnExecConf.Enabled Then
                        ChangeName(btnExecConf, e)
                    Else
                        If rbtInsertPreset.Checked Then
                            cmbInsertPreset.Focus()
                        Else
                            txtInsert.Focus()
                        End If
                    End If
                Case sender Is txtRepAfter
                    If btnExecConf.Enabled Then
                        ChangeName(btnExecConf, e)
                    Else
                        txtRepBefore.Focus()
                    End If
                Case sender Is cmbDelStr
                    If btnExecConf.Enabled Then
                        ChangeName(btnExecConf, e)
                    Else
                        btnImport.Focus()
                    End If
                Case sender Is txtDelPos
                    txtDelNum.Focus()
                Case sender Is txtDelNum
                    If btnExecConf.Enabled Then
                        ChangeName(btnExecConf, e)
                    Else
                        cmbDelPos.Focus()
                    End If
                Case sender Is cmbTargetFile
                    If cmbTagInfo.Enabled Then
                        cmbTagInfo.Focus()
                    Else
                        rbtTagFromName.Focus()
                    End If
                Case sender Is cmbTagInfo
                    btnInsertTag_Click(sender, e)
                Case sender Is txtNameFromTag
                    If btnExecConf.Enabled Then
                        ChangeName(btnExecConf, e)
                    Else
                        cmbTagInfo.Focus()
                    End If
                Case Else
                    ' All other senders move focus to the next tab stop going forward, including
                    ' nested controls and wrapping around at the end.
                    Me.SelectNextControl(CType(sender, Control), True, True, True, True)
            End Select
            e.Handled = True
        End If

    End Sub

#End Region

#Region " フォルダ参照ダイアログ "

    ''' <summary>
    ''' フォルダ参照ダイアログの起動 & セット
    ''' </summary>
    Private Sub OpnFolder(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpnFolder.Click, tsmOpenFolderMain.Click, tsmOpnFolderTool.Click
        'FolderBrowserDialog1.ShowDialogメソッドを呼び出す
        '戻り値がOKの時は、選択されたパスを表示する
        Using f As New FolderBrowserDialog()

            ' The dialog starts from the last chosen folder, or from the program's folder when
            ' none is stored. An OK choice fills the path box and is stored as the new start
            ' folder, while Cancel leaves both unchanged.
            With f
                .Description = MC_CAPTION_FOLDER

                .ShowNewFolderButton = False

                ' フォルダーパスの設定
                If String.IsNullOrEmpty(My.Settings.rootFolder) Then
                    .SelectedPath = Application.StartupPath
                Else
                    .SelectedPath = My.Settings.rootFolder
                End If

                'ダイアログを表示する
                If .ShowDialog() = DialogResult.OK Then
                    'OKボタンがクリックされたとき、選択されたディレクトリを表示する
                    Me.txtFolderPass.Text = .SelectedPath

                    ' 変更後フォルダーパス設定を更新
                    My.Settings.rootFolder = .SelectedPath

                    Me.txtFolderPass.Focus()
                End If
            End With
        End Using
    End Sub

#End Region

End Class

' Builds the empty table that records before and after values for a rename run, runs the undo
' dialog over copies of the file list, and handles the tray icon's restore and exit actions.
' makeChangeDataTable picks its table name and columns from the selected tab and, on the tag tab,
' from the target file combo box and the tag-from-name radio button. The undo handler deletes the
' parent's log file, blanks each row's third sub-item and hands copies of the rows plus the
' form-level _undoChangeData to frmUndo. After the dialog closes it reads back the parent and the
' undo data, rebuilds lstFileData from the parent's items and turns undo off once no undo data is
' left.
Imports Rename.CCommon

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '*****************************************************
    '** メニュー項目の有効・無効判定用に使用する列挙体宣言
    '*****************************************************
    Private Enum ME_MENU_ENABLE_INDEX
        ''' <summary>
        ''' Only the first value is fixed; the others are offsets from it, so the values are 1, 2
        ''' and 3 (ENABLE_LIST_MENU_IMP = 1 + 2 = 3).
        ''' </summary>
        ENABLE_START = 1                              '処理開始用メニュー
        ENABLE_LIST_MENU_CLEAR = ENABLE_START + 1     'リスト表示クリア項目
        ENABLE_LIST_MENU_IMP = ENABLE_START + 2       'ファイル・フォルダインポート項目
    End Enum
    '***********************************************
    '** 挿入位置指定用コンボボックスの選択項目番号宣言
    '***********************************************
    Private Enum ME_INSERT_POS_CMB_INDEX
        ''' <summary>
        ''' Values start at 0 and rise by one in list order, so they can be compared directly with a
        ''' zero-based SelectedIndex.
        ''' </summary>
        INSERT_TOP = 0               '先頭挿入
        INSERT_BTM = 1               '末尾挿入
        IN_TOP_POS = 2               '頭"からn番目挿入
        IN_BTM_POS = 3               '末"からn番目挿入
    End Enum
    '************************************************
    '** 削除位置指定用コンボボックスの選択項目番号宣言
    '************************************************
    Private Enum ME_DEL_POS_CMB_INDEX
        DEL_TOP = 0           '先頭から削除
        DEL_BTM = 1           '末尾から削除
    End Enum
    '***********************************************
    '** タブページのインデックス取得用クラス変数の宣言
    '***********************************************

    Private Function makeChangeDataTable() As DataTable

        Dim dsChangeInfo As DataSet
        Dim dtChangeInfo As DataTable = Nothing

        Dim colChangeFilePath, colBeforeCreateTime, _
        colAfterCreateTime, colBeforeUpdateTime, _
        colAfterUpdateTime, colBeforeAccessTime, _
        colAfterAccessTime, colBeforeReadOnly, _
        colAfterReadOnly, colBeforeArchive, _
        colAfterArchive, colBeforeSystem, _
        colAfterSystem, colBeforeHidden, _
        colAfterHidden As DataColumn

        Dim colChangeFilePath2, colBeforeTitle, _
        colAfterTitle As DataColumn

        Dim colBeforeFilePath, colAfterFilePath, _
        colBeforeFilePath2, colAfterFilePath2 As DataColumn

        dsChangeInfo = New DataSet("ChangeData")
        ' Sets the binary remoting format, so serializing the DataSet writes binary data rather
        ' than XML.
        dsChangeInfo.RemotingFormat = SerializationFormat.Binary

        Select Case tabControl.SelectedIndex

            ' The attributes layout has 15 columns: the path first, then a before column followed
            ' by its after column for the creation, update and access times and for the read-only,
            ' archive, system and hidden flags.
            Case CCommon.GE_TAB_INDEX.ATTRIBUTES

                colChangeFilePath = New DataColumn
                colBeforeCreateTime = New DataColumn
                colAfterCreateTime = New DataColumn
                colBeforeUpdateTime = New DataColumn
                colAfterUpdateTime = New DataColumn
                colBeforeAccessTime = New DataColumn
                colAfterAccessTime = New DataColumn
                colBeforeReadOnly = New DataColumn
                colAfterReadOnly = New DataColumn
                colBeforeArchive = New DataColumn
                colAfterArchive = New DataColumn
                colBeforeSystem = New DataColumn
                colAfterSystem = New DataColumn
                colBeforeHidden = New DataColumn
                colAfterHidden = New DataColumn

                colChangeFilePath.ColumnName = CCommon.GC_COL_NAME_CHANGE_FILE_PATH
                colChangeFilePath.DataType = System.Type.GetType("System.String")
                colBeforeCreateTime.ColumnName = CCommon.GC_COL_NAME_BEFORE_CREATE_TIME
                colBeforeCreateTime.DataType = System.Type.GetType("System.DateTime")
                colAfterCreateTime.ColumnName = CCommon.GC_COL_NAME_AFTER_CREATE_TIME
                colAfterCreateTime.DataType = System.Type.GetType("System.DateTime")
                colBeforeUpdateTime.ColumnName = CCommon.GC_COL_NAME_BEFORE_UPDATE_TIME
                colBeforeUpdateTime.DataType = System.Type.GetType("System.DateTime")
                colAfterUpdateTime.ColumnName = CCommon.GC_COL_NAME_AFTER_UPDATE_TIME
                colAfterUpdateTime.DataType = System.Type.GetType("System.DateTime")
                colBeforeAccessTime.ColumnName = CCommon.GC_COL_NAME_BEFORE_ACCESS_TIME
                colBeforeAccessTime.DataType = System.Type.GetType("System.DateTime")
                colAfterAccessTime.ColumnName = CCommon.GC_COL_NAME_AFTER_ACCESS_TIME
                colAfterAccessTime.DataType = System.Type.GetType("System.DateTime")
                colBeforeReadOnly.ColumnName = CCommon.GC_COL_NAME_BEFORE_READ_ONLY
                colBeforeReadOnly.DataType = System.Type.GetType("System.Boolean")
                colAfterReadOnly.ColumnName = CCommon.GC_COL_NAME_AFTER_READ_ONLY
                colAfterReadOnly.DataType = System.Type.GetType("System.Boolean")
                colBeforeArchive.ColumnName = CCommon.GC_COL_NAME_BEFORE_ARCHIVE
                colBeforeArchive.DataType = System.Type.GetType("System.Boolean")
                colAfterArchive.ColumnName = CCommon.GC_COL_NAME_AFTER_ARCHIVE
                colAfterArchive.DataType = System.Type.GetType("System.Boolean")
                colBeforeSystem.ColumnName = CCommon.GC_COL_NAME_BEFORE_SYSTEM
                colBeforeSystem.DataType = System.Type.GetType("System.Boolean")
                colAfterSystem.ColumnName = CCommon.GC_COL_NAME_AFTER_SYSTEM
                colAfterSystem.DataType = System.Type.GetType("System.Boolean")
                colBeforeHidden.ColumnName = CCommon.GC_COL_NAME_BEFORE_HIDDEN
                colBeforeHidden.DataType = System.Type.GetType("System.Boolean")
                colAfterHidden.ColumnName = CCommon.GC_COL_NAME_AFTER_HIDDEN
                colAfterHidden.DataType = System.Type.GetType("System.Boolean")

                ' Tables.Add(name) creates the table and attaches it to the DataSet before any
                ' columns are added, and the columns keep the order they are added in.
                dtChangeInfo = dsChangeInfo.Tables.Add("tblChangeAttributes")
                With dtChangeInfo.Columns
                    .Add(colChangeFilePath)
                    .Add(colBeforeCreateTime)
                    .Add(colAfterCreateTime)
                    .Add(colBeforeUpdateTime)
                    .Add(colAfterUpdateTime)
                    .Add(colBeforeAccessTime)
                    .Add(colAfterAccessTime)
                    .Add(colBeforeReadOnly)
                    .Add(colAfterReadOnly)
                    .Add(colBeforeArchive)
                    .Add(colAfterArchive)
                    .Add(colBeforeSystem)
                    .Add(colAfterSystem)
                    .Add(colBeforeHidden)
                    .Add(colAfterHidden)
                End With

            Case CCommon.GE_TAB_INDEX.TAG

                colChangeFilePath2 = Nothing
                colBeforeTitle = Nothing
                colAfterTitle = Nothing

                ' Only the MP3 target together with the tag-from-name option gets the three-column
                ' title layout. Every other target or option on this tab falls through to the same
                ' two-column "tblChangeFileName" layout the other tabs use.
                If cmbTargetFile.SelectedIndex = CCommon.GE_TARGET_FILE_CMB_INDEX.MP3 AndAlso rbtTagFromName.Checked = True Then

                    colChangeFilePath2 = New DataColumn
                    colBeforeTitle = New DataColumn
                    colAfterTitle = New DataColumn

                    colChangeFilePath2.ColumnName = CCommon.GC_COL_NAME_CHANGE_FILE_PATH
                    colChangeFilePath2.DataType = System.Type.GetType("System.String")
                    colBeforeTitle.ColumnName = CCommon.GC_COL_NAME_BEFORE_TITLE
                    colBeforeTitle.DataType = System.Type.GetType("System.String")
                    colAfterTitle.ColumnName = CCommon.GC_COL_NAME_AFTER_TITLE
                    colAfterTitle.DataType = System.Type.GetType("System.String")

                    ' The path column reuses the same column-name constant as the attributes
                    ' layout, so code reading the path by name works for both layouts.
                    dtChangeInfo = dsChangeInfo.Tables.Add("tblChangeTagInfo")
                    With dtChangeInfo.Columns
                        .Add(colChangeFilePath2)
                        .Add(colBeforeTitle)
                        .Add(colAfterTitle)
                    End With

                Else

                    colBeforeFilePath = New DataColumn
                    colAfterFilePath = New DataColumn

                    colBeforeFilePath.ColumnName = CCommon.GC_COL_NAME_BEFORE_FILE_PATH
                    colBeforeFilePath.DataType = System.Type.GetType("System.String")
                    colAfterFilePath.ColumnName = CCommon.GC_COL_NAME_AFTER_FILE_PATH
                    colAfterFilePath.DataType = System.Type.GetType("System.String")

                    ' This table has the same name and column names as the Case Else table, so the
                    ' two cannot be told apart by their schema.
                    dtChangeInfo = dsChangeInfo.Tables.Add("tblChangeFileName")
                    With dtChangeInfo.Columns
                        .Add(colBeforeFilePath)
                        .Add(colAfterFilePath)
                    End With

                End If

            ' Covers every tab index that is neither ATTRIBUTES nor TAG.
            Case Else

                colBeforeFilePath2 = New DataColumn
                colAfterFilePath2 = New DataColumn

                colBeforeFilePath2.ColumnName = CCommon.GC_COL_NAME_BEFORE_FILE_PATH
                colBeforeFilePath2.DataType = System.Type.GetType("System.String")
                colAfterFilePath2.ColumnName = CCommon.GC_COL_NAME_AFTER_FILE_PATH
                colAfterFilePath2.DataType = System.Type.GetType("System.String")

                dtChangeInfo = dsChangeInfo.Tables.Add("tblChangeFileName")

                With dtChangeInfo.Columns
                    .Add(colBeforeFilePath2)
                    .Add(colAfterFilePath2)
                End With


        End Select

        Return dtChangeInfo

    End Function
    ''' <summary>
    ''' Wired to the button and to both menu items, so all three run the same undo.
    ''' </summary>
    Private Sub btnUndoJikko_Click(ByVal sender As Object, _
                                   ByVal e As System.EventArgs) Handles btnExecUndo.Click, _
                                                                        tsmExecUndoMain.Click, _
                                                                        tsmExecUndoTool.Click

        Dim parent As CRenameParent
        Dim listItems As List(Of ListViewItem)
        Dim undoFailureChangeData As frmUndo

        ' The factory is asked for the OTHER kind whatever tab is selected, so the undo path does
        ' not depend on the current tab.
        parent = _factory.create(CCommon.GE_TAB_INDEX.OTHER)
        listItems = New List(Of ListViewItem)

        ' The log file is deleted and any item list already on the parent is emptied, so the
        ' dialog sees only the rows copied below.
        parent.deleteLogFile()
        If Not parent.listviewAllItem Is Nothing Then
            parent.listviewAllItem.Clear()
        End If
        ''リストアイテムをコピー
        For Each item As ListViewItem In lstFileData.Items

            ' The third sub-item is blanked on the displayed item before copying, so both the list
            ' and the copy start without an old result; every item needs at least three sub-items
            ' or this throws.
            item.SubItems(2).Text = String.Empty

            ' Copies go to the undo dialog, and the list is rebuilt from what it returns.
            listItems.Add(CCommon.copyListViewItem(item))
            '更新処理を反映するためにUI解放
            Application.DoEvents()

        Next

        ' The parent carries the copied rows into the dialog, together with the undo data kept on
        ' the form.
        parent.listviewAllItem = listItems
        undoFailureChangeData = New frmUndo(parent, _undoChangeData)

        Try
            ' ShowDialog blocks until the dialog closes. Its result is not checked, so the list is
            ' rebuilt from the dialog's data whichever way it was closed.
            undoFailureChangeData.ShowDialog(Me)

            With undoFailureChangeData
                ' The dialog may hand back a different parent object, and _undoChangeData is
                ' replaced by its undo data. Later undos therefore start from whatever this run
                ' left behind.
                parent = .changeFileParent
                _undoChangeData = .undoChangeData
            End With

            ' The displayed list is replaced entirely by the parent's items, so rows the dialog
            ' removed or changed are shown as it left them.
            lstFileData.Items.Clear()
            lstFileData.Items.AddRange(parent.listviewAllItem.ToArray)

            ' When no undo data remains, undo is turned off. Nothing in this handler turns it back
            ' on.
            If _undoChangeData.Count <= 0 Then
                Me.execUndoEnable(False)
            End If

        Finally
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here,
            ' even when the dialog or the rebuild throws.
            If undoFailureChangeData IsNot Nothing Then
                undoFailureChangeData.Dispose()
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Update repaints any invalid areas first. Visible is set before WindowState, so a hidden,
    ''' minimized window reappears at its normal size.
    ''' </summary>
    Private Sub NotifyIcon_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
                                     Handles NotifyIcon.MouseDoubleClick

        Me.Update()
        Me.Visible = True
        Me.WindowState = FormWindowState.Normal

    End Sub
    ''' <summary>
    ''' Performs the same restore as the double-click on the tray icon, without the repaint.
    ''' </summary>
    Private Sub tsmShowCtxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmShowCtxt.Click

        Me.Visible = True
        Me.WindowState = FormWindowState.Normal

    End Sub
    ''' <summary>
    ''' The tray icon is hidden before exiting so that it does not stay in the notification area
    ''' after the process ends.
    ''' </summary>
    Private Sub tsmEndCtxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEndCtxt.Click
        Me.Update()
        Me.NotifyIcon.Visible = False
        Application.Exit()
    End Sub
End Class

' Shows recorded rename, attribute and tag changes so the user can step through them, undo one or
' all, or discard them. The form receives a parent object that performs the undo and a list of
' change operations. Load takes entry 0 as the current one, and initForm rebuilds the list view
' from the current entry's DataTable whenever that entry changes. Back and Forward move the
' current entry to the next or previous index and keep both buttons' enabled state in step with
' the ends of the list. Undo and Delete remove entries from the list the caller passed in, then
' show a neighbouring entry or disable the form when none remain.
Imports System.ComponentModel
Imports System.Text
Imports System.IO
Imports Ralvolix.Common.Controls

''' <summary>
''' The count label reads Count minus the current index, so index 0 shows as N/N and the last index
''' as 1/N; every handler below recomputes it the same way.
''' </summary>
Public Class frmUndo

#Region "フィールド値"
    ''' <summary>
    ''' Performs undoFile and deleteLogFile, and supplies the information and warning texts shown
    ''' after an undo.
    ''' </summary>
    Private _changeFileParent As CRenameParent = Nothing                       'リネームフォーム

    ''' <summary>
    ''' Same list object the caller passed in, so Clear and Remove here change the caller's list,
    ''' until Undo All with failures replaces it with a new list.
    ''' </summary>
    Private _undoChangeData As List(Of CChangeDataOperation) = Nothing

    ''' <summary>
    ''' Entry whose changes are shown; the navigation handlers find its position with Equals instead
    ''' of keeping an index.
    ''' </summary>
    Private _currentOperationData As CChangeDataOperation = Nothing

    Private Const MC_sMSG_QUESTION_DELETE_ALL As String = "全UNDOデータを削除してもよろしいですか？"
    Private Const MC_sMSG_QUESTION_DELETE_CURRENT As String = "現在のUNDOデータを削除してもよろしいですか？"
    Private Const MC_sMSG_QUESTION_UNDO_ALL As String = "全UNDOデータを実行してもよろしいですか？"
    Private Const MC_sMSG_QUESTION_UNDO_CURRENT As String = "現在のUNDOデータを実行してもよろしいですか？"

#End Region

#Region "プロパティ"
    Public ReadOnly Property changeFileParent() As CRenameParent
        Get
            Return _changeFileParent
        End Get
    End Property
    ''' <summary>
    ''' Returns whichever list the field currently holds, which after a partly failed Undo All is
    ''' the list of failed entries rather than the one given to the constructor.
    ''' </summary>
    Public ReadOnly Property undoChangeData() As List(Of CChangeDataOperation)
        Get
            Return _undoChangeData
        End Get
    End Property

#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' Only stores the references; entry 0 is not read until Load, so the list must hold at least
    ''' one entry by the time the form is shown.
    ''' </summary>
    Public Sub New(parent As CRenameParent, undoChangeData As List(Of CChangeDataOperation))
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加してください。
        _changeFileParent = parent
        _undoChangeData = undoChangeData


    End Sub

#End Region

#Region "フォームロード処理"
    ''' <summary>
    ''' Precondition: the list is not empty, since entry 0 is read without a check further down.
    ''' </summary>
    Private Sub frmUndo_Load(sender As System.Object, e As System.EventArgs) _
                                                       Handles MyBase.Load

        'フォントの設定
        For Each sctrl As Control In Me.Controls
            ' ListView controls keep their own font; only the other controls directly on the form
            ' take the setting.
            If Not TypeOf sctrl Is ListView Then
                sctrl.Font = My.Settings.formFont
            End If
        Next
        ' Set one by one, as the loop above covers only the form's own Controls collection.
        tssLblCount.Font = My.Settings.formFont
        tssLblMemo.Font = My.Settings.formFont

        ' Index 0 is shown first and Forward moves toward index 0, so it starts disabled; Back
        ' starts disabled only when there is no index 1 to move to.
        btnForward.Enabled = False
        If _undoChangeData.Count = 1 Then
            btnBack.Enabled = False
        End If
        '他のフォーム・コントロールの初期化処理
        Dim cHead1A As New ColumnHeader
        Dim cHead2B As New ColumnHeader
        Dim cHead3C As New ColumnHeader
        Dim cHead4D As New ColumnHeader
        cHead1A.Text = "元に戻す項目"
        cHead1A.TextAlign = HorizontalAlignment.Left
        cHead2B.Text = "現在の値"
        cHead2B.TextAlign = HorizontalAlignment.Left
        cHead3C.Text = "元に戻した後の値"
        cHead3C.TextAlign = HorizontalAlignment.Left
        cHead4D.Text = "ファイルのフルパス"
        cHead4D.TextAlign = HorizontalAlignment.Left

        lstUndoData.SuspendLayout()
        lstUndoData.Columns.AddRange(New ColumnHeader() {cHead1A, cHead2B, cHead3C, cHead4D})
        ' One comparer mode per column added above; all four columns sort as text, the date and
        ' path columns included.
        lstUndoData.columnComparermodes = New SortListView.SE_COMPARERMODE() _
                            {SortListView.SE_COMPARERMODE.TYPE_STRING, SortListView.SE_COMPARERMODE.TYPE_STRING, SortListView.SE_COMPARERMODE.TYPE_STRING, SortListView.SE_COMPARERMODE.TYPE_STRING}
        lstUndoData.View = View.Details
        lstUndoData.ResumeLayout(False)

        ' An empty list throws here, as index 0 is read unconditionally.
        _currentOperationData = _undoChangeData(0)
        Me.initForm()

        ' At index 0 the label is Count/Count, e.g. 3/3.
        setLblText(_undoChangeData.Count.ToString)

    End Sub
#End Region

#Region "イベント"
    ''' <summary>
    ''' Finds the current entry and moves to the next index; the loop stops at Count - 2 so idx + 1
    ''' stays in range. Example with three entries: from index 0 the new index is 1 and the label
    ''' becomes 3 - 1 = 2, shown as 2/3.
    ''' </summary>
    Private Sub btnBack_Click(sender As System.Object, e As System.EventArgs) Handles btnBack.Click
        Dim idx As Integer
        For idx = 0 To (Me._undoChangeData.Count - 2)
            If _undoChangeData(idx).Equals(_currentOperationData) Then
                _currentOperationData = _undoChangeData(idx + 1)
                Exit For
            End If
        Next
        Me.initForm()
        ' idx still holds the old position, so idx + 1 is the new index.
        Dim undoIndex As Integer = Me._undoChangeData.Count - (idx + 1)
        setLblText(undoIndex.ToString)
        btnForward.Enabled = True
        ' At the last index there is nothing further back to move to.
        If _undoChangeData(_undoChangeData.Count - 1).Equals(_currentOperationData) Then
            btnBack.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Mirrors Back: searches from the end down to index 1 so idx - 1 is never negative. With three
    ''' entries and index 2 current (label 1/3), the new index is 1 and the label becomes 3 - 1 = 2.
    ''' </summary>
    Private Sub btnForward_Click(sender As System.Object, e As System.EventArgs) Handles btnForward.Click
        Dim idx As Integer
        For idx = _undoChangeData.Count - 1 To 1 Step -1
            If _undoChangeData(idx).Equals(_currentOperationData) Then
                _currentOperationData = _undoChangeData(idx - 1)
                Exit For
            End If
        Next
        Me.initForm()

        Dim undoIndex As Integer = Me._undoChangeData.Count - (idx - 1)
        setLblText(undoIndex.ToString)
        btnBack.Enabled = True
        If _currentOperationData.Equals(_undoChangeData(0)) Then
            btnForward.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Both modes ask for confirmation, then delete the log file before any undo is attempted.
    ''' </summary>
    Private Sub btnUndo_Click(sender As System.Object, e As System.EventArgs) Handles btnUndo.Click
        If rbtUndoAll.Checked = True Then
            If showQuestionMessage(MC_sMSG_QUESTION_UNDO_ALL) = System.Windows.Forms.DialogResult.No Then Exit Sub

            'ログファイルを削除する
            changeFileParent.deleteLogFile()

            ' Only entries whose undo returns RETURN_WARNING are kept; any other result counts as
            ' done and the entry drops out of the list.
            Dim errorList = New List(Of CChangeDataOperation)
            For Each data As CChangeDataOperation In _undoChangeData
                If changeFileParent.undoFile(data) = CCommon.GE_RETURN_CHANGE_FILE.RETURN_WARNING Then
                    errorList.Add(data)
                End If
            Next
            ' Empties the list object shared with the caller before deciding what to show.
            _undoChangeData.Clear()

            If 0 < errorList.Count Then
                Dim message As New System.Text.StringBuilder

                message.AppendLine("元に戻せなかったデータが存在するため、実行は完了されませんでした。")
                message.AppendLine("")
                message.AppendLine("元に戻せなかったデータを削除する場合は「削除」ボタンを押下して削除してください。")
                showWarningMessage(message.ToString)

                ' From here the field refers to the failed entries only, so later navigation,
                ' Delete and the count label work on them.
                _undoChangeData = errorList

                Me._currentOperationData = _undoChangeData(0)
                Me.initForm()
                setLblText(_undoChangeData.Count.ToString)
                ' The newest remaining run is shown, so there is nothing to go forward to.
                btnForward.Enabled = False
                btnBack.Enabled = _undoChangeData.Count > 1
                ' Undo stays disabled after a partial failure, leaving Delete as the way to clear
                ' the remaining entries, as the message above tells the user.
                btnUndo.Enabled = False
            Else
                showInformationMessage(changeFileParent.informationMessage)
                tssLblCount.Text = String.Empty
                tssLblMemo.Text = String.Empty
                ' ListView.Clear removes the columns as well as the items, so the view cannot show
                ' data again in this form instance.
                Me.lstUndoData.Clear()
                ' Every control directly on the form is disabled, then only the return button is
                ' turned back on.
                For Each sctrl As Control In Me.Controls
                    sctrl.Enabled = False
                Next
                btnBackMainForm.Enabled = True
            End If

        ElseIf rbtUndoCurrent.Checked = True Then
            If showQuestionMessage(MC_sMSG_QUESTION_UNDO_CURRENT) = System.Windows.Forms.DialogResult.No Then Exit Sub

            'ログファイルを削除する
            changeFileParent.deleteLogFile()

            ' On any result other than RETURN_SUCCESS the entry stays in the list and the view is
            ' left unchanged.
            Dim undoResult As CCommon.GE_RETURN_CHANGE_FILE = Me.changeFileParent.undoFile(_currentOperationData)
            If undoResult = CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS Then
                showInformationMessage(changeFileParent.informationMessage)
            Else
                showWarningMessage(changeFileParent.warningMessage)
                Exit Sub
            End If


            ' Chooses the entry to show after removal. It keeps the same index, which then holds
            ' the following entry, or steps back one when the last entry is removed. Example: with
            ' three entries and index 2 current, undoIndex becomes 1, and after removal the label
            ' reads 2 - 1 = 1, i.e. 1/2.
            Dim undoIndex As Integer = _undoChangeData.IndexOf(_currentOperationData)
            If undoIndex.Equals(_undoChangeData.Count - 1) Then
                ' With a single entry this gives -1, which goes unused because the emptied-list
                ' branch below runs instead.
                undoIndex = undoIndex - 1
            End If
            _undoChangeData.Remove(_currentOperationData)

            ' With one entry left, neither direction has a target.
            If (_undoChangeData.Count = 1) Then
                btnBack.Enabled = False
                btnForward.Enabled = False
            End If

            If (_undoChangeData.Count <= 0) Then
                tssLblCount.Text = String.Empty
                tssLblMemo.Text = String.Empty
                Me.lstUndoData.Clear()
                For Each sctrl As Control In Me.Controls
                    sctrl.Enabled = False
                Next
                btnBackMainForm.Enabled = True
            Else
                ' Only the end that was reached is disabled; the other button keeps its earlier
                ' state.
                If (undoIndex = 0) Then
                    btnForward.Enabled = False
                ElseIf undoIndex = (_undoChangeData.Count - 1) Then
                    btnBack.Enabled = False
                End If

                _currentOperationData = _undoChangeData(undoIndex)
                Me.initForm()

                ' Same Count-minus-index rule as Load and the navigation handlers. Example: three
                ' entries, index 0 removed, leaves index 0 shown as 2/2.
                Dim undoBackIndex As Integer = Me._undoChangeData.Count - undoIndex
                setLblText(undoBackIndex.ToString)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Removes entries without undoing anything or touching the log file; apart from that, the
    ''' steps match Undo All and Undo Current.
    ''' </summary>
    Private Sub btnDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete.Click
        If rbtDeleteAll.Checked = True Then
            If showQuestionMessage(MC_sMSG_QUESTION_DELETE_ALL) = System.Windows.Forms.DialogResult.No Then Exit Sub

            ' Also empties the caller's list object, as it is the same instance.
            _undoChangeData.Clear()
            tssLblCount.Text = String.Empty
            tssLblMemo.Text = String.Empty
            Me.lstUndoData.Clear()
            For Each sctrl As Control In Me.Controls
                sctrl.Enabled = False
            Next
            btnBackMainForm.Enabled = True
        ElseIf rbtDeleteCurrent.Checked = True Then
            If showQuestionMessage(MC_sMSG_QUESTION_DELETE_CURRENT) = System.Windows.Forms.DialogResult.No Then Exit Sub


            ' Same index choice as in Undo Current: keep the index unless the last entry goes,
            ' then step back one.
            Dim undoIndex As Integer = _undoChangeData.IndexOf(_currentOperationData)
            If undoIndex.Equals(_undoChangeData.Count - 1) Then
                undoIndex = undoIndex - 1
            End If
            _undoChangeData.Remove(_currentOperationData)

            If (_undoChangeData.Count = 1) Then
                btnBack.Enabled = False
                btnForward.Enabled = False
            End If

            If (_undoChangeData.Count <= 0) Then
                tssLblCount.Text = String.Empty
                tssLblMemo.Text = String.Empty
                Me.lstUndoData.Clear()
                For Each sctrl As Control In Me.Controls
                    sctrl.Enabled = False
                Next
                btnBackMainForm.Enabled = True
            Else
                If (undoIndex = 0) Then
                    btnForward.Enabled = False
                ElseIf undoIndex = (_undoChangeData.Count - 1) Then
                    btnBack.Enabled = False
                End If

                _currentOperationData = _undoChangeData(undoIndex)
                Me.initForm()

                Dim undoBackIndex As Integer = Me._undoChangeData.Count - undoIndex
                setLblText(undoBackIndex.ToString)
            End If

        End If
    End Sub

    Private Sub btnBackMainForm_Click(sender As System.Object, e As System.EventArgs) Handles btnBackMainForm.Click
        'ボタンの名前がokでなので、DialogResultでのウィンドウのクローズは行わないため、ここで記述
        Me.Close()
    End Sub

#End Region

#Region "関数"

    ''' <summary>
    ''' Rebuilds the list view from the current entry's DataTable, choosing the columns to read by
    ''' the entry's selectedTab: attributes, tag, or otherwise file names. Rows become items in a
    ''' local list that is added with one AddRange at the end, so the view is filled once per call.
    ''' </summary>
    Private Sub initForm()
        Dim undoData As New List(Of ListViewItem)
        Dim directoryPath As String = String.Empty
        ' The form takes no clicks until the list is built, so no other run can start building
        ' in the middle of this one.
        Me.Enabled = False

        ' Old items are removed first so the view never mixes rows from two entries.
        Me.lstUndoData.Items.Clear()

        ' For attribute changes, each row yields one item per property whose before and after
        ' values differ, so an unchanged file adds nothing. Example: a row whose creation time
        ' changed and whose read-only flag went from False to True gives two items, the second
        ' showing ＯＮ now and ＯＦＦ after undo.
        If _currentOperationData.selectedTab = CCommon.GE_TAB_INDEX.ATTRIBUTES Then
            For Each row As DataRow In _currentOperationData.changeDataTable.Rows
                directoryPath = row(CCommon.GC_COL_NAME_CHANGE_FILE_PATH).ToString

                Dim beforeCreateTime As DateTime = CType(row(CCommon.GC_COL_NAME_BEFORE_CREATE_TIME), DateTime)
                Dim afterCreateTime As DateTime = CType(row(CCommon.GC_COL_NAME_AFTER_CREATE_TIME), DateTime)
                If Not beforeCreateTime = afterCreateTime Then
                    ' Column order is label, current (after) value, value restored by undo
                    ' (before), then path; every item below keeps this order. The slash in the
                    ' format is replaced by the current culture's date separator.
                    Dim TmpLvItem As New ListViewItem( _
                                                    New String() _
                                                             {"作成日時", _
                                                              afterCreateTime.ToString("yyyy/MM/dd HH:mm:ss"), _
                                                              beforeCreateTime.ToString("yyyy/MM/dd HH:mm:ss"), _
                                                              directoryPath})
                    undoData.AddRange(New ListViewItem() {TmpLvItem})

                End If
                Dim beforeUpdateTime As DateTime = CType(row(CCommon.GC_COL_NAME_BEFORE_UPDATE_TIME), DateTime)
                Dim afterUpdateTime As DateTime = CType(row(CCommon.GC_COL_NAME_AFTER_UPDATE_TIME), DateTime)
                If Not beforeUpdateTime = afterUpdateTime Then
                    Dim TmpLvItem As New ListViewItem( _
                                                    New String() _
                                                             {"更新日時", _
                                                              afterUpdateTime.ToString("yyyy/MM/dd HH:mm:ss"), _
                                                              beforeUpdateTime.ToString("yyyy/MM/dd HH:mm:ss"), _
                                                              directoryPath})
                    undoData.AddRange(New ListViewItem() {TmpLvItem})

                End If

                Dim beforeAccessTime As DateTime = CType(row(CCommon.GC_COL_NAME_BEFORE_ACCESS_TIME), DateTime)
                Dim afterAccessTime As DateTime = CType(row(CCommon.GC_COL_NAME_AFTER_ACCESS_TIME), DateTime)
                If Not beforeAccessTime = afterAccessTime Then
                    Dim TmpLvItem As New ListViewItem( _
                                                    New String() _
                                                             {"アクセス日時", _
                                                              afterAccessTime.ToString("yyyy/MM/dd HH:mm:ss"), _
                                                              beforeAccessTime.ToString("yyyy/MM/dd HH:mm:ss"), _
                                                              directoryPath})
                    undoData.AddRange(New ListViewItem() {TmpLvItem})

                End If

                ' The cells are chosen from the before flag alone; since the two flags differ, the
                ' after flag is its opposite.
                Dim beforeReadOnlyAttribute As Boolean = CType(row(CCommon.GC_COL_NAME_BEFORE_READ_ONLY), Boolean)
                Dim afterReadOnlyAttribute As Boolean = CType(row(CCommon.GC_COL_NAME_AFTER_READ_ONLY), Boolean)
                If Not beforeReadOnlyAttribute = afterReadOnlyAttribute Then
                    Dim TmpLvItem As ListViewItem = Nothing
                    If beforeReadOnlyAttribute = True Then
                        TmpLvItem = New ListViewItem( _
                                                     New String() _
                                                             {"読み取り専用属性", _
                                                              "ＯＦＦ", _
                                                              "ＯＮ", _
                                                              directoryPath})
                        undoData.AddRange(New ListViewItem() {TmpLvItem})
                    Else
                        TmpLvItem = New ListViewItem( _
                                                           New String() _
                                                             {"読み取り専用属性", _
                                                              "ＯＮ", _
                                                              "ＯＦＦ", _
                                                              directoryPath})

                        undoData.AddRange(New ListViewItem() {TmpLvItem})
                    End If
                End If

                Dim beforeArchiveAttribute As Boolean = CType(row(CCommon.GC_COL_NAME_BEFORE_ARCHIVE), Boolean)
                Dim afterArchiveAttribute As Boolean = CType(row(CCommon.GC_COL_NAME_AFTER_ARCHIVE), Boolean)
                If Not beforeArchiveAttribute = afterArchiveAttribute Then
                    Dim TmpLvItem As ListViewItem = Nothing
                    If beforeArchiveAttribute = True Then
                        TmpLvItem = New ListViewItem( _
                                                     New String() _
                                                             {"アーカイブ属性", _
                                                              "ＯＦＦ", _
                                                              "ＯＮ", _
                                                              directoryPath})
                        undoData.AddRange(New ListViewItem() {TmpLvItem})
                    Else
                        TmpLvItem = New ListViewItem( _
                                                           New String() _
                                                             {"アーカイブ属性", _
                                                              "ＯＮ", _
                                                              "ＯＦＦ", _
                                                              directoryPath})

                        undoData.AddRange(New ListViewItem() {TmpLvItem})
                    End If
                End If

                Dim beforeSystemAttribute As Boolean = CType(row(CCommon.GC_COL_NAME_BEFORE_SYSTEM), Boolean)
                Dim afterSystemAttribute As Boolean = CType(row(CCommon.GC_COL_NAME_AFTER_SYSTEM), Boolean)
                If Not beforeSystemAttribute = afterSystemAttribute Then
                    Dim TmpLvItem As ListViewItem = Nothing
                    If beforeSystemAttribute = True Then
                        TmpLvItem = New ListViewItem( _
                                                     New String() _
                                                             {"システム属性", _
                                                              "ＯＦＦ", _
                                                              "ＯＮ", _
                                                              directoryPath})
                        undoData.AddRange(New ListViewItem() {TmpLvItem})
                    Else
                        TmpLvItem = New ListViewItem( _
                                                           New String() _
                                                             {"システム属性", _
                                                              "ＯＮ", _
                                                              "ＯＦＦ", _
                                                              directoryPath})

                        undoData.AddRange(New ListViewItem() {TmpLvItem})
                    End If
                End If

                Dim beforeHiddenAttribute As Boolean = CType(row(CCommon.GC_COL_NAME_BEFORE_HIDDEN), Boolean)
                Dim afterHiddenAttribute As Boolean = CType(row(CCommon.GC_COL_NAME_AFTER_HIDDEN), Boolean)
                If Not beforeHiddenAttribute = afterHiddenAttribute Then
                    Dim TmpLvItem As ListViewItem = Nothing
                    If beforeHiddenAttribute = True Then
                        TmpLvItem = New ListViewItem( _
                                                     New String() _
                                                             {"隠しファイル属性", _
                                                              "ＯＦＦ", _
                                                              "ＯＮ", _
                                                              directoryPath})
                        undoData.AddRange(New ListViewItem() {TmpLvItem})
                    Else
                        TmpLvItem = New ListViewItem( _
                                                           New String() _
                                                             {"隠しファイル属性", _
                                                              "ＯＮ", _
                                                              "ＯＦＦ", _
                                                              directoryPath})

                        undoData.AddRange(New ListViewItem() {TmpLvItem})
                    End If
                End If
                ' DoEvents lets pending window messages be handled between rows while the list is
                ' being built; clicks are not taken, as the form is disabled.
                Application.DoEvents()
            Next
        ElseIf _currentOperationData.selectedTab = CCommon.GE_TAB_INDEX.TAG Then
            ' Tag rows add one item per row, even when the title did not change.
            For Each row As DataRow In _currentOperationData.changeDataTable.Rows
                Dim beforeMp3TagTitle As String = CType(row(CCommon.GC_COL_NAME_BEFORE_TITLE), String)
                Dim afterMp3TagTitle As String = CType(row(CCommon.GC_COL_NAME_AFTER_TITLE), String)
                directoryPath = row(CCommon.GC_COL_NAME_CHANGE_FILE_PATH).ToString()

                Dim TmpLvItem As New ListViewItem( _
                                                    New String() _
                                                             {"MP3タイトル", _
                                                              afterMp3TagTitle, _
                                                              beforeMp3TagTitle, _
                                                              directoryPath})

                undoData.AddRange(New ListViewItem() {TmpLvItem})

                Application.DoEvents()
            Next
        Else
            'コントロールの内容を設定
            Dim fileName As String
            Dim beforeFileName As String
            Dim beforePath As String
            Dim afterPath As String

            ' Any other tab is treated as a rename. Only the file name part of each path is shown,
            ' and the path column holds the after path, where the file currently is.
            For Each row As DataRow In _currentOperationData.changeDataTable.Rows
                beforePath = row(CCommon.GC_COL_NAME_BEFORE_FILE_PATH).ToString()
                afterPath = row(CCommon.GC_COL_NAME_AFTER_FILE_PATH).ToString()

                beforeFileName = Path.GetFileName(beforePath)
                fileName = Path.GetFileName(afterPath)

                Dim TmpLvItem As New ListViewItem( _
                                                    New String() _
                                                             {"ファイル名", _
                                                              fileName.ToString, _
                                                              beforeFileName.ToString, _
                                                              afterPath})

                undoData.AddRange(New ListViewItem() {TmpLvItem})

                Application.DoEvents()
            Next

        End If

        ' BeginUpdate holds off redrawing while all items are added in one call.
        Me.lstUndoData.SuspendLayout()
        Me.lstUndoData.BeginUpdate()

        Me.lstUndoData.Items.AddRange(undoData.ToArray())
        ' Columns are sized to fit their header text rather than the cell contents.
        Me.lstUndoData.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

        Me.lstUndoData.ResumeLayout(False)
        Me.lstUndoData.EndUpdate()
        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' currentIndex is passed as text, and strings ignore format specifiers, so {0:d} and {1:d}
    ''' print both values unchanged, e.g. 2/3. The memo line shows the current entry's changeTime.
    ''' </summary>
    Private Sub setLblText(currentIndex As String)
        tssLblMemo.Text = _
            String.Format(" {0:yyyy年MM月dd日HH時mm分ss秒}に実行されたデータです。", _
                          Me._currentOperationData.changeTime)

        tssLblCount.Text = _
            String.Format("{0:d}/{1:d}", _
                          currentIndex, _
                          Me._undoChangeData.Count.ToString)

    End Sub
#End Region

End Class

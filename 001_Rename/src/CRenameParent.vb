' Keeps the settings of each tab, the undo table and the shared ListView items for the rename
' tool, appends every change to a Shift-JIS log file beside the executable, and reverses recorded
' changes. A caller goes through changeFile, which hands one ListView item to the overridable
' changeFileOverrides of a subclass; the subclass changes the file, then calls a save method to
' add a row to changeDataTable and a logWrite method to append to the log. undoFile later replays
' those rows backwards, choosing its branch by the tab stored with the operation, and isComplete
' turns the presence of the log file into a success or warning result. Because that result is read
' from the log file alone, deleteLogFile has to run before a batch for the result to describe that
' batch.
Option Strict On

Imports System.Text
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.IO
Imports Rename.CCommon

''' <summary>
''' ファイル（ファイル名、フォルダ）の変更を行う機能の基幹クラス
''' ファイル名の親類はこのクラスを継承する
''' </summary>
Public Class CRenameParent
    ''' <summary>
    ''' Log path shared by every logWrite method, deleteLogFile and isComplete; the constructor
    ''' fixes it to Rename.log in the application's startup folder, so every instance writes to the
    ''' same file.
    ''' </summary>
    Private _logPath As String = String.Empty

#Region "変更を行うファイル情報のデータテーブルのメンバー"
    ''' <summary>
    ''' Undo records for the current batch: the save methods add rows here, and undoFile reads rows
    ''' from a CChangeDataOperation. It starts as Nothing, so a table holding the GC_COL_NAME
    ''' columns must be assigned before any save method runs, or NewRow throws.
    ''' </summary>
    Private _changeDataTable As Data.DataTable = Nothing

    Public Property changeDataTable() As Data.DataTable
        Get
            Return Me._changeDataTable
        End Get
        Set(ByVal value As Data.DataTable)
            Me._changeDataTable = value
        End Set
    End Property
#End Region

#Region "ListViewの表示項目のメンバー"
    ''' <summary>
    ''' Every item shown in the list; getChangeListViewItem scans it to find the item for a file
    ''' path during undo, so it must be assigned before undoFile runs, because For Each over Nothing
    ''' throws.
    ''' </summary>
    Private _listviewAllItem As List(Of ListViewItem) = Nothing
    Public Property listviewAllItem() As System.Collections.Generic.List(Of System.Windows.Forms.ListViewItem)
        Get

            Return Me._listviewAllItem
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of System.Windows.Forms.ListViewItem))

            Me._listviewAllItem = value

        End Set
    End Property
#End Region

#Region "設定値"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        _logPath = Path.Combine(Application.StartupPath, "Rename.log")
    End Sub

    ''' <summary>
    ''' [ファイル名]
    ''' </summary>
    Private _changeName As CHANGE_NAME_CONFIG
    Public Structure CHANGE_NAME_CONFIG
        Dim changeName As String
        Dim seq As String
        Dim keta As Integer
        Dim isAddTop As Boolean
        Dim isAddBtm As Boolean
        Dim isAddPos As Boolean
        Dim isAddTopPos As Boolean
        Dim isAddBtmPos As Boolean
        Dim addPosNum As Integer
        Dim stepNum As Integer
    End Structure

    ''' <summary>
    ''' [置換]
    ''' </summary>
    Private _replace As REPLACE_CONFIG
    ''' <summary>
    ''' Read by CReplaceFileName: repBefore is the literal text to find and repAfter its literal
    ''' replacement; isUpAndLow True makes matching case-sensitive, False matches regardless of
    ''' case.
    ''' </summary>
    Public Structure REPLACE_CONFIG
        Dim repBefore As String
        Dim repAfter As String
        Dim isUpAndLow As Boolean
    End Structure

    ''' <summary>
    ''' [挿入]
    ''' </summary>
    Private _insert As INSERT_CONFIG
    Public Structure INSERT_CONFIG
        Dim isInsertPreset As Boolean
        Dim insertPreset As String
        Dim presetHeader As String
        Dim presetFooter As String

        Dim formatStr As String
        Dim insertStr As String
        Dim isInsertTop As Boolean
        Dim isInsertBtm As Boolean
        Dim isInsertPos As Boolean
        Dim isInTopPos As Boolean
        Dim isInBtmPos As Boolean
        Dim insertPosNum As Integer
    End Structure

    ''' <summary>
    ''' [削除]
    ''' </summary>
    Private _delete As DELETE_CONFIG
    Public Structure DELETE_CONFIG
        Dim isDelStr As Boolean
        Dim delStr As String
        Dim isDelNum1Str As Boolean
        Dim isDelNum2Str As Boolean
        Dim isDelPos As Boolean
        Dim delCnt As Integer
        Dim isDelTop As Boolean
        Dim isDelBtm As Boolean
        Dim delPosNum As Integer
    End Structure

    ''' <summary>
    ''' [連番]
    ''' </summary>
    Private _sequence As SEQUENCE_CONFIG
    Public Structure SEQUENCE_CONFIG
        Dim seq As String
        Dim isSeqFresh As Boolean
        Dim keta As Integer
        Dim isAddTop As Boolean
        Dim isAddBtm As Boolean
        Dim isAddPos As Boolean
        Dim isAddTopPos As Boolean
        Dim isAddBtmPos As Boolean
        Dim addPosNum As Integer
        Dim stepNum As Integer
    End Structure

    ''' <summary>
    ''' [タイムスタンプ・属性]タブに設定されている情報を保持する
    ''' </summary>
    Private _attributes As ATTRIBUTES_CONFIG
    Public Structure ATTRIBUTES_CONFIG
        Dim isCreate As Boolean
        Dim isUpdate As Boolean
        Dim isAccess As Boolean
        Dim createTime As Date
        Dim updateTime As Date
        Dim accessTime As Date

        ''' <summary>
        ''' CheckState has Indeterminate besides Checked and Unchecked, so code reading these four
        ''' fields has a third value to handle.
        ''' </summary>
        Dim attReadOnly As CheckState
        Dim attArchive As CheckState
        Dim attSystem As CheckState
        Dim attHidden As CheckState
    End Structure

    ''' <summary>
    ''' [MP3タグ情報]タブ
    ''' </summary>
    Private _tagInfo As TAG_INFO_CONFIG
    Public Structure TAG_INFO_CONFIG
        Dim targetFile As GE_TARGET_FILE_CMB_INDEX

        Dim isMakeBuckUp As Boolean
        Dim isTagFromName As Boolean
        Dim changeName As String
    End Structure
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' Every config here is a Structure, so these getters return copies; an assignment such as
    ''' x.replaceConfig.repBefore = "a" does not compile, and callers must copy the value out,
    ''' change it and assign the whole structure back.
    ''' </summary>
    Public Property changeNameConfig() As CHANGE_NAME_CONFIG
        Get
            Return Me._changeName
        End Get
        Set(ByVal value As CHANGE_NAME_CONFIG)
            Me._changeName = value
        End Set
    End Property

    Public Property replaceConfig() As REPLACE_CONFIG
        Get
            Return Me._replace
        End Get
        Set(ByVal value As REPLACE_CONFIG)
            Me._replace = value
        End Set
    End Property

    Public Property insertConfig() As INSERT_CONFIG
        Get
            Return Me._insert
        End Get
        Set(ByVal value As INSERT_CONFIG)
            Me._insert = value
        End Set
    End Property

    Public Property deleteConfig() As DELETE_CONFIG
        Get
            Return Me._delete
        End Get
        Set(ByVal value As DELETE_CONFIG)
            Me._delete = value
        End Set
    End Property

    Public Property sequenceConfig() As SEQUENCE_CONFIG
        Get
            Return Me._sequence
        End Get
        Set(ByVal value As SEQUENCE_CONFIG)
            Me._sequence = value
        End Set
    End Property

    Public Property attributesConfig() As ATTRIBUTES_CONFIG
        Get
            Return Me._attributes
        End Get
        Set(ByVal value As ATTRIBUTES_CONFIG)
            Me._attributes = value
        End Set
    End Property

    Public Property tagInfoConfig() As TAG_INFO_CONFIG
        Get
            Return Me._tagInfo
        End Get
        Set(ByVal value As TAG_INFO_CONFIG)
            Me._tagInfo = value
        End Set
    End Property

#End Region

#Region "関数"
    Private mc_informationMessage As String = String.Empty
    Private mc_warningMessage As String = String.Empty
    Private mc_errorMessage As String = String.Empty

    ''' <summary>
    ''' isComplete overwrites informationMessage on success and warningMessage on a warning, so each
    ''' holds only the text of the last isComplete call that set it.
    ''' </summary>
    Public Property informationMessage() As String
        Get
            Return Me.mc_informationMessage
        End Get
        Set(ByVal value As String)
            Me.mc_informationMessage = value
        End Set
    End Property

    Public Property warningMessage() As String
        Get
            Return Me.mc_warningMessage
        End Get
        Set(ByVal value As String)
            Me.mc_warningMessage = value
        End Set
    End Property

    Public Property errorMessage() As String
        Get
            Return Me.mc_errorMessage
        End Get
        Set(ByVal value As String)
            Me.mc_errorMessage = value
        End Set
    End Property

    ''' <summary>
    ''' First line of the success text that isComplete builds.
    ''' </summary>
    Private Const MC_sMSG_INFO_COMPLETE As String = "変更が完了しました。"
#Region "ログ関連"

    ''' <summary>
    ''' Removes the log so that the next isComplete call reflects only entries written after this;
    ''' when the file is absent nothing happens.
    ''' </summary>
    Public Sub deleteLogFile()
        If IO.File.Exists(Me._logPath) Then
            IO.File.Delete(Me._logPath)
        End If

    End Sub

    ''' <summary>
    ''' Appends two lines to the log: the current time, then a sentence saying the first quoted path
    ''' was changed, or with isUndo restored, to the second. The stream opens in append mode with
    ''' Shift-JIS, so earlier entries stay and characters that code page cannot encode are replaced.
    ''' Example: ("C:\a.txt", "C:\b.txt", False) writes "C:\a.txt"を"C:\b.txt"に変更しました。
    ''' </summary>
    Protected Sub logWriteFileName(ByVal beforeFilePath As String, _
                                   ByVal afterFilepath As String, ByVal isUndo As Boolean)
        Using sw As New StreamWriter(Me._logPath, True, System.Text.Encoding.GetEncoding("shift-jis"))

            Try

                Dim dtS As String = Now.ToString("yyyy/MM/dd HH:mm:ss")

                sw.WriteLine(dtS)

                Dim str As New StringBuilder

                str.Append("""" & beforeFilePath & """を")
                If isUndo Then
                    str.Append("""" & afterFilepath & """に戻しました。")
                Else
                    str.Append("""" & afterFilepath & """に変更しました。")
                End If

                sw.WriteLine(str.ToString())

            Finally
                If Not sw Is Nothing Then
                    sw.Close()
                End If
            End Try
        End Using

    End Sub
    ''' <summary>
    ''' Same two-line entry for one timestamp; msg names which time it is and both values are
    ''' written as yyyy/MM/dd HH:mm:ss. On undo the callers pass the current value as beforeDateTime
    ''' and the restored one as afterDatetime, so the sentence reads from the value replaced to the
    ''' value put back.
    ''' </summary>
    Protected Sub logWriteFileTime(ByVal filePath As String, ByVal beforeDateTime As Date, _
                                   ByVal afterDatetime As Date, ByVal msg As String, ByVal isUndo As Boolean)

        Using sw As New StreamWriter(Me._logPath, True, System.Text.Encoding.GetEncoding("shift-jis"))

            Try

                Dim dtS As String = Now.ToString("yyyy/MM/dd HH:mm:ss")

                sw.WriteLine(dtS)

                Dim str As New StringBuilder

                str.Append("""" & filePath & """の")
                str.Append(msg)
                str.Append("""" & beforeDateTime.ToString("yyyy/MM/dd HH:mm:ss") & """を")
                If isUndo Then
                    str.Append("""" & afterDatetime.ToString("yyyy/MM/dd HH:mm:ss") & """に戻しました。")
                Else
                    str.Append("""" & afterDatetime.ToString("yyyy/MM/dd HH:mm:ss") & """に変更しました。")
                End If

                sw.WriteLine(str.ToString())

            Finally
                If Not sw Is Nothing Then
                    sw.Close()
                End If
            End Try

        End Using

    End Sub
    ''' <summary>
    ''' Records only that the attribute named by msg was changed or restored, without its old or new
    ''' value.
    ''' </summary>
    Protected Sub logWriteFileAttributes(ByVal filePath As String, ByVal msg As String, ByVal isUndo As Boolean)

        Using sw As New StreamWriter(Me._logPath, True, System.Text.Encoding.GetEncoding("shift-jis"))

            Try

                Dim dtS As String = Now.ToString("yyyy/MM/dd HH:mm:ss")

                sw.WriteLine(dtS)

                Dim str As New StringBuilder

                str.Append("""" & filePath & """の")
                If isUndo Then
                    str.Append(msg & "を元に戻しました。")
                Else
                    str.Append(msg & "を変更しました。")
                End If

                sw.WriteLine(str.ToString())

            Finally
                If Not sw Is Nothing Then
                    sw.Close()
                End If
            End Try

        End Using

    End Sub

    ''' <summary>
    ''' Records an MP3 title change; as in the other writers the first title is the one replaced and
    ''' the second the one now in the file.
    ''' </summary>
    Protected Sub logWriteTagInfo(ByVal filePath As String, ByVal beforeTitle As String, _
                               ByVal afterTitle As String, ByVal isUndo As Boolean)

        Using sw As New StreamWriter(Me._logPath, True, System.Text.Encoding.GetEncoding("shift-jis"))

            Try

                Dim dtS As String = Now.ToString("yyyy/MM/dd HH:mm:ss")

                sw.WriteLine(dtS)

                Dim str As New StringBuilder

                str.Append("""" & filePath & """のMP3のタイトル")
                str.Append("""" & beforeTitle & """を")
                If isUndo Then
                    str.Append("""" & afterTitle & """に戻しました。")
                Else
                    str.Append("""" & afterTitle & """に変更しました。")
                End If

                sw.WriteLine(str.ToString())

            Finally
                If Not sw Is Nothing Then
                    sw.Close()
                End If
            End Try

        End Using

    End Sub

#End Region


#Region "情報を変更する"
    ''' <summary>
    ''' ファイル情報を変更する
    ''' </summary>
    Public Function changeFile(ByVal isJikko As Boolean, ByVal isSelected As Boolean, _
                               ByVal itemsCount As Integer, ByVal lvitm As ListViewItem) As GE_RETURN_CHANGE_FILE
        ' Everything is delegated to changeFileOverrides, so both the work done and the result
        ' come from the subclass instance this is called on.
        Return changeFileOverrides(isJikko, isSelected, itemsCount, lvitm)
    End Function

    ''' <summary>
    ''' ファイル情報を元に戻す
    ''' </summary>
    Public Function undoFile(ByVal operationData As CChangeDataOperation) As GE_RETURN_CHANGE_FILE

        ' Reverses a batch from the rows of operationData.changeDataTable. selectedTab picks one
        ' of three branches: timestamps and attributes, MP3 titles, or, for any other tab, file
        ' names; each ends by returning isComplete for that tab. Rows whose file no longer exists
        ' are skipped.
        Dim filePath As String = String.Empty

        Dim isReadOnly As Boolean = False
        Dim itm As ListViewItem = Nothing

        '---------------------------------------------
        '[タイムスタンプ・属性]

        If operationData.selectedTab = GE_TAB_INDEX.ATTRIBUTES Then

            ' Per row: clear read-only so the time setters can open the file, restore each time
            ' that differs, put read-only back, then restore the four attributes and rebuild the
            ' attribute text of column 7.
            For Each row As Data.DataRow In operationData.changeDataTable.Rows

                filePath = row(GC_COL_NAME_CHANGE_FILE_PATH).ToString()
                If Not IO.File.Exists(filePath) Then
                    Continue For
                End If

                itm = getChangeListViewItem(filePath)
                ' checkReadOnly clears the flag right away and reports whether it was set; the
                ' flag is set again further down, before the attributes are compared.
                isReadOnly = checkReadOnly(filePath)

                Dim afterTime As Date
                Dim beforeTime As Date

                '---------------------------------------------
                '作成時刻
                beforeTime = CType(row(GC_COL_NAME_BEFORE_CREATE_TIME), Date)
                afterTime = CType(row(GC_COL_NAME_AFTER_CREATE_TIME), Date)
                ' A time is restored only when the batch changed it; columns 4, 5 and 6 of the
                ' list receive creation, update and access time in the undo colour, which shows
                ' only because UseItemStyleForSubItems is set to False.
                If Not beforeTime.Equals(afterTime) Then
                    IO.File.SetCreationTime(filePath, beforeTime)
                    ' The arguments go in as (after, before) so the log reads from the changed
                    ' time to the original one.
                    logWriteFileTime(filePath, afterTime, beforeTime, "作成日時", True)

                    If Not itm Is Nothing Then
                        itm.UseItemStyleForSubItems = False
                        itm.SubItems(4).ForeColor = GC_UNDO_FORE_COLOR
                        itm.SubItems(4).Text = beforeTime.ToString("yyyy/MM/dd HH:mm:ss")
                    End If
                End If

                '---------------------------------------------
                '更新時刻
                beforeTime = CType(row(GC_COL_NAME_BEFORE_UPDATE_TIME), Date)
                afterTime = CType(row(GC_COL_NAME_AFTER_UPDATE_TIME), Date)
                If Not beforeTime.Equals(afterTime) Then
                    IO.File.SetLastWriteTime(filePath, beforeTime)
                    logWriteFileTime(filePath, afterTime, beforeTime, "更新日時", True)

                    If Not itm Is Nothing Then
                        itm.UseItemStyleForSubItems = False
                        itm.SubItems(5).ForeColor = GC_UNDO_FORE_COLOR
                        itm.SubItems(5).Text = beforeTime.ToString("yyyy/MM/dd HH:mm:ss")
                    End If
                End If

                '---------------------------------------------
                'アクセス時刻
                beforeTime = CType(row(GC_COL_NAME_BEFORE_ACCESS_TIME), Date)
                afterTime = CType(row(GC_COL_NAME_AFTER_ACCESS_TIME), Date)
                If Not beforeTime.Equals(afterTime) Then
                    IO.File.SetLastAccessTime(filePath, beforeTime)
                    logWriteFileTime(filePath, afterTime, beforeTime, "アクセス日時", True)

                    If Not itm Is Nothing Then
                        itm.UseItemStyleForSubItems = False
                        itm.SubItems(6).ForeColor = GC_UNDO_FORE_COLOR
                        itm.SubItems(6).Text = beforeTime.ToString("yyyy/MM/dd HH:mm:ss")
                    End If
                End If

                ' Read-only is put back before the attribute section, so the read-only comparison
                ' below starts from the flag the file had when undo began.
                If isReadOnly = True Then
                    IO.File.SetAttributes(filePath, IO.File.GetAttributes(filePath) Or IO.FileAttributes.ReadOnly)
                End If

                '--------------------------------------------------
                '読み取り専用
                Dim attBeforChange As New StringBuilder
                ' attBeforChange collects one marker per attribute in the order read-only,
                ' archive, system, hidden, with GC_ATTRIBUTES_ELSE for an attribute that is off;
                ' the joined text replaces column 7. Example: an original state of read-only and
                ' hidden gives READ_ONLY, ELSE, ELSE, HIDDEN joined together.
                Dim beforeReadOnlyAttribute As Boolean
                beforeReadOnlyAttribute = CType(row(GC_COL_NAME_BEFORE_READ_ONLY), Boolean)

                Dim afterReadOnlyAttribute As Boolean

                afterReadOnlyAttribute = CType(row(GC_COL_NAME_AFTER_READ_ONLY), Boolean)

                ' Or sets the bit when the original had it; Xor flips the bit, which clears it as
                ' long as the file still carries the value recorded after the change. An unchanged
                ' attribute is not touched and only adds its marker.
                If Not beforeReadOnlyAttribute.Equals(afterReadOnlyAttribute) Then
                    If (beforeReadOnlyAttribute = True) Then
                        IO.File.SetAttributes(filePath, IO.File.GetAttributes(filePath) Or IO.FileAttributes.ReadOnly)
                        attBeforChange.Append(GC_ATTRIBUTES_READ_ONLY)
                    Else
                        IO.File.SetAttributes(filePath, IO.File.GetAttributes(filePath) Xor IO.FileAttributes.ReadOnly)
                        attBeforChange.Append(GC_ATTRIBUTES_ELSE)
                    End If
                    logWriteFileAttributes(filePath, "読み取り専用属性", True)

                    If Not itm Is Nothing Then
                        itm.UseItemStyleForSubItems = False
                        itm.SubItems(7).ForeColor = GC_UNDO_FORE_COLOR
                    End If
                Else
                    If (beforeReadOnlyAttribute = True) Then
                        attBeforChange.Append(GC_ATTRIBUTES_READ_ONLY)
                    Else
                        attBeforChange.Append(GC_ATTRIBUTES_ELSE)
                    End If
                End If

                '--------------------------------------------------
                'アーカイブ
                Dim beforeArchiveAttribute As Boolean
                beforeArchiveAttribute = CType(row(GC_COL_NAME_BEFORE_ARCHIVE), Boolean)

                Dim afterArchiveAttribute As Boolean

                afterArchiveAttribute = CType(row(GC_COL_NAME_AFTER_ARCHIVE), Boolean)

                ' Same restore-and-mark steps as read-only, for the archive bit; each of the four
                ' attributes that differs writes its own log entry.
                If Not beforeArchiveAttribute.Equals(afterArchiveAttribute) Then
                    If (beforeArchiveAttribute = True) Then
                        IO.File.SetAttributes(filePath, IO.File.GetAttributes(filePath) Or IO.FileAttributes.Archive)
                        attBeforChange.Append(GC_ATTRIBUTES_ARCHIVE)
                    Else
                        IO.File.SetAttributes(filePath, IO.File.GetAttributes(filePath) Xor IO.FileAttributes.Archive)
                        attBeforChange.Append(GC_ATTRIBUTES_ELSE)
                    End If
                    logWriteFileAttributes(filePath, "アーカイブ属性", True)

                    If Not itm Is Nothing Then
                        itm.UseItemStyleForSubItems = False
                        itm.SubItems(7).ForeColor = GC_UNDO_FORE_COLOR
                    End If
                Else
                    If (beforeArchiveAttribute = True) Then
                        attBeforChange.Append(GC_ATTRIBUTES_ARCHIVE)
                    Else
                        attBeforChange.Append(GC_ATTRIBUTES_ELSE)
                    End If
                End If

                '--------------------------------------------------
                'システム
                Dim beforeSystemAttribute As Boolean
                beforeSystemAttribute = CType(row(GC_COL_NAME_BEFORE_SYSTEM), Boolean)
                Dim afterSystemAttribute As Boolean
                afterSystemAttribute = CType(row(GC_COL_NAME_AFTER_SYSTEM), Boolean)

                ' Same steps for the system bit.
                If Not beforeSystemAttribute.Equals(afterSystemAttribute) Then
                    If (beforeSystemAttribute = True) Then
                        IO.File.SetAttributes(filePath, IO.File.GetAttributes(filePath) Or IO.FileAttributes.System)
                        attBeforChange.Append(GC_ATTRIBUTES_SYSTEM)
                    Else
                        IO.File.SetAttributes(filePath, IO.File.GetAttributes(filePath) Xor IO.FileAttributes.System)
                        attBeforChange.Append(GC_ATTRIBUTES_ELSE)
                    End If
                    logWriteFileAttributes(filePath, "システム属性", True)

                    If Not itm Is Nothing Then
                        itm.UseItemStyleForSubItems = False
                        itm.SubItems(7).ForeColor = GC_UNDO_FORE_COLOR
                    End If
                Else
                    If (beforeSystemAttribute = True) Then
                        attBeforChange.Append(GC_ATTRIBUTES_SYSTEM)
                    Else
                        attBeforChange.Append(GC_ATTRIBUTES_ELSE)
                    End If
                End If

                '--------------------------------------------------
                '隠し
                Dim beforeHiddenAttribute As Boolean
                beforeHiddenAttribute = CType(row(GC_COL_NAME_BEFORE_HIDDEN), Boolean)
                Dim afterHiddenAttribute As Boolean
                afterHiddenAttribute = CType(row(GC_COL_NAME_AFTER_HIDDEN), Boolean)

                ' Same steps for the hidden bit.
                If Not beforeHiddenAttribute.Equals(afterHiddenAttribute) Then
                    If (beforeHiddenAttribute = True) Then
                        IO.File.SetAttributes(filePath, IO.File.GetAttributes(filePath) Or IO.FileAttributes.Hidden)
                        attBeforChange.Append(GC_ATTRIBUTES_HIDDEN)
                    Else
                        IO.File.SetAttributes(filePath, IO.File.GetAttributes(filePath) Xor IO.FileAttributes.Hidden)
                        attBeforChange.Append(GC_ATTRIBUTES_ELSE)
                    End If
                    logWriteFileAttributes(filePath, "隠しファイル属性", True)

                    If Not itm Is Nothing Then
                        itm.UseItemStyleForSubItems = False
                        itm.SubItems(7).ForeColor = GC_UNDO_FORE_COLOR
                    End If
                Else
                    If (beforeHiddenAttribute = True) Then
                        attBeforChange.Append(GC_ATTRIBUTES_HIDDEN)
                    Else
                        attBeforChange.Append(GC_ATTRIBUTES_ELSE)
                    End If
                End If

                If Not itm Is Nothing Then
                    itm.SubItems(7).Text = attBeforChange.ToString()
                End If

                ' DoEvents lets the form repaint and take input between files; any handler it runs
                ' must not change this table, because altering a DataTable's rows during For Each
                ' throws.
                Application.DoEvents()

            Next row

            Return isComplete(GE_TAB_INDEX.ATTRIBUTES)

        End If

        '---------------------------------------------
        '[MP3タグ情報]
        If operationData.selectedTab = GE_TAB_INDEX.TAG Then

            ' Each existing file gets its original title written back through CID3; the log entry
            ' is written only when writeID3 returns True, and this branch does not update the
            ' list.
            Dim afterTitle As String
            Dim beforeTitle As String

            For Each row As Data.DataRow In operationData.changeDataTable.Rows

                beforeTitle = CType(row(GC_COL_NAME_BEFORE_TITLE), String)
                afterTitle = CType(row(GC_COL_NAME_AFTER_TITLE), String)
                filePath = row(GC_COL_NAME_CHANGE_FILE_PATH).ToString()

                If Not File.Exists(filePath) Then
                    Continue For
                End If

                '読み取り専用属性
                isReadOnly = checkReadOnly(filePath)

                Dim mp3 As New CID3(filePath)

                If mp3.writeID3(beforeTitle) Then
                    logWriteTagInfo(filePath, afterTitle, beforeTitle, True)
                End If

                ' Puts back the read-only flag that checkReadOnly cleared above, whether or not the
                ' write succeeded.
                If isReadOnly = True Then
                    IO.File.SetAttributes(filePath, IO.File.GetAttributes(filePath) Or IO.FileAttributes.ReadOnly)
                End If

                Application.DoEvents()
            Next

            Return isComplete(GE_TAB_INDEX.TAG)
        End If

        '-----------------------------------------------
        '[ファイル名]
        Dim afterFilePath As String = String.Empty
        ' Taken for every tab other than the two above. checkFileName receives the renamed path as
        ' source and the original as target, so a row is undone only when the renamed file still
        ' exists, the original name is free and the two differ. Example: a row with before
        ' C:\a.txt and after C:\b.txt moves b.txt back to a.txt.
        Dim beforeFilePath As String = String.Empty

        For Each row As Data.DataRow In operationData.changeDataTable.Rows

            afterFilePath = row(GC_COL_NAME_AFTER_FILE_PATH).ToString()
            beforeFilePath = row(GC_COL_NAME_BEFORE_FILE_PATH).ToString()

            If checkFileName(afterFilePath, beforeFilePath) = True Then
                My.Computer.FileSystem.MoveFile(afterFilePath, beforeFilePath)
                logWriteFileName(afterFilePath, beforeFilePath, True)

                ' The item is looked up by the renamed path because its column 0 still shows the
                ' renamed name; it then receives the original name without extension.
                itm = getChangeListViewItem(afterFilePath)

                If Not itm Is Nothing Then
                    itm.UseItemStyleForSubItems = False
                    itm.SubItems(0).Text = _
                                    System.IO.Path.GetFileNameWithoutExtension(beforeFilePath)
                    itm.SubItems(0).ForeColor = GC_UNDO_FORE_COLOR
                End If

            End If

            Application.DoEvents()
        Next row

        Return isComplete(GE_TAB_INDEX.CHANGE_NAME)

    End Function

    ''' <summary>
    ''' 基幹クラスの変更セット処理が終了したら、成功判定を行う
    ''' </summary>
    Public Function isComplete(ByVal tabIndex As GE_TAB_INDEX) As GE_RETURN_CHANGE_FILE

        ' Success depends only on the log file existing, not on what this call did: any append
        ' during the batch creates it, and a log left from an earlier batch counts too unless
        ' deleteLogFile ran first. On success informationMessage gets the completion text with the
        ' log path.
        If File.Exists(_logPath) = True Then
            'ログファイルが作成されているなら、成功
            Dim infoMsg As New StringBuilder

            infoMsg.AppendLine(MC_sMSG_INFO_COMPLETE)
            infoMsg.AppendLine("変更内容は")
            infoMsg.AppendLine(_logPath)
            infoMsg.AppendLine("を確認してください。")
            informationMessage = infoMsg.ToString()

            Return GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
        End If

        '-------------------------------------------------------------
        'ログファイルが作成されていないなら、警告
        Dim warningMsg As New StringBuilder

        '[タイムスタンプ・属性]
        If tabIndex = GE_TAB_INDEX.ATTRIBUTES Then
            ' No log means nothing was written, so the warning lists why the branch for tabIndex
            ' could have skipped every file.
            warningMsg.AppendLine("以下のいずれかの理由のためにタイムスタンプ・属性変更処理を実行しませんでした。")
            warningMsg.AppendLine(" ・指定した全ファイルの変更前と変更後のタイムスタンプが同じ")
            warningMsg.AppendLine(" ・指定した全ファイルの変更前と変更後の属性が同じ")
            warningMsg.AppendLine(" ・指定した全ファイルが存在しない")
            warningMessage = warningMsg.ToString()

            Return GE_RETURN_CHANGE_FILE.RETURN_WARNING
        End If

        '[MP3タグ情報]
        If tabIndex = GE_TAB_INDEX.TAG Then
            warningMsg.AppendLine("以下のいずれかの理由のためにMP3タイトル変更、または、ファイル名変更処理を実行しませんでした。")
            warningMsg.AppendLine(" ・指定した全ファイルの拡張子が、「.mp3」「.jpg」「.jpeg」「.jpe」以外である")
            warningMsg.AppendLine(" ・指定した全ファイルのタグ情報が読み込めなかった")
            warningMsg.AppendLine(" ・指定した全ファイルの変更前と変更後のファイル名（タイトル名）が同じ")
            warningMsg.AppendLine(" ・指定した全ファイルが存在しない")
            warningMsg.AppendLine(" ・変更後のファイルが存在する")
            warningMessage = warningMsg.ToString()

            Return GE_RETURN_CHANGE_FILE.RETURN_WARNING
        End If

        '[ファイル名]
        warningMsg.AppendLine("以下のいずれかの理由のためにファイル名変更処理を実行しませんでした。")
        ' Any tab other than ATTRIBUTES and TAG gets the file-name warning.
        warningMsg.AppendLine(" ・指定した全ファイルの変更前と変更後のファイル名が同じ")
        warningMsg.AppendLine(" ・指定した全ファイルが存在しない")
        warningMsg.AppendLine(" ・変更後のファイルが存在する")
        warningMessage = warningMsg.ToString()

        Return GE_RETURN_CHANGE_FILE.RETURN_WARNING

    End Function
#End Region

#Region "変更を加える前の共通チェック"
    ''' <summary>
    ''' 変更する予定のファイルが存在する場合、もしくは、
    ''' 同一のファイルが指定された場合
    ''' フォルダ名をそのまま指定している場合
    ''' </summary>
    ''' <returns>変更可：True / 変更不可:False</returns>
    Public Function checkFileName(ByVal beforeFilePath As String, _
                                  ByVal afterFilepath As String) As Boolean
        ' Returns True only when the paths differ, the target is not an existing file and the
        ' source is an existing file. String.Equals compares ordinally, so "A.txt" and "a.txt"
        ' count as different here; File.Exists is False for a directory, so a folder given as
        ' source returns False.
        If String.Equals(beforeFilePath, afterFilepath) Then
            '変更元と先が同じ場合はエラー
            Return False
        End If

        If File.Exists(afterFilepath) Then
            Return False
        End If

        If Not File.Exists(beforeFilePath) Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' 読み取り専用チェック
    ''' </summary>
    ''' <param name="filePath">ファイルパス</param>
    ''' <returns>読み取り専用か否か</returns>
    Protected Function checkReadOnly(ByVal filePath As String) As Boolean

        ' When the read-only bit is set, clears it with Xor and returns True, leaving the file
        ' writable, and the caller must set the bit again afterwards. Example: ReadOnly|Archive
        ' becomes Archive and True is returned; Archive alone is left as it is and False is
        ' returned. A missing file makes GetAttributes throw.
        If (File.GetAttributes(filePath) And FileAttributes.ReadOnly) _
             = FileAttributes.ReadOnly Then

            File.SetAttributes(filePath, File.GetAttributes(filePath) _
                               Xor FileAttributes.ReadOnly)
            Return True

        End If
        Return False
    End Function
#End Region

    ''' <summary>
    ''' [ファイル名]変更時のUndoデータ
    ''' </summary>
    Protected Sub saveChangeFileName(ByVal beforeFilePath As String, _
                                     ByVal afterFilepath As String)

        ' One undo row per rename, holding the path before and after; AcceptChanges marks the row
        ' unchanged, so row states never show it as added.
        Dim changeRow As Data.DataRow = changeDataTable.NewRow

        changeRow(GC_COL_NAME_BEFORE_FILE_PATH) = beforeFilePath
        changeRow(GC_COL_NAME_AFTER_FILE_PATH) = afterFilepath

        changeDataTable.Rows.Add(changeRow)

        changeDataTable.AcceptChanges()

    End Sub

    ''' <summary>
    ''' [タイムスタンプ・属性]変更時のUndoデータを保存する
    ''' </summary>
    Protected Sub saveChangeFileAttributes(ByVal changeFilePath As String, _
                                           ByVal beforeCreate As Date, ByVal afterCreate As Date, _
                                           ByVal beforeUpdate As Date, ByVal afterUpdate As Date, _
                                           ByVal beforeAccess As Date, ByVal afterAccess As Date, _
                                           ByVal beforeReadOnly As Boolean, ByVal afterReadOnly As Boolean, _
                                           ByVal beforeArchive As Boolean, ByVal afterArchive As Boolean, _
                                           ByVal beforeSystem As Boolean, ByVal afterSystem As Boolean, _
                                           ByVal beforeHidden As Boolean, ByVal afterHidden As Boolean)

        ' Undo row for the timestamp and attribute tab; every value is stored as a before/after
        ' pair, and undoFile later acts only on pairs whose two values differ.
        Dim changeRow As Data.DataRow = changeDataTable.NewRow

        changeRow(GC_COL_NAME_CHANGE_FILE_PATH) = changeFilePath

        changeRow(GC_COL_NAME_BEFORE_CREATE_TIME) = beforeCreate
        changeRow(GC_COL_NAME_AFTER_CREATE_TIME) = afterCreate
        changeRow(GC_COL_NAME_BEFORE_UPDATE_TIME) = beforeUpdate
        changeRow(GC_COL_NAME_AFTER_UPDATE_TIME) = afterUpdate
        changeRow(GC_COL_NAME_BEFORE_ACCESS_TIME) = beforeAccess
        changeRow(GC_COL_NAME_AFTER_ACCESS_TIME) = afterAccess

        changeRow(GC_COL_NAME_BEFORE_READ_ONLY) = beforeReadOnly
        changeRow(GC_COL_NAME_AFTER_READ_ONLY) = afterReadOnly

        changeRow(GC_COL_NAME_BEFORE_ARCHIVE) = beforeArchive
        changeRow(GC_COL_NAME_AFTER_ARCHIVE) = afterArchive

        changeRow(GC_COL_NAME_BEFORE_SYSTEM) = beforeSystem
        changeRow(GC_COL_NAME_AFTER_SYSTEM) = afterSystem

        changeRow(GC_COL_NAME_BEFORE_HIDDEN) = beforeHidden
        changeRow(GC_COL_NAME_AFTER_HIDDEN) = afterHidden

        changeDataTable.Rows.Add(changeRow)
        changeDataTable.AcceptChanges()

    End Sub

    ''' <summary>
    ''' [MP3タグ情報]の上書き時Undoデータの保存
    ''' </summary>
    Protected Sub saveChangeTagInfo(ByVal changeFilePath As String, _
                                    ByVal beforeTitle As String, _
                                    ByVal afterTitle As String)

        ' Undo row for an MP3 title change; undoFile writes beforeTitle back.
        Dim changeRow As Data.DataRow = changeDataTable.NewRow

        changeRow(GC_COL_NAME_CHANGE_FILE_PATH) = changeFilePath

        changeRow(GC_COL_NAME_BEFORE_TITLE) = beforeTitle
        changeRow(GC_COL_NAME_AFTER_TITLE) = afterTitle

        changeDataTable.Rows.Add(changeRow)
        changeDataTable.AcceptChanges()

    End Sub

    ''' <summary>
    ''' Hook for subclasses. The base body has no Return, so it yields the enum's default value and
    ''' changes nothing; the override decides what isJikko and the list item mean.
    ''' </summary>
    Protected Overridable Function changeFileOverrides(ByVal isJikko As Boolean, _
                               ByVal isSelected As Boolean, _
                               ByVal itemsCount As Integer, _
                               ByVal lvItm As ListViewItem) As GE_RETURN_CHANGE_FILE
    End Function

    ''' <summary>
    ''' Linear, case-sensitive search of listviewAllItem for the item whose rebuilt path equals
    ''' changeFilePath; returns the first match or Nothing, and undoFile skips the list update on
    ''' Nothing.
    ''' </summary>
    Private Function getChangeListViewItem(ByVal changeFilePath As String) As ListViewItem

        Dim operationItem As ListViewItem = Nothing
        Dim makeItemFilePath As String = String.Empty

        For Each itm As ListViewItem In listviewAllItem
            makeItemFilePath = CCommon.makeFilePath(itm)

            If makeItemFilePath.Equals(changeFilePath) Then
                operationItem = itm
                Exit For
            End If

        Next

        getChangeListViewItem = operationItem
    End Function

#End Region

End Class

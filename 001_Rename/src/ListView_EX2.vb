' Adds drag and drop to the library's FileIOListView: files dropped from outside become rows at
' the drop point, and selected rows dragged inside the list are moved next to the row under the
' cursor. ItemDrag starts a move that carries the selected items, DragEnter chooses Copy for files
' or Move for that item collection, and DragDrop finds the target row and hands off to
' fileDragDrop or listDragDrop. addList builds each row from file-system data, drops files by
' attribute through checkAtributes, and gets the row's icon from getImageIndex, which caches icons
' in SmallImageList.
Option Explicit On
Option Strict On

'''<summary>
'''ListView_EX2 --- ListView_EX と異なり、処理速度優先
'''ドラッグアンドドロップ対応のListView
'''</summary>
#Region "ListView_EX2"
Public Class ListView_EX2

    Inherits Ralvolix.Common.Controls.FileIOListView

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Private メソッド"

#Region "ctlListView_EX_ItemDrag"
    ''' <summary>
    ''' アイテムドラッグイベント
    ''' </summary>
    Private Sub ctlListView_EX_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles MyBase.ItemDrag

        ' Only a left-button drag starts a move, and its data is the SelectedItems collection,
        ' whose format name DragEnter looks for.
        If e.Button = MouseButtons.Left Then
            Me.DoDragDrop(Me.SelectedItems, DragDropEffects.Move)
        End If

    End Sub
#End Region

#Region "ctlListView_EX_DragEnter"
    ''' <summary>
    ''' ドラッグエンターイベント
    ''' </summary>
    Private Sub ctlListView_EX_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter

        ' Files from Explorer or any other file source are accepted as a copy.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then 'ファイルの場合
            e.Effect = DragDropEffects.Copy
        Else 'Drag元チェック

            'ItemDragによりDragされてきたデータであれば
            Dim i As Integer
            ' Effect is overwritten on every pass, so only the last format reported decides; the
            ' drag is accepted as Move only when that last format is the selected-item collection.
            For i = 0 To e.Data.GetFormats().Length - 1
                If e.Data.GetFormats()(i).Equals("System.Windows.Forms.ListView+SelectedListViewItemCollection") Then
                    '移動OK
                    e.Effect = DragDropEffects.Move
                Else
                    '引き受けない
                    e.Effect = DragDropEffects.None
                End If
            Next
        End If

    End Sub
#End Region

#Region "ctlListView_EX_DragDrop"
    ''' <summary>
    ''' ドラッグアンドドロップイベント
    ''' </summary>
    Private Sub ctlListView_EX_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        ' e.X and e.Y are screen coordinates, so they are converted before GetItemAt, which
        ' returns Nothing over empty space.
        Dim pos As New System.Drawing.Point(e.X, e.Y)
        'ListView上の座標に変換する
        pos = MyBase.PointToClient(pos)
        'マウスの下にあるアイテムを取得する
        Dim dragToItem As System.Windows.Forms.ListViewItem = MyBase.GetItemAt(pos.X, pos.Y)
        ' Finally pairs BeginUpdate with EndUpdate and ResumeLayout, even on an exception or on
        ' the Exit Sub paths below.
        Try
            MyBase.SuspendLayout()
            MyBase.BeginUpdate()

            If e.Data.GetDataPresent(DataFormats.FileDrop) Then 'ファイルの場合
                ' Directories and missing paths fail File.Exists and are skipped. Every file is
                ' inserted at the same index, so each one lands above the one before: dropping a,
                ' b, c on row 2 leaves c, b, a from row 2 down, and a drop on empty space inserts
                ' at the top.
                Dim filePaths() As String = DirectCast(e.Data.GetData(DataFormats.FileDrop, False), String())
                Dim index As Integer = 0
                If dragToItem IsNot Nothing Then
                    index = dragToItem.Index
                End If

                For Each filePath As String In filePaths
                    If IO.File.Exists(filePath) Then
                        Me.fileDragDrop(filePath, index)
                    End If
                Next
            Else 'ListView内Drag
                ' A drop inside the list needs a selection and a row under the cursor; otherwise
                ' nothing moves.
                If MyBase.SelectedItems.Count <= 0 Then
                    Exit Sub
                End If
                If dragToItem Is Nothing Then Exit Sub
                Me.listDragDrop(dragToItem)
            End If
        Finally
            MyBase.EndUpdate()
            MyBase.ResumeLayout(False)
        End Try

    End Sub
#End Region

#End Region

#Region "Public メソッド"

#Region "selectChange"
    ''' <summary>
    ''' 選択状態の反転
    ''' </summary>
    Public Overloads Function selectChangeEx() As String
        ' Inverts the selection through the base class, then returns the text of the first
        ' selected item, or an empty string when nothing is left selected.
        MyBase.selectChange()

        If 0 < MyBase.SelectedItems.Count Then
            Return MyBase.SelectedItems.Item(0).Text
        End If
        Return String.Empty
    End Function
#End Region

#Region "clearSelectedItem"
    ''' <summary>
    ''' 選択されているアイテムのクリア
    ''' </summary>
    ''' <returns>全アイテムをクリアした場合True</returns>
    Public Function clearSelectedItem() As Boolean
        Dim isAllClear As Boolean
        MyBase.SuspendLayout()
        MyBase.BeginUpdate()
        ' When every row is selected, the list is cleared in one call; an empty list also meets 0
        ' = 0 and returns True.
        If MyBase.Items.Count = MyBase.SelectedItems.Count Then
            MyBase.Items.Clear()
            isAllClear = True
        Else
            ' The selection is copied to an array first, because removing items changes
            ' SelectedItems while it is being looped over.
            For Each lvitm As ListViewItem In MyBase.SelectedItems.Cast(Of ListViewItem).ToArray()
                MyBase.Items.Remove(lvitm)
                Application.DoEvents()
            Next
            isAllClear = False
        End If
        MyBase.EndUpdate()
        MyBase.ResumeLayout(False)
        Return isAllClear
    End Function
#End Region

#Region "addList"
    ''' <summary>
    ''' リストビューにアイテムを追加する
    ''' </summary>
    Public Overloads Sub addList(ByVal filePath As String, _
                                 ByVal isSystem As Boolean, _
                                 ByVal isReadonly As Boolean, _
                                 ByVal isHidden As Boolean, _
                                 Optional ByVal list As List(Of ListViewItem) = Nothing, _
                                 Optional ByVal index As Integer = 0)

        Dim isNothing As Boolean
        Dim attributes As New Text.StringBuilder
        ' GetAttributes and the time calls below throw if the file has gone. checkAtributes both
        ' decides whether to leave the file out and fills attributes with the marker text.
        Dim attribute_File As IO.FileAttributes = IO.File.GetAttributes(filePath)
        isNothing = Me.checkAtributes(attribute_File, isSystem, isReadonly, isHidden, attributes)

        If isNothing = False Then

            ' The row's columns are: name without extension, extension, an empty column 2 that the
            ' preview fills, folder, creation, last write and last access times, and the attribute
            ' markers.
            Dim lvItem As ListViewItem = New ListViewItem(New String() { _
            IO.Path.GetFileNameWithoutExtension(filePath), _
            IO.Path.GetExtension(filePath), _
            String.Empty, _
            IO.Path.GetDirectoryName(filePath), _
            IO.File.GetCreationTime(filePath).ToString(), _
            IO.File.GetLastWriteTime(filePath).ToString(), _
            IO.File.GetLastAccessTime(filePath).ToString(), _
            attributes.ToString()})

            'イメージをセット
            lvItem.ImageIndex = getImageIndex(filePath)
            'リストの文字色を設定
            lvItem.ForeColor = My.Settings.listForeColor

            ' With no list, the row goes straight into the control at index, which must be between
            ' 0 and Items.Count. With a list, the row is only appended to it and index is ignored.
            If list Is Nothing Then
                MyBase.Items.Insert(index, lvItem)
            Else
                list.AddRange(New ListViewItem() {lvItem})
            End If
        End If

    End Sub

#End Region

#End Region

#Region "Private　メソッド"

#Region "listDragDrop"
    ''' <summary>
    ''' リスト自身のドラッグアンドドロップ
    ''' </summary>
    Private Sub listDragDrop(ByVal dragToItem As ListViewItem)
        Dim insertIndex As Integer
        Dim dragItem As ListViewItem
        Dim dragTo As Integer = dragToItem.Index
        Dim dragForIndex As Integer
        ' A VB array bound is the top index, so this array has Count + 1 slots and the last one
        ' stays Nothing.
        Dim dragItemList(MyBase.SelectedItems.Count) As ListViewItem

        MyBase.SuspendLayout()
        MyBase.BeginUpdate()
        'ドラッグするアイテムがＤｒｏｐ先のアイテムと同じならば、何もしない
        For dragForIndex = 0 To MyBase.SelectedItems.Count - 1
            dragItemList(dragForIndex) = MyBase.SelectedItems.Item(dragForIndex)
            If dragTo = dragItemList(dragForIndex).Index Then
                MyBase.EndUpdate()
                MyBase.ResumeLayout(False)
                Exit Sub
            End If
        Next
        '挿入ループ
        For dragForIndex = 0 To MyBase.SelectedItems.Count - 1
            dragItem = dragItemList(dragForIndex)
            '選択したアイテムが挿入場所より上にある場合は、
            '挿入場所を１つ上げる
            insertIndex = dragTo
            ' With rows A0 B1 C2 D3, dragging A onto D gives insertIndex 4, and removing A leaves
            ' B C D A, so the row lands after the target. Dragging D onto B gives 1, and removing
            ' D leaves A D B C, so the row lands before it.
            If dragItem.Index < insertIndex Then
                insertIndex = insertIndex + 1
            Else
                insertIndex = dragTo + dragForIndex
            End If

            ' The copy goes in before the original is removed, which is why an item above the
            ' target needs the extra one.
            With MyBase.Items
                'コピー
                .Insert(insertIndex, CCommon.copyListViewItem(dragItem))
                '挿入したアイテムをフォーカスする
                .Item(insertIndex).Selected = True
                ' The new row is selected and focused, so after the move the selection follows the
                ' moved rows.
                .Item(insertIndex).Focused = True
                '元のアイテムを削除
                .Remove(dragItem)
            End With
            ' DoEvents lets the window repaint and handle other messages between moves.
            Application.DoEvents()
        Next
        MyBase.EndUpdate()
        MyBase.ResumeLayout(False)

    End Sub
#End Region

#Region "fileDragDrop"
    ''' <summary>
    ''' ドラッグアンドドロップ処理
    ''' </summary>
    Private Sub fileDragDrop(ByVal filePath As String, _
                             ByVal dropIndex As Integer)
        ' The three attribute filters come from the user's settings, just as for files added
        ' through addList elsewhere.
        Dim isSystem As Boolean = My.Settings.checkSystem
        Dim isReadonly As Boolean = My.Settings.checkReadOnly
        Dim isHidden As Boolean = My.Settings.checkHiddenFile

        Me.addList(filePath, _
               isSystem, _
               isReadonly, _
               isHidden, _
               Nothing, _
               dropIndex)
    End Sub
#End Region

#Region "checkAtributes"
    ''' <summary>
    ''' Returns True when the file should be left out. It appends one marker per attribute in the
    ''' order read-only, archive, system, hidden, or GC_ATTRIBUTES_ELSE when an attribute is absent;
    ''' an excluded system file gets no system marker. A read-only or hidden file is left out only
    ''' when it is not also a system file and its setting is off; a system file is left out whenever
    ''' isSystem is off.
    ''' </summary>
    Private Function checkAtributes(ByVal attribute_File As IO.FileAttributes, _
                                    ByVal isSystem As Boolean, _
                                    ByVal isReadonly As Boolean, _
                                    ByVal isHidden As Boolean, _
                                    ByRef attributes As Text.StringBuilder) As Boolean
        Dim isNothing As Boolean = False

        'Attribute_File = ファイルの属性
        If (attribute_File And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly Then '読み取り専用ファイル
            '読み取り専用ファイルを読み込まない場合に、ファイルがシステムファイルではない時
            If (attribute_File And IO.FileAttributes.System) <> IO.FileAttributes.System _
                AndAlso isReadonly = False Then
                isNothing = True
            End If
            attributes.Append(CCommon.GC_ATTRIBUTES_READ_ONLY)
        Else
            attributes.Append(CCommon.GC_ATTRIBUTES_ELSE)
        End If
        If (attribute_File And IO.FileAttributes.Archive) = IO.FileAttributes.Archive Then  'アーカイブファイル
            attributes.Append(CCommon.GC_ATTRIBUTES_ARCHIVE)
        Else
            attributes.Append(CCommon.GC_ATTRIBUTES_ELSE)
        End If
        If (attribute_File And IO.FileAttributes.System) = IO.FileAttributes.System Then 'システムファイル
            'システムファイル読み込まない時
            If isSystem = False Then
                isNothing = True
            Else
                attributes.Append(CCommon.GC_ATTRIBUTES_SYSTEM)
            End If
        Else
            attributes.Append(CCommon.GC_ATTRIBUTES_ELSE)
        End If
        If (attribute_File And IO.FileAttributes.Hidden) = IO.FileAttributes.Hidden Then '隠しファイル
            '隠し（システム以外)ファイル読み込まない時
            If (attribute_File And IO.FileAttributes.System) <> IO.FileAttributes.System _
                AndAlso isHidden = False Then
                isNothing = True
            End If
            attributes.Append(CCommon.GC_ATTRIBUTES_HIDDEN)
        Else
            attributes.Append(CCommon.GC_ATTRIBUTES_ELSE)
        End If

        Return isNothing
    End Function
#End Region

#Region "getImageIndex"
    ''' <summary>
    ''' ファイルに対応するアイコンを取得
    ''' </summary>
    ''' <param name="filepath">ファイルパス</param>
    ''' <returns>イメージリストのインデックス（アイコン）</returns>
    Private Function getImageIndex(ByVal filepath As String) As Integer
        ' 0 is returned when no icon can be extracted, so such files show the first image in the
        ' list.
        Dim imageIndex As Integer = 0
        Dim ico As Icon = Nothing
        '拡張子
        Dim extension As String = String.Empty
        extension = IO.Path.GetExtension(filepath)
        ' Files with no extension all share the one cache key "NotFound".
        If String.IsNullOrEmpty(extension) Then
            extension = "NotFound"
        End If
        'ショートカット,アイコン,実行ファイル
        Select Case True
            ' These types carry their own icons, so they are cached per file name, whatever the
            ' case of the extension.
            Case String.Equals(extension, ".exe", StringComparison.OrdinalIgnoreCase), _
                    String.Equals(extension, ".lnk", StringComparison.OrdinalIgnoreCase), _
                    String.Equals(extension, ".ico", StringComparison.OrdinalIgnoreCase)
                ' These icons are keyed by file name alone, so same-named files in different
                ' folders share the icon cached first.
                Dim fileName As String = IO.Path.GetFileName(filepath)
                If MyBase.SmallImageList.Images.ContainsKey(fileName) = False Then
                    ico = Ralvolix.Common.CWin32API.getExtractAssociatedIcon(filepath)
                    If ico Is Nothing Then
                        Return imageIndex
                    End If
                    MyBase.SmallImageList.Images.Add(fileName, ico)
                    ' A new image goes to the end of the list, so its index is Count - 1.
                    imageIndex = MyBase.SmallImageList.Images.Count - 1
                    Dim icoHandle As IntPtr = ico.Handle
                    ' The icon's native handle is released once the image has been added to the
                    ' list.
                    Ralvolix.Common.CWin32API.destroyIconHandle(icoHandle)
                Else
                    imageIndex = MyBase.SmallImageList.Images.IndexOfKey(fileName)
                End If
            Case Else
                ' Other files share one cached icon per extension key, extracted from the first
                ' file seen with that extension.
                If MyBase.SmallImageList.Images.ContainsKey(extension) = False Then
                    ico = Ralvolix.Common.CWin32API.getExtractAssociatedIcon(filepath)
                    If ico Is Nothing Then
                        Return imageIndex
                    End If
                    MyBase.SmallImageList.Images.Add(extension, ico)
                    imageIndex = MyBase.SmallImageList.Images.Count - 1
                    Dim icoHandle As IntPtr = ico.Handle
                    Ralvolix.Common.CWin32API.destroyIconHandle(icoHandle)
                Else
                    imageIndex = MyBase.SmallImageList.Images.IndexOfKey(extension)
                End If
        End Select
        Return imageIndex
    End Function
#End Region

#End Region

End Class
#End Region

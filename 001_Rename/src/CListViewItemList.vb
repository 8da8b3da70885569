''' <summary>
''' リストビューアイテムの保存用リスト
''' </summary>
Public Class CListViewItemList

#Region "フィールド"
    ''' <summary>
    ''' 保存するファイルデータ
    ''' </summary>
    Private _saveFileData As List(Of ListViewItem) = Nothing
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="lvitmCollection">コピー元のアイテム</param>
    Public Sub New(ByVal lvitmCollection As ListView.ListViewItemCollection)
        _saveFileData = New List(Of ListViewItem)
        For Each lvitm As ListViewItem In lvitmCollection
            ' Items are copied because an item belongs to only one ListView; the copies also keep
            ' their values when the list is edited later.
            _saveFileData.Add(CCommon.copyListViewItem(lvitm))
            ' This keeps the window responsive on long lists but lets other events run mid-copy.
            Application.DoEvents()
        Next
    End Sub
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' 保存したアイテムのリスト
    ''' </summary>
    Public ReadOnly Property lvitmList() As List(Of ListViewItem)
        Get
            ' This returns the stored list itself, so changes made by callers alter the snapshot.
            Return _saveFileData
        End Get
    End Property
#End Region

End Class

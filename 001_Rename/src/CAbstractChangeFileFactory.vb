''' <summary>
''' ファイル名変換クラスファクトリー
''' </summary>
Public MustInherit Class CAbstractChangeFileFactory

#Region "抽出メソッド"
    ''' <summary>
    ''' 製品作る
    ''' </summary>
    Public Function create(ByVal owner As CCommon.GE_TAB_INDEX) As CRenameParent
        ' Callers go through create, which passes the tab index straight to createProduct, so each
        ' factory subclass alone decides which renamer object a tab gets.
        Return createProduct(owner)
    End Function
#End Region

#Region "テンプレート・メソッド"
    ''' <summary>
    ''' 実装細部をオーバーライドすべきサブクラスに任せる
    ''' </summary>
    Protected MustOverride Function createProduct(ByVal owner As CCommon.GE_TAB_INDEX) As CRenameParent
#End Region
End Class

''' <summary>
''' クラスの実装
''' </summary>
Public Class CChangeFileFactory
    Inherits CAbstractChangeFileFactory


#Region "フィールド"
    ''' <summary>
    ''' 「その他」タブのコンテキストメニュー動作用
    ''' </summary>
    Private _parent As CRenameParent = Nothing
#End Region

#Region "オーバーライド"
    ''' <summary>
    ''' ファイルを返す
    ''' </summary>
    Protected Overrides Function createProduct(ByVal owner As CCommon.GE_TAB_INDEX) As CRenameParent
        ' This stays Nothing, and Nothing is returned, for any tab index that no Case below lists.
        Dim renameParent As CRenameParent = Nothing
        Select Case owner
            Case CCommon.GE_TAB_INDEX.OTHER
                ' The OTHER tab gets one CRenameParent made on the first request and kept in
                ' _parent, so later calls on the same factory return that same object, while
                ' another factory would make its own.
                If _parent Is Nothing Then
                    _parent = New CRenameParent
                End If
                renameParent = _parent
            Case CCommon.GE_TAB_INDEX.CHANGE_NAME
                ' The remaining tabs map to shared singleton instances, so every factory returns
                ' the same object for a given tab.
                renameParent = CChangeFileName.instance
            Case CCommon.GE_TAB_INDEX.REPLACE
                renameParent = CReplaceFileName.instance
            Case CCommon.GE_TAB_INDEX.INSERT
                renameParent = CInsertFileName.instance
            Case CCommon.GE_TAB_INDEX.DELETE
                renameParent = CDeleteFileName.instance
            Case CCommon.GE_TAB_INDEX.SEQUENCE
                renameParent = CSequenceFileName.instance
            Case CCommon.GE_TAB_INDEX.ATTRIBUTES
                renameParent = CAttributesFileName.instance
            Case CCommon.GE_TAB_INDEX.TAG
                renameParent = CChangeTagInfo.instance
        End Select
        Return renameParent
    End Function
#End Region

End Class

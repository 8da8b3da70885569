''' <summary>
''' 変換データバイナリデータ
''' </summary>
<Serializable()> _
Public Class CChangeDataBinary

#Region "フィールド"
    ''' <summary>
    ''' 戻す用の変換内容のリスト
    ''' </summary>
    Private _undoChangeData As List(Of CChangeDataOperation) = Nothing
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' 戻す用の変換内容のリスト
    ''' </summary>
    Public Property undoChangeData() As List(Of CChangeDataOperation)
        Get
            ' Returns the stored list itself, so changes made through it affect this object; it is
            ' Nothing until a list is assigned, so callers must check before adding entries.
            Return _undoChangeData
        End Get
        Set(ByVal value As List(Of CChangeDataOperation))
            ' The class is Serializable, so every CChangeDataOperation held in the list must
            ' serialize too, and that class is also marked Serializable.
            _undoChangeData = value
        End Set
    End Property
#End Region

End Class

''' <summary>
''' 変換操作データ
''' </summary>
<Serializable()> _
Public Class CChangeDataOperation

#Region "フィールド"
    ''' <summary>
    ''' 戻す用の変換前文字のテーブル
    ''' </summary>
    Private _changeDataTable As DataTable = Nothing

    ''' <summary>
    ''' 選択したタブ
    ''' </summary>
    Private _selectedTab As CCommon.GE_TAB_INDEX = CCommon.GE_TAB_INDEX.CHANGE_NAME

    ''' <summary>
    ''' 変更時刻
    ''' </summary>
    Private _changeTime As DateTime
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' 変更前文字のテーブル
    ''' </summary>
    Public Property changeDataTable() As DataTable
        Get
            ' This is Nothing until a table is assigned; a DataTable is serializable, so it is
            ' stored with the rest of the record.
            Return _changeDataTable
        End Get
        Set(ByVal value As DataTable)
            _changeDataTable = value
        End Set
    End Property

    ''' <summary>
    ''' 選択したタブ
    ''' </summary>
    Public Property selectedTab() As CCommon.GE_TAB_INDEX
        Get
            ' Reads CHANGE_NAME when it has never been set.
            Return _selectedTab
        End Get
        Set(ByVal value As CCommon.GE_TAB_INDEX)
            _selectedTab = value
        End Set
    End Property

    ''' <summary>
    ''' 変更時刻
    ''' </summary>
    Public Property changeTime() As DateTime
        Get
            ' Reads DateTime.MinValue when it has never been set, because the field has no
            ' initializer.
            Return _changeTime
        End Get
        Set(ByVal value As DateTime)
            _changeTime = value
        End Set
    End Property
#End Region

End Class

''' <summary>
''' カラムのソートを可能とするリストビュー
''' </summary>
''' <remarks></remarks>
Public Class SortListView
    Inherits ListViewEX

    ''' <summary>
    ''' Created once and handed to ListViewItemSorter again on every column click.
    ''' </summary>
    Private _lstItemSort As CListItemComp = Nothing
    ''' <summary>
    ''' One compare mode per column; it stays Nothing until columnComparermodes is set.
    ''' </summary>
    Private _comparemode() As SE_COMPARERMODE = Nothing

#Region " SE_COMPARERMODE "

    ''' <summary>
    ''' 比較モード定数
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum SE_COMPARERMODE
        TYPE_STRING = 0
        TYPE_INTEGER = 1
        TYPE_DATE = 2
    End Enum

#End Region

#Region " constructor "

    Public Sub New()
        Me._lstItemSort = New CListItemComp
    End Sub

#End Region

#Region " properties "

    ''' <summary>
    ''' 各カラムが並び替えられるときにどのような比較方法がなされるかを設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("動作"), _
    System.ComponentModel.Description("列の並び替えにおける比較方法を各列に指定します。" & vbCrLf & _
                                      "TYPE_STRING：文字列比較 " & vbCrLf & _
                                      "TYPE_INTEGER：数値比較 " & vbCrLf & _
                                      "TYPE_DATE：日付比較")> _
    Public Property columnComparermodes() As SE_COMPARERMODE()
        Get
            Return _comparemode
        End Get
        Set(ByVal value As SE_COMPARERMODE())

            Me._comparemode = value
            ' The comparer gets the same array reference, so later changes to its elements also
            ' change how columns sort.
            Me._lstItemSort.columnModes = Me._comparemode

        End Set
    End Property

#End Region

#Region " methods "

    ''' <summary>
    ''' カラムクリック時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlListView_EX_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles Me.ColumnClick

        Me.ListViewItemSorter = Me._lstItemSort
        ' The clicked column index tells the comparer which subitem to compare.
        Me._lstItemSort.column = e.Column

        Me.SuspendLayout()
        Me.BeginUpdate()

        Me.Sort()
        Application.DoEvents()

        Me.EndUpdate()
        Me.ResumeLayout()

        ' Detaching the sorter after the sort stops the ListView from re-sorting items added
        ' later.
        If Not Me.ListViewItemSorter Is Nothing Then
            Me.ListViewItemSorter = Nothing
        End If

    End Sub

#End Region

End Class

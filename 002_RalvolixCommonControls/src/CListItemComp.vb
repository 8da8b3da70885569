' Compares two ListView rows by the text of one sub-item so a ListView can sort on any column. The
' column property picks the sub-item, and the order property flips the result or sets it to zero.
' The text is compared as a string, an integer or a date according to mode; a per-column mode
' array, when set, overrides mode at each comparison. Setting column to the one already chosen
' toggles the order, so repeated header clicks alternate the sort direction.
Imports System.Collections
Imports System.Windows.Forms
Imports Ralvolix.Common.IO


''' <summary>
''' 比較オブジェクト
''' </summary>
''' <remarks></remarks>
Friend Class CListItemComp
	Implements IComparer
	Private _column As Integer = 0
	Public Property column() As Integer
		Get
			Return _column
		End Get
		Set(ByVal value As Integer)
			' Choosing the same column again swaps Ascending and Descending: setting column to 2
			' twice gives Descending. None is left as it is.
			If _column = value Then
				If _order = SortOrder.Ascending Then
					_order = SortOrder.Descending
				ElseIf _order = SortOrder.Descending Then
					_order = SortOrder.Ascending
				End If
			End If
			_column = value
		End Set
	End Property
	Private _order As SortOrder = SortOrder.Ascending
	Public Property order() As SortOrder
		Get
			Return _order
		End Get
		Set(ByVal value As SortOrder)
			_order = value
		End Set
	End Property
	Private _mode As SortListView.SE_COMPARERMODE = SortListView.SE_COMPARERMODE.TYPE_STRING
	Public Property mode() As SortListView.SE_COMPARERMODE
		Get
			Return _mode
		End Get
		Set(ByVal value As SortListView.SE_COMPARERMODE)
			_mode = value
		End Set
	End Property
	''' <summary>
	''' Indexed by column. A column at or beyond its length keeps whatever mode was last in use.
	''' </summary>
	Private _columnModes() As SortListView.SE_COMPARERMODE
	Public WriteOnly Property columnModes() As SortListView.SE_COMPARERMODE()
		Set(ByVal value As SortListView.SE_COMPARERMODE())
			_columnModes = value
		End Set
	End Property
	''' <summary>
	''' ＳｏｒｔＩｔｅｍ判定処理
	''' </summary>
	''' <param name="x">オブジェクト</param>
	''' <param name="y">オブジェクト</param>
	''' <returns>Integer</returns>
	''' <remarks></remarks>
	Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
		Dim d As Integer = 0
		Dim litem1 As ListViewItem = CType(x, ListViewItem)
		Dim litem2 As ListViewItem = CType(y, ListViewItem)
		' The per-column mode is written into _mode, so it persists and the mode property reports
		' it afterwards.
		If Not _columnModes Is Nothing AndAlso _columnModes.Length > _column Then
			_mode = _columnModes(_column)
		End If
		Select Case _mode
			Case SortListView.SE_COMPARERMODE.TYPE_STRING
				d = String.Compare(litem1.SubItems(_column).Text, litem2.SubItems(_column).Text)
			Case SortListView.SE_COMPARERMODE.TYPE_INTEGER
				' Numeric columns compare by value: "12" against "3" gives a positive result, so 3
				' sorts before 12, unlike text order.
				d = Integer.Parse(litem1.SubItems(_column).Text).CompareTo(Integer.Parse(litem2.SubItems(_column).Text))
			Case SortListView.SE_COMPARERMODE.TYPE_DATE
				' Integer and date parsing throw when a cell's text cannot be parsed, so every
				' compared row must hold valid text for the mode in use.
				d = DateTime.Compare(DateTime.Parse(litem1.SubItems(_column).Text), DateTime.Parse(litem2.SubItems(_column).Text))

		End Select
		If _order = SortOrder.Descending Then
			d = d * -1
		ElseIf _order = SortOrder.None Then
			' With None, every pair is reported as equal.
			d = 0
		End If
		Return d
	End Function
End Class

''' <summary>
''' ファイル入出力機能付きリストビュー
''' </summary>
''' <remarks></remarks>
Public Class FileIOListView
    Inherits SortListView

#Region " constructor "

    Public Sub New()
    End Sub

#End Region

#Region " methods "

    ''' <summary>
    ''' ファイルから読み込み
    ''' </summary>
    ''' <param name="aitfFileIn">読込実装先</param>
    ''' <remarks></remarks>
    Public Sub readFile(ByVal aitfFileIn As IO.IFileIn)

        ' All rows come from the reader at once. Each String() becomes one item, whose first
        ' element is the item text and whose remaining elements are subitems.
        Dim lclsReadArray As List(Of String()) = aitfFileIn.readStringArrayList

        Dim lclsItems As New List(Of System.Windows.Forms.ListViewItem)
        For Each lstrArray As String() In lclsReadArray
            lclsItems.Add(New ListViewItem(lstrArray))
        Next
        ' AddRange appends to the existing items rather than replacing them.
        Me.Items.AddRange(lclsItems.ToArray)

    End Sub

    ''' <summary>
    ''' ファイルへ書き込み
    ''' </summary>
    ''' <param name="aitfFileOut">書込実装先</param>
    ''' <remarks></remarks>
    Public Sub writeFile(ByVal aitfFileOut As IO.IFileOut, ByVal aclsReadArray As List(Of String()))
        ' Writes the given rows as they are; the control's own items are not read here.
        aitfFileOut.writeFromStringArrayList(aclsReadArray)
    End Sub


#End Region

End Class

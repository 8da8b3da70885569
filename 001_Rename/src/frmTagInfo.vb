' Previews MP3 title changes before the user confirms them: each row passed in is turned into a
' full path, its ID3 tag is read and a row is shown with the tag's title, the row's first sub-item
' text and the path. Rows whose files do not end in ".mp3" are dropped. Missing titles and titles
' that already match are shown in red. When no row is left, a red message is shown and the list
' and OK button are disabled.
Imports Ralvolix.Common.Controls

Public Class frmTagInfo

    ''' <summary>
    ''' Holds the list given to the constructor; Load reads it and never changes it.
    ''' </summary>
    Private _tagInfoData As List(Of ListViewItem) = Nothing

    Public Sub New(ByVal listItems As List(Of ListViewItem))

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _tagInfoData = listItems

    End Sub
    Private Sub frmTagInfo_Load(ByVal sender As Object, _
                                ByVal e As System.EventArgs) Handles MyBase.Load

        Dim columnHeaderBefore As ColumnHeader
        Dim columnHeaderAfter As ColumnHeader
        Dim columnHeaderFile As ColumnHeader
        Dim columnHeaderSpace As ColumnHeader

        Dim listItems As List(Of ListViewItem)

        Dim fileName As String
        Dim afterTitle As String
        Dim beforeTitle As String

        Dim id3 As CID3
        Dim arrItem As ListViewItem

        ' Only buttons placed directly on the form get the configured font, because Controls lists
        ' only top-level children.
        For Each ctrl As Control In Controls
            If TypeOf ctrl Is Button Then
                ctrl.Font = My.Settings.formFont
            End If
        Next

        columnHeaderBefore = New ColumnHeader
        columnHeaderAfter = New ColumnHeader
        columnHeaderFile = New ColumnHeader
        columnHeaderSpace = New ColumnHeader

        columnHeaderBefore.Text = "変更前のタイトル"
        columnHeaderBefore.TextAlign = HorizontalAlignment.Left
        columnHeaderAfter.Text = "変更後のタイトル"
        columnHeaderAfter.TextAlign = HorizontalAlignment.Left
        columnHeaderFile.Text = "ファイルのフルパス"
        columnHeaderFile.TextAlign = HorizontalAlignment.Left

        ' Layout is suspended while columns and rows are added and resumed at the end without
        ' forcing an immediate layout pass.
        lstTagInfoData.SuspendLayout()

        lstTagInfoData.View = View.Details
        lstTagInfoData.Columns.AddRange(New ColumnHeader() {columnHeaderBefore, _
                                                            columnHeaderAfter, _
                                                            columnHeaderFile})


        ' One comparer mode per column, three entries for the three headers.
        lstTagInfoData.columnComparermodes = New SortListView.SE_COMPARERMODE() _
                            {SortListView.SE_COMPARERMODE.TYPE_STRING, SortListView.SE_COMPARERMODE.TYPE_STRING, SortListView.SE_COMPARERMODE.TYPE_STRING}

        listItems = New List(Of ListViewItem)()
        For Each item As ListViewItem In _tagInfoData

            fileName = CCommon.makeFilePath(item.SubItems(0).Text, item)
            afterTitle = String.Empty
            beforeTitle = item.SubItems(0).Text

            ' The tag reader is created before the extension check, so it is also constructed for
            ' files that are skipped.
            id3 = New CID3(fileName)
            arrItem = Nothing

            ' The extension is lowercased before comparing, so ".MP3" also counts.
            If Not System.IO.Path.GetExtension(fileName).ToLower.Equals(".mp3") Then
                '※次の処理を続行
                Continue For
            ElseIf Not id3.readID3 Then
                afterTitle = "※タイトル未設定"

                arrItem = New ListViewItem(New String() {afterTitle, _
                                                         beforeTitle, _
                                                         fileName})
                ' Per-sub-item colours are shown only when the item's own style is not applied to
                ' its sub-items.
                arrItem.UseItemStyleForSubItems = False
                arrItem.SubItems(0).ForeColor = Color.Red
                'リストアイテムを生成して、ListItem配列に格納
            Else

                afterTitle = id3.title

                ' The case-sensitive match is checked before the empty check, so when both texts
                ' are empty this branch wins and no placeholder appears. For example, a tag title
                ' of "Song" against "Song" marks the second column red.
                If beforeTitle.Equals(afterTitle) Then
                    arrItem = New ListViewItem(New String() {afterTitle, _
                                                             beforeTitle, _
                                                             fileName})
                    arrItem.UseItemStyleForSubItems = False
                    arrItem.SubItems(1).ForeColor = Color.Red
                ElseIf String.IsNullOrEmpty(afterTitle) Then

                    afterTitle = "※タイトル未設定"

                    arrItem = New ListViewItem(New String() {afterTitle, _
                                                             beforeTitle, _
                                                             fileName})
                    arrItem.UseItemStyleForSubItems = False
                    arrItem.SubItems(0).ForeColor = Color.Red
                Else
                    arrItem = New ListViewItem(New String() {afterTitle, _
                                                             beforeTitle, _
                                                             fileName})
                End If

            End If

            ' Adding a one-element array has the same effect as Add.
            listItems.AddRange(New ListViewItem() {arrItem})

            ' Lets the window process messages between files, since each file's tag is read on the
            ' UI thread.
            Application.DoEvents()
        Next

        ' The count can only be zero here. The list and OK are disabled, so the dialog can then
        ' only be cancelled.
        If listItems.Count <= 0 Then
            lblMessage.Text = "変更対象となるファイルが１つも指定されていません。"

            lblMessage.ForeColor = Color.Red
            lblMessage.Font = New Font("MS UI Gothic", 11, FontStyle.Bold)

            lstTagInfoData.Enabled = False
            btnOK.Enabled = False
        Else
            lstTagInfoData.Items.AddRange(listItems.ToArray)
            ' Columns are sized to their header text, not to the contents.
            lstTagInfoData.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

            lblMessage.Text = "タイトルを変更しても良い場合はＯＫをクリックしてください。"
        End If

        lstTagInfoData.ResumeLayout(False)

        ' The dialog opens with focus on Cancel rather than OK.
        btnCancel.Focus()

    End Sub
End Class

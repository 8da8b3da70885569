Imports Ralvolix.Common.Controls

''' <summary>
''' 002_RalvolixCommonControls の使用例（ウィンドウ）
''' </summary>
Public Class Program
    Inherits Form

    <STAThread()>
    Public Shared Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New Program())
    End Sub

    Public Sub New()
        Me.Text = "RalvolixCommonControls"
        Me.ClientSize = New Size(520, 420)

        ' permitCharsRegex is tested against each typed character, and maxByteLength counts a
        ' full-width character as two bytes.
        Dim hyper As New HyperTextBox With {.Location = New Point(10, 10), .Width = 240, .permitCharsRegex = "[0-9a-z]", .maxByteLength = 10}
        ' Once the box validates, a negative value is drawn in minusColor.
        Dim numeric As New NumericTextBox With {.Location = New Point(260, 10), .Width = 120, .maxValue = 99999, .minValue = -999, .minusColor = Color.Red}

        Dim grid As New DataGridView With {.Location = New Point(10, 40), .Size = New Size(500, 120), .AllowUserToAddRows = False}
        ' maxLength on the column reaches the editing control's MaxLength when a cell is edited.
        grid.Columns.Add(New NumericTextBoxColumn With {.HeaderText = "数値", .maxLength = 5})
        grid.Columns.Add(New ProgressBarColumn With {.HeaderText = "進捗", .Width = 200})
        ' Two rows are added first so that the cells exist to receive the values below.
        grid.Rows.Add(2)
        grid.Rows(0).Cells(0).Value = "10" : grid.Rows(0).Cells(1).Value = 30
        grid.Rows(1).Cells(0).Value = "20" : grid.Rows(1).Cells(1).Value = 80

        Dim list As New SortListView With {.Location = New Point(10, 170), .Size = New Size(500, 150), .View = View.Details, .FullRowSelect = True}
        list.Columns.Add("名前", 150) : list.Columns.Add("サイズ", 100) : list.Columns.Add("日付", 150)
        ' One comparer mode per column, in column order, so sizes sort as integers (9, 10, 100)
        ' and dates as dates rather than as text.
        list.columnComparermodes = {SortListView.SE_COMPARERMODE.TYPE_STRING, SortListView.SE_COMPARERMODE.TYPE_INTEGER, SortListView.SE_COMPARERMODE.TYPE_DATE}
        list.Items.Add(New ListViewItem({"b.txt", "10", "2020/01/02"}))
        list.Items.Add(New ListViewItem({"a.txt", "9", "2019/12/31"}))
        list.Items.Add(New ListViewItem({"c.txt", "100", "2020/01/01"}))

        Dim progress As New Button With {.Location = New Point(10, 330), .Width = 200, .Text = "CProgressDialog"}
        AddHandler progress.Click, Sub()
                                       ' Using disposes the dialog whether the loop runs to ten or
                                       ' ends on cancel.
                                       Using dlg As New CProgressDialog With {.title = "進行状況", .maximum = 10}
                                           dlg.show(Me)
                                           For i As Integer = 1 To 10
                                               ' isCancel turns True once the dialog's cancel
                                               ' button is clicked, so it is checked before each
                                               ' step.
                                               If dlg.isCancel Then Exit For
                                               dlg.value = i
                                               dlg.message = i.ToString() & " / 10"
                                               ' Ten steps of 200 ms make the run last about two
                                               ' seconds.
                                               Threading.Thread.Sleep(200)
                                           Next
                                       End Using
                                   End Sub

        Me.Controls.AddRange(New Control() {hyper, numeric, grid, list, progress})
    End Sub

End Class

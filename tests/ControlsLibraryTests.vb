Imports System.Reflection
Imports Ralvolix.Common.Controls
Imports Ralvolix.Common.IO

Public Class ControlsLibraryTests

    ''' <summary>Sends a window message through the control's own WndProc, as typing or pasting does.</summary>
    Private Shared Sub Send(ByVal ctrl As Control, ByVal msg As Integer, Optional ByVal wparam As Integer = 0)
        ' Reading ctrl.Handle creates the window handle if it doesn't exist yet, so the message
        ' carries a real handle.
        Dim m As Message = Message.Create(ctrl.Handle, msg, New IntPtr(wparam), IntPtr.Zero)
        ' WndProc is protected, so it is found by reflection and invoked directly; the message
        ' bypasses the queue and takes effect before Send returns.
        ctrl.GetType().GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctrl, New Object() {m})
    End Sub

    Private Shared Sub Type(ByVal ctrl As Control, ByVal text As String)
        For Each c As Char In text
            ' 0x102 is WM_CHAR: each character goes in one at a time with its code in wParam, as a
            ' key press would.
            Send(ctrl, &H102, AscW(c))
        Next
    End Sub

    ''' <summary>
    ''' Adding the control to a new form and showing it gives it a handle and a parent before
    ''' messages are sent to it.
    ''' </summary>
    Private Shared Function Shown(Of T As Control)(ByVal ctrl As T) As T
        Dim f As New Form
        f.Controls.Add(ctrl)
        f.Show()
        Return ctrl
    End Function

    <Fact>
    Public Sub HyperTextBoxKeepsOnlyPermittedCharsWithinTheByteLength()
        Ui.Run(Sub(ui)
                   ' Allowed are digits, lowercase letters and hiragana, so B and ! are dropped
                   ' from "a1B!".
                   Dim box As HyperTextBox = Shown(New HyperTextBox With {.permitCharsRegex = "[0-9a-zあ-ん]"})
                   Type(box, "a1B!")
                   Assert.Equal("a1", box.Text)
                   box.Text = ""
                   ' With a five-byte limit, x (1) + あ (2) + い (2) fills it and う is refused.
                   box.maxByteLength = 5
                   Type(box, "xあいう")
                   Assert.Equal("xあい", box.Text)
                   box.Text = ""
                   ' Mono's clipboard gives the Text format as ASCII, so the pasted text is ASCII here.
                   Clipboard.SetText("Zab-12cd")
                   ' 0x302 is WM_PASTE: Z and - fail the pattern, leaving "ab12cd", and the
                   ' five-byte limit cuts it to "ab12c".
                   Send(box, &H302)
                   Assert.Equal("ab12c", box.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub HyperMaskedTextBoxFiltersFullWidthAndPattern()
        Ui.Run(Sub(ui)
                   Dim box As HyperMaskedTextBox = Shown(New HyperMaskedTextBox With {.isZenkakuFilter = True, .permitCharsRegex = "[a-z]"})
                   ' The full-width filter drops あ and the pattern drops B and the space.
                   Type(box, "aあB b")
                   Assert.Equal("ab", box.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub NumericTextBoxTakesDigitsInRangeAndColoursMinusValues()
        Ui.Run(Sub(ui)
                   Dim box As NumericTextBox = Shown(New NumericTextBox With {.maxValue = 5000, .minValue = -100, .minusColor = Color.Red})
                   ' Letters are dropped, so only the digits 1, 2 and 3 are taken.
                   Type(box, "1a2x3")
                   Assert.Equal("123", box.Text)
                   ' 4 gives 1234, within the maximum, but 5 would make 12345, above 5000, so it
                   ' is refused.
                   Type(box, "45")
                   Assert.Equal("1234", box.Text)
                   ' OnValidating is protected and is called by reflection; it formats the value
                   ' with a thousands separator.
                   box.GetType().GetMethod("OnValidating", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, New Object() {New System.ComponentModel.CancelEventArgs})
                   Assert.Equal("1,234", box.Text)
                   box.Text = "-5"
                   box.GetType().GetMethod("OnValidating", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, New Object() {New System.ComponentModel.CancelEventArgs})
                   ' -5 lies within the minimum of -100, so it stays as typed and the text turns
                   ' minusColor.
                   Assert.Equal("-5", box.Text)
                   Assert.Equal(Color.Red, box.ForeColor)
                   ' A minimum above zero: the first digit of a valid value is taken.
                   Dim tens As NumericTextBox = Shown(New NumericTextBox With {.maxValue = 100, .minValue = 10})
                   ' 1 alone is below 10 but is kept, and 5 then makes 15, within 10 to 100.
                   Type(tens, "15")
                   Assert.Equal("15", tens.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub NumericColumnEditsCellsWithTheNumericBoxAndItsSettings()
        Ui.Run(Sub(ui)
                   Dim grid As New DataGridView
                   ' Settings made on the column are carried to the editing control that the grid
                   ' creates for a cell.
                   Dim column As New NumericTextBoxColumn With {.maxLength = 4, .imeMode = ImeMode.Disable}
                   grid.Columns.Add(column)
                   grid.Rows.Add()
                   Shown(grid)
                   grid.CurrentCell = grid.Rows(0).Cells(0)
                   ' BeginEdit returns True once the cell's editing control is in place.
                   Assert.True(grid.BeginEdit(True))
                   ' The cast holds only because the column's NumericTextBoxCell edits through a
                   ' NumericTextBoxEditingControl.
                   Dim editor As NumericTextBoxEditingControl = DirectCast(grid.EditingControl, NumericTextBoxEditingControl)
                   Assert.Equal(4, editor.MaxLength)
                   ' x is refused; EndEdit writes the editor's text to the cell, so the value is
                   ' the string "72".
                   Type(editor, "7x2")
                   grid.EndEdit()
                   Assert.Equal("72", grid.Rows(0).Cells(0).Value)
               End Sub)
    End Sub

    <Fact>
    Public Sub ProgressBarCellsPaintTheirShareOfTheWidth()
        Ui.Run(Sub(ui)
                   Dim grid As New DataGridView With {.Size = New Size(300, 100), .RowHeadersVisible = False, .AllowUserToAddRows = False}
                   Dim column As New ProgressBarColumn With {.Width = 200, .maximum = 100, .minimum = 0}
                   grid.Columns.Add(column)
                   ' The third row's value is never set.
                   grid.Rows.Add(3)
                   grid.Rows(0).Cells(0).Value = 150
                   grid.Rows(1).Cells(0).Value = 25
                   ' No cell is selected, so selection colours don't change the sampled pixels.
                   grid.ClearSelection()
                   Shown(grid)
                   Using bmp As New Bitmap(grid.Width, grid.Height)
                       grid.DrawToBitmap(bmp, New Rectangle(Point.Empty, grid.Size))
                       Dim full As Rectangle = grid.GetCellDisplayRectangle(0, 0, False)
                       Dim quarter As Rectangle = grid.GetCellDisplayRectangle(0, 1, False)
                       ' Pixels are sampled along each cell's vertical middle.
                       Dim y1 As Integer = full.Top + full.Height \ 2
                       Dim y2 As Integer = quarter.Top + quarter.Height \ 2
                       ' 150 is clamped to the maximum: the bar reaches the right end; 25 fills a quarter.
                       Dim bar As Color = bmp.GetPixel(full.Left + 10, y1)
                       Assert.Equal(bar, bmp.GetPixel(full.Right - 10, y1))
                       Assert.Equal(bar, bmp.GetPixel(quarter.Left + 10, y2))
                       ' The cell's midpoint lies past the quarter-width bar, so its colour
                       ' differs from the bar's.
                       Assert.NotEqual(bar, bmp.GetPixel(quarter.Left + quarter.Width \ 2, y2))
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub SortListViewSortsByTheColumnsTypeAndFlipsOnASecondClick()
        Ui.Run(Sub(ui)
                   Dim list As SortListView = Shown(New SortListView With {.View = View.Details})
                   list.Columns.Add("name") : list.Columns.Add("size") : list.Columns.Add("date")
                   ' Modes pair with columns by index: text for name, integer for size, date for
                   ' date.
                   list.columnComparermodes = {SortListView.SE_COMPARERMODE.TYPE_STRING, SortListView.SE_COMPARERMODE.TYPE_INTEGER, SortListView.SE_COMPARERMODE.TYPE_DATE}
                   list.Items.Add(New ListViewItem({"b", "10", "2020/01/02"}))
                   list.Items.Add(New ListViewItem({"a", "9", "2019/12/31"}))
                   list.Items.Add(New ListViewItem({"c", "100", "2020/01/01"}))
                   ' OnColumnClick is protected, so the header click is simulated by reflection.
                   Dim click As Action(Of Integer) = Sub(col) list.GetType().GetMethod("OnColumnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(list, New Object() {New ColumnClickEventArgs(col)})
                   Dim order As Func(Of String) = Function() String.Concat(list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                   ' Sizes compare as integers, 9 < 10 < 100, giving a, b, c; as text "10" < "100"
                   ' < "9" would give b, c, a.
                   click(1)
                   Assert.Equal("abc", order())
                   ' A second click on the same column reverses the order.
                   click(1)
                   Assert.Equal("cba", order())
                   ' Another column keeps the current direction.
                   click(2)
                   ' Still descending, now by date: 2020/01/02 (b), 2020/01/01 (c), 2019/12/31
                   ' (a).
                   Assert.Equal("bca", order())
                   click(0)
                   ' Name column, still descending: c, b, a.
                   Assert.Equal("cba", order())
               End Sub)
    End Sub

    <Fact>
    Public Sub ListViewExSelectsAllAndInverts()
        Ui.Run(Sub(ui)
                   Dim list As ListViewEX = Shown(New ListViewEX)
                   list.Items.AddRange({New ListViewItem("a"), New ListViewItem("b"), New ListViewItem("c")})
                   ' allSelect selects all three items.
                   list.allSelect()
                   Assert.Equal(3, list.SelectedItems.Count)
                   list.Items(1).Selected = False
                   ' selectChange flips each item's selection, so with a and c selected only b
                   ' ends up selected.
                   list.selectChange()
                   Assert.Equal({"b"}, list.SelectedItems.Cast(Of ListViewItem).Select(Function(i) i.Text))
               End Sub)
    End Sub

    ''' <summary>
    ''' One list serves as both the file that is read and the file that is written, so the test can
    ''' see both sides.
    ''' </summary>
    Private Class Rows
        Implements IFileIn, IFileOut
        Public Data As New List(Of String())
        Public Function readStringArrayList() As List(Of String()) Implements IFileIn.readStringArrayList
            Return Data
        End Function
        Public Sub writeFromStringArrayList(ByVal aclsWriteArray As List(Of String())) Implements IFileOut.writeFromStringArrayList
            ' The list is kept by reference, not copied, which the Assert.Same check relies on.
            Data = aclsWriteArray
        End Sub
    End Class

    <Fact>
    Public Sub FileIoListViewReadsAndWritesThroughTheCallersImplementation()
        Ui.Run(Sub(ui)
                   Dim list As FileIOListView = Shown(New FileIOListView With {.View = View.Details})
                   list.Columns.Add("a") : list.Columns.Add("b")
                   Dim source As New Rows With {.Data = New List(Of String()) From {New String() {"x", "1"}, New String() {"y", "2"}}}
                   ' Each array becomes one row: its first string the item text, the next the
                   ' second column.
                   list.readFile(source)
                   Assert.Equal({"x", "y"}, list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                   Assert.Equal("2", list.Items(1).SubItems(1).Text)
                   Dim target As New Rows
                   ' writeFile hands the given list to the implementation; Assert.Same shows the
                   ' same instance arrives.
                   list.writeFile(target, source.Data)
                   Assert.Same(source.Data, target.Data)
               End Sub)
    End Sub

    <Fact>
    Public Sub XmlTreeViewSavesAndLoadsItsNodes()
        Dim file As String = Path.Combine(Ui.NewFolder(), "tree.xml")
        Ui.Run(Sub(ui)
                   ' The element and attribute names used for each node's Text and Tag are set
                   ' alike on both trees.
                   Dim tree As New XmlTreeView With {.xmlElementName = "Node", .xmlAttNameText = "text", .xmlAttNameTag = "tag"}
                   Dim root As TreeNode = tree.Nodes.Add("root")
                   root.Tag = "r"
                   root.Nodes.Add("child").Tag = "c"
                   root.Nodes.Add("second").Tag = "s"
                   tree.Nodes.Add("other")
                   tree.saveXml(file, True)
                   ' The second tree finds its file through xmlPath rather than through a loadXml
                   ' argument.
                   Dim loaded As New XmlTreeView With {.xmlElementName = "Node", .xmlAttNameText = "text", .xmlAttNameTag = "tag", .xmlPath = file}
                   loaded.loadXml(True)
                   ' Top-level order and nesting survive, and a Tag comes back as its string.
                   Assert.Equal({"root", "other"}, loaded.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                   Assert.Equal({"child", "second"}, loaded.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                   Assert.Equal("c", loaded.Nodes(0).Nodes(0).Tag)
               End Sub)
    End Sub

    <Fact>
    Public Sub ProgressDialogShowsValueAndMessageAndReportsCancel()
        ' The dialog runs without Ui.Run; its form is reached through Invoke, which runs each
        ' lambda on the thread that owns the form.
        Using dlg As New CProgressDialog With {.title = "Work", .maximum = 10}
            dlg.show()
            dlg.value = 4
            dlg.message = "step 4"
            ' _form is private, so reflection gets the ProgressForm behind the dialog.
            Dim form As ProgressForm = DirectCast(GetType(CProgressDialog).GetField("_form", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg), ProgressForm)
            Assert.Equal(4, CInt(form.Invoke(Function() form.prgProgress.Value)))
            Assert.Equal("step 4", CStr(form.Invoke(Function() form.lblMessage.Text)))
            Assert.False(dlg.isCancel)
            ' Clicking cancel on the form's own thread is what sets isCancel.
            form.Invoke(Sub() form.btnCancel.PerformClick())
            Assert.True(dlg.isCancel)
        End Using
    End Sub

    <Fact>
    Public Sub ToolStripTextBoxExSelectsAllOnCtrlA()
        Ui.Run(Sub(ui)
                   Dim strip As New ToolStrip
                   Dim box As New ToolStripTextBoxEx With {.Text = "hello"}
                   strip.Items.Add(box)
                   Shown(strip)
                   ' With the caret at the end and nothing selected, Ctrl+A through the protected
                   ' OnKeyDown selects all five characters.
                   box.SelectionStart = 5
                   box.GetType().GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, New Object() {New KeyEventArgs(Keys.A Or Keys.Control)})
                   Assert.Equal(5, box.SelectionLength)
               End Sub)
    End Sub

End Class

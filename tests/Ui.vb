Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs Windows Forms code on its own STA thread and answers the dialogs it opens.
''' </summary>
Friend Class Ui

    ''' <summary>Texts of the message boxes shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>Answer given to each message box (OK, Yes, No ...).</summary>
    Public Answer As DialogResult = DialogResult.OK
    ''' <summary>Called with each other modal dialog; it must close the dialog.</summary>
    Public OnDialog As Action(Of Form) = Sub(f) f.Close()

    Private _timer As System.Windows.Forms.Timer
    Private ReadOnly _inDialog As New HashSet(Of Form)
    Private ReadOnly _seen As New HashSet(Of Form)
    Private _dialogError As Exception

    Public Shared Function Run(ByVal action As Action(Of Ui), Optional ByVal answer As DialogResult = DialogResult.OK) As Ui
        Dim ui As New Ui With {.Answer = answer}
        Dim err As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    ui._timer = New System.Windows.Forms.Timer With {.Interval = 100}
                                    AddHandler ui._timer.Tick, AddressOf ui.Tick
                                    ui._timer.Start()
                                    action(ui)
                                    If ui._dialogError IsNot Nothing Then Throw ui._dialogError
                                Catch ex As Exception
                                    err = ex
                                Finally
                                    ui._timer.Stop()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        f.Dispose()
                                    Next
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(TimeSpan.FromSeconds(90)) Then Throw New TimeoutException("UI hung; messages: " & String.Join(" | ", ui.Messages))
        If err IsNot Nothing Then Throw New Exception(err.ToString())
        Return ui
    End Function

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = Answer
            ElseIf f.Modal AndAlso Not _seen.Add(f) AndAlso Not _inDialog.Contains(f) Then
                ' Acted on from its second tick, once it has loaded.
                ' Message boxes that the dialog opens are still answered by later ticks.
                _inDialog.Add(f)
                ' Run after this tick returns, so that the timer can answer the dialog's own message boxes.
                Dim dialog As Form = f
                f.BeginInvoke(New MethodInvoker(Sub()
                                                    Try
                                                        OnDialog(dialog)
                                                    Catch ex As Exception
                                                        _dialogError = ex
                                                        dialog.Close()
                                                    End Try
                                                End Sub))
            End If
        Next
    End Sub

    ''' <summary>Lets queued messages run.</summary>
    Public Shared Sub Pump(Optional ByVal milliseconds As Integer = 200)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While DateTime.Now < until
    End Sub

    ''' <summary>Whether the screen shows something darker than a background (text, lines) in an area of a control.</summary>
    Public Shared Function Drawn(ByVal control As Control, ByVal area As Rectangle) As Boolean
        Pump()
        area = control.RectangleToScreen(area)
        Using shot As New Bitmap(area.Width, area.Height)
            Using g As Graphics = Graphics.FromImage(shot)
                g.CopyFromScreen(area.Location, Point.Empty, area.Size)
            End Using
            Return Enumerable.Range(0, area.Width).Any(Function(i) Enumerable.Range(0, area.Height).Any(Function(j) shot.GetPixel(i, j).GetBrightness() < 0.7))
        End Using
    End Function

    ''' <summary>Whether the screen shows text in a column of a row of the main window's list.</summary>
    Public Shared Function Shows(ByVal frm As Rename.frmMain, ByVal item As ListViewItem, ByVal column As Integer) As Boolean
        Dim x As Integer = frm.lstFileData.Columns.Cast(Of ColumnHeader).Take(column).Sum(Function(c) c.Width)
        Return Drawn(frm.lstFileData, New Rectangle(x, item.Bounds.Y, frm.lstFileData.Columns(column).Width, item.Bounds.Height))
    End Function

    ''' <summary>Calls a private member of an object.</summary>
    Public Shared Function CallPrivate(ByVal target As Object, ByVal name As String, ParamArray args As Object()) As Object
        Dim m As MethodInfo = target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static)
        Return m.Invoke(target, args)
    End Function

    ''' <summary>Opens the main window as Program does, on default settings.</summary>
    Public Shared Function NewMain() As Rename.frmMain
        Rename.My.MySettings.Default.Reset()
        Dim frm As New Rename.frmMain(False)
        ' Starts without the undo history that an earlier test left.
        Dim undoFile As String = CStr(GetType(Rename.frmMain).GetField("_undoFilePath", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm))
        If File.Exists(undoFile) Then
            frm.Dispose()
            File.Delete(undoFile)
            frm = New Rename.frmMain(False)
        End If
        frm.Show()
        Pump()
        Return frm
    End Function

    ''' <summary>Fills the main window's list from a folder through its import command.</summary>
    Public Shared Sub Import(ByVal frm As Rename.frmMain, ByVal folder As String, Optional ByVal subFolders As Boolean = False)
        frm.txtFolderPass.Text = folder
        frm.chkSubIn.Checked = subFolders
        frm.btnImport.PerformClick()
        Pump()
    End Sub

    ''' <summary>Makes files (name, content) in a new folder.</summary>
    Public Shared Function NewFolder(ParamArray names As String()) As String
        Dim dir As String = NewFolder()
        For Each name As String In names
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(dir, name)))
            File.WriteAllText(Path.Combine(dir, name), name)
        Next
        Return dir
    End Function

    ''' <summary>The list's rows as name and extension, sorted.</summary>
    Public Shared Function Names(ByVal frm As Rename.frmMain) As List(Of String)
        Return frm.lstFileData.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & i.SubItems(1).Text).OrderBy(Function(n) n).ToList()
    End Function

    ''' <summary>The names of the files in a folder, sorted.</summary>
    Public Shared Function OnDisk(ByVal dir As String) As List(Of String)
        Return Directory.GetFiles(dir).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(n) n).ToList()
    End Function

    ''' <summary>Makes a folder of its own under the temp folder.</summary>
    Public Shared Function NewFolder() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "rename-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

End Class

''' <summary>
''' Sets up Windows Forms, binds thread and domain-wide exception handlers that show an error and
''' exit, then runs the message loop with or without a main form depending on a saved setting. The
''' handlers are bound before the form is built, so they also cover its constructor.
''' </summary>
Public Class Program
    <STAThread()> _
    Public Shared Sub Main()
        ' アプリケーションにビジュアル スタイルを適用します。
        Application.EnableVisualStyles()
        ' This must run before any window is created.
        Application.SetCompatibleTextRenderingDefault(False)

        ' スレッド例外をバインド
        AddHandler Application.ThreadException, AddressOf Application_ThreadException

        ' 全体例外をバインド
        AddHandler System.Threading.Thread.GetDomain.UnhandledException, AddressOf Application_UnhandledException

        If My.Settings.checkResident Then
            Dim frm As New frmMain(True)
            ' The loop has no main form, so only Application.Exit ends it.
            Application.Run()
        Else
            ' Closing this form ends the loop.
            Application.Run(New frmMain(False))
        End If
    End Sub

    ''' <summary>
    ''' スレッド例外ハンドラー
    ''' </summary>
    Public Shared Sub Application_ThreadException(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        Call showSystemErrorMessage(e.Exception)

        '処理を終了
        Application.Exit()
    End Sub

    ''' <summary>
    ''' 全体例外ハンドラー
    ''' </summary>
    Public Shared Sub Application_UnhandledException(ByVal sender As Object, ByVal e As System.UnhandledExceptionEventArgs)
        Dim ex As System.Exception = CType(e.ExceptionObject, System.Exception)
        If Not (ex) Is Nothing Then
            Call showSystemErrorMessage(ex)

            '処理を終了
            Application.Exit()
        End If
    End Sub
End Class

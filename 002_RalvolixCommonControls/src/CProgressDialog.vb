''' <summary>
''' フォームを閉じる事無く処理の完了状況を表示する為のダイアログ
''' ----------------------------------------
''' 処理中、終了ボタンでのキャンセルを可能とする。
''' </summary>
Public Class CProgressDialog
    Implements IDisposable

    ''' <summary>
    ''' Lock for _isCancel. The worker thread reads the flag through isCancel, and the dialog thread
    ''' writes it from the cancel button and closing handlers.
    ''' </summary>
    Private ReadOnly _canceledSyncObject As Object = Nothing

    ''' <summary>
    ''' Latched cancel request. It is set by the cancel button or by any close attempt that Dispose
    ''' did not start, and only show clears it.
    ''' </summary>
    Private _isCancel As Boolean = False

    ''' <summary>
    ''' Created on the dialog thread inside run. Once it is assigned, every property setter passes
    ''' its change to that thread with Invoke.
    ''' </summary>
    Private _form As ProgressForm = Nothing
    ''' <summary>
    ''' Starts unsignalled in show and is set on the form's first activation, so show returns only
    ''' after the dialog is on screen.
    ''' </summary>
    Private _startEvent As Threading.ManualResetEvent = Nothing

    ''' <summary>
    ''' One-shot flag. The first show sets it and a second call throws, so an instance is never
    ''' reopened.
    ''' </summary>
    Private _isShow As Boolean = False
    ''' <summary>
    ''' Only Dispose sets this; until then form_Closing vetoes every close request.
    ''' </summary>
    Private _isClosing As Boolean = False

    Private _ownerForm As Form = Nothing
    Private _thread As Threading.Thread = Nothing

    ''' <summary>
    ''' Cached settings. run reads them when it builds the form, and the set... methods re-apply
    ''' them after a property changes, so they may be set before or after show.
    ''' </summary>
    Private _title As String = String.Empty
    Private _icon As System.Drawing.Icon = Nothing
    Private _message As String = String.Empty
    Private _messageFont As System.Drawing.Font = Nothing
    Private _minimum As Integer = 0
    Private _maximum As Integer = 100
    Private _value As Integer = 0
    Private _style As ProgressBarStyle = ProgressBarStyle.Blocks
    Private _animationSpeed As Integer = 0


#Region " コンストラクタ "

    ''' <summary>
    ''' Sets the title, blocks style, a 9-point message font and a marquee speed of 100. The other
    ''' fields keep their declared values: range 0 to 100, value 0.
    ''' </summary>
    Public Sub New()
        _canceledSyncObject = New Object
        Me._title = "進行状況"
        Me._style = ProgressBarStyle.Blocks
        Me._messageFont = New Font("MS UI Gothic", 9)
        Me._animationSpeed = 100
    End Sub

#End Region

#Region "IDisposable Support"

    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Only the first call closes the form and drops references; a repeated call only marks the
        ' object disposed again.
        If Not Me.disposedValue Then

            ' Closes the dialog on its own thread (form_Closing accepts it once _isClosing is
            ' set), then drops references. The form itself is disposed by run() after
            ' ShowDialog returns.
            If Not Me._form Is Nothing AndAlso Not Me._form.IsDisposed Then
                Me._isClosing = True
                Me._form.Invoke(New MethodInvoker(AddressOf Me._form.Close))
            End If
            Me._startEvent = Nothing
            Me._thread = Nothing
            Me._icon = Nothing
            Me._messageFont = Nothing
            Me._style = ProgressBarStyle.Blocks
        End If
        Me.disposedValue = True
    End Sub

    ' このコードは、破棄可能なパターンを正しい方法で実装できるように Visual Basic によって追加されました。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(ByVal disposing As Boolean) に記述します。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#Region " properties "

    ''' <summary>
    ''' Every read and write of the cancel flag takes this lock, because the flag is shared between
    ''' the worker thread and the dialog thread.
    ''' </summary>
    Private Property isCancelSync() As Boolean
        Get
            SyncLock _canceledSyncObject
                Return _isCancel
            End SyncLock
        End Get
        Set(ByVal value As Boolean)
            SyncLock _canceledSyncObject
                _isCancel = value
            End SyncLock
        End Set
    End Property

    ''' <summary>
    ''' All the settable properties here work the same way. The setter stores the value, then, if
    ''' the form exists, runs the matching set... method synchronously on the dialog thread. Before
    ''' show the value is only stored, and run applies it.
    ''' </summary>
    Public Property title() As String
        Get
            Return _title
        End Get
        Set(ByVal value As String)
            Me._title = value
            If Not Me._form Is Nothing Then
                Me._form.Invoke(New MethodInvoker(AddressOf setTitle))
            End If
        End Set
    End Property

    Public Property formIcon() As System.Drawing.Icon
        Get
            Return _icon
        End Get
        Set(ByVal value As System.Drawing.Icon)
            Me._icon = value
            If Not Me._form Is Nothing Then
                Me._form.Invoke(New MethodInvoker(AddressOf setIcon))
            End If
        End Set
    End Property

    Public Property message() As String
        Get
            Return _message
        End Get
        Set(ByVal value As String)
            Me._message = value
            If Not Me._form Is Nothing Then
                Me._form.Invoke(New MethodInvoker(AddressOf setMessage))
            End If
        End Set
    End Property

    Public Property messageFont() As System.Drawing.Font
        Get
            Return _messageFont
        End Get
        Set(ByVal value As System.Drawing.Font)
            Me._messageFont = value
            If Not Me._form Is Nothing Then
                Me._form.Invoke(New MethodInvoker(AddressOf setMessageFont))
            End If
        End Set
    End Property

    Public Property minimum() As Integer
        Get
            Return _minimum
        End Get
        Set(ByVal value As Integer)
            Me._minimum = value
            If Not Me._form Is Nothing Then
                Me._form.Invoke(New MethodInvoker(AddressOf setProgressMinimum))
            End If
        End Set
    End Property

    Public Property maximum() As Integer
        Get
            Return _maximum
        End Get
        Set(ByVal value As Integer)
            Me._maximum = value
            If Not Me._form Is Nothing Then
                Me._form.Invoke(New MethodInvoker(AddressOf setProgressMaximun))
            End If
        End Set
    End Property

    ''' <summary>
    ''' ProgressBar rejects a Value outside Minimum..Maximum, and Invoke passes that exception back
    ''' to this caller. With a range of 0 to 100, setting value to 150 before raising maximum to 200
    ''' fails, so widen the range first.
    ''' </summary>
    Public Property value() As Integer
        Get
            Return _value
        End Get
        Set(ByVal value As Integer)
            Me._value = value
            If Not Me._form Is Nothing Then
                Me._form.Invoke(New MethodInvoker(AddressOf setProgressValue))
            End If
        End Set
    End Property

    ''' <summary>
    ''' In Marquee style the bar ignores Value and animates at animationSpeed; the other styles show
    ''' value within the range.
    ''' </summary>
    Public Property style() As ProgressBarStyle
        Get
            Return _style
        End Get
        Set(ByVal value As ProgressBarStyle)
            Me._style = value
            If Not Me._form Is Nothing Then
                Me._form.Invoke(New MethodInvoker(AddressOf setProgressStyle))
            End If
        End Set
    End Property

    Public Property animationSpeed() As Integer
        Get
            Return _animationSpeed
        End Get
        Set(ByVal value As Integer)
            Me._animationSpeed = value
            If Not Me._form Is Nothing Then
                Me._form.Invoke(New MethodInvoker(AddressOf setAnimationSpeed))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Polled by the code doing the work. It becomes true once the user presses cancel or tries to
    ''' close the dialog, and stays true.
    ''' </summary>
    Public ReadOnly Property isCancel() As Boolean
        Get
            Return isCancelSync
        End Get
    End Property

#End Region

#Region " methods "

    ''' <summary>
    ''' ダイアログを表示する。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub show()
        ' With no owner, run skips the centring step and the form keeps its own start position.
        Me.show(Nothing)
    End Sub

    ''' <summary>
    ''' ダイアログを表示する。
    ''' ※一度閉じられたダイアログは再表示する事は出来ない。
    ''' </summary>
    ''' <param name="afrmOwner">オーナーフォーム</param>
    ''' <remarks></remarks>
    Public Sub show(ByVal afrmOwner As Form)

        ' A dialog is shown at most once, so an instance cannot be reused after Dispose.
        If Me._isShow Then
            Throw New Exception("ダイアログは一度表示されています。")
        End If

        Me._isShow = True
        ' Clears any leftover cancel flag before the dialog thread starts.
        Me.isCancelSync = False
        Me._startEvent = New Threading.ManualResetEvent(False)
        Me._ownerForm = afrmOwner

        ' The form runs its own message loop on this thread, leaving the caller's thread free for
        ' the work. STA is required for Windows Forms, and a background thread does not keep the
        ' process alive.
        Me._thread = New Threading.Thread(New Threading.ThreadStart(AddressOf run))
        Me._thread.IsBackground = True
        Me._thread.SetApartmentState(Threading.ApartmentState.STA)
        Me._thread.Start()

        ' 別スレッドでフォームが表示されるまで待つ。
        Me._startEvent.WaitOne()

    End Sub

    ''' <summary>
    ''' 別スレッドでフォームを表示する。
    ''' ※クロススレッドの為、UIへのアクセスはInvokeを経由する必要あり
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub run()

        ' Building the form here makes this thread its owner, which is why changes from other
        ' threads go through Invoke.
        Me._form = New ProgressForm
        Me._form.Text = Me._title
        Me._form.Icon = Me._icon
        ' The label starts with the message stored before show().
        Me._form.lblMessage.Text = Me._message
        Me._form.lblMessage.Font = Me._messageFont
        Me._form.prgProgress.Minimum = Me._minimum
        Me._form.prgProgress.Maximum = Me._maximum
        Me._form.prgProgress.Value = Me._value
        Me._form.prgProgress.Style = Me._style
        Me._form.prgProgress.MarqueeAnimationSpeed = Me._animationSpeed
        ' Handlers are attached before ShowDialog, so the first activation releases show and close
        ' attempts are caught.
        AddHandler Me._form.btnCancel.Click, AddressOf btnCancel_Click
        AddHandler Me._form.Closing, AddressOf form_Closing
        AddHandler Me._form.Activated, AddressOf form_Activated

        If Not Me._ownerForm Is Nothing Then
            ' オーナーフォーム指定有り
            Me._form.StartPosition = FormStartPosition.Manual
            ' Centres on the owner using integer division. An owner with Left 100 and Width 800
            ' and a form 300 wide give Left = 100 + 500 \ 2 = 350; Top uses the heights the same
            ' way.
            Me._form.Left = Me._ownerForm.Left + (Me._ownerForm.Width - Me._form.Width) \ 2
            Me._form.Top = Me._ownerForm.Top + (Me._ownerForm.Height - Me._form.Height) \ 2
        Else
            ' オーナーフォーム指定無し
        End If

        ' Blocks this thread in the modal loop. Because form_Closing vetoes other closes, it
        ' returns once Dispose closes the form.
        Me._form.ShowDialog()

        ' The form is disposed here, on the thread that created it.
        If Not Me._form Is Nothing AndAlso Not Me._form.IsDisposed Then
            Me._form.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' フォームにタイトルを設定する（UIスレッドで呼び出される）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setTitle()
        ' Runs on the dialog thread, reached through Invoke from the title setter. The other
        ' set... methods below have the same shape for their own field and control property.
        If Not Me._form Is Nothing And Not Me._form.IsDisposed Then
            Me._form.Text = Me._title
        End If
    End Sub

    ''' <summary>
    ''' フォームにアイコンを設定する（UIスレッドで呼び出される）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setIcon()
        If Not Me._form Is Nothing And Not Me._form.IsDisposed Then
            Me._form.Icon = Me._icon
        End If
    End Sub

    ''' <summary>
    ''' フォームにメッセージを設定する（UIスレッドで呼び出される）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setMessage()
        If Not Me._form Is Nothing And Not Me._form.IsDisposed Then
            Me._form.lblMessage.Text = Me._message
        End If
    End Sub

    ''' <summary>
    ''' メッセージのフォントを設定する（UIスレッドで呼び出される）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setMessageFont()
        If Not Me._form Is Nothing And Not Me._form.IsDisposed Then
            Me._form.lblMessage.Font = Me._messageFont
        End If
    End Sub

    ''' <summary>
    ''' 最小値を設定する（UIスレッドで呼び出される）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setProgressMinimum()
        If Not Me._form Is Nothing And Not Me._form.IsDisposed Then
            Me._form.prgProgress.Minimum = Me._minimum
        End If
    End Sub

    ''' <summary>
    ''' 最大値を設定する（UIスレッドで呼び出される）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setProgressMaximun()
        If Not Me._form Is Nothing And Not Me._form.IsDisposed Then
            Me._form.prgProgress.Maximum = Me._maximum
        End If
    End Sub

    ''' <summary>
    ''' 現在値を設定する（UIスレッドで呼び出される）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setProgressValue()
        If Not Me._form Is Nothing And Not Me._form.IsDisposed Then
            Me._form.prgProgress.Value = Me._value
        End If
    End Sub

    ''' <summary>
    ''' プログレスバーのスタイルを設定する（UIスレッドで呼び出される）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setProgressStyle()
        If Not Me._form Is Nothing And Not Me._form.IsDisposed Then
            Me._form.prgProgress.Style = Me._style
        End If
    End Sub

    ''' <summary>
    ''' プログレスバーのアニメーションスピードを設定する（UIスレッドで呼び出される）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setAnimationSpeed()
        If Not Me._form Is Nothing And Not Me._form.IsDisposed Then
            Me._form.prgProgress.MarqueeAnimationSpeed = Me._animationSpeed
        End If
    End Sub

#End Region

#Region " event "

    ''' <summary>
    ''' キャンセルボタン押下時イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Only records the request. The dialog stays open until the working code sees isCancel and
        ' disposes this object.
        Me.isCancelSync = True
    End Sub

    ''' <summary>
    ''' フォームを閉じるイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Any close that Dispose did not start, such as the title-bar close button or Alt+F4, is
        ' cancelled and turned into a cancel request.
        If Me._isClosing = False Then
            e.Cancel = True
            Me.isCancelSync = True
        End If
    End Sub

    ''' <summary>
    ''' アクティベートイベント（表示された時）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub form_Activated(ByVal sender As Object, ByVal e As EventArgs)
        ' Because it detaches itself, only the first activation signals; later activations after
        ' switching windows do nothing.
        RemoveHandler Me._form.Activated, AddressOf form_Activated
        ' Releases the WaitOne in show.
        Me._startEvent.Set()
    End Sub

#End Region

End Class

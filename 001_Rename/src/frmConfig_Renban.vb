''' <summary>
''' Edits the options for serial-number renaming, loads them from My.Settings into the controls on
''' open and writes them back only when every input passes validation. Each edited field is checked
''' by inputCheck through its Validating event, which also rewrites the text to a normalized number
''' and records any problem on ErrorProvider. btnOK_Click forces that validation with
''' ValidateChildren and reads the collected ErrorProvider messages before saving anything. The
''' position combo's index is stored as one of five boolean flags plus the raw index, and its
''' SelectedIndexChanged handler decides whether the position text box is shown.
''' </summary>
Public Class frmConfig_Renban

#Region "定数定義"
    Private Const MC_sMSG_ERR_NOT_NUMBER As String = "数値を入力してください。"
    Private Const MC_CONTROL_TXTNUMBER As String = "開始番号"
    Private Const MC_CONTROL_TXTSTEP As String = "ステップ"
    Private Const MC_CONTROL_CMBKETA As String = "桁数"
    Private Const MC_CONTROL_TXTADDPOS As String = "追加する位置"
#End Region

    ''' <summary>
    ''' Values must match the order of the four items added to cmbAddPos in frmConfig_Load, because
    ''' SelectedIndex is compared against them directly.
    ''' </summary>
    Private Enum ME_ADD_POS_CMB_INDEX
        ADD_TOP = 0
        ADD_BTM = 1
        ADD_TOP_POS = 2
        ADD_BTM_POS = 3
    End Enum

    '-------------------------------------------------------
    '   フォームロード時イベント
    '-------------------------------------------------------
    Private Sub frmConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '設定ファイルから読み込み
        With My.Settings
            Dim ctr As Control
            ' Only the form's direct child controls receive the saved font; controls nested inside
            ' containers are not reached by this loop.
            For Each ctr In Me.Controls
                ctr.Font = .formFont
            Next

            txtNumber.Text = .number
            txtStep.Text = .stepString

            cmbKeta.SuspendLayout()
            cmbKeta.Items.Clear()
            cmbKeta.Items.AddRange(New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9"})
            cmbKeta.Text = .ketaString
            cmbKeta.ResumeLayout(False)

            cmbAddPos.SuspendLayout()
            cmbAddPos.Items.Clear()
            cmbAddPos.Items.AddRange(New String() {CCommon.GC_CMBSTR_TO_TOP & "追加", CCommon.GC_CMBSTR_TO_BTM & "追加", CCommon.GC_CMBSTR_FROM_TOP, CCommon.GC_CMBSTR_FROM_BTM})
            ' Assigning SelectedIndex raises cmbAddPos_SelectedIndexChanged, so the position text
            ' box and its label are shown or hidden to match the saved choice before the form
            ' appears.
            cmbAddPos.SelectedIndex = .addPosIndex
            cmbAddPos.ResumeLayout(False)
            txtAddPos.Text = .addPosString
        End With

        ' Clears any error icons from an earlier showing so the dialog opens without stale
        ' warnings.
        ErrorProvider.Clear()

        txtNumber.Focus()
    End Sub

    '-------------------------------------------------------
    '   OK時クリックイベント
    '-------------------------------------------------------
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim errorMessage As New System.Text.StringBuilder
        Dim focusControl As Control = Nothing
        ' Raises Validating on each child control, so inputCheck runs and fills ErrorProvider
        ' before the checks below read it.
        Me.ValidateChildren()

        '入力チェック
        If Not String.IsNullOrEmpty(ErrorProvider.GetError(txtNumber)) Then
            errorMessage.AppendLine(ErrorProvider.GetError(txtNumber))
            ' When several fields fail, every message is shown, but focus goes to the last failing
            ' field in this order (txtAddPos wins over cmbKeta, and so on).
            focusControl = txtNumber
        End If

        If Not String.IsNullOrEmpty(ErrorProvider.GetError(txtStep)) Then
            errorMessage.AppendLine(ErrorProvider.GetError(txtStep))
            focusControl = txtStep
        End If

        If Not String.IsNullOrEmpty(ErrorProvider.GetError(cmbKeta)) Then
            errorMessage.AppendLine(ErrorProvider.GetError(cmbKeta))
            focusControl = cmbKeta
        End If
        If Not String.IsNullOrEmpty(ErrorProvider.GetError(txtAddPos)) Then
            errorMessage.AppendLine(ErrorProvider.GetError(txtAddPos))
            focusControl = txtAddPos
        End If
        ' The message is non-empty only if some check above appended text, and each of those also
        ' set focusControl, so focusControl is not Nothing here.
        If Not String.IsNullOrEmpty(errorMessage.ToString) Then
            showErrorMessage(errorMessage.ToString)
            focusControl.Focus()
            Exit Sub
        Else
            '設定ファイルの設定
            '--連番のオプションとか--
            With My.Settings
                .number = txtNumber.Text
                .stepString = txtStep.Text
                .ketaString = cmbKeta.Text

                ' All flags are cleared first so that exactly one choice is recorded; an index of
                ' -1 leaves them all False.
                .checkAddTop = False
                .checkAddBtm = False
                .checkAddPos = False
                .checkAddTopPos = False
                .checkAddBtmPos = False
                Select Case cmbAddPos.SelectedIndex
                    Case ME_ADD_POS_CMB_INDEX.ADD_TOP
                        .checkAddTop = True
                    Case ME_ADD_POS_CMB_INDEX.ADD_BTM
                        .checkAddBtm = True
                    ' The two positional choices also set checkAddPos, so readers can test for any
                    ' positional insert with one flag.
                    Case ME_ADD_POS_CMB_INDEX.ADD_TOP_POS
                        .checkAddPos = True
                        .checkAddTopPos = True
                    Case ME_ADD_POS_CMB_INDEX.ADD_BTM_POS
                        .checkAddPos = True
                        .checkAddBtmPos = True
                End Select
                .addPosIndex = cmbAddPos.SelectedIndex
                .addPosString = txtAddPos.Text
            End With
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    '-------------------------------------------------------
    '   キャンセルクリックイベント
    '-------------------------------------------------------
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes without touching My.Settings, so edits made in the dialog are discarded.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    '-------------------------------------------------------
    '   追加位置コンボ変更イベント
    '-------------------------------------------------------
    Private Sub cmbAddPos_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAddPos.SelectedIndexChanged
        '指定した位置に追加
        Select Case cmbAddPos.SelectedIndex
            Case ME_ADD_POS_CMB_INDEX.ADD_TOP_POS, ME_ADD_POS_CMB_INDEX.ADD_BTM_POS
                txtAddPos.Visible = True
                lblAddPos.Visible = True
            Case Else
                txtAddPos.Visible = False
                lblAddPos.Visible = False
        End Select
    End Sub

#Region " Enterで次のコントロールへ移る "
    '-------------------------------------------------------
    '   エンターで進むイベント
    '-------------------------------------------------------
    Private Sub KeyPressEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumber.KeyPress, txtStep.KeyPress, cmbKeta.KeyPress, txtAddPos.KeyPress, cmbAddPos.KeyPress
        ' Enter moves to the next tab stop, wrapping from the last control to the first, and
        ' Handled stops the key from reaching the control.
        If e.KeyChar = Chr(13) Then
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
            e.Handled = True
        End If
    End Sub

    '-------------------------------------------------------
    '   テキストボックスに入力されているテキストを全選択
    '-------------------------------------------------------
    '   STEP     : 1.キーダウンの実行
    '   ARGUMENT : ByVal  sender：
    '            : ByVal    e     ：KeyEventArgs
    '   RETURN   : None
    '-------------------------------------------------------
    Private Sub TextAllSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.KeyDown, txtStep.KeyDown, txtAddPos.KeyDown
        Dim txt As TextBox = DirectCast(sender, TextBox)

        ' Ctrl + A で全選択する
        If (e.KeyCode = Keys.A) And (e.Control = True) Then
            txt.SelectAll()
        End If
    End Sub
#End Region 'Enterで進む

#Region " 入力チェック "
    '-------------------------------------------------------
    '   コントロードフォーカス喪失イベント
    '-------------------------------------------------------
    Private Sub ControlValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtNumber.Validating, txtStep.Validating, cmbKeta.Validating, txtAddPos.Validating
        ' Skips the check while the control is still the form's active control.
        If Me.ActiveControl Is sender Then Return

        ' Cancelling keeps focus on the invalid control until its text is corrected.
        If Not inputCheck(DirectCast(sender, Control)) Then
            e.Cancel = True
        End If
    End Sub

    '-------------------------------------------------------
    '   入力チェック
    '-------------------------------------------------------
    '   RETURN  :TRUE:正常 FALSE:異常
    '-------------------------------------------------------
    Private Function inputCheck(ByVal ctr As Control) As Boolean
        ' The old message is removed first so a corrected field no longer reports an error in
        ' btnOK_Click.
        ErrorProvider.SetError(ctr, "")

        ' A disabled control is left without an error message, so btnOK_Click does not report it.
        If ctr.Enabled = False Then
            Exit Function
        End If

        ' Blank input gets a default rather than an error: "0" for the position, "1" for the other
        ' fields.
        If String.IsNullOrEmpty(Trim(ctr.Text)) Then
            If ctr Is txtAddPos Then
                txtAddPos.Text = CStr(0)
            Else
                ctr.Text = CStr(1)
            End If
        End If

        Dim errorMsg As String = String.Empty
        If ctr Is txtStep OrElse ctr Is txtNumber Then
            If Not CCommon.isNumericTextStep(ctr.Text) Then
                Select Case True
                    Case ctr Is txtNumber
                        errorMsg = "開始番号には数値を入力してください。"
                    Case ctr Is txtStep
                        errorMsg = "ステップには数値を入力してください。"
                End Select

                ErrorProvider.SetError(ctr, errorMsg)
                Return False
            End If
        Else
            If Not Ralvolix.Common.CStringUtil.isNumericRegex(ctr.Text) Then
                Select Case True
                    Case ctr Is cmbKeta
                        errorMsg = "桁数には数値を入力してください。"
                    Case ctr Is txtAddPos
                        errorMsg = "追加する位置には数値を入力してください。"
                End Select

                ErrorProvider.SetIconAlignment(txtAddPos, ErrorIconAlignment.MiddleLeft)
                ErrorProvider.SetError(ctr, errorMsg)
                Return False
            End If
        End If

        ' If the text passed the numeric check but does not parse as an Integer, number stays 0
        ' and the branches below treat it as 0.
        Dim number As Integer = 0
        Integer.TryParse(ctr.Text, number)

        Select Case True
            Case ctr Is txtStep
                ' A step of 0 is replaced by 1; other values are rewritten in canonical form, for
                ' example "007" becomes "7".
                If number = 0 Then
                    ctr.Text = CStr(1)
                Else
                    ctr.Text = number.ToString()
                End If
            Case ctr Is cmbKeta
                If number = 0 Then
                    ctr.Text = CStr(1)
                ElseIf number < txtNumber.Text.Length Then
                    ctr.Text = txtNumber.Text.Length.ToString()
                Else
                    ctr.Text = number.ToString()
                End If
            Case Else
                ' txtNumber and txtAddPos are rewritten from the parsed value, so "0012" becomes
                ' "12".
                ctr.Text = number.ToString()
        End Select

        Return True
    End Function
#End Region

End Class

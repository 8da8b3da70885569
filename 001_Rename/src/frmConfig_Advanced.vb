' Lets the user change display and behavior settings: a font for the form's controls, list
' background and text colors, an undo count kept between 1 and 100, and a date-time format built
' from twelve combo boxes. Load copies the stored settings into the controls, collects the combos
' into _combo, and only then hooks their change and Enter-key handlers. Any combo change rebuilds
' the format through getFormatString and refreshes the preview text. Font and color choices go
' into My.Settings at once. OK validates the undo count, stores the combo indices with the built
' format, and saves. Cancel reloads My.Settings to drop unsaved edits.
Imports Ralvolix.Common

Imports System.ComponentModel
Imports System.Configuration
Imports System.Text
Imports System.Windows.Forms

Public Class frmConfig_Advanced
    Inherits Form

    ''' <summary>
    ''' The twelve format combos in display order. Even indices hold a date or time specifier, and
    ''' the odd index after each holds the separator that follows it. getFormatString and
    ''' btnOK_Click read it by position, so the order must match the cmbFormatIndex settings.
    ''' </summary>
    Private _combo() As ComboBox = Nothing
    ''' <summary>
    ''' Set by the font and color buttons as soon as their dialog has been opened, whatever the user
    ''' chose there. Callers read it through FontColorChanged.
    ''' </summary>
    Private _isFont_Color_Changed As Boolean = False
    Public ReadOnly Property FontColorChanged() As Boolean
        Get
            Return _isFont_Color_Changed
        End Get
    End Property

    Private Const MC_sMSG_ERR_NOT_NUMBER As String = "件数には数値を入力してください。"

#Region "[Sub] 初期設定"

    Private Sub frmConfig_Advanced_Load( _
            ByVal sender As Object, _
            ByVal e As EventArgs) Handles MyBase.Load

        '全Control へのFont 設定の反映
        Dim setting As My.MySettings = My.Settings
        ' Only the form's direct children are assigned. Nested controls take the font through
        ' ambient inheritance unless they set their own.
        For Each ctrl As Control In MyBase.Controls
            ctrl.Font = setting.formFont
        Next

        'リストの文字色、背景色設定
        pbxBackColor.BackColor = setting.listBackColor
        pbxForeColor.BackColor = setting.listForeColor

        '再度ファイルを取り込むチェックボックスの設定
        If setting.checkImportAgain = False Then
            rbtNotImportAgain.Checked = True
        End If
        setting = Nothing

        ' Combobox を初回使用する場合、Formatにより
        ' ItemにGlobalizationに沿った値をセットする
        ReDim _combo(11)
        ' Each block clears the items, fills them and restores the stored index. The stored index
        ' must be -1 or lie within the new item list, or the assignment throws.
        _combo(0) = cmbFormat0
        With _combo(0)
            .Items.Clear()
            .SuspendLayout()
            .Items.Clear()
            .Items.AddRange(New Object() {"", "yy", "yyyy", "ggyy"})
            .SelectedIndex = My.Settings.cmbFormatIndex0
            .ResumeLayout(False)
        End With

        _combo(1) = cmbFormat1
        With _combo(1)
            .Items.Clear()
            .SuspendLayout()
            .Items.Clear()
            .Items.AddRange(New Object() {"", "_", ".", "-", "年"})
            .SelectedIndex = My.Settings.cmbFormatIndex1
            .ResumeLayout(False)
        End With

        _combo(2) = cmbFormat2
        With _combo(2)
            .Items.Clear()
            .SuspendLayout()
            .Items.Clear()
            .Items.AddRange(New Object() {"", "M", "MM"})
            .SelectedIndex = My.Settings.cmbFormatIndex2
            .ResumeLayout(False)
        End With

        _combo(3) = cmbFormat3
        With _combo(3)
            .Items.Clear()
            .SuspendLayout()
            .Items.Clear()
            .Items.AddRange(New Object() {"", "_", ".", "-", "月"})
            .SelectedIndex = My.Settings.cmbFormatIndex3
            .ResumeLayout(False)
        End With

        _combo(4) = cmbFormat4
        With _combo(4)
            .Items.Clear()
            .SuspendLayout()
            .Items.Clear()
            .Items.AddRange(New Object() {"", "d", "dd"})
            .SelectedIndex = My.Settings.cmbFormatIndex4
            .ResumeLayout(False)
        End With

        _combo(5) = cmbFormat5
        With _combo(5)
            .Items.Clear()
            .SuspendLayout()
            .Items.Clear()
            .Items.AddRange(New Object() {"", "_", ".", "-", "日"})
            .SelectedIndex = My.Settings.cmbFormatIndex5
            .ResumeLayout(False)
        End With

        _combo(6) = cmbFormat6
        With _combo(6)
            .Items.Clear()
            .SuspendLayout()
            .Items.Clear()
            ' The hour options include 12-hour forms led by the AM/PM designator tt.
            .Items.AddRange(New Object() {"", "H", "HH", "h", "hh", "tth", "tthh"})
            .SelectedIndex = My.Settings.cmbFormatIndex6
            .ResumeLayout(False)
        End With

        _combo(7) = cmbFormat7
        With _combo(7)
            .Items.Clear()
            .SuspendLayout()
            .Items.Clear()
            .Items.AddRange(New Object() {"", "_", ".", "-", "時"})
            .SelectedIndex = My.Settings.cmbFormatIndex7
            .ResumeLayout(False)
        End With

        _combo(8) = cmbFormat8
        With _combo(8)
            .Items.Clear()
            .SuspendLayout()
            .Items.Clear()
            .Items.AddRange(New Object() {"", "m", "mm"})
            .SelectedIndex = My.Settings.cmbFormatIndex8
            .ResumeLayout(False)
        End With

        _combo(9) = cmbFormat9
        With _combo(9)
            .Items.Clear()
            .SuspendLayout()
            .Items.Clear()
            .Items.AddRange(New Object() {"", "_", ".", "-", "分"})
            .SelectedIndex = My.Settings.cmbFormatIndex9
            .ResumeLayout(False)
        End With

        _combo(10) = cmbFormat10
        With _combo(10)
            .Items.Clear()
            .SuspendLayout()
            .Items.Clear()
            .Items.AddRange(New Object() {"", "s", "ss"})
            .SelectedIndex = My.Settings.cmbFormatIndex10
            .ResumeLayout(False)
        End With

        _combo(11) = cmbFormat11
        With _combo(11)
            .Items.Clear()
            .SuspendLayout()
            .Items.Clear()
            .Items.AddRange(New Object() {"", "秒"})
            .SelectedIndex = My.Settings.cmbFormatIndex11
            .ResumeLayout(False)
        End With

        ' Handlers are attached only after every slot of _combo is filled and its index restored.
        ' If they were attached earlier, setting SelectedIndex would call getFormatString while
        ' later slots were still Nothing.
        For intIndex As Integer = 0 To _combo.Length - 1
            AddHandler _combo(intIndex).SelectedIndexChanged, AddressOf SelectedIndexChanged
            AddHandler _combo(intIndex).KeyPress, AddressOf EnterToTab
        Next

        ' Builds the first preview from a fixed sample timestamp, because no change event fired
        ' during setup.
        txtSample.Text = CCommon.datetimeToString(DateTime.Parse("2008/01/01 13:01:01"), getFormatString)

        AddHandler Me.txtUndoCount.KeyPress, AddressOf EnterToTab
        AddHandler Me.txtUndoCount.Validating, AddressOf ControlValidating

    End Sub

#End Region

#Region "[Function] ボタンアクション"
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' The font and color buttons write straight into My.Settings, so Reload is what drops
        ' those edits. Without it they would stay in memory and be written by any later Save.
        Me.DialogResult = DialogResult.Cancel
        My.Settings.Reload()

        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        'UNDO件数のValidate

        If Me.TabControl.SelectedTab.Equals(Me.TabFunction) Then

            'ControlValidatingよりロストフォーカスの処理のあとで処理をしている為
            'ControlValidatingでエラー設定をされるが処理を継続してしまう。
            'エラーが発生していないかをチェックする。
            Me.ValidateChildren()

            ' The error text left by ControlValidating is the signal here. An empty string means
            ' the count passed; any text keeps the dialog open with focus on the box.
            If String.IsNullOrEmpty(ErrorProvider.GetError(txtUndoCount)) = False Then
                showErrorMessage(ErrorProvider.GetError(txtUndoCount))
                txtUndoCount.Focus()
                Return
            End If

        End If

        ' The combo indices and the format built from them are stored and saved together, so the
        ' restored selections always match the saved format string.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        'My.Settings にsetは内容書き換えのタイミングでやらないとダメ
        With My.Settings
            .cmbFormatIndex0 = _combo(0).SelectedIndex
            .cmbFormatIndex1 = _combo(1).SelectedIndex
            .cmbFormatIndex2 = _combo(2).SelectedIndex
            .cmbFormatIndex3 = _combo(3).SelectedIndex
            .cmbFormatIndex4 = _combo(4).SelectedIndex
            .cmbFormatIndex5 = _combo(5).SelectedIndex
            .cmbFormatIndex6 = _combo(6).SelectedIndex
            .cmbFormatIndex7 = _combo(7).SelectedIndex
            .cmbFormatIndex8 = _combo(8).SelectedIndex
            .cmbFormatIndex9 = _combo(9).SelectedIndex
            .cmbFormatIndex10 = _combo(10).SelectedIndex
            .cmbFormatIndex11 = _combo(11).SelectedIndex
            .formatDateTime = getFormatString()

            .Save()
        End With
        Me.Close()

    End Sub

    Private Sub ControlValidating(ByVal sender As Object, ByVal e As CancelEventArgs)
        ' Skipped while the text box is still the active control, so the check runs only once
        ' focus has moved elsewhere.
        If Me.ActiveControl Is sender Then
            Return
        End If

        Dim oControl As Control = DirectCast(sender, Control)

        '元エラークリア
        ErrorProvider.SetError(oControl, "")

        '空文字は元に戻す時に空文字の場合があるのでデフォルトに
        If String.IsNullOrEmpty(oControl.Text.Trim) Then
            ' An empty box is reset to the default 20 instead of being reported as an error.
            oControl.Text = "20"
        End If

        ' Non-numeric text leaves the error on the box and cancels validation, which keeps focus
        ' there. btnOK_Click reads this same error text.
        If Not CStringUtil.isNumericRegex(oControl.Text) Then
            ErrorProvider.SetIconAlignment(oControl, ErrorIconAlignment.MiddleLeft)

            ErrorProvider.SetError(oControl, MC_sMSG_ERR_NOT_NUMBER)

            e.Cancel = True

            Return
        End If

        ' Out-of-range values are reset without an error message. For example, 0 or -5 becomes 20,
        ' 100 is kept, and 101 becomes 20. The Trim lets surrounding spaces through the parse.
        If Integer.Parse(oControl.Text.Trim) <= 0 Then
            oControl.Text = "20"
        End If
        If 100 < Integer.Parse(oControl.Text.Trim) Then
            oControl.Text = "20"
        End If

    End Sub

    ''' <summary>
    ''' 全Control へのFont 設定の反映
    ''' </summary>
    Private Sub btnFontConfig_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFontConfig.Click
        ' The color option is hidden because only the chosen font is applied.
        Using dlg As FontDialog = New FontDialog() With {.ShowColor = False}

            dlg.Font = My.Settings.formFont

            If dlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then

                'Font の反映
                For Each ctrl As Control In MyBase.Controls
                    ctrl.Font = dlg.Font
                Next

                ' Stored in My.Settings without saving. btnOK_Click persists it and
                ' btnCancel_Click discards it through Reload.
                My.Settings.formFont = dlg.Font
            End If
            Me._isFont_Color_Changed = True
        End Using
    End Sub

    ''' <summary>
    ''' リストの背景色変更
    ''' </summary>
    Private Sub btnBackColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBackColor.Click

        Using dlg As ColorDialog = New ColorDialog()

            dlg.AnyColor = True
            dlg.Color = My.Settings.listBackColor
            dlg.CustomColors = New Integer() {&HF0FFFF}

            If dlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ' The picture box serves as a swatch of the chosen background color.
                pbxBackColor.BackColor = dlg.Color
                My.Settings.listBackColor = dlg.Color
            End If
            Me._isFont_Color_Changed = True
        End Using
    End Sub

    ''' <summary>
    ''' リスト項目のフォントの色変更
    ''' </summary>
    Private Sub btnForeColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnForeColor.Click

        Using dlg As ColorDialog = New ColorDialog()

            dlg.AnyColor = True
            dlg.Color = My.Settings.listForeColor

            If dlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ' The text color is shown as the swatch's background, since the picture box
                ' displays no text.
                pbxForeColor.BackColor = dlg.Color
                My.Settings.listForeColor = dlg.Color
            End If
        End Using
        Me._isFont_Color_Changed = True
    End Sub

#End Region

#Region "[Function] 日時書式設定"
    Private Sub SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Every combo shares this handler, so any change rebuilds the whole format and preview.
        txtSample.Text = CCommon.datetimeToString(DateTime.Parse("2008/01/01 13:01:01"), getFormatString)
    End Sub

    Private Sub EnterToTab(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Chr(Keys.Enter) is the carriage return, character 13. SelectNextControl moves forward
        ' through tab stops, including nested controls, and wraps at the end. Handled stops
        ' further processing of the key.
        If e.KeyChar = Chr(Keys.Enter) Then
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Joins the six specifier combos in order. Each is followed by its separator only when the
    ''' specifier is not empty, so a separator never stands alone. Example: yyyy . MM . dd _ HH
    ''' (blank) mm (blank) ss (blank) gives yyyy.MM.dd_HHmmss. A blank year with separator _ adds
    ''' nothing, and all blanks give an empty string.
    ''' </summary>
    Private Function getFormatString() As String
        Dim buf As New StringBuilder
        With buf
            .Append(_combo(0).Text)
            If Not String.IsNullOrEmpty(_combo(0).Text) Then
                .Append(_combo(1).Text)
            End If

            .Append(_combo(2).Text)
            If Not String.IsNullOrEmpty(_combo(2).Text) Then
                .Append(_combo(3).Text)
            End If

            .Append(_combo(4).Text)
            If Not String.IsNullOrEmpty(_combo(4).Text) Then
                .Append(_combo(5).Text)
            End If

            .Append(_combo(6).Text)
            If Not String.IsNullOrEmpty(_combo(6).Text) Then
                .Append(_combo(7).Text)
            End If

            .Append(_combo(8).Text)
            If Not String.IsNullOrEmpty(_combo(8).Text) Then
                .Append(_combo(9).Text)
            End If

            .Append(_combo(10).Text)
            If Not String.IsNullOrEmpty(_combo(10).Text) Then
                .Append(_combo(11).Text)
            End If

        End With

        Return buf.ToString
    End Function

#End Region

End Class

' A masked text box that filters typed and pasted characters before the base control sees them.
' WndProc sends WM_CHAR and WM_IME_CHAR through OnChar, which marks a character handled if it is
' full-width while isZenkakuFilter is on, or if it does not match permitCharsRegex. A handled
' character is dropped by never reaching the base window procedure. WM_PASTE is taken over
' entirely: OnPaste keeps only the clipboard characters that pass the same two tests and puts them
' in place of the selection.
Imports Ralvolix.Common.IO
Imports System.ComponentModel
Imports System.Text.RegularExpressions


''' <summary>
''' 行列機能付入力規制マスク対応
''' </summary>
Public Class HyperMaskedTextBox
	Inherits MaskedTextBoxEx

	'-------------------------------------------------------------------------------------------------------------------
	' プロパティ
	'-------------------------------------------------------------------------------------------------------------------
	<DefaultValue(False)> _
	<Category("表示")> _
	<Description("コントロールに入力できる全角文字をフィルタリングする場合は True を指定します。")> _
	Public Property isZenkakuFilter() As Boolean
		Get
			Return Me._isZenkakuFilter
		End Get
		Set(ByVal value As Boolean)
			Me._isZenkakuFilter = value
		End Set
	End Property
	Private _isZenkakuFilter As Boolean = False

	<Category("表示")> _
	<DefaultValue("")> _
	<Description("テキストボックスに入力できる文字列を正規表現パターンで指定します。")> _
	Public Property permitCharsRegex() As String
		Get
			Return Me._permitCharsRegex
		End Get
		Set(ByVal value As String)
			Me._permitCharsRegex = value
		End Set
	End Property
	''' <summary>
	''' An empty pattern allows every character.
	''' </summary>
	Private _permitCharsRegex As String = String.Empty


	'-------------------------------------------------------------------------------------------------------------------
	' イベント
	'-------------------------------------------------------------------------------------------------------------------
	''' <summary>
	''' ウィンドウプロシージャ
	''' </summary>
	''' <param name="m"></param>
	Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
		Dim lkeyArg As KeyPressEventArgs

		Select Case m.Msg
			Case &H102 ' WM_CHAR
				' プッシュされた"文字"の取得
				lkeyArg = New KeyPressEventArgs(ChrW(m.WParam.ToInt32))
				OnChar(lkeyArg)
				' 処理済みの場合は
				If lkeyArg.Handled = True Then
					' Returning without calling the base procedure is what discards the character.
					Exit Sub
				End If

			' Characters committed from an IME arrive as WM_IME_CHAR rather than WM_CHAR, so they
			' get the same test.
			Case &H286 ' WM_IME_CHAR
				' プッシュされた"文字"の取得
				lkeyArg = New KeyPressEventArgs(ChrW(m.WParam.ToInt32))
				OnChar(lkeyArg)
				' 処理済みの場合は
				If lkeyArg.Handled = True Then
					Exit Sub
				End If

			Case &H302 ' WM_PASTE
				OnPaste(New EventArgs)
				' The base paste never runs; the filtered text built in OnPaste replaces it.
				Exit Sub

		End Select
		MyBase.WndProc(m)

	End Sub

	''' <summary>
	''' 文字判定処理
	''' </summary>
	''' <param name="e"></param>
	Protected Overridable Sub OnChar(ByVal e As System.Windows.Forms.KeyPressEventArgs)
		' Control characters such as Backspace pass untested, so editing keys keep working.
		If Char.IsControl(e.KeyChar) = True Then
			Exit Sub
		End If
		' 全角を許可しない場合は
		If Me.isZenkakuFilter = True Then
			' 入力された文字が全角文字の場合は
			If CStringUtil.isZenkaku(e.KeyChar.ToString) = True Then
				e.Handled = True
			End If
		End If
		' This test runs even after the full-width test has rejected the character; either test
		' alone is enough to reject it.
		If hasPermitChars(e.KeyChar, Me._permitCharsRegex) = False Then
			e.Handled = True
		End If
	End Sub

	''' <summary>
	''' ペースト処理
	''' </summary>
	''' <param name="e"></param>
	Protected Overridable Sub OnPaste(ByVal e As EventArgs)
		' クリップボードのデータを取得
		Dim ldataObj As IDataObject = Clipboard.GetDataObject

		' テキストがある場合
		If ldataObj.GetDataPresent(DataFormats.Text) = True Then

			Dim lstrClip As String = ldataObj.GetData(DataFormats.Text).ToString
			If lstrClip Is Nothing = True Then
				Exit Sub
			End If

			Dim lstrPaste As String = String.Empty
			Dim lchrPaste As Char
			' A rejected character is skipped and the paste carries on. With the pattern [0-9],
			' pasting a1b2 inserts 12.
			For Each lchrPaste In lstrClip

				' 全角を許可しない場合は
				If Me.isZenkakuFilter = True Then

					' 入力された文字が全角文字の場合は
					If CStringUtil.isZenkaku(lchrPaste.ToString) = True Then
						Continue For
					End If
				End If
				'正規表現によるチェック
				If hasPermitChars(lchrPaste, Me._permitCharsRegex) = False Then
					Continue For
				End If

				lstrPaste &= lchrPaste.ToString
			Next
			' クリップボードのデータを貼り付け
			Me.SelectedText = lstrPaste
		End If
	End Sub

	'-------------------------------------------------------------------------------------------------------------------
	' プライベート
	'-------------------------------------------------------------------------------------------------------------------
	Private Shared Function hasPermitChars( _
		ByVal achrTarget As Char _
		, ByVal astrPermits As String _
	) As Boolean
		If astrPermits Is Nothing = True OrElse _
			astrPermits.Length <= 0 _
			Then
			Return True
		End If
		' The pattern is not anchored, so it only has to match the single character: [0-9] accepts
		' 7 and rejects a.
		If Regex.IsMatch(achrTarget.ToString, astrPermits) = True Then
			Return True
		End If
		Return False
	End Function

End Class

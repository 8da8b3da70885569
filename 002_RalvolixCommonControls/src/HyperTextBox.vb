' A text box that limits what may be typed or pasted, both by a regular-expression pattern and by
' a byte budget. WndProc passes each WM_CHAR to OnChar and drops the character when OnChar marks
' it handled. WM_PASTE is replaced by OnPaste, which builds the pasted text one clipboard
' character at a time. Both paths test each character against permitCharsRegex and maxByteLength,
' measuring the text that would remain once the selection is replaced.
Imports Ralvolix.Common.IO
Imports System.ComponentModel
Imports System.Text.RegularExpressions


''' <summary>
''' 行列機能付テキストコントロール
''' </summary>
Public Class HyperTextBox
	Inherits TextBoxEx

	'-------------------------------------------------------------------------------------------------------------------
	' プロパティ
	'-------------------------------------------------------------------------------------------------------------------
	<Category("動作")> _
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
	Private _permitCharsRegex As String = String.Empty

	<Description("テキストボックスに入力できる最大のバイト数を全角文字を２バイト、半角文字を１バイトで指定します。")> _
	<Category("動作")> _
	<DefaultValue(0)> _
	Public Property maxByteLength() As Integer
		Get
			Return Me._maxByteLength
		End Get
		Set(ByVal value As Integer)
			Me._maxByteLength = value
		End Set
	End Property
	''' <summary>
	''' Zero or less turns the byte limit off.
	''' </summary>
	Private _maxByteLength As Integer = 0

	'-------------------------------------------------------------------------------------------------------------
	' イベント
	'-------------------------------------------------------------------------------------------------------------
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
					Exit Sub
				End If

			Case &H302 ' WM_PASTE
				OnPaste(New EventArgs)
				' Skipping the base procedure stops the unfiltered clipboard text from being
				' pasted.
				Exit Sub

		End Select
		MyBase.WndProc(m)

	End Sub

	''' <summary>
	''' 文字判定処理
	''' </summary>
	''' <param name="e"></param>
	Protected Overridable Sub OnChar(ByVal e As System.Windows.Forms.KeyPressEventArgs)
		If Char.IsControl(e.KeyChar) = True Then
			Exit Sub
		End If
		If hasPermitChars(e.KeyChar, Me._permitCharsRegex) = False Then
			e.Handled = True
		End If
		' The byte check counts the current Text without the selected text the character
		' replaces, plus the new character.
		If hasMaxByteLength(e.KeyChar, Me.Text.Remove(Me.SelectionStart, Me.SelectionLength), Me._maxByteLength) = False Then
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
			' Each accepted character is added to lstrPaste and counted in the byte check for the
			' next one, so the paste stops growing at the limit. A character that does not fit is
			' skipped, while a later, smaller one can still be taken.
			For Each lchrPaste In lstrClip

				'正規表現によるチェック
				If hasPermitChars(lchrPaste, Me._permitCharsRegex) = False Then
					Continue For
				End If
				'サイズによるチェック
				If hasMaxByteLength(lchrPaste, Me.Text.Remove(Me.SelectionStart, Me.SelectionLength) & lstrPaste, Me._maxByteLength) = False Then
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
		' A match anywhere inside the one-character string accepts it; an empty or Nothing pattern
		' accepts everything.
		If Regex.IsMatch(achrTarget.ToString, astrPermits) = True Then
			Return True
		End If
		Return False
	End Function

	Private Shared Function hasMaxByteLength( _
		ByVal achrTarget As Char _
		, ByVal astrText As String _
		, ByVal aintMaxByteLength As Integer _
	) As Boolean
		If aintMaxByteLength <= 0 Then
			Return True
		End If
		Dim lintTargetByteLeng As Integer = CStringUtil.byteLength(achrTarget.ToString)
		Dim lintTextByteLeng As Integer = CStringUtil.byteLength(astrText)
		' The limit is inclusive: a total of exactly aintMaxByteLength is accepted.
		If (lintTargetByteLeng + lintTextByteLeng) > aintMaxByteLength Then
			Return False
		End If
		Return True
	End Function

End Class

' A text box for numbers: typing and pasting are limited to digits, minus signs and dots, and to
' values between minValue and maxValue. WndProc sends WM_CHAR through OnChar and replaces WM_PASTE
' with OnPaste; both use hasPermitChars and isValueRange on the text that would result. On
' Validating, the text is rewritten as a plain number with thousands commas, and a nonzero
' negative value is shown in minusColor, as either the text or the background colour. The colour
' in use beforehand is kept in _defaultColor, and the GotFocus handler puts it back.
Imports Ralvolix.Common.IO
Imports System.ComponentModel
Imports System.Text.RegularExpressions


''' <summary>
''' 数値専用テキストボックス
''' </summary>
Public Class NumericTextBox
	Inherits TextBoxEx


	'-------------------------------------------------------------------------------------------------------------------
	' 定数
	'-------------------------------------------------------------------------------------------------------------------
	Public Enum SE_COLOR_DETAIL As Integer
		FORE_COLOR = 0
		BACK_COLOR = 1
	End Enum


	'-------------------------------------------------------------------------------------------------------------------
	' プロパティ
	'-------------------------------------------------------------------------------------------------------------------
	Private _defaultColor As Color = Nothing

	<Category("表示")> _
	<DefaultValue(0)> _
	<Description("マイナス値が入力された時の色の表示方法を指定します。")> _
	Public Property isMinusColorDetail() As SE_COLOR_DETAIL
		Get
			Return Me._colorDetail
		End Get
		Set(ByVal value As SE_COLOR_DETAIL)
			Me._colorDetail = value
		End Set
	End Property
	Private _colorDetail As SE_COLOR_DETAIL = SE_COLOR_DETAIL.FORE_COLOR

	<Description("マイナス値が入力された時の色を指定します。")> _
	<Category("表示")> _
	<DefaultValue(GetType(Color), "System.Drawing.Color.Red")> _
	Public Property minusColor() As Color
		Get
			Return Me._minusColor
		End Get
		Set(ByVal value As Color)
			Me._minusColor = value
		End Set
	End Property
	Private _minusColor As Color = Nothing

	<Description("入力可能な最大有効値を指定します。")> _
	<Category("動作")> _
	<DefaultValue(Double.MaxValue)> _
	Public Property maxValue() As Double
		Get
			Return Me._maxValue
		End Get
		Set(ByVal value As Double)
			Me._maxValue = value
		End Set
	End Property
	''' <summary>
	''' The constructor sets this and _minValue to Double.MaxValue and Double.MinValue, matching the
	''' DefaultValue attributes, so by default the whole Double range is allowed.
	''' </summary>
	Private _maxValue As Double = 0

	<Description("入力可能な最小有効値を指定します。")> _
	<Category("動作")> _
	<DefaultValue(Double.MinValue)> _
	Public Property minValue() As Double
		Get
			Return Me._minValue
		End Get
		Set(ByVal value As Double)
			Me._minValue = value
		End Set
	End Property
	Private _minValue As Double = 0


	Public Sub New()
		_colorDetail = SE_COLOR_DETAIL.FORE_COLOR
		_minusColor = Color.Red
		_maxValue = Double.MaxValue
		_minValue = Double.MinValue

	End Sub

	'-------------------------------------------------------------------------------------------------------------------
	' イベント
	'-------------------------------------------------------------------------------------------------------------------
	''' <summary>
	''' フォーカスを受け取ったときの処理
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub NumericTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
		' Until Validating has stored a colour there is none to put back.
		If _defaultColor.IsEmpty Then Return

		' 文字色を設定している場合は
		If _colorDetail = SE_COLOR_DETAIL.FORE_COLOR Then
			' 文字色を戻す
			Me.ForeColor = _defaultColor

		Else
			' 背景色を設定している場合は
			Me.BackColor = _defaultColor

		End If

	End Sub

	''' <summary>
	''' 入力検証中の処理
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	Private Sub NumericTextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Validating

		' 文字色を設定している場合は
		If _colorDetail = SE_COLOR_DETAIL.FORE_COLOR Then
			'文字色を設定
			_defaultColor = MyBase.ForeColor

		Else
			'背景色を設定
			_defaultColor = MyBase.BackColor

		End If

		' Blank text is left alone. Anything else is normalised below and finally grouped by the
		' last regex, whose \G anchor walks only the leading digits: 1234567 becomes 1,234,567,
		' -1234 becomes -1,234, and 1234.5678 becomes 1,234.5678.
		Dim lstrOldStr As String = Me.Text.Trim
		If String.IsNullOrEmpty(lstrOldStr) = True Then
			Return
		End If
		' 2連続以上のドットは1つにする
		Me.Text = Regex.Replace(Me.Text, "\.+", ".")
		' -が含まれている場合はマイナスとして考える
		If Me.Text.Contains("-") = True Then
			'全てのマイナス表示を削除
			Me.Text = Me.Text.Trim.Replace("-", "")
			' A minus sign anywhere makes the whole value negative, so 1-2 becomes -12. Text made
			' only of minus signs becomes 0.
			If String.IsNullOrEmpty(Me.Text) = True Then
				Me.Text = "0"
			Else
				Dim ldblValue As Double = Nothing
				If CStringUtil.toNumeric("-" & Me.Text, ldblValue) = True Then
					Me.Text = ldblValue.ToString
					' A value of zero does not get the minus colour.
					If ldblValue <> 0 Then
						' 文字色を設定している場合は
						If _colorDetail = SE_COLOR_DETAIL.FORE_COLOR Then
							' マイナス時の色を設定
							MyBase.ForeColor = _minusColor
						Else
							' マイナス時の色を設定
							MyBase.BackColor = _minusColor
						End If
					End If
				Else
					' Text that toNumeric cannot convert is replaced by 0, here and in the
					' positive branch.
					Me.Text = "0"
				End If
			End If
		Else
			Dim ldblValue As Double = Nothing
			' カンマで区切られた文字列を数値型に
			If CStringUtil.toNumeric(Me.Text, ldblValue) = True Then
				' Double.ToString drops any commas that were typed or left from an earlier pass,
				' so the separators are added afresh at the end.
				Me.Text = ldblValue.ToString
			Else
				Me.Text = "0"
			End If
		End If
		' 3桁毎にカンマで区切る
		Me.Text = Regex.Replace(Me.Text, "\G((?:^[-+])?\d{1,3})(?=(?:\d\d\d)+(?!\d))", "$1,")
	End Sub

	''' <summary>
	''' ウィンドウプロシージャ
	''' </summary>
	''' <param name="m"></param>
	Protected Overrides Sub WndProc(ByRef m As Message)
		Dim lkeyArg As KeyPressEventArgs
		Select Case m.Msg
			Case &H102 ' WM_CHAR
				' プッシュされた"文字"の取得
				lkeyArg = New KeyPressEventArgs(ChrW(m.WParam.ToInt32))
				OnChar(lkeyArg)
				' 処理済みの場合は
				If lkeyArg.Handled = True Then
					' Dropping the message here keeps the base control, and its KeyPress event,
					' from seeing a rejected character.
					Exit Sub
				End If
			Case &H302 ' WM_PASTE
				OnPaste(New EventArgs)
				Exit Sub
		End Select
		MyBase.WndProc(m)
	End Sub

	''' <summary>
	''' 文字判定処理
	''' </summary>
	''' <param name="e"></param>
	Protected Overridable Sub OnChar(ByVal e As KeyPressEventArgs)
		If Char.IsControl(e.KeyChar) = True Then
			Exit Sub
		End If
		' Only digits, '-' and '.' may be typed. A minus sign or dot may go anywhere; its
		' placement is sorted out on Validating.
		If hasPermitChars(e.KeyChar, "[0-9\-\.]") = False Then
			e.Handled = True
		End If
		' The range test treats the character as appended to the end of Text without the
		' selected text it replaces, wherever the caret is.
		If isValueRange(e.KeyChar, Me.Text.Remove(Me.SelectionStart, Me.SelectionLength), Me._maxValue, Me._minValue) = False Then
			e.Handled = True
		End If
	End Sub

	''' <summary>
	''' ペーストイベント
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
			For Each lchrPaste In lstrClip

				'正規表現によるチェック
				If hasPermitChars(lchrPaste, "[0-9\-\.]") = False Then
					Continue For
				End If
				'数値範囲のチェック
				If isValueRange(lchrPaste, Me.Text.Remove(Me.SelectionStart, Me.SelectionLength) & lstrPaste, Me._maxValue, Me._minValue) = False Then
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
		If Regex.IsMatch(achrTarget.ToString, astrPermits) = True Then

			Return True
		End If
		Return False
	End Function

	''' <summary>
	''' Tells whether the text, with the character appended, is acceptable so far. Incomplete forms
	''' a user passes through, such as only dots or only minus signs, are accepted; otherwise the
	''' value must convert and stay within its bound.
	''' </summary>
	Private Shared Function isValueRange(ByVal achrTarget As Char, ByVal astrText As String, ByVal adblMaxValue As Double, ByVal adblMinValue As Double) As Boolean
		Dim ldblValue As Double = Nothing
		Dim lstrNewText As String = astrText & achrTarget.ToString

		lstrNewText = Regex.Replace(lstrNewText, "\.+", ".")
		' Only dots leaves nothing to convert yet, so the key is let through.
		If Regex.IsMatch(lstrNewText, "^\.+$") = True Then
			Return True
		End If
		If lstrNewText.Contains("-") = True Then
			' 全てのマイナス表示を削除
			lstrNewText = lstrNewText.Trim.Replace("-", "")
			' A lone minus, such as - typed into an empty box, is accepted so that a negative
			' number can be started.
			If String.IsNullOrEmpty(lstrNewText) = True Then
				Return True
			End If
			If CStringUtil.toNumeric("-" & lstrNewText, ldblValue) = True Then
				' The bounds are inclusive. More digits only make a negative value smaller, so
				' only the minimum can rule it out while it is being typed.
				If adblMinValue <= ldblValue Then
					Return True
				End If
			End If
		Else
			' With maxValue 100: text 10 plus 5 gives 105, which fails, so the key is dropped; 10
			' plus 0 gives 100, which passes.
			If CStringUtil.toNumeric(lstrNewText, ldblValue) = True Then
				' More digits only make a positive value larger, so only the maximum applies.
				If ldblValue <= adblMaxValue Then
					Return True
				End If
			End If
		End If
		' Text that toNumeric does not convert is rejected, as is text out of range.
		Return False
	End Function
End Class

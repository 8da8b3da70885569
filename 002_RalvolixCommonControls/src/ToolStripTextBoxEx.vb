Imports System.Windows.Forms.Design


''' <summary>
''' コントロール: ToolStripTextBox機能拡張
''' </summary>
<ToolStripItemDesignerAvailability( _
	ToolStripItemDesignerAvailability.ToolStrip _
	Or ToolStripItemDesignerAvailability.StatusStrip _
)>
Public Class ToolStripTextBoxEx
	Inherits ToolStripTextBox

	'-------------------------------------------------------------------------------------------------------------------
	' イベント
	'-------------------------------------------------------------------------------------------------------------------
	' 機能追加: Ctrl+A
	Private Sub ToolStripTextBoxEx_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		' アクセラレータキーが"Ctrl+A"の場合は
		If e.KeyCode = Keys.A And e.Control = True Then
			' 全選択
			SelectAll()
		End If
	End Sub

End Class

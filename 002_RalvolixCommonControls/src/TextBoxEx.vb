''' <summary>
''' 拡張テキストボックス（HyperTextBox・NumericTextBox の基底）
''' </summary>
Public Class TextBoxEx
    Inherits TextBox

End Class

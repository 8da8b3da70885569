''' <summary>
''' 拡張マスクテキストボックス（HyperMaskedTextBox の基底）
''' </summary>
Public Class MaskedTextBoxEx
    Inherits MaskedTextBox

End Class

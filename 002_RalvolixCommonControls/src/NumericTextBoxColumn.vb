''' <summary>
''' 数値専用テキストボックス列（セルのテンプレートは NumericTextBoxCell）
''' </summary>
Public Class NumericTextBoxColumn
    Inherits TextBoxColumnBase

    Public Sub New()

        ' The base class takes a NumericTextBoxCell as this column's cell template.
        MyBase.New(New NumericTextBoxCell())

    End Sub

End Class

''' <summary>
''' Form1 の基底フォーム
''' </summary>
Public Class MainForm
    Inherits System.Windows.Forms.Form

End Class

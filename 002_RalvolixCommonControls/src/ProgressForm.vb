''' <summary>
''' Form that CProgressDialog shows modally, using its lblMessage, prgProgress and btnCancel
''' controls.
''' </summary>
Public Class ProgressForm

End Class

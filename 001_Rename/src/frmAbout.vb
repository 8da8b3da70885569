''' <summary>
''' バージョン情報画面（アセンブリ情報の製品名・バージョン・著作権を表示）
''' </summary>
Public Class frmAbout
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblProductName As Label
    Friend WithEvents lblVersion As Label
    Friend WithEvents lblCopyright As Label
    Friend WithEvents btnOK As Button

    ''' <summary>
    ''' All controls are built in code with fixed coordinates. On the 283-wide client area, the OK
    ''' button at x 196 with width 75 ends at 271.
    ''' </summary>
    Public Sub New()
        Me.lblProductName = New Label With {.Location = New Point(12, 12), .AutoSize = True}
        Me.lblVersion = New Label With {.Location = New Point(12, 36), .AutoSize = True}
        Me.lblCopyright = New Label With {.Location = New Point(12, 60), .AutoSize = True}
        Me.btnOK = New Button With {.Text = "OK", .Location = New Point(196, 90), .Size = New Size(75, 23), _
                                    .DialogResult = DialogResult.OK}
        Me.Controls.AddRange(New Control() {Me.lblProductName, Me.lblVersion, Me.lblCopyright, Me.btnOK})
        ' OK is both AcceptButton and CancelButton, so Enter and Esc both close the dialog with
        ' DialogResult.OK.
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnOK
        Me.ClientSize = New Size(283, 125)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent

        ' All the texts come from the assembly attributes through My.Application.Info, so they
        ' change with the assembly information rather than with this form.
        With My.Application.Info
            Me.Text = .Title & " のバージョン情報"
            Me.lblProductName.Text = .ProductName
            Me.lblVersion.Text = "バージョン " & .Version.ToString()
            Me.lblCopyright.Text = .Copyright
        End With
    End Sub

End Class

''' <summary>
''' A wait dialog for an import: loading clears its path label and resets the shared
''' CCommon.cancelButtonDown flag, and any close sets that flag so later processing stops.
''' </summary>
Public Class frmWait

#Region "フォームクロージングイベント"

    Private Sub frmWait_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '取込中のフォームを閉じたときの処理
        CCommon.cancelButtonDown = True     '以降の処理を実施しないフラグをたてる
    End Sub

#End Region

#Region "フォームロードイベント"

    Private Sub frmWait_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.lblFilePath.Text = String.Empty
        CCommon.cancelButtonDown = False
    End Sub

#End Region

#Region "キャンセルボタン"
    Private Sub btnCancelWait_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelWait.Click
        ' Closing raises FormClosing, which sets the cancel flag, so the button needs no flag code
        ' of its own.
        Me.Close()
    End Sub

#End Region


End Class

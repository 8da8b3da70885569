<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWait
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWait))
        Me.lblFilePath = New System.Windows.Forms.Label()
        Me.btnCancelWait = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblFilePath
        '
        Me.lblFilePath.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFilePath.Location = New System.Drawing.Point(13, 9)
        Me.lblFilePath.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFilePath.Name = "lblFilePath"
        Me.lblFilePath.Size = New System.Drawing.Size(590, 40)
        Me.lblFilePath.TabIndex = 1
        Me.lblFilePath.Text = "D:\hogehogehogehogehogehoge\hogehogehogehogehogehoge\hogehogehogehogehogehoge"
        '
        'btnCancelWait
        '
        Me.btnCancelWait.BackgroundImage = CType(resources.GetObject("btnCancelWait.BackgroundImage"), System.Drawing.Image)
        Me.btnCancelWait.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnCancelWait.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancelWait.Location = New System.Drawing.Point(242, 52)
        Me.btnCancelWait.Name = "btnCancelWait"
        Me.btnCancelWait.Size = New System.Drawing.Size(133, 24)
        Me.btnCancelWait.TabIndex = 2
        Me.btnCancelWait.Text = "キャンセル"
        Me.btnCancelWait.UseVisualStyleBackColor = True
        '
        'frmWait
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(616, 81)
        Me.Controls.Add(Me.btnCancelWait)
        Me.Controls.Add(Me.lblFilePath)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWait"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "取り込み中・・・"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblFilePath As System.Windows.Forms.Label
    Friend WithEvents btnCancelWait As System.Windows.Forms.Button
End Class

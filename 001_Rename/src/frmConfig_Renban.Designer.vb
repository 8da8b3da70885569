<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfig_Renban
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.grpAdd = New System.Windows.Forms.GroupBox
        Me.lblAddPos = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtAddPos = New Ralvolix.Common.Controls.HyperTextBox
        Me.cmbAddPos = New System.Windows.Forms.ComboBox
        Me.grpNumber = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbKeta = New System.Windows.Forms.ComboBox
        Me.txtStep = New Ralvolix.Common.Controls.HyperTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNumber = New Ralvolix.Common.Controls.HyperTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.grpAdd.SuspendLayout()
        Me.grpNumber.SuspendLayout()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpAdd
        '
        Me.grpAdd.Controls.Add(Me.lblAddPos)
        Me.grpAdd.Controls.Add(Me.Label5)
        Me.grpAdd.Controls.Add(Me.txtAddPos)
        Me.grpAdd.Controls.Add(Me.cmbAddPos)
        Me.grpAdd.Location = New System.Drawing.Point(14, 131)
        Me.grpAdd.Name = "grpAdd"
        Me.grpAdd.Size = New System.Drawing.Size(256, 88)
        Me.grpAdd.TabIndex = 0
        Me.grpAdd.TabStop = False
        Me.grpAdd.Text = "追加する位置"
        '
        'lblAddPos
        '
        Me.lblAddPos.AutoEllipsis = True
        Me.lblAddPos.Location = New System.Drawing.Point(111, 57)
        Me.lblAddPos.Name = "lblAddPos"
        Me.lblAddPos.Size = New System.Drawing.Size(117, 12)
        Me.lblAddPos.TabIndex = 0
        Me.lblAddPos.Text = "文字目の次に追加"
        '
        'Label5
        '
        Me.Label5.AutoEllipsis = True
        Me.Label5.Location = New System.Drawing.Point(6, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 20)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "位置を指定"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtAddPos
        '
        Me.txtAddPos.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtAddPos.Location = New System.Drawing.Point(78, 54)
        Me.txtAddPos.MaxLength = 3
        Me.txtAddPos.Name = "txtAddPos"
        Me.txtAddPos.permitCharsRegex = "^[0-9]+$"
        Me.txtAddPos.Size = New System.Drawing.Size(27, 19)
        Me.txtAddPos.TabIndex = 4
        Me.txtAddPos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbAddPos
        '
        Me.cmbAddPos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAddPos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAddPos.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbAddPos.Location = New System.Drawing.Point(78, 18)
        Me.cmbAddPos.Name = "cmbAddPos"
        Me.cmbAddPos.Size = New System.Drawing.Size(144, 20)
        Me.cmbAddPos.TabIndex = 3
        '
        'grpNumber
        '
        Me.grpNumber.Controls.Add(Me.Label3)
        Me.grpNumber.Controls.Add(Me.cmbKeta)
        Me.grpNumber.Controls.Add(Me.txtStep)
        Me.grpNumber.Controls.Add(Me.Label2)
        Me.grpNumber.Controls.Add(Me.txtNumber)
        Me.grpNumber.Controls.Add(Me.Label1)
        Me.grpNumber.Location = New System.Drawing.Point(14, 12)
        Me.grpNumber.Name = "grpNumber"
        Me.grpNumber.Size = New System.Drawing.Size(256, 110)
        Me.grpNumber.TabIndex = 0
        Me.grpNumber.TabStop = False
        Me.grpNumber.Text = "番号"
        '
        'Label3
        '
        Me.Label3.AutoEllipsis = True
        Me.Label3.Location = New System.Drawing.Point(6, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "桁数"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbKeta
        '
        Me.cmbKeta.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbKeta.Location = New System.Drawing.Point(78, 69)
        Me.cmbKeta.MaxLength = 3
        Me.cmbKeta.Name = "cmbKeta"
        Me.cmbKeta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbKeta.Size = New System.Drawing.Size(45, 20)
        Me.cmbKeta.TabIndex = 2
        '
        'txtStep
        '
        Me.txtStep.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtStep.Location = New System.Drawing.Point(78, 43)
        Me.txtStep.MaxLength = 3
        Me.txtStep.Name = "txtStep"
        Me.txtStep.permitCharsRegex = "^[0-9]+$"
        Me.txtStep.Size = New System.Drawing.Size(27, 19)
        Me.txtStep.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoEllipsis = True
        Me.Label2.Location = New System.Drawing.Point(6, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "ステップ"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtNumber
        '
        Me.txtNumber.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNumber.Location = New System.Drawing.Point(78, 18)
        Me.txtNumber.MaxLength = 3
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.permitCharsRegex = "^[0-9]+$"
        Me.txtNumber.Size = New System.Drawing.Size(27, 19)
        Me.txtNumber.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoEllipsis = True
        Me.Label1.Location = New System.Drawing.Point(6, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "開始番号"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnOK
        '
        Me.btnOK.AutoEllipsis = True
        Me.btnOK.Location = New System.Drawing.Point(110, 225)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(77, 25)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "ＯＫ"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.AutoEllipsis = True
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(193, 225)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(77, 25)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'ErrorProvider
        '
        Me.ErrorProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.ErrorProvider.ContainerControl = Me
        '
        'frmConfig_Renban
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(285, 257)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpNumber)
        Me.Controls.Add(Me.grpAdd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfig_Renban"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "連番設定"
        Me.grpAdd.ResumeLayout(False)
        Me.grpAdd.PerformLayout()
        Me.grpNumber.ResumeLayout(False)
        Me.grpNumber.PerformLayout()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpAdd As System.Windows.Forms.GroupBox
    Friend WithEvents lblAddPos As System.Windows.Forms.Label
    Friend WithEvents txtAddPos As Ralvolix.Common.Controls.HyperTextBox
    Friend WithEvents grpNumber As System.Windows.Forms.GroupBox
    Friend WithEvents txtStep As Ralvolix.Common.Controls.HyperTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNumber As Ralvolix.Common.Controls.HyperTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbKeta As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbAddPos As System.Windows.Forms.ComboBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfig_Advanced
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
        Me.components = New System.ComponentModel.Container
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.pbxForeColor = New System.Windows.Forms.PictureBox
        Me.btnForeColor = New System.Windows.Forms.Button
        Me.pbxBackColor = New System.Windows.Forms.PictureBox
        Me.btnBackColor = New System.Windows.Forms.Button
        Me.btnFontConfig = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.TabImport = New System.Windows.Forms.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.chkSystem = New System.Windows.Forms.CheckBox
        Me.chkHiddenFolder = New System.Windows.Forms.CheckBox
        Me.chkHiddenFile = New System.Windows.Forms.CheckBox
        Me.chkReadOnly = New System.Windows.Forms.CheckBox
        Me.TabScreen = New System.Windows.Forms.TabPage
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.rbtNotImportAgain = New System.Windows.Forms.RadioButton
        Me.rbtImportAgain = New System.Windows.Forms.RadioButton
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.TabFunction = New System.Windows.Forms.TabPage
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.txtUndoCount = New Ralvolix.Common.Controls.HyperTextBox
        Me.lblUndoCount = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkResident = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkSendTo = New System.Windows.Forms.CheckBox
        Me.TabInsertPreset = New System.Windows.Forms.TabPage
        Me.grpFormat = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbFormat11 = New System.Windows.Forms.ComboBox
        Me.cmbFormat10 = New System.Windows.Forms.ComboBox
        Me.cmbFormat9 = New System.Windows.Forms.ComboBox
        Me.cmbFormat8 = New System.Windows.Forms.ComboBox
        Me.cmbFormat7 = New System.Windows.Forms.ComboBox
        Me.cmbFormat6 = New System.Windows.Forms.ComboBox
        Me.cmbFormat5 = New System.Windows.Forms.ComboBox
        Me.cmbFormat4 = New System.Windows.Forms.ComboBox
        Me.cmbFormat3 = New System.Windows.Forms.ComboBox
        Me.cmbFormat2 = New System.Windows.Forms.ComboBox
        Me.cmbFormat1 = New System.Windows.Forms.ComboBox
        Me.cmbFormat0 = New System.Windows.Forms.ComboBox
        Me.txtSample = New Ralvolix.Common.Controls.HyperTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox3.SuspendLayout()
        CType(Me.pbxForeColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxBackColor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.TabImport.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabScreen.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabFunction.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabInsertPreset.SuspendLayout()
        Me.grpFormat.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.pbxForeColor)
        Me.GroupBox3.Controls.Add(Me.btnForeColor)
        Me.GroupBox3.Controls.Add(Me.pbxBackColor)
        Me.GroupBox3.Controls.Add(Me.btnBackColor)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 108)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(271, 49)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "リストの色設定"
        '
        'pbxForeColor
        '
        Me.pbxForeColor.BackColor = System.Drawing.SystemColors.Desktop
        Me.pbxForeColor.Location = New System.Drawing.Point(148, 16)
        Me.pbxForeColor.Name = "pbxForeColor"
        Me.pbxForeColor.Size = New System.Drawing.Size(25, 25)
        Me.pbxForeColor.TabIndex = 3
        Me.pbxForeColor.TabStop = False
        '
        'btnForeColor
        '
        Me.btnForeColor.AutoEllipsis = True
        Me.btnForeColor.Location = New System.Drawing.Point(188, 16)
        Me.btnForeColor.Name = "btnForeColor"
        Me.btnForeColor.Size = New System.Drawing.Size(55, 25)
        Me.btnForeColor.TabIndex = 1
        Me.btnForeColor.Text = "文字色"
        Me.btnForeColor.UseVisualStyleBackColor = True
        '
        'pbxBackColor
        '
        Me.pbxBackColor.BackColor = System.Drawing.SystemColors.Desktop
        Me.pbxBackColor.Location = New System.Drawing.Point(28, 16)
        Me.pbxBackColor.Name = "pbxBackColor"
        Me.pbxBackColor.Size = New System.Drawing.Size(25, 25)
        Me.pbxBackColor.TabIndex = 1
        Me.pbxBackColor.TabStop = False
        '
        'btnBackColor
        '
        Me.btnBackColor.AutoEllipsis = True
        Me.btnBackColor.Location = New System.Drawing.Point(68, 16)
        Me.btnBackColor.Name = "btnBackColor"
        Me.btnBackColor.Size = New System.Drawing.Size(55, 25)
        Me.btnBackColor.TabIndex = 0
        Me.btnBackColor.Text = "背景色"
        Me.btnBackColor.UseVisualStyleBackColor = True
        '
        'btnFontConfig
        '
        Me.btnFontConfig.AutoEllipsis = True
        Me.btnFontConfig.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnFontConfig.Location = New System.Drawing.Point(96, 16)
        Me.btnFontConfig.Name = "btnFontConfig"
        Me.btnFontConfig.Size = New System.Drawing.Size(55, 21)
        Me.btnFontConfig.TabIndex = 0
        Me.btnFontConfig.Text = "..."
        Me.btnFontConfig.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoEllipsis = True
        Me.Label1.Location = New System.Drawing.Point(18, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 17)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "フォントの設定"
        '
        'btnCancel
        '
        Me.btnCancel.AutoEllipsis = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(236, 262)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(77, 25)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.AutoEllipsis = True
        Me.btnOK.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOK.Location = New System.Drawing.Point(153, 262)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(77, 25)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "ＯＫ"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TabImport)
        Me.TabControl.Controls.Add(Me.TabScreen)
        Me.TabControl.Controls.Add(Me.TabFunction)
        Me.TabControl.Controls.Add(Me.TabInsertPreset)
        Me.TabControl.Location = New System.Drawing.Point(3, 3)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.ShowToolTips = True
        Me.TabControl.Size = New System.Drawing.Size(314, 257)
        Me.TabControl.TabIndex = 9
        '
        'TabImport
        '
        Me.TabImport.BackColor = System.Drawing.SystemColors.Control
        Me.TabImport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabImport.Controls.Add(Me.GroupBox5)
        Me.TabImport.Location = New System.Drawing.Point(4, 22)
        Me.TabImport.Name = "TabImport"
        Me.TabImport.Padding = New System.Windows.Forms.Padding(3)
        Me.TabImport.Size = New System.Drawing.Size(306, 231)
        Me.TabImport.TabIndex = 0
        Me.TabImport.Text = "いんぽーと設定"
        Me.TabImport.ToolTipText = "いんぽーと項目の設定を行います"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkSystem)
        Me.GroupBox5.Controls.Add(Me.chkHiddenFolder)
        Me.GroupBox5.Controls.Add(Me.chkHiddenFile)
        Me.GroupBox5.Controls.Add(Me.chkReadOnly)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(292, 221)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "取り込み設定"
        '
        'chkSystem
        '
        Me.chkSystem.AutoEllipsis = True
        Me.chkSystem.Checked = My.MySettings.Default.checkSystem
        Me.chkSystem.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "checkSystem", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chkSystem.Location = New System.Drawing.Point(12, 30)
        Me.chkSystem.Name = "chkSystem"
        Me.chkSystem.Size = New System.Drawing.Size(259, 16)
        Me.chkSystem.TabIndex = 0
        Me.chkSystem.Text = "システムファイルを表示（推奨されません）"
        Me.chkSystem.UseVisualStyleBackColor = True
        '
        'chkHiddenFolder
        '
        Me.chkHiddenFolder.AutoEllipsis = True
        Me.chkHiddenFolder.Checked = My.MySettings.Default.checkHiddenFolder
        Me.chkHiddenFolder.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "checkHiddenFolder", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chkHiddenFolder.Location = New System.Drawing.Point(12, 174)
        Me.chkHiddenFolder.Name = "chkHiddenFolder"
        Me.chkHiddenFolder.Size = New System.Drawing.Size(259, 16)
        Me.chkHiddenFolder.TabIndex = 3
        Me.chkHiddenFolder.Text = "隠しフォルダを含める"
        Me.chkHiddenFolder.UseVisualStyleBackColor = True
        '
        'chkHiddenFile
        '
        Me.chkHiddenFile.AutoEllipsis = True
        Me.chkHiddenFile.Checked = My.MySettings.Default.checkHiddenFile
        Me.chkHiddenFile.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "checkHiddenFile", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chkHiddenFile.Location = New System.Drawing.Point(12, 78)
        Me.chkHiddenFile.Name = "chkHiddenFile"
        Me.chkHiddenFile.Size = New System.Drawing.Size(259, 16)
        Me.chkHiddenFile.TabIndex = 1
        Me.chkHiddenFile.Text = "隠しファイルを表示"
        Me.chkHiddenFile.UseVisualStyleBackColor = True
        '
        'chkReadOnly
        '
        Me.chkReadOnly.AutoEllipsis = True
        Me.chkReadOnly.Checked = My.MySettings.Default.checkReadOnly
        Me.chkReadOnly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkReadOnly.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "checkReadOnly", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chkReadOnly.Location = New System.Drawing.Point(12, 126)
        Me.chkReadOnly.Name = "chkReadOnly"
        Me.chkReadOnly.Size = New System.Drawing.Size(259, 16)
        Me.chkReadOnly.TabIndex = 2
        Me.chkReadOnly.Text = "読み取り専用ファイルを表示"
        Me.chkReadOnly.UseVisualStyleBackColor = True
        '
        'TabScreen
        '
        Me.TabScreen.BackColor = System.Drawing.SystemColors.Control
        Me.TabScreen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabScreen.Controls.Add(Me.GroupBox7)
        Me.TabScreen.Controls.Add(Me.GroupBox6)
        Me.TabScreen.Location = New System.Drawing.Point(4, 22)
        Me.TabScreen.Name = "TabScreen"
        Me.TabScreen.Padding = New System.Windows.Forms.Padding(3)
        Me.TabScreen.Size = New System.Drawing.Size(306, 231)
        Me.TabScreen.TabIndex = 1
        Me.TabScreen.Text = "画面設定"
        Me.TabScreen.ToolTipText = "画面の設定を行います"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.GroupBox8)
        Me.GroupBox7.Controls.Add(Me.GroupBox3)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 56)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(292, 168)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "リスト設定"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.rbtNotImportAgain)
        Me.GroupBox8.Controls.Add(Me.rbtImportAgain)
        Me.GroupBox8.Location = New System.Drawing.Point(11, 18)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(271, 85)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "検索処理後にリネームした時のリスト"
        '
        'rbtNotImportAgain
        '
        Me.rbtNotImportAgain.AutoSize = True
        Me.rbtNotImportAgain.Location = New System.Drawing.Point(18, 53)
        Me.rbtNotImportAgain.Name = "rbtNotImportAgain"
        Me.rbtNotImportAgain.Size = New System.Drawing.Size(180, 16)
        Me.rbtNotImportAgain.TabIndex = 1
        Me.rbtNotImportAgain.Text = "検索結果表示のまま変更を反映"
        Me.rbtNotImportAgain.UseVisualStyleBackColor = True
        '
        'rbtImportAgain
        '
        Me.rbtImportAgain.AutoSize = True
        Me.rbtImportAgain.Checked = My.MySettings.Default.checkImportAgain
        Me.rbtImportAgain.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "checkImportAgain", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.rbtImportAgain.Location = New System.Drawing.Point(18, 21)
        Me.rbtImportAgain.Name = "rbtImportAgain"
        Me.rbtImportAgain.Size = New System.Drawing.Size(166, 16)
        Me.rbtImportAgain.TabIndex = 0
        Me.rbtImportAgain.Text = "再度ファイルを取り込んで表示"
        Me.rbtImportAgain.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.Controls.Add(Me.btnFontConfig)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(292, 47)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "画面設定"
        '
        'TabFunction
        '
        Me.TabFunction.BackColor = System.Drawing.SystemColors.Control
        Me.TabFunction.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabFunction.Controls.Add(Me.GroupBox9)
        Me.TabFunction.Controls.Add(Me.GroupBox4)
        Me.TabFunction.Controls.Add(Me.GroupBox2)
        Me.TabFunction.Location = New System.Drawing.Point(4, 22)
        Me.TabFunction.Name = "TabFunction"
        Me.TabFunction.Padding = New System.Windows.Forms.Padding(3)
        Me.TabFunction.Size = New System.Drawing.Size(306, 231)
        Me.TabFunction.TabIndex = 3
        Me.TabFunction.Text = "機能設定 "
        Me.TabFunction.ToolTipText = "機能の設定を行います"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.txtUndoCount)
        Me.GroupBox9.Controls.Add(Me.lblUndoCount)
        Me.GroupBox9.Controls.Add(Me.Label11)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 137)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(292, 87)
        Me.GroupBox9.TabIndex = 2
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "UNDO機能"
        '
        'txtUndoCount
        '
        Me.txtUndoCount.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "undoCount", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtUndoCount.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtUndoCount.Location = New System.Drawing.Point(20, 52)
        Me.txtUndoCount.MaxLength = 3
        Me.txtUndoCount.Name = "txtUndoCount"
        Me.txtUndoCount.permitCharsRegex = "^[0-9]+$"
        Me.txtUndoCount.Size = New System.Drawing.Size(27, 19)
        Me.txtUndoCount.TabIndex = 0
        Me.txtUndoCount.Text = My.MySettings.Default.undoCount
        '
        'lblUndoCount
        '
        Me.lblUndoCount.AutoEllipsis = True
        Me.lblUndoCount.Location = New System.Drawing.Point(18, 24)
        Me.lblUndoCount.Name = "lblUndoCount"
        Me.lblUndoCount.Size = New System.Drawing.Size(268, 16)
        Me.lblUndoCount.TabIndex = 5
        Me.lblUndoCount.Text = "保存するUNDOデータの件数を指定します(MAX100件)"
        '
        'Label11
        '
        Me.Label11.AutoEllipsis = True
        Me.Label11.Location = New System.Drawing.Point(50, 54)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(102, 17)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "件"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkResident)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 65)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(292, 56)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "常駐機能"
        '
        'chkResident
        '
        Me.chkResident.AutoEllipsis = True
        Me.chkResident.Checked = My.MySettings.Default.checkResident
        Me.chkResident.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "checkResident", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chkResident.Location = New System.Drawing.Point(18, 24)
        Me.chkResident.Name = "chkResident"
        Me.chkResident.Size = New System.Drawing.Size(231, 16)
        Me.chkResident.TabIndex = 0
        Me.chkResident.Text = "Re:Nameを常駐する"
        Me.chkResident.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkSendTo)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(292, 56)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "コンテキストメニュー"
        '
        'chkSendTo
        '
        Me.chkSendTo.AutoEllipsis = True
        Me.chkSendTo.Checked = My.MySettings.Default.checkSendTo
        Me.chkSendTo.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "checkSendTo", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chkSendTo.Location = New System.Drawing.Point(18, 24)
        Me.chkSendTo.Name = "chkSendTo"
        Me.chkSendTo.Size = New System.Drawing.Size(223, 19)
        Me.chkSendTo.TabIndex = 0
        Me.chkSendTo.Text = "「送る」メニューに追加する"
        Me.chkSendTo.UseVisualStyleBackColor = True
        '
        'TabInsertPreset
        '
        Me.TabInsertPreset.BackColor = System.Drawing.SystemColors.Control
        Me.TabInsertPreset.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabInsertPreset.Controls.Add(Me.grpFormat)
        Me.TabInsertPreset.Location = New System.Drawing.Point(4, 22)
        Me.TabInsertPreset.Name = "TabInsertPreset"
        Me.TabInsertPreset.Size = New System.Drawing.Size(306, 231)
        Me.TabInsertPreset.TabIndex = 4
        Me.TabInsertPreset.Text = "日時書式設定"
        Me.TabInsertPreset.ToolTipText = "挿入プリセット日時の書式設定を行います"
        '
        'grpFormat
        '
        Me.grpFormat.Controls.Add(Me.Label10)
        Me.grpFormat.Controls.Add(Me.Label8)
        Me.grpFormat.Controls.Add(Me.Label5)
        Me.grpFormat.Controls.Add(Me.Label9)
        Me.grpFormat.Controls.Add(Me.Label7)
        Me.grpFormat.Controls.Add(Me.Label4)
        Me.grpFormat.Controls.Add(Me.cmbFormat11)
        Me.grpFormat.Controls.Add(Me.cmbFormat10)
        Me.grpFormat.Controls.Add(Me.cmbFormat9)
        Me.grpFormat.Controls.Add(Me.cmbFormat8)
        Me.grpFormat.Controls.Add(Me.cmbFormat7)
        Me.grpFormat.Controls.Add(Me.cmbFormat6)
        Me.grpFormat.Controls.Add(Me.cmbFormat5)
        Me.grpFormat.Controls.Add(Me.cmbFormat4)
        Me.grpFormat.Controls.Add(Me.cmbFormat3)
        Me.grpFormat.Controls.Add(Me.cmbFormat2)
        Me.grpFormat.Controls.Add(Me.cmbFormat1)
        Me.grpFormat.Controls.Add(Me.cmbFormat0)
        Me.grpFormat.Controls.Add(Me.txtSample)
        Me.grpFormat.Controls.Add(Me.Label3)
        Me.grpFormat.Location = New System.Drawing.Point(6, 3)
        Me.grpFormat.Name = "grpFormat"
        Me.grpFormat.Size = New System.Drawing.Size(292, 221)
        Me.grpFormat.TabIndex = 0
        Me.grpFormat.TabStop = False
        Me.grpFormat.Text = "挿入プリセット・撮影日時の日時書式設定"
        '
        'Label10
        '
        Me.Label10.AutoEllipsis = True
        Me.Label10.Location = New System.Drawing.Point(203, 113)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(86, 15)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "秒"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.AutoEllipsis = True
        Me.Label8.Location = New System.Drawing.Point(110, 113)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(87, 15)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "分"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoEllipsis = True
        Me.Label5.Location = New System.Drawing.Point(14, 113)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 15)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "時"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoEllipsis = True
        Me.Label9.Location = New System.Drawing.Point(14, 71)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 15)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "月"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoEllipsis = True
        Me.Label7.Location = New System.Drawing.Point(110, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 15)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "日"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoEllipsis = True
        Me.Label4.Location = New System.Drawing.Point(14, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 15)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "年"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbFormat11
        '
        Me.cmbFormat11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat11.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbFormat11.Location = New System.Drawing.Point(254, 131)
        Me.cmbFormat11.Name = "cmbFormat11"
        Me.cmbFormat11.Size = New System.Drawing.Size(35, 20)
        Me.cmbFormat11.TabIndex = 11
        '
        'cmbFormat10
        '
        Me.cmbFormat10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat10.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbFormat10.Location = New System.Drawing.Point(203, 131)
        Me.cmbFormat10.Name = "cmbFormat10"
        Me.cmbFormat10.Size = New System.Drawing.Size(45, 20)
        Me.cmbFormat10.TabIndex = 10
        '
        'cmbFormat9
        '
        Me.cmbFormat9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat9.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbFormat9.Location = New System.Drawing.Point(162, 131)
        Me.cmbFormat9.Name = "cmbFormat9"
        Me.cmbFormat9.Size = New System.Drawing.Size(35, 20)
        Me.cmbFormat9.TabIndex = 9
        '
        'cmbFormat8
        '
        Me.cmbFormat8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat8.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbFormat8.Location = New System.Drawing.Point(110, 131)
        Me.cmbFormat8.Name = "cmbFormat8"
        Me.cmbFormat8.Size = New System.Drawing.Size(45, 20)
        Me.cmbFormat8.TabIndex = 8
        '
        'cmbFormat7
        '
        Me.cmbFormat7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat7.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbFormat7.Location = New System.Drawing.Point(69, 131)
        Me.cmbFormat7.Name = "cmbFormat7"
        Me.cmbFormat7.Size = New System.Drawing.Size(35, 20)
        Me.cmbFormat7.TabIndex = 7
        '
        'cmbFormat6
        '
        Me.cmbFormat6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat6.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbFormat6.Location = New System.Drawing.Point(14, 131)
        Me.cmbFormat6.Name = "cmbFormat6"
        Me.cmbFormat6.Size = New System.Drawing.Size(45, 20)
        Me.cmbFormat6.TabIndex = 6
        '
        'cmbFormat5
        '
        Me.cmbFormat5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat5.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbFormat5.Location = New System.Drawing.Point(162, 90)
        Me.cmbFormat5.Name = "cmbFormat5"
        Me.cmbFormat5.Size = New System.Drawing.Size(35, 20)
        Me.cmbFormat5.TabIndex = 5
        '
        'cmbFormat4
        '
        Me.cmbFormat4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbFormat4.Location = New System.Drawing.Point(110, 90)
        Me.cmbFormat4.Name = "cmbFormat4"
        Me.cmbFormat4.Size = New System.Drawing.Size(45, 20)
        Me.cmbFormat4.TabIndex = 4
        '
        'cmbFormat3
        '
        Me.cmbFormat3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbFormat3.Location = New System.Drawing.Point(69, 90)
        Me.cmbFormat3.Name = "cmbFormat3"
        Me.cmbFormat3.Size = New System.Drawing.Size(35, 20)
        Me.cmbFormat3.TabIndex = 3
        '
        'cmbFormat2
        '
        Me.cmbFormat2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbFormat2.Location = New System.Drawing.Point(14, 90)
        Me.cmbFormat2.Name = "cmbFormat2"
        Me.cmbFormat2.Size = New System.Drawing.Size(45, 20)
        Me.cmbFormat2.TabIndex = 2
        '
        'cmbFormat1
        '
        Me.cmbFormat1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbFormat1.Location = New System.Drawing.Point(69, 48)
        Me.cmbFormat1.Name = "cmbFormat1"
        Me.cmbFormat1.Size = New System.Drawing.Size(35, 20)
        Me.cmbFormat1.TabIndex = 1
        '
        'cmbFormat0
        '
        Me.cmbFormat0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat0.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbFormat0.Location = New System.Drawing.Point(14, 48)
        Me.cmbFormat0.Name = "cmbFormat0"
        Me.cmbFormat0.Size = New System.Drawing.Size(49, 20)
        Me.cmbFormat0.TabIndex = 0
        '
        'txtSample
        '
        Me.txtSample.Location = New System.Drawing.Point(12, 190)
        Me.txtSample.Name = "txtSample"
        Me.txtSample.ReadOnly = True
        Me.txtSample.Size = New System.Drawing.Size(274, 19)
        Me.txtSample.TabIndex = 12
        Me.txtSample.TabStop = False
        Me.txtSample.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoEllipsis = True
        Me.Label3.Location = New System.Drawing.Point(10, 170)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(276, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "サンプル（2008年1月1日午後1時1分1秒）"
        '
        'Label2
        '
        Me.Label2.AutoEllipsis = True
        Me.Label2.Location = New System.Drawing.Point(22, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "フォントの設定"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Location = New System.Drawing.Point(181, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(172, 123)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "リストの色設定"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Desktop
        Me.PictureBox1.Location = New System.Drawing.Point(34, 74)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(27, 28)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'Button1
        '
        Me.Button1.AutoEllipsis = True
        Me.Button1.Location = New System.Drawing.Point(76, 74)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(55, 28)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "文字色"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.SystemColors.Desktop
        Me.PictureBox2.Location = New System.Drawing.Point(34, 27)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(27, 28)
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'Button2
        '
        Me.Button2.AutoEllipsis = True
        Me.Button2.Location = New System.Drawing.Point(76, 27)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(55, 28)
        Me.Button2.TabIndex = 0
        Me.Button2.Text = "背景色"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.AutoEllipsis = True
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(100, 9)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(55, 21)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "..."
        Me.Button3.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoEllipsis = True
        Me.CheckBox1.Checked = My.MySettings.Default.checkResident
        Me.CheckBox1.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "checkResident", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBox1.Location = New System.Drawing.Point(11, 142)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(231, 16)
        Me.CheckBox1.TabIndex = 5
        Me.CheckBox1.Text = "Re:Nameを常駐する"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoEllipsis = True
        Me.CheckBox2.Checked = My.MySettings.Default.checkHiddenFolder
        Me.CheckBox2.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "checkHiddenFolder", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBox2.Location = New System.Drawing.Point(18, 133)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(283, 16)
        Me.CheckBox2.TabIndex = 3
        Me.CheckBox2.Text = "隠しフォルダを含める"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoEllipsis = True
        Me.CheckBox3.Checked = My.MySettings.Default.checkSystem
        Me.CheckBox3.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "checkSystem", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBox3.Location = New System.Drawing.Point(18, 21)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(283, 16)
        Me.CheckBox3.TabIndex = 0
        Me.CheckBox3.Text = "システムファイルを表示（推奨されません）"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoEllipsis = True
        Me.CheckBox4.Checked = My.MySettings.Default.checkReadOnly
        Me.CheckBox4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox4.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "checkReadOnly", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBox4.Location = New System.Drawing.Point(18, 95)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(283, 16)
        Me.CheckBox4.TabIndex = 2
        Me.CheckBox4.Text = "読み取り専用ファイルを表示"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoEllipsis = True
        Me.CheckBox5.Checked = My.MySettings.Default.checkHiddenFile
        Me.CheckBox5.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "checkHiddenFile", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBox5.Location = New System.Drawing.Point(18, 57)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(283, 17)
        Me.CheckBox5.TabIndex = 1
        Me.CheckBox5.Text = "隠しファイルを表示"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'ErrorProvider
        '
        Me.ErrorProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.ErrorProvider.ContainerControl = Me
        '
        'frmConfig_Advanced
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(318, 296)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfig_Advanced"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "詳細設定"
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.pbxForeColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxBackColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.TabImport.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.TabScreen.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.TabFunction.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.TabInsertPreset.ResumeLayout(False)
        Me.grpFormat.ResumeLayout(False)
        Me.grpFormat.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkHiddenFolder As System.Windows.Forms.CheckBox
    Friend WithEvents chkReadOnly As System.Windows.Forms.CheckBox
    Friend WithEvents chkHiddenFile As System.Windows.Forms.CheckBox
    Friend WithEvents chkSystem As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnFontConfig As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBackColor As System.Windows.Forms.Button
    Friend WithEvents pbxForeColor As System.Windows.Forms.PictureBox
    Friend WithEvents btnForeColor As System.Windows.Forms.Button
    Friend WithEvents pbxBackColor As System.Windows.Forms.PictureBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabImport As System.Windows.Forms.TabPage
    Friend WithEvents TabScreen As System.Windows.Forms.TabPage
    Friend WithEvents TabFunction As System.Windows.Forms.TabPage
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents chkResident As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSendTo As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TabInsertPreset As System.Windows.Forms.TabPage
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents txtSample As Ralvolix.Common.Controls.HyperTextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents grpFormat As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbFormat5 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFormat4 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFormat3 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFormat2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFormat1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFormat0 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFormat11 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFormat10 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFormat9 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFormat8 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFormat7 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFormat6 As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtNotImportAgain As System.Windows.Forms.RadioButton
    Friend WithEvents rbtImportAgain As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents lblUndoCount As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtUndoCount As Ralvolix.Common.Controls.HyperTextBox
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
End Class

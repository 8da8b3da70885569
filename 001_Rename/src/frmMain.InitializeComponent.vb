Imports System.Drawing.Design

Imports Ralvolix.Common
Imports System.Threading
Imports System.ComponentModel
Imports Ralvolix.Common.Controls

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmUndoCtxt = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmAllSelectCtxt = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSelectChangeCtxt = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmAllClearCtxt = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmClearCtxt = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmRecycleCtxt = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmFullDeleteCtxt = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmProcStartCtxt = New System.Windows.Forms.ToolStripMenuItem
        Me.btnOpnFolder = New System.Windows.Forms.Button
        Me.lblOpnFolder = New System.Windows.Forms.Label
        Me.chkSubIn = New System.Windows.Forms.CheckBox
        Me.btnImport = New System.Windows.Forms.Button
        Me.grpImport = New System.Windows.Forms.GroupBox
        Me.chkAddList = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbDeep = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtFolderPass = New Ralvolix.Common.Controls.HyperTextBox
        Me.grpShibori = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkAimai = New System.Windows.Forms.CheckBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.txtExtension = New Ralvolix.Common.Controls.HyperTextBox
        Me.lblExtension = New System.Windows.Forms.Label
        Me.txtSearchString = New Ralvolix.Common.Controls.HyperTextBox
        Me.btnExecRename = New System.Windows.Forms.Button
        Me.btnExecConf = New System.Windows.Forms.Button
        Me.tabControl = New System.Windows.Forms.TabControl
        Me.tabChangeName = New System.Windows.Forms.TabPage
        Me.grpSequens = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSeqSample2 = New Ralvolix.Common.Controls.HyperTextBox
        Me.btnConfig1 = New System.Windows.Forms.Button
        Me.grpLstSearch = New System.Windows.Forms.GroupBox
        Me.chkAimai2 = New System.Windows.Forms.CheckBox
        Me.btnlstSearch = New System.Windows.Forms.Button
        Me.txtChangeName = New Ralvolix.Common.Controls.HyperTextBox
        Me.tabReplace = New System.Windows.Forms.TabPage
        Me.grpRep = New System.Windows.Forms.GroupBox
        Me.txtRepAfter = New Ralvolix.Common.Controls.HyperTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkUpAndLow = New System.Windows.Forms.CheckBox
        Me.txtRepBefore = New Ralvolix.Common.Controls.HyperTextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.tabInsert = New System.Windows.Forms.TabPage
        Me.rbtInsertStr = New System.Windows.Forms.RadioButton
        Me.rbtInsertPreset = New System.Windows.Forms.RadioButton
        Me.grpInsertPreset = New System.Windows.Forms.GroupBox
        Me.txtPresetFooter = New Ralvolix.Common.Controls.HyperTextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmbInsertPreset = New System.Windows.Forms.ComboBox
        Me.txtPresetHeader = New Ralvolix.Common.Controls.HyperTextBox
        Me.grpInsertStr = New System.Windows.Forms.GroupBox
        Me.txtInsert = New Ralvolix.Common.Controls.HyperTextBox
        Me.grpInsert = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblInsertPos = New System.Windows.Forms.Label
        Me.cmbInsertPos = New System.Windows.Forms.ComboBox
        Me.txtInsertPos = New Ralvolix.Common.Controls.HyperTextBox
        Me.tabDel = New System.Windows.Forms.TabPage
        Me.rbtDelStr = New System.Windows.Forms.RadioButton
        Me.rbtDelPos = New System.Windows.Forms.RadioButton
        Me.grpPosDel = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbDelPos = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtDelPos = New Ralvolix.Common.Controls.HyperTextBox
        Me.txtDelNum = New Ralvolix.Common.Controls.HyperTextBox
        Me.grpDelStr = New System.Windows.Forms.GroupBox
        Me.cmbDelStr = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.tabSequens = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.grpSequens2 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.chkSeqFresh = New System.Windows.Forms.CheckBox
        Me.btnConfig2 = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtSeqSample = New Ralvolix.Common.Controls.HyperTextBox
        Me.tabAttributes = New System.Windows.Forms.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.dtpCreateDate = New System.Windows.Forms.DateTimePicker
        Me.chkAccess = New System.Windows.Forms.CheckBox
        Me.btnNow = New System.Windows.Forms.Button
        Me.dtpUpdateDate = New System.Windows.Forms.DateTimePicker
        Me.chkUpdate = New System.Windows.Forms.CheckBox
        Me.dtpAccessDate = New System.Windows.Forms.DateTimePicker
        Me.chkCreate = New System.Windows.Forms.CheckBox
        Me.dtpCreateTime = New System.Windows.Forms.DateTimePicker
        Me.dtpAccessTime = New System.Windows.Forms.DateTimePicker
        Me.dtpUpdateTime = New System.Windows.Forms.DateTimePicker
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkHidden = New System.Windows.Forms.CheckBox
        Me.chkSystem = New System.Windows.Forms.CheckBox
        Me.chkArchive = New System.Windows.Forms.CheckBox
        Me.chkReadOnly = New System.Windows.Forms.CheckBox
        Me.tabMP3 = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.rbtNameFromTag = New System.Windows.Forms.RadioButton
        Me.rbtTagFromName = New System.Windows.Forms.RadioButton
        Me.Label18 = New System.Windows.Forms.Label
        Me.cmbTargetFile = New System.Windows.Forms.ComboBox
        Me.grpNameFromTag = New System.Windows.Forms.GroupBox
        Me.txtNameFromTag = New Ralvolix.Common.Controls.HyperTextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.btnInsertTag = New System.Windows.Forms.Button
        Me.cmbTagInfo = New System.Windows.Forms.ComboBox
        Me.grpTagFromName = New System.Windows.Forms.GroupBox
        Me.chkBuckUp = New System.Windows.Forms.CheckBox
        Me.btnExecUndo = New System.Windows.Forms.Button
        Me.grpJikko = New System.Windows.Forms.GroupBox
        Me.rbtChangeAllFile = New System.Windows.Forms.RadioButton
        Me.rbtChangeSelectedFile = New System.Windows.Forms.RadioButton
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpenFolderMain = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmImportMain = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmEndMain = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEndClearMain = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmUndoMain = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmAllSelectMain = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSelectChangeMain = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmAllClearMain = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmClearMain = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmRecycleMain = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmFullDeleteMain = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmDisplay = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmIsDispToolbar = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmIsDispStatusbar = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmConfig = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmAdvancedSettingsMain = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSequensMain = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmExec = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmExecUndoMain = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmExecConfMain = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmExecRenameMain = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmVersionMain = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmHelpMain = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip = New System.Windows.Forms.StatusStrip
        Me.tssProgressBar = New System.Windows.Forms.ToolStripProgressBar
        Me.tssLblMemo = New System.Windows.Forms.ToolStripStatusLabel
        Me.tssLblAllFile = New System.Windows.Forms.ToolStripStatusLabel
        Me.tssLblSelectedFile = New System.Windows.Forms.ToolStripStatusLabel
        Me.BottomToolStripPanel = New System.Windows.Forms.ToolStripPanel
        Me.TopToolStripPanel = New System.Windows.Forms.ToolStripPanel
        Me.RightToolStripPanel = New System.Windows.Forms.ToolStripPanel
        Me.LeftToolStripPanel = New System.Windows.Forms.ToolStripPanel
        Me.ContentPanel = New System.Windows.Forms.ToolStripContentPanel
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.tsmOpnFolderTool = New System.Windows.Forms.ToolStripButton
        Me.tsmImportTool = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmUndoTool = New System.Windows.Forms.ToolStripButton
        Me.tsmAllSelectTool = New System.Windows.Forms.ToolStripButton
        Me.tsmSelectChangeTool = New System.Windows.Forms.ToolStripButton
        Me.tsmAllClearTool = New System.Windows.Forms.ToolStripButton
        Me.tsmClearTool = New System.Windows.Forms.ToolStripButton
        Me.tsmRecycleTool = New System.Windows.Forms.ToolStripButton
        Me.tsmFullDeleteTool = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmExecUndoTool = New System.Windows.Forms.ToolStripButton
        Me.tsmExecConfTool = New System.Windows.Forms.ToolStripButton
        Me.tsmExecRenameTool = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmAdvancedSettingsTool = New System.Windows.Forms.ToolStripButton
        Me.tsmSequensTool = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmVersionTool = New System.Windows.Forms.ToolStripButton
        Me.tsmHelpTool = New System.Windows.Forms.ToolStripButton
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lstFileData = New ListView_EX2
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.NotifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmHelpCtxt = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmVersionCtxt = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmAdvancedSettingsCtxt = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmShowCtxt = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEndCtxt = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.TextBox1 = New Ralvolix.Common.Controls.HyperTextBox
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmProperty = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStrip1.SuspendLayout()
        Me.grpImport.SuspendLayout()
        Me.grpShibori.SuspendLayout()
        Me.tabControl.SuspendLayout()
        Me.tabChangeName.SuspendLayout()
        Me.grpSequens.SuspendLayout()
        Me.grpLstSearch.SuspendLayout()
        Me.tabReplace.SuspendLayout()
        Me.grpRep.SuspendLayout()
        Me.tabInsert.SuspendLayout()
        Me.grpInsertPreset.SuspendLayout()
        Me.grpInsertStr.SuspendLayout()
        Me.grpInsert.SuspendLayout()
        Me.tabDel.SuspendLayout()
        Me.grpPosDel.SuspendLayout()
        Me.grpDelStr.SuspendLayout()
        Me.tabSequens.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.grpSequens2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tabAttributes.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabMP3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grpNameFromTag.SuspendLayout()
        Me.grpTagFromName.SuspendLayout()
        Me.grpJikko.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmUndoCtxt, Me.ToolStripSeparator8, Me.tsmAllSelectCtxt, Me.tsmSelectChangeCtxt, Me.ToolStripSeparator7, Me.tsmAllClearCtxt, Me.tsmClearCtxt, Me.ToolStripSeparator1, Me.tsmRecycleCtxt, Me.tsmFullDeleteCtxt, Me.ToolStripSeparator14, Me.tsmProperty, Me.tsmProcStartCtxt})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(322, 248)
        '
        'tsmUndoCtxt
        '
        Me.tsmUndoCtxt.Image = CType(resources.GetObject("tsmUndoCtxt.Image"), System.Drawing.Image)
        Me.tsmUndoCtxt.Name = "tsmUndoCtxt"
        Me.tsmUndoCtxt.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.tsmUndoCtxt.Size = New System.Drawing.Size(321, 22)
        Me.tsmUndoCtxt.Text = "リストを元に戻す(&U)"
        Me.tsmUndoCtxt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(318, 6)
        '
        'tsmAllSelectCtxt
        '
        Me.tsmAllSelectCtxt.Image = CType(resources.GetObject("tsmAllSelectCtxt.Image"), System.Drawing.Image)
        Me.tsmAllSelectCtxt.Name = "tsmAllSelectCtxt"
        Me.tsmAllSelectCtxt.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.tsmAllSelectCtxt.Size = New System.Drawing.Size(321, 22)
        Me.tsmAllSelectCtxt.Text = "リストをすべて選択(&A)"
        Me.tsmAllSelectCtxt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsmSelectChangeCtxt
        '
        Me.tsmSelectChangeCtxt.Image = CType(resources.GetObject("tsmSelectChangeCtxt.Image"), System.Drawing.Image)
        Me.tsmSelectChangeCtxt.Name = "tsmSelectChangeCtxt"
        Me.tsmSelectChangeCtxt.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.tsmSelectChangeCtxt.Size = New System.Drawing.Size(321, 22)
        Me.tsmSelectChangeCtxt.Text = "選択の切り替え(&I)"
        Me.tsmSelectChangeCtxt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(318, 6)
        '
        'tsmAllClearCtxt
        '
        Me.tsmAllClearCtxt.Image = CType(resources.GetObject("tsmAllClearCtxt.Image"), System.Drawing.Image)
        Me.tsmAllClearCtxt.Name = "tsmAllClearCtxt"
        Me.tsmAllClearCtxt.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Delete), System.Windows.Forms.Keys)
        Me.tsmAllClearCtxt.Size = New System.Drawing.Size(321, 22)
        Me.tsmAllClearCtxt.Text = "リストをすべてクリア"
        Me.tsmAllClearCtxt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsmClearCtxt
        '
        Me.tsmClearCtxt.Image = CType(resources.GetObject("tsmClearCtxt.Image"), System.Drawing.Image)
        Me.tsmClearCtxt.Name = "tsmClearCtxt"
        Me.tsmClearCtxt.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.tsmClearCtxt.Size = New System.Drawing.Size(321, 22)
        Me.tsmClearCtxt.Text = "選択されたファイルをクリア(&D)"
        Me.tsmClearCtxt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(318, 6)
        '
        'tsmRecycleCtxt
        '
        Me.tsmRecycleCtxt.Image = CType(resources.GetObject("tsmRecycleCtxt.Image"), System.Drawing.Image)
        Me.tsmRecycleCtxt.Name = "tsmRecycleCtxt"
        Me.tsmRecycleCtxt.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Delete), System.Windows.Forms.Keys)
        Me.tsmRecycleCtxt.Size = New System.Drawing.Size(321, 22)
        Me.tsmRecycleCtxt.Text = "選択されたファイルをゴミ箱へ"
        Me.tsmRecycleCtxt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsmFullDeleteCtxt
        '
        Me.tsmFullDeleteCtxt.Image = CType(resources.GetObject("tsmFullDeleteCtxt.Image"), System.Drawing.Image)
        Me.tsmFullDeleteCtxt.Name = "tsmFullDeleteCtxt"
        Me.tsmFullDeleteCtxt.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Delete), System.Windows.Forms.Keys)
        Me.tsmFullDeleteCtxt.Size = New System.Drawing.Size(321, 22)
        Me.tsmFullDeleteCtxt.Text = "選択されたファイルを完全に削除"
        Me.tsmFullDeleteCtxt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsmProcStartCtxt
        '
        Me.tsmProcStartCtxt.Name = "tsmProcStartCtxt"
        Me.tsmProcStartCtxt.ShortcutKeys = System.Windows.Forms.Keys.F10
        Me.tsmProcStartCtxt.Size = New System.Drawing.Size(321, 22)
        Me.tsmProcStartCtxt.Text = "関連付けられたアプリで開く（非表示）"
        Me.tsmProcStartCtxt.Visible = False
        '
        'btnOpnFolder
        '
        Me.btnOpnFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOpnFolder.CausesValidation = False
        Me.btnOpnFolder.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOpnFolder.Location = New System.Drawing.Point(99, 23)
        Me.btnOpnFolder.Name = "btnOpnFolder"
        Me.btnOpnFolder.Size = New System.Drawing.Size(51, 21)
        Me.btnOpnFolder.TabIndex = 0
        Me.btnOpnFolder.Text = "..."
        Me.btnOpnFolder.UseVisualStyleBackColor = True
        '
        'lblOpnFolder
        '
        Me.lblOpnFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblOpnFolder.AutoEllipsis = True
        Me.lblOpnFolder.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblOpnFolder.Location = New System.Drawing.Point(20, 27)
        Me.lblOpnFolder.Name = "lblOpnFolder"
        Me.lblOpnFolder.Size = New System.Drawing.Size(73, 17)
        Me.lblOpnFolder.TabIndex = 4
        Me.lblOpnFolder.Text = "フォルダを選択"
        '
        'chkSubIn
        '
        Me.chkSubIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSubIn.AutoEllipsis = True
        Me.chkSubIn.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSubIn.Location = New System.Drawing.Point(23, 89)
        Me.chkSubIn.Name = "chkSubIn"
        Me.chkSubIn.Size = New System.Drawing.Size(143, 18)
        Me.chkSubIn.TabIndex = 2
        Me.chkSubIn.Text = "サブフォルダも含める"
        Me.chkSubIn.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.AutoEllipsis = True
        Me.btnImport.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnImport.Location = New System.Drawing.Point(186, 119)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(109, 26)
        Me.btnImport.TabIndex = 5
        Me.btnImport.Text = "リストにいんぽーと"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'grpImport
        '
        Me.grpImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpImport.Controls.Add(Me.chkAddList)
        Me.grpImport.Controls.Add(Me.Label1)
        Me.grpImport.Controls.Add(Me.cmbDeep)
        Me.grpImport.Controls.Add(Me.Label9)
        Me.grpImport.Controls.Add(Me.btnImport)
        Me.grpImport.Controls.Add(Me.chkSubIn)
        Me.grpImport.Controls.Add(Me.lblOpnFolder)
        Me.grpImport.Controls.Add(Me.txtFolderPass)
        Me.grpImport.Controls.Add(Me.btnOpnFolder)
        Me.grpImport.Cursor = System.Windows.Forms.Cursors.Default
        Me.grpImport.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.grpImport.Location = New System.Drawing.Point(12, 284)
        Me.grpImport.Name = "grpImport"
        Me.grpImport.Size = New System.Drawing.Size(315, 156)
        Me.grpImport.TabIndex = 0
        Me.grpImport.TabStop = False
        Me.grpImport.Text = "いんぽーと項目"
        '
        'chkAddList
        '
        Me.chkAddList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkAddList.AutoEllipsis = True
        Me.chkAddList.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkAddList.Location = New System.Drawing.Point(23, 123)
        Me.chkAddList.Name = "chkAddList"
        Me.chkAddList.Size = New System.Drawing.Size(147, 20)
        Me.chkAddList.TabIndex = 4
        Me.chkAddList.Text = "現在のリストに追加する"
        Me.chkAddList.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoEllipsis = True
        Me.Label1.Location = New System.Drawing.Point(175, 91)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 12)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "深さ"
        '
        'cmbDeep
        '
        Me.cmbDeep.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDeep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDeep.Location = New System.Drawing.Point(212, 88)
        Me.cmbDeep.Name = "cmbDeep"
        Me.cmbDeep.Size = New System.Drawing.Size(83, 20)
        Me.cmbDeep.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoEllipsis = True
        Me.Label9.Location = New System.Drawing.Point(21, 59)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 16)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "フォルダ"
        '
        'txtFolderPass
        '
        Me.txtFolderPass.AllowDrop = True
        Me.txtFolderPass.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFolderPass.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtFolderPass.Location = New System.Drawing.Point(78, 56)
        Me.txtFolderPass.Name = "txtFolderPass"
        Me.txtFolderPass.Size = New System.Drawing.Size(217, 19)
        Me.txtFolderPass.TabIndex = 1
        '
        'grpShibori
        '
        Me.grpShibori.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpShibori.Controls.Add(Me.Label4)
        Me.grpShibori.Controls.Add(Me.chkAimai)
        Me.grpShibori.Controls.Add(Me.btnSearch)
        Me.grpShibori.Controls.Add(Me.txtExtension)
        Me.grpShibori.Controls.Add(Me.lblExtension)
        Me.grpShibori.Controls.Add(Me.txtSearchString)
        Me.grpShibori.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.grpShibori.Location = New System.Drawing.Point(12, 454)
        Me.grpShibori.Name = "grpShibori"
        Me.grpShibori.Size = New System.Drawing.Size(315, 133)
        Me.grpShibori.TabIndex = 1
        Me.grpShibori.TabStop = False
        Me.grpShibori.Text = "しぼりこみ"
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoEllipsis = True
        Me.Label4.Location = New System.Drawing.Point(17, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "ファイル名"
        '
        'chkAimai
        '
        Me.chkAimai.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAimai.AutoEllipsis = True
        Me.chkAimai.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkAimai.Location = New System.Drawing.Point(23, 98)
        Me.chkAimai.Name = "chkAimai"
        Me.chkAimai.Size = New System.Drawing.Size(146, 16)
        Me.chkAimai.TabIndex = 2
        Me.chkAimai.Text = "あいまい検索"
        Me.chkAimai.UseVisualStyleBackColor = True
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearch.AutoEllipsis = True
        Me.btnSearch.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSearch.Location = New System.Drawing.Point(186, 92)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(109, 26)
        Me.btnSearch.TabIndex = 3
        Me.btnSearch.Text = "リスト内検索"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'txtExtension
        '
        Me.txtExtension.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtExtension.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtExtension.Location = New System.Drawing.Point(78, 23)
        Me.txtExtension.Name = "txtExtension"
        Me.txtExtension.Size = New System.Drawing.Size(83, 19)
        Me.txtExtension.TabIndex = 0
        '
        'lblExtension
        '
        Me.lblExtension.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblExtension.AutoEllipsis = True
        Me.lblExtension.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblExtension.Location = New System.Drawing.Point(20, 27)
        Me.lblExtension.Name = "lblExtension"
        Me.lblExtension.Size = New System.Drawing.Size(41, 12)
        Me.lblExtension.TabIndex = 1
        Me.lblExtension.Text = "拡張子"
        '
        'txtSearchString
        '
        Me.txtSearchString.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearchString.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtSearchString.Location = New System.Drawing.Point(78, 58)
        Me.txtSearchString.Name = "txtSearchString"
        Me.txtSearchString.Size = New System.Drawing.Size(217, 19)
        Me.txtSearchString.TabIndex = 1
        '
        'btnExecRename
        '
        Me.btnExecRename.AutoEllipsis = True
        Me.btnExecRename.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExecRename.Location = New System.Drawing.Point(26, 251)
        Me.btnExecRename.Name = "btnExecRename"
        Me.btnExecRename.Size = New System.Drawing.Size(101, 35)
        Me.btnExecRename.TabIndex = 4
        Me.btnExecRename.Text = "実 行"
        Me.btnExecRename.UseVisualStyleBackColor = True
        '
        'btnExecConf
        '
        Me.btnExecConf.AutoEllipsis = True
        Me.btnExecConf.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExecConf.Location = New System.Drawing.Point(26, 188)
        Me.btnExecConf.Name = "btnExecConf"
        Me.btnExecConf.Size = New System.Drawing.Size(101, 35)
        Me.btnExecConf.TabIndex = 3
        Me.btnExecConf.Text = "実行確認"
        Me.btnExecConf.UseVisualStyleBackColor = True
        '
        'tabControl
        '
        Me.tabControl.Controls.Add(Me.tabChangeName)
        Me.tabControl.Controls.Add(Me.tabReplace)
        Me.tabControl.Controls.Add(Me.tabInsert)
        Me.tabControl.Controls.Add(Me.tabDel)
        Me.tabControl.Controls.Add(Me.tabSequens)
        Me.tabControl.Controls.Add(Me.tabAttributes)
        Me.tabControl.Controls.Add(Me.tabMP3)
        Me.tabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabControl.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tabControl.ItemSize = New System.Drawing.Size(66, 19)
        Me.tabControl.Location = New System.Drawing.Point(0, 0)
        Me.tabControl.MinimumSize = New System.Drawing.Size(369, 0)
        Me.tabControl.Multiline = True
        Me.tabControl.Name = "tabControl"
        Me.tabControl.SelectedIndex = 0
        Me.tabControl.Size = New System.Drawing.Size(393, 303)
        Me.tabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.tabControl.TabIndex = 2
        '
        'tabChangeName
        '
        Me.tabChangeName.BackColor = System.Drawing.SystemColors.Control
        Me.tabChangeName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabChangeName.Controls.Add(Me.grpSequens)
        Me.tabChangeName.Controls.Add(Me.grpLstSearch)
        Me.tabChangeName.Location = New System.Drawing.Point(4, 23)
        Me.tabChangeName.Name = "tabChangeName"
        Me.tabChangeName.Padding = New System.Windows.Forms.Padding(3)
        Me.tabChangeName.Size = New System.Drawing.Size(385, 276)
        Me.tabChangeName.TabIndex = 0
        Me.tabChangeName.Text = "変更"
        '
        'grpSequens
        '
        Me.grpSequens.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSequens.Controls.Add(Me.Label3)
        Me.grpSequens.Controls.Add(Me.Label2)
        Me.grpSequens.Controls.Add(Me.txtSeqSample2)
        Me.grpSequens.Controls.Add(Me.btnConfig1)
        Me.grpSequens.Location = New System.Drawing.Point(20, 127)
        Me.grpSequens.Name = "grpSequens"
        Me.grpSequens.Size = New System.Drawing.Size(342, 120)
        Me.grpSequens.TabIndex = 13
        Me.grpSequens.TabStop = False
        Me.grpSequens.Text = "複数ファイル変更時、リストの上から順番に連番を付けます"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoEllipsis = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(18, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 15)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "サンプル"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoEllipsis = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 17)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "連番の設定"
        '
        'txtSeqSample2
        '
        Me.txtSeqSample2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSeqSample2.Location = New System.Drawing.Point(20, 86)
        Me.txtSeqSample2.Name = "txtSeqSample2"
        Me.txtSeqSample2.ReadOnly = True
        Me.txtSeqSample2.Size = New System.Drawing.Size(295, 19)
        Me.txtSeqSample2.TabIndex = 1
        '
        'btnConfig1
        '
        Me.btnConfig1.AutoEllipsis = True
        Me.btnConfig1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnConfig1.Location = New System.Drawing.Point(88, 28)
        Me.btnConfig1.Name = "btnConfig1"
        Me.btnConfig1.Size = New System.Drawing.Size(51, 21)
        Me.btnConfig1.TabIndex = 0
        Me.btnConfig1.Text = "..."
        Me.btnConfig1.UseVisualStyleBackColor = True
        '
        'grpLstSearch
        '
        Me.grpLstSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpLstSearch.Controls.Add(Me.chkAimai2)
        Me.grpLstSearch.Controls.Add(Me.btnlstSearch)
        Me.grpLstSearch.Controls.Add(Me.txtChangeName)
        Me.grpLstSearch.Location = New System.Drawing.Point(20, 6)
        Me.grpLstSearch.Name = "grpLstSearch"
        Me.grpLstSearch.Size = New System.Drawing.Size(342, 111)
        Me.grpLstSearch.TabIndex = 11
        Me.grpLstSearch.TabStop = False
        Me.grpLstSearch.Text = "変更後のファイル名"
        '
        'chkAimai2
        '
        Me.chkAimai2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkAimai2.AutoEllipsis = True
        Me.chkAimai2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkAimai2.Location = New System.Drawing.Point(20, 67)
        Me.chkAimai2.Name = "chkAimai2"
        Me.chkAimai2.Size = New System.Drawing.Size(162, 20)
        Me.chkAimai2.TabIndex = 1
        Me.chkAimai2.Text = "あいまい検索"
        Me.chkAimai2.UseVisualStyleBackColor = True
        '
        'btnlstSearch
        '
        Me.btnlstSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnlstSearch.AutoEllipsis = True
        Me.btnlstSearch.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnlstSearch.Location = New System.Drawing.Point(206, 63)
        Me.btnlstSearch.Name = "btnlstSearch"
        Me.btnlstSearch.Size = New System.Drawing.Size(109, 26)
        Me.btnlstSearch.TabIndex = 2
        Me.btnlstSearch.Text = "リスト内検索"
        Me.btnlstSearch.UseVisualStyleBackColor = True
        '
        'txtChangeName
        '
        Me.txtChangeName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChangeName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtChangeName.Location = New System.Drawing.Point(20, 31)
        Me.txtChangeName.Name = "txtChangeName"
        Me.txtChangeName.Size = New System.Drawing.Size(295, 19)
        Me.txtChangeName.TabIndex = 0
        '
        'tabReplace
        '
        Me.tabReplace.BackColor = System.Drawing.SystemColors.Control
        Me.tabReplace.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabReplace.Controls.Add(Me.grpRep)
        Me.tabReplace.Location = New System.Drawing.Point(4, 23)
        Me.tabReplace.Name = "tabReplace"
        Me.tabReplace.Padding = New System.Windows.Forms.Padding(3)
        Me.tabReplace.Size = New System.Drawing.Size(385, 276)
        Me.tabReplace.TabIndex = 2
        Me.tabReplace.Text = "置換"
        '
        'grpRep
        '
        Me.grpRep.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpRep.Controls.Add(Me.txtRepAfter)
        Me.grpRep.Controls.Add(Me.Label6)
        Me.grpRep.Controls.Add(Me.chkUpAndLow)
        Me.grpRep.Controls.Add(Me.txtRepBefore)
        Me.grpRep.Controls.Add(Me.Label8)
        Me.grpRep.Location = New System.Drawing.Point(20, 6)
        Me.grpRep.Name = "grpRep"
        Me.grpRep.Size = New System.Drawing.Size(342, 241)
        Me.grpRep.TabIndex = 0
        Me.grpRep.TabStop = False
        Me.grpRep.Text = "文字列置換"
        '
        'txtRepAfter
        '
        Me.txtRepAfter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRepAfter.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtRepAfter.Location = New System.Drawing.Point(20, 104)
        Me.txtRepAfter.Name = "txtRepAfter"
        Me.txtRepAfter.Size = New System.Drawing.Size(296, 19)
        Me.txtRepAfter.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoEllipsis = True
        Me.Label6.Location = New System.Drawing.Point(18, 89)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 12)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "置換後の文字列"
        '
        'chkUpAndLow
        '
        Me.chkUpAndLow.AutoEllipsis = True
        Me.chkUpAndLow.Location = New System.Drawing.Point(20, 151)
        Me.chkUpAndLow.Name = "chkUpAndLow"
        Me.chkUpAndLow.Size = New System.Drawing.Size(169, 16)
        Me.chkUpAndLow.TabIndex = 2
        Me.chkUpAndLow.Text = "大文字小文字を区別する"
        Me.chkUpAndLow.UseVisualStyleBackColor = True
        '
        'txtRepBefore
        '
        Me.txtRepBefore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRepBefore.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtRepBefore.Location = New System.Drawing.Point(20, 46)
        Me.txtRepBefore.Name = "txtRepBefore"
        Me.txtRepBefore.Size = New System.Drawing.Size(296, 19)
        Me.txtRepBefore.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.AutoEllipsis = True
        Me.Label8.Location = New System.Drawing.Point(18, 31)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(95, 12)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "置換前の文字列"
        '
        'tabInsert
        '
        Me.tabInsert.BackColor = System.Drawing.SystemColors.Control
        Me.tabInsert.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabInsert.Controls.Add(Me.rbtInsertStr)
        Me.tabInsert.Controls.Add(Me.rbtInsertPreset)
        Me.tabInsert.Controls.Add(Me.grpInsertPreset)
        Me.tabInsert.Controls.Add(Me.grpInsertStr)
        Me.tabInsert.Controls.Add(Me.grpInsert)
        Me.tabInsert.Location = New System.Drawing.Point(4, 23)
        Me.tabInsert.Name = "tabInsert"
        Me.tabInsert.Padding = New System.Windows.Forms.Padding(3)
        Me.tabInsert.Size = New System.Drawing.Size(385, 276)
        Me.tabInsert.TabIndex = 3
        Me.tabInsert.Text = "挿入"
        '
        'rbtInsertStr
        '
        Me.rbtInsertStr.AutoEllipsis = True
        Me.rbtInsertStr.Location = New System.Drawing.Point(26, 96)
        Me.rbtInsertStr.Name = "rbtInsertStr"
        Me.rbtInsertStr.Size = New System.Drawing.Size(110, 16)
        Me.rbtInsertStr.TabIndex = 1
        Me.rbtInsertStr.Text = "挿入する文字列"
        Me.rbtInsertStr.UseVisualStyleBackColor = True
        '
        'rbtInsertPreset
        '
        Me.rbtInsertPreset.AutoEllipsis = True
        Me.rbtInsertPreset.Checked = True
        Me.rbtInsertPreset.Location = New System.Drawing.Point(26, 6)
        Me.rbtInsertPreset.Name = "rbtInsertPreset"
        Me.rbtInsertPreset.Size = New System.Drawing.Size(68, 16)
        Me.rbtInsertPreset.TabIndex = 0
        Me.rbtInsertPreset.TabStop = True
        Me.rbtInsertPreset.Text = "プリセット"
        Me.rbtInsertPreset.UseVisualStyleBackColor = True
        '
        'grpInsertPreset
        '
        Me.grpInsertPreset.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpInsertPreset.Controls.Add(Me.txtPresetFooter)
        Me.grpInsertPreset.Controls.Add(Me.Label13)
        Me.grpInsertPreset.Controls.Add(Me.Label11)
        Me.grpInsertPreset.Controls.Add(Me.cmbInsertPreset)
        Me.grpInsertPreset.Controls.Add(Me.txtPresetHeader)
        Me.grpInsertPreset.Location = New System.Drawing.Point(20, 6)
        Me.grpInsertPreset.Name = "grpInsertPreset"
        Me.grpInsertPreset.Size = New System.Drawing.Size(342, 84)
        Me.grpInsertPreset.TabIndex = 0
        Me.grpInsertPreset.TabStop = False
        '
        'txtPresetFooter
        '
        Me.txtPresetFooter.Location = New System.Drawing.Point(111, 54)
        Me.txtPresetFooter.MaxLength = 1
        Me.txtPresetFooter.Name = "txtPresetFooter"
        Me.txtPresetFooter.Size = New System.Drawing.Size(24, 19)
        Me.txtPresetFooter.TabIndex = 3
        '
        'Label13
        '
        Me.Label13.AutoEllipsis = True
        Me.Label13.Location = New System.Drawing.Point(135, 57)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(78, 16)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "を末尾に付加"
        '
        'Label11
        '
        Me.Label11.AutoEllipsis = True
        Me.Label11.Location = New System.Drawing.Point(42, 57)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(68, 16)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "を先頭に"
        '
        'cmbInsertPreset
        '
        Me.cmbInsertPreset.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInsertPreset.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbInsertPreset.Location = New System.Drawing.Point(18, 21)
        Me.cmbInsertPreset.Name = "cmbInsertPreset"
        Me.cmbInsertPreset.Size = New System.Drawing.Size(146, 20)
        Me.cmbInsertPreset.TabIndex = 1
        '
        'txtPresetHeader
        '
        Me.txtPresetHeader.Location = New System.Drawing.Point(18, 54)
        Me.txtPresetHeader.MaxLength = 1
        Me.txtPresetHeader.Name = "txtPresetHeader"
        Me.txtPresetHeader.Size = New System.Drawing.Size(24, 19)
        Me.txtPresetHeader.TabIndex = 2
        '
        'grpInsertStr
        '
        Me.grpInsertStr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpInsertStr.Controls.Add(Me.txtInsert)
        Me.grpInsertStr.Location = New System.Drawing.Point(20, 96)
        Me.grpInsertStr.Name = "grpInsertStr"
        Me.grpInsertStr.Size = New System.Drawing.Size(342, 52)
        Me.grpInsertStr.TabIndex = 1
        Me.grpInsertStr.TabStop = False
        '
        'txtInsert
        '
        Me.txtInsert.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInsert.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtInsert.Location = New System.Drawing.Point(18, 21)
        Me.txtInsert.Name = "txtInsert"
        Me.txtInsert.Size = New System.Drawing.Size(295, 19)
        Me.txtInsert.TabIndex = 0
        '
        'grpInsert
        '
        Me.grpInsert.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpInsert.Controls.Add(Me.Label5)
        Me.grpInsert.Controls.Add(Me.lblInsertPos)
        Me.grpInsert.Controls.Add(Me.cmbInsertPos)
        Me.grpInsert.Controls.Add(Me.txtInsertPos)
        Me.grpInsert.Location = New System.Drawing.Point(20, 154)
        Me.grpInsert.Name = "grpInsert"
        Me.grpInsert.Size = New System.Drawing.Size(342, 93)
        Me.grpInsert.TabIndex = 2
        Me.grpInsert.TabStop = False
        Me.grpInsert.Text = "挿入する位置"
        '
        'Label5
        '
        Me.Label5.AutoEllipsis = True
        Me.Label5.Location = New System.Drawing.Point(18, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(117, 12)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "位置を指定"
        '
        'lblInsertPos
        '
        Me.lblInsertPos.AutoEllipsis = True
        Me.lblInsertPos.Location = New System.Drawing.Point(45, 65)
        Me.lblInsertPos.Name = "lblInsertPos"
        Me.lblInsertPos.Size = New System.Drawing.Size(117, 12)
        Me.lblInsertPos.TabIndex = 3
        Me.lblInsertPos.Text = "文字目の次に挿入"
        '
        'cmbInsertPos
        '
        Me.cmbInsertPos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInsertPos.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbInsertPos.Location = New System.Drawing.Point(18, 33)
        Me.cmbInsertPos.Name = "cmbInsertPos"
        Me.cmbInsertPos.Size = New System.Drawing.Size(144, 20)
        Me.cmbInsertPos.TabIndex = 0
        '
        'txtInsertPos
        '
        Me.txtInsertPos.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtInsertPos.Location = New System.Drawing.Point(18, 62)
        Me.txtInsertPos.MaxLength = 3
        Me.txtInsertPos.Name = "txtInsertPos"
        Me.txtInsertPos.permitCharsRegex = "^[0-9]+$"
        Me.txtInsertPos.Size = New System.Drawing.Size(27, 19)
        Me.txtInsertPos.TabIndex = 1
        Me.txtInsertPos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tabDel
        '
        Me.tabDel.BackColor = System.Drawing.SystemColors.Control
        Me.tabDel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabDel.Controls.Add(Me.rbtDelStr)
        Me.tabDel.Controls.Add(Me.rbtDelPos)
        Me.tabDel.Controls.Add(Me.grpPosDel)
        Me.tabDel.Controls.Add(Me.grpDelStr)
        Me.tabDel.Location = New System.Drawing.Point(4, 23)
        Me.tabDel.Name = "tabDel"
        Me.tabDel.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDel.Size = New System.Drawing.Size(385, 276)
        Me.tabDel.TabIndex = 4
        Me.tabDel.Text = "削除"
        '
        'rbtDelStr
        '
        Me.rbtDelStr.AutoEllipsis = True
        Me.rbtDelStr.Checked = True
        Me.rbtDelStr.Location = New System.Drawing.Point(26, 6)
        Me.rbtDelStr.Name = "rbtDelStr"
        Me.rbtDelStr.Size = New System.Drawing.Size(102, 16)
        Me.rbtDelStr.TabIndex = 0
        Me.rbtDelStr.TabStop = True
        Me.rbtDelStr.Text = "削除する文字列"
        Me.rbtDelStr.UseVisualStyleBackColor = True
        '
        'rbtDelPos
        '
        Me.rbtDelPos.AutoEllipsis = True
        Me.rbtDelPos.Location = New System.Drawing.Point(26, 94)
        Me.rbtDelPos.Name = "rbtDelPos"
        Me.rbtDelPos.Size = New System.Drawing.Size(102, 18)
        Me.rbtDelPos.TabIndex = 0
        Me.rbtDelPos.Text = "削除する位置"
        Me.rbtDelPos.UseVisualStyleBackColor = True
        '
        'grpPosDel
        '
        Me.grpPosDel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPosDel.Controls.Add(Me.Label7)
        Me.grpPosDel.Controls.Add(Me.cmbDelPos)
        Me.grpPosDel.Controls.Add(Me.Label12)
        Me.grpPosDel.Controls.Add(Me.Label15)
        Me.grpPosDel.Controls.Add(Me.txtDelPos)
        Me.grpPosDel.Controls.Add(Me.txtDelNum)
        Me.grpPosDel.Location = New System.Drawing.Point(20, 94)
        Me.grpPosDel.Name = "grpPosDel"
        Me.grpPosDel.Size = New System.Drawing.Size(342, 153)
        Me.grpPosDel.TabIndex = 1
        Me.grpPosDel.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoEllipsis = True
        Me.Label7.Location = New System.Drawing.Point(18, 31)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(117, 12)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "位置を指定"
        '
        'cmbDelPos
        '
        Me.cmbDelPos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDelPos.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbDelPos.Location = New System.Drawing.Point(18, 46)
        Me.cmbDelPos.Name = "cmbDelPos"
        Me.cmbDelPos.Size = New System.Drawing.Size(144, 20)
        Me.cmbDelPos.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.AutoEllipsis = True
        Me.Label12.Location = New System.Drawing.Point(45, 86)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(112, 12)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "文字目以降"
        '
        'Label15
        '
        Me.Label15.AutoEllipsis = True
        Me.Label15.Location = New System.Drawing.Point(45, 122)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(114, 12)
        Me.Label15.TabIndex = 20
        Me.Label15.Text = "文字を削除"
        '
        'txtDelPos
        '
        Me.txtDelPos.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtDelPos.Location = New System.Drawing.Point(18, 83)
        Me.txtDelPos.MaxLength = 3
        Me.txtDelPos.Name = "txtDelPos"
        Me.txtDelPos.permitCharsRegex = "^[0-9]+$"
        Me.txtDelPos.Size = New System.Drawing.Size(27, 19)
        Me.txtDelPos.TabIndex = 2
        Me.txtDelPos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDelNum
        '
        Me.txtDelNum.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtDelNum.Location = New System.Drawing.Point(18, 119)
        Me.txtDelNum.MaxLength = 3
        Me.txtDelNum.Name = "txtDelNum"
        Me.txtDelNum.permitCharsRegex = "^[0-9]+$"
        Me.txtDelNum.Size = New System.Drawing.Size(27, 19)
        Me.txtDelNum.TabIndex = 3
        Me.txtDelNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpDelStr
        '
        Me.grpDelStr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDelStr.Controls.Add(Me.cmbDelStr)
        Me.grpDelStr.Controls.Add(Me.Label14)
        Me.grpDelStr.Location = New System.Drawing.Point(20, 6)
        Me.grpDelStr.Name = "grpDelStr"
        Me.grpDelStr.Size = New System.Drawing.Size(342, 72)
        Me.grpDelStr.TabIndex = 0
        Me.grpDelStr.TabStop = False
        '
        'cmbDelStr
        '
        Me.cmbDelStr.Location = New System.Drawing.Point(20, 31)
        Me.cmbDelStr.Name = "cmbDelStr"
        Me.cmbDelStr.Size = New System.Drawing.Size(144, 20)
        Me.cmbDelStr.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.AutoEllipsis = True
        Me.Label14.Location = New System.Drawing.Point(170, 34)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(79, 16)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "を削除"
        '
        'tabSequens
        '
        Me.tabSequens.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabSequens.Controls.Add(Me.GroupBox4)
        Me.tabSequens.Location = New System.Drawing.Point(4, 23)
        Me.tabSequens.Name = "tabSequens"
        Me.tabSequens.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSequens.Size = New System.Drawing.Size(385, 276)
        Me.tabSequens.TabIndex = 5
        Me.tabSequens.Text = "連番"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.grpSequens2)
        Me.GroupBox4.Controls.Add(Me.GroupBox2)
        Me.GroupBox4.Location = New System.Drawing.Point(20, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(342, 241)
        Me.GroupBox4.TabIndex = 15
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "リストの上から順番に連番を付けます"
        '
        'grpSequens2
        '
        Me.grpSequens2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSequens2.Controls.Add(Me.Label10)
        Me.grpSequens2.Controls.Add(Me.chkSeqFresh)
        Me.grpSequens2.Controls.Add(Me.btnConfig2)
        Me.grpSequens2.Location = New System.Drawing.Point(22, 22)
        Me.grpSequens2.Name = "grpSequens2"
        Me.grpSequens2.Size = New System.Drawing.Size(298, 111)
        Me.grpSequens2.TabIndex = 12
        Me.grpSequens2.TabStop = False
        Me.grpSequens2.Text = "連番の設定"
        '
        'Label10
        '
        Me.Label10.AutoEllipsis = True
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(18, 31)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(71, 16)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "連番の設定"
        '
        'chkSeqFresh
        '
        Me.chkSeqFresh.AutoSize = True
        Me.chkSeqFresh.Location = New System.Drawing.Point(20, 66)
        Me.chkSeqFresh.Name = "chkSeqFresh"
        Me.chkSeqFresh.Size = New System.Drawing.Size(141, 16)
        Me.chkSeqFresh.TabIndex = 0
        Me.chkSeqFresh.Text = "現在の連番を振りなおす"
        Me.chkSeqFresh.UseVisualStyleBackColor = True
        '
        'btnConfig2
        '
        Me.btnConfig2.AutoEllipsis = True
        Me.btnConfig2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnConfig2.Location = New System.Drawing.Point(88, 26)
        Me.btnConfig2.Name = "btnConfig2"
        Me.btnConfig2.Size = New System.Drawing.Size(51, 21)
        Me.btnConfig2.TabIndex = 0
        Me.btnConfig2.Text = "..."
        Me.btnConfig2.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtSeqSample)
        Me.GroupBox2.Location = New System.Drawing.Point(22, 148)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(298, 80)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "サンプル"
        '
        'txtSeqSample
        '
        Me.txtSeqSample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSeqSample.Location = New System.Drawing.Point(20, 35)
        Me.txtSeqSample.Name = "txtSeqSample"
        Me.txtSeqSample.ReadOnly = True
        Me.txtSeqSample.Size = New System.Drawing.Size(251, 19)
        Me.txtSeqSample.TabIndex = 0
        '
        'tabAttributes
        '
        Me.tabAttributes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabAttributes.Controls.Add(Me.GroupBox5)
        Me.tabAttributes.Controls.Add(Me.GroupBox1)
        Me.tabAttributes.Location = New System.Drawing.Point(4, 23)
        Me.tabAttributes.Name = "tabAttributes"
        Me.tabAttributes.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAttributes.Size = New System.Drawing.Size(385, 276)
        Me.tabAttributes.TabIndex = 6
        Me.tabAttributes.Text = "タイムスタンプ・属性"
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.dtpCreateDate)
        Me.GroupBox5.Controls.Add(Me.chkAccess)
        Me.GroupBox5.Controls.Add(Me.btnNow)
        Me.GroupBox5.Controls.Add(Me.dtpUpdateDate)
        Me.GroupBox5.Controls.Add(Me.chkUpdate)
        Me.GroupBox5.Controls.Add(Me.dtpAccessDate)
        Me.GroupBox5.Controls.Add(Me.chkCreate)
        Me.GroupBox5.Controls.Add(Me.dtpCreateTime)
        Me.GroupBox5.Controls.Add(Me.dtpAccessTime)
        Me.GroupBox5.Controls.Add(Me.dtpUpdateTime)
        Me.GroupBox5.Location = New System.Drawing.Point(20, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(342, 175)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "タイムスタンプ"
        '
        'dtpCreateDate
        '
        Me.dtpCreateDate.CalendarFont = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dtpCreateDate.CustomFormat = "yyyy'/'MM'/'dd  "
        Me.dtpCreateDate.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dtpCreateDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCreateDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtpCreateDate.Location = New System.Drawing.Point(120, 28)
        Me.dtpCreateDate.Name = "dtpCreateDate"
        Me.dtpCreateDate.Size = New System.Drawing.Size(104, 20)
        Me.dtpCreateDate.TabIndex = 3
        '
        'chkAccess
        '
        Me.chkAccess.AutoEllipsis = True
        Me.chkAccess.Location = New System.Drawing.Point(20, 101)
        Me.chkAccess.Name = "chkAccess"
        Me.chkAccess.Size = New System.Drawing.Size(94, 19)
        Me.chkAccess.TabIndex = 2
        Me.chkAccess.Text = "アクセス日時"
        Me.chkAccess.UseVisualStyleBackColor = True
        '
        'btnNow
        '
        Me.btnNow.AutoEllipsis = True
        Me.btnNow.Location = New System.Drawing.Point(97, 139)
        Me.btnNow.Name = "btnNow"
        Me.btnNow.Size = New System.Drawing.Size(148, 19)
        Me.btnNow.TabIndex = 9
        Me.btnNow.Text = MC_START_NOW
        Me.btnNow.UseVisualStyleBackColor = True
        '
        'dtpUpdateDate
        '
        Me.dtpUpdateDate.CustomFormat = "yyyy'/'MM'/'dd  "
        Me.dtpUpdateDate.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dtpUpdateDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpUpdateDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtpUpdateDate.Location = New System.Drawing.Point(120, 63)
        Me.dtpUpdateDate.Name = "dtpUpdateDate"
        Me.dtpUpdateDate.Size = New System.Drawing.Size(104, 20)
        Me.dtpUpdateDate.TabIndex = 5
        '
        'chkUpdate
        '
        Me.chkUpdate.AutoEllipsis = True
        Me.chkUpdate.Location = New System.Drawing.Point(20, 66)
        Me.chkUpdate.Name = "chkUpdate"
        Me.chkUpdate.Size = New System.Drawing.Size(94, 19)
        Me.chkUpdate.TabIndex = 1
        Me.chkUpdate.Text = "更新日時"
        Me.chkUpdate.UseVisualStyleBackColor = True
        '
        'dtpAccessDate
        '
        Me.dtpAccessDate.CustomFormat = "yyyy'/'MM'/'dd  "
        Me.dtpAccessDate.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dtpAccessDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAccessDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtpAccessDate.Location = New System.Drawing.Point(120, 98)
        Me.dtpAccessDate.Name = "dtpAccessDate"
        Me.dtpAccessDate.Size = New System.Drawing.Size(104, 20)
        Me.dtpAccessDate.TabIndex = 7
        '
        'chkCreate
        '
        Me.chkCreate.AutoEllipsis = True
        Me.chkCreate.Location = New System.Drawing.Point(20, 31)
        Me.chkCreate.Name = "chkCreate"
        Me.chkCreate.Size = New System.Drawing.Size(94, 19)
        Me.chkCreate.TabIndex = 0
        Me.chkCreate.Text = "作成日時"
        Me.chkCreate.UseVisualStyleBackColor = True
        '
        'dtpCreateTime
        '
        Me.dtpCreateTime.CalendarFont = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dtpCreateTime.CustomFormat = "hh':'mm':'ss  "
        Me.dtpCreateTime.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dtpCreateTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpCreateTime.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtpCreateTime.Location = New System.Drawing.Point(230, 28)
        Me.dtpCreateTime.Name = "dtpCreateTime"
        Me.dtpCreateTime.ShowUpDown = True
        Me.dtpCreateTime.Size = New System.Drawing.Size(81, 20)
        Me.dtpCreateTime.TabIndex = 4
        '
        'dtpAccessTime
        '
        Me.dtpAccessTime.CalendarFont = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dtpAccessTime.CustomFormat = "hh':'mm':'ss  "
        Me.dtpAccessTime.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dtpAccessTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpAccessTime.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtpAccessTime.Location = New System.Drawing.Point(230, 98)
        Me.dtpAccessTime.Name = "dtpAccessTime"
        Me.dtpAccessTime.ShowUpDown = True
        Me.dtpAccessTime.Size = New System.Drawing.Size(81, 20)
        Me.dtpAccessTime.TabIndex = 8
        '
        'dtpUpdateTime
        '
        Me.dtpUpdateTime.CalendarFont = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dtpUpdateTime.CustomFormat = "hh':'mm':'ss  "
        Me.dtpUpdateTime.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dtpUpdateTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpUpdateTime.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtpUpdateTime.Location = New System.Drawing.Point(230, 63)
        Me.dtpUpdateTime.Name = "dtpUpdateTime"
        Me.dtpUpdateTime.ShowUpDown = True
        Me.dtpUpdateTime.Size = New System.Drawing.Size(81, 20)
        Me.dtpUpdateTime.TabIndex = 6
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.chkHidden)
        Me.GroupBox1.Controls.Add(Me.chkSystem)
        Me.GroupBox1.Controls.Add(Me.chkArchive)
        Me.GroupBox1.Controls.Add(Me.chkReadOnly)
        Me.GroupBox1.Location = New System.Drawing.Point(20, 187)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(342, 60)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "属性"
        '
        'chkHidden
        '
        Me.chkHidden.AutoEllipsis = True
        Me.chkHidden.Checked = True
        Me.chkHidden.CheckState = System.Windows.Forms.CheckState.Indeterminate
        Me.chkHidden.Location = New System.Drawing.Point(185, 38)
        Me.chkHidden.Name = "chkHidden"
        Me.chkHidden.Size = New System.Drawing.Size(79, 16)
        Me.chkHidden.TabIndex = 3
        Me.chkHidden.Text = "隠しファイル"
        Me.chkHidden.ThreeState = True
        Me.chkHidden.UseVisualStyleBackColor = True
        '
        'chkSystem
        '
        Me.chkSystem.AutoEllipsis = True
        Me.chkSystem.Checked = True
        Me.chkSystem.CheckState = System.Windows.Forms.CheckState.Indeterminate
        Me.chkSystem.Location = New System.Drawing.Point(78, 38)
        Me.chkSystem.Name = "chkSystem"
        Me.chkSystem.Size = New System.Drawing.Size(62, 16)
        Me.chkSystem.TabIndex = 2
        Me.chkSystem.Text = "システム"
        Me.chkSystem.ThreeState = True
        Me.chkSystem.UseVisualStyleBackColor = True
        '
        'chkArchive
        '
        Me.chkArchive.AutoEllipsis = True
        Me.chkArchive.Checked = True
        Me.chkArchive.CheckState = System.Windows.Forms.CheckState.Indeterminate
        Me.chkArchive.Location = New System.Drawing.Point(185, 16)
        Me.chkArchive.Name = "chkArchive"
        Me.chkArchive.Size = New System.Drawing.Size(70, 16)
        Me.chkArchive.TabIndex = 1
        Me.chkArchive.Text = "アーカイブ"
        Me.chkArchive.ThreeState = True
        Me.chkArchive.UseVisualStyleBackColor = True
        '
        'chkReadOnly
        '
        Me.chkReadOnly.AutoEllipsis = True
        Me.chkReadOnly.Checked = True
        Me.chkReadOnly.CheckState = System.Windows.Forms.CheckState.Indeterminate
        Me.chkReadOnly.Location = New System.Drawing.Point(78, 16)
        Me.chkReadOnly.Name = "chkReadOnly"
        Me.chkReadOnly.Size = New System.Drawing.Size(91, 16)
        Me.chkReadOnly.TabIndex = 0
        Me.chkReadOnly.Text = "読み取り専用"
        Me.chkReadOnly.ThreeState = True
        Me.chkReadOnly.UseVisualStyleBackColor = True
        '
        'tabMP3
        '
        Me.tabMP3.BackColor = System.Drawing.SystemColors.Control
        Me.tabMP3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabMP3.Controls.Add(Me.GroupBox3)
        Me.tabMP3.Location = New System.Drawing.Point(4, 23)
        Me.tabMP3.Name = "tabMP3"
        Me.tabMP3.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMP3.Size = New System.Drawing.Size(385, 276)
        Me.tabMP3.TabIndex = 7
        Me.tabMP3.Text = "タグ情報"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.rbtNameFromTag)
        Me.GroupBox3.Controls.Add(Me.rbtTagFromName)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.cmbTargetFile)
        Me.GroupBox3.Controls.Add(Me.grpNameFromTag)
        Me.GroupBox3.Controls.Add(Me.grpTagFromName)
        Me.GroupBox3.Location = New System.Drawing.Point(20, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(342, 241)
        Me.GroupBox3.TabIndex = 18
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "タグ情報"
        '
        'rbtNameFromTag
        '
        Me.rbtNameFromTag.AutoEllipsis = True
        Me.rbtNameFromTag.Location = New System.Drawing.Point(26, 106)
        Me.rbtNameFromTag.Name = "rbtNameFromTag"
        Me.rbtNameFromTag.Size = New System.Drawing.Size(180, 16)
        Me.rbtNameFromTag.TabIndex = 1
        Me.rbtNameFromTag.Text = "タグ情報からファイル名を変更する"
        Me.rbtNameFromTag.UseVisualStyleBackColor = True
        '
        'rbtTagFromName
        '
        Me.rbtTagFromName.AutoEllipsis = True
        Me.rbtTagFromName.Checked = True
        Me.rbtTagFromName.Location = New System.Drawing.Point(26, 51)
        Me.rbtTagFromName.Name = "rbtTagFromName"
        Me.rbtTagFromName.Size = New System.Drawing.Size(182, 16)
        Me.rbtTagFromName.TabIndex = 0
        Me.rbtTagFromName.TabStop = True
        Me.rbtTagFromName.Text = "ファイル名からタイトルを変更する"
        Me.rbtTagFromName.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoEllipsis = True
        Me.Label18.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.Location = New System.Drawing.Point(26, 21)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(75, 16)
        Me.Label18.TabIndex = 17
        Me.Label18.Text = "対象のファイル"
        '
        'cmbTargetFile
        '
        Me.cmbTargetFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTargetFile.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbTargetFile.Location = New System.Drawing.Point(107, 17)
        Me.cmbTargetFile.Name = "cmbTargetFile"
        Me.cmbTargetFile.Size = New System.Drawing.Size(211, 20)
        Me.cmbTargetFile.TabIndex = 17
        '
        'grpNameFromTag
        '
        Me.grpNameFromTag.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpNameFromTag.Controls.Add(Me.txtNameFromTag)
        Me.grpNameFromTag.Controls.Add(Me.Label16)
        Me.grpNameFromTag.Controls.Add(Me.Label17)
        Me.grpNameFromTag.Controls.Add(Me.btnInsertTag)
        Me.grpNameFromTag.Controls.Add(Me.cmbTagInfo)
        Me.grpNameFromTag.Location = New System.Drawing.Point(20, 106)
        Me.grpNameFromTag.Name = "grpNameFromTag"
        Me.grpNameFromTag.Size = New System.Drawing.Size(298, 119)
        Me.grpNameFromTag.TabIndex = 1
        Me.grpNameFromTag.TabStop = False
        Me.grpNameFromTag.Text = "タグ情報からファイル名を変更する"
        '
        'txtNameFromTag
        '
        Me.txtNameFromTag.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNameFromTag.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtNameFromTag.Location = New System.Drawing.Point(20, 87)
        Me.txtNameFromTag.Name = "txtNameFromTag"
        Me.txtNameFromTag.Size = New System.Drawing.Size(260, 19)
        Me.txtNameFromTag.TabIndex = 2
        '
        'Label16
        '
        Me.Label16.AutoEllipsis = True
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(18, 68)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(203, 16)
        Me.Label16.TabIndex = 16
        Me.Label16.Text = "変更後のファイル名"
        '
        'Label17
        '
        Me.Label17.AutoEllipsis = True
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(18, 21)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 16)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "タグ情報"
        '
        'btnInsertTag
        '
        Me.btnInsertTag.AutoEllipsis = True
        Me.btnInsertTag.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnInsertTag.Location = New System.Drawing.Point(229, 39)
        Me.btnInsertTag.Name = "btnInsertTag"
        Me.btnInsertTag.Size = New System.Drawing.Size(51, 21)
        Me.btnInsertTag.TabIndex = 1
        Me.btnInsertTag.Text = "挿入"
        Me.btnInsertTag.UseVisualStyleBackColor = True
        '
        'cmbTagInfo
        '
        Me.cmbTagInfo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTagInfo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbTagInfo.Location = New System.Drawing.Point(20, 40)
        Me.cmbTagInfo.Name = "cmbTagInfo"
        Me.cmbTagInfo.Size = New System.Drawing.Size(203, 20)
        Me.cmbTagInfo.TabIndex = 0
        '
        'grpTagFromName
        '
        Me.grpTagFromName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpTagFromName.Controls.Add(Me.chkBuckUp)
        Me.grpTagFromName.Location = New System.Drawing.Point(20, 51)
        Me.grpTagFromName.Name = "grpTagFromName"
        Me.grpTagFromName.Size = New System.Drawing.Size(298, 49)
        Me.grpTagFromName.TabIndex = 17
        Me.grpTagFromName.TabStop = False
        '
        'chkBuckUp
        '
        Me.chkBuckUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkBuckUp.AutoEllipsis = True
        Me.chkBuckUp.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkBuckUp.Location = New System.Drawing.Point(18, 21)
        Me.chkBuckUp.Name = "chkBuckUp"
        Me.chkBuckUp.Size = New System.Drawing.Size(262, 18)
        Me.chkBuckUp.TabIndex = 3
        Me.chkBuckUp.Text = "バックアップファイルを作成する"
        Me.chkBuckUp.UseVisualStyleBackColor = True
        '
        'btnExecUndo
        '
        Me.btnExecUndo.AutoEllipsis = True
        Me.btnExecUndo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExecUndo.Location = New System.Drawing.Point(26, 125)
        Me.btnExecUndo.Name = "btnExecUndo"
        Me.btnExecUndo.Size = New System.Drawing.Size(101, 35)
        Me.btnExecUndo.TabIndex = 2
        Me.btnExecUndo.Text = "実行前に戻す"
        Me.btnExecUndo.UseVisualStyleBackColor = True
        '
        'grpJikko
        '
        Me.grpJikko.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpJikko.Controls.Add(Me.rbtChangeAllFile)
        Me.grpJikko.Controls.Add(Me.rbtChangeSelectedFile)
        Me.grpJikko.Controls.Add(Me.btnExecConf)
        Me.grpJikko.Controls.Add(Me.btnExecUndo)
        Me.grpJikko.Controls.Add(Me.btnExecRename)
        Me.grpJikko.Location = New System.Drawing.Point(744, 284)
        Me.grpJikko.Name = "grpJikko"
        Me.grpJikko.Size = New System.Drawing.Size(153, 303)
        Me.grpJikko.TabIndex = 3
        Me.grpJikko.TabStop = False
        Me.grpJikko.Text = "実行設定"
        '
        'rbtChangeAllFile
        '
        Me.rbtChangeAllFile.AutoSize = True
        Me.rbtChangeAllFile.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbtChangeAllFile.Location = New System.Drawing.Point(13, 81)
        Me.rbtChangeAllFile.Name = "rbtChangeAllFile"
        Me.rbtChangeAllFile.Size = New System.Drawing.Size(93, 16)
        Me.rbtChangeAllFile.TabIndex = 1
        Me.rbtChangeAllFile.TabStop = True
        Me.rbtChangeAllFile.Text = "全ファイル変更"
        Me.rbtChangeAllFile.UseVisualStyleBackColor = True
        '
        'rbtChangeSelectedFile
        '
        Me.rbtChangeSelectedFile.AutoSize = True
        Me.rbtChangeSelectedFile.Checked = True
        Me.rbtChangeSelectedFile.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbtChangeSelectedFile.Location = New System.Drawing.Point(13, 37)
        Me.rbtChangeSelectedFile.Name = "rbtChangeSelectedFile"
        Me.rbtChangeSelectedFile.Size = New System.Drawing.Size(126, 16)
        Me.rbtChangeSelectedFile.TabIndex = 0
        Me.rbtChangeSelectedFile.TabStop = True
        Me.rbtChangeSelectedFile.Text = "選択ファイルのみ変更"
        Me.rbtChangeSelectedFile.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmEdit, Me.tsmDisplay, Me.tsmConfig, Me.tsmExec, Me.tsmHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(909, 26)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOpenFolderMain, Me.tsmImportMain, Me.ToolStripSeparator4, Me.tsmEndMain, Me.tsmEndClearMain})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(85, 22)
        Me.tsmFile.Text = "ファイル(&F)"
        '
        'tsmOpenFolderMain
        '
        Me.tsmOpenFolderMain.Image = CType(resources.GetObject("tsmOpenFolderMain.Image"), System.Drawing.Image)
        Me.tsmOpenFolderMain.Name = "tsmOpenFolderMain"
        Me.tsmOpenFolderMain.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.tsmOpenFolderMain.Size = New System.Drawing.Size(227, 22)
        Me.tsmOpenFolderMain.Text = "フォルダを開く(&O)"
        '
        'tsmImportMain
        '
        Me.tsmImportMain.Image = CType(resources.GetObject("tsmImportMain.Image"), System.Drawing.Image)
        Me.tsmImportMain.Name = "tsmImportMain"
        Me.tsmImportMain.Size = New System.Drawing.Size(227, 22)
        Me.tsmImportMain.Text = "リストにいんぽーと(&I)"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(224, 6)
        '
        'tsmEndMain
        '
        Me.tsmEndMain.Image = CType(resources.GetObject("tsmEndMain.Image"), System.Drawing.Image)
        Me.tsmEndMain.Name = "tsmEndMain"
        Me.tsmEndMain.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.tsmEndMain.Size = New System.Drawing.Size(227, 22)
        Me.tsmEndMain.Text = "終了(X)"
        '
        'tsmEndClearMain
        '
        Me.tsmEndClearMain.Image = CType(resources.GetObject("tsmEndClearMain.Image"), System.Drawing.Image)
        Me.tsmEndClearMain.Name = "tsmEndClearMain"
        Me.tsmEndClearMain.Size = New System.Drawing.Size(227, 22)
        Me.tsmEndClearMain.Text = "設定を初期化して終了"
        '
        'tsmEdit
        '
        Me.tsmEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmUndoMain, Me.ToolStripSeparator5, Me.tsmAllSelectMain, Me.tsmSelectChangeMain, Me.ToolStripSeparator10, Me.tsmAllClearMain, Me.tsmClearMain, Me.ToolStripSeparator6, Me.tsmRecycleMain, Me.tsmFullDeleteMain})
        Me.tsmEdit.Name = "tsmEdit"
        Me.tsmEdit.Size = New System.Drawing.Size(61, 22)
        Me.tsmEdit.Text = "編集(&E)"
        '
        'tsmUndoMain
        '
        Me.tsmUndoMain.Image = CType(resources.GetObject("tsmUndoMain.Image"), System.Drawing.Image)
        Me.tsmUndoMain.Name = "tsmUndoMain"
        Me.tsmUndoMain.Size = New System.Drawing.Size(256, 22)
        Me.tsmUndoMain.Text = "リストを元に戻す(&U)"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(253, 6)
        '
        'tsmAllSelectMain
        '
        Me.tsmAllSelectMain.Image = CType(resources.GetObject("tsmAllSelectMain.Image"), System.Drawing.Image)
        Me.tsmAllSelectMain.Name = "tsmAllSelectMain"
        Me.tsmAllSelectMain.Size = New System.Drawing.Size(256, 22)
        Me.tsmAllSelectMain.Text = "リストをすべて選択(&A)"
        '
        'tsmSelectChangeMain
        '
        Me.tsmSelectChangeMain.Image = CType(resources.GetObject("tsmSelectChangeMain.Image"), System.Drawing.Image)
        Me.tsmSelectChangeMain.Name = "tsmSelectChangeMain"
        Me.tsmSelectChangeMain.Size = New System.Drawing.Size(256, 22)
        Me.tsmSelectChangeMain.Text = "選択の切り替え(&I)"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(253, 6)
        '
        'tsmAllClearMain
        '
        Me.tsmAllClearMain.Image = CType(resources.GetObject("tsmAllClearMain.Image"), System.Drawing.Image)
        Me.tsmAllClearMain.Name = "tsmAllClearMain"
        Me.tsmAllClearMain.Size = New System.Drawing.Size(256, 22)
        Me.tsmAllClearMain.Text = "リストをすべてクリア"
        '
        'tsmClearMain
        '
        Me.tsmClearMain.Image = CType(resources.GetObject("tsmClearMain.Image"), System.Drawing.Image)
        Me.tsmClearMain.Name = "tsmClearMain"
        Me.tsmClearMain.Size = New System.Drawing.Size(256, 22)
        Me.tsmClearMain.Text = "選択されたファイルをクリア(&D)"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(253, 6)
        '
        'tsmRecycleMain
        '
        Me.tsmRecycleMain.Image = CType(resources.GetObject("tsmRecycleMain.Image"), System.Drawing.Image)
        Me.tsmRecycleMain.Name = "tsmRecycleMain"
        Me.tsmRecycleMain.Size = New System.Drawing.Size(256, 22)
        Me.tsmRecycleMain.Text = "選択されたファイルをごみ箱へ"
        '
        'tsmFullDeleteMain
        '
        Me.tsmFullDeleteMain.Image = CType(resources.GetObject("tsmFullDeleteMain.Image"), System.Drawing.Image)
        Me.tsmFullDeleteMain.Name = "tsmFullDeleteMain"
        Me.tsmFullDeleteMain.Size = New System.Drawing.Size(256, 22)
        Me.tsmFullDeleteMain.Text = "選択されたファイルを完全に削除"
        '
        'tsmDisplay
        '
        Me.tsmDisplay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmIsDispToolbar, Me.tsmIsDispStatusbar})
        Me.tsmDisplay.Name = "tsmDisplay"
        Me.tsmDisplay.Size = New System.Drawing.Size(62, 22)
        Me.tsmDisplay.Text = "表示(&V)"
        '
        'tsmIsDispToolbar
        '
        Me.tsmIsDispToolbar.CheckOnClick = True
        Me.tsmIsDispToolbar.Name = "tsmIsDispToolbar"
        Me.tsmIsDispToolbar.Size = New System.Drawing.Size(178, 22)
        Me.tsmIsDispToolbar.Text = "ツールバー(&T)"
        '
        'tsmIsDispStatusbar
        '
        Me.tsmIsDispStatusbar.CheckOnClick = True
        Me.tsmIsDispStatusbar.Name = "tsmIsDispStatusbar"
        Me.tsmIsDispStatusbar.Size = New System.Drawing.Size(178, 22)
        Me.tsmIsDispStatusbar.Text = "ステータスバー(&S)"
        '
        'tsmConfig
        '
        Me.tsmConfig.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmAdvancedSettingsMain, Me.tsmSequensMain})
        Me.tsmConfig.Name = "tsmConfig"
        Me.tsmConfig.Size = New System.Drawing.Size(62, 22)
        Me.tsmConfig.Text = "設定(&C)"
        '
        'tsmAdvancedSettingsMain
        '
        Me.tsmAdvancedSettingsMain.Image = CType(resources.GetObject("tsmAdvancedSettingsMain.Image"), System.Drawing.Image)
        Me.tsmAdvancedSettingsMain.Name = "tsmAdvancedSettingsMain"
        Me.tsmAdvancedSettingsMain.Size = New System.Drawing.Size(143, 22)
        Me.tsmAdvancedSettingsMain.Text = "詳細設定(&O)"
        '
        'tsmSequensMain
        '
        Me.tsmSequensMain.Image = CType(resources.GetObject("tsmSequensMain.Image"), System.Drawing.Image)
        Me.tsmSequensMain.Name = "tsmSequensMain"
        Me.tsmSequensMain.Size = New System.Drawing.Size(143, 22)
        Me.tsmSequensMain.Text = "連番設定(&R)"
        '
        'tsmExec
        '
        Me.tsmExec.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmExecUndoMain, Me.ToolStripSeparator9, Me.tsmExecConfMain, Me.tsmExecRenameMain})
        Me.tsmExec.Name = "tsmExec"
        Me.tsmExec.Size = New System.Drawing.Size(61, 22)
        Me.tsmExec.Text = "実行(&E)"
        '
        'tsmExecUndoMain
        '
        Me.tsmExecUndoMain.Image = CType(resources.GetObject("tsmExecUndoMain.Image"), System.Drawing.Image)
        Me.tsmExecUndoMain.Name = "tsmExecUndoMain"
        Me.tsmExecUndoMain.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.tsmExecUndoMain.Size = New System.Drawing.Size(189, 22)
        Me.tsmExecUndoMain.Text = "実行前に戻す(&U)"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(186, 6)
        '
        'tsmExecConfMain
        '
        Me.tsmExecConfMain.Image = CType(resources.GetObject("tsmExecConfMain.Image"), System.Drawing.Image)
        Me.tsmExecConfMain.Name = "tsmExecConfMain"
        Me.tsmExecConfMain.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.tsmExecConfMain.Size = New System.Drawing.Size(189, 22)
        Me.tsmExecConfMain.Text = "実行確認(&P)"
        '
        'tsmExecRenameMain
        '
        Me.tsmExecRenameMain.Image = CType(resources.GetObject("tsmExecRenameMain.Image"), System.Drawing.Image)
        Me.tsmExecRenameMain.Name = "tsmExecRenameMain"
        Me.tsmExecRenameMain.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.tsmExecRenameMain.Size = New System.Drawing.Size(189, 22)
        Me.tsmExecRenameMain.Text = "実行(&F)"
        '
        'tsmHelp
        '
        Me.tsmHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmVersionMain, Me.tsmHelpMain})
        Me.tsmHelp.Name = "tsmHelp"
        Me.tsmHelp.Size = New System.Drawing.Size(75, 22)
        Me.tsmHelp.Text = "ヘルプ(&H)"
        '
        'tsmVersionMain
        '
        Me.tsmVersionMain.Image = CType(resources.GetObject("tsmVersionMain.Image"), System.Drawing.Image)
        Me.tsmVersionMain.Name = "tsmVersionMain"
        Me.tsmVersionMain.Size = New System.Drawing.Size(178, 22)
        Me.tsmVersionMain.Text = "バージョン情報(&A)"
        '
        'tsmHelpMain
        '
        Me.tsmHelpMain.Image = CType(resources.GetObject("tsmHelpMain.Image"), System.Drawing.Image)
        Me.tsmHelpMain.Name = "tsmHelpMain"
        Me.tsmHelpMain.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.tsmHelpMain.Size = New System.Drawing.Size(178, 22)
        Me.tsmHelpMain.Text = "ヘルプ(&H)"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssProgressBar, Me.tssLblMemo, Me.tssLblAllFile, Me.tssLblSelectedFile})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 652)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.StatusStrip.Size = New System.Drawing.Size(909, 27)
        Me.StatusStrip.TabIndex = 21
        Me.StatusStrip.Text = "StatusStrip1"
        '
        'tssProgressBar
        '
        Me.tssProgressBar.Name = "tssProgressBar"
        Me.tssProgressBar.Size = New System.Drawing.Size(130, 21)
        '
        'tssLblMemo
        '
        Me.tssLblMemo.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tssLblMemo.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.tssLblMemo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tssLblMemo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tssLblMemo.ForeColor = System.Drawing.Color.Firebrick
        Me.tssLblMemo.Name = "tssLblMemo"
        Me.tssLblMemo.Size = New System.Drawing.Size(254, 22)
        Me.tssLblMemo.Spring = True
        Me.tssLblMemo.Text = "＊＊＊＊＊＊＊＊＊＊＊＊＊＊"
        Me.tssLblMemo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tssLblAllFile
        '
        Me.tssLblAllFile.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tssLblAllFile.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.tssLblAllFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tssLblAllFile.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tssLblAllFile.Name = "tssLblAllFile"
        Me.tssLblAllFile.Size = New System.Drawing.Size(254, 22)
        Me.tssLblAllFile.Spring = True
        Me.tssLblAllFile.Text = "全ファイル 9999999"
        Me.tssLblAllFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tssLblSelectedFile
        '
        Me.tssLblSelectedFile.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tssLblSelectedFile.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.tssLblSelectedFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tssLblSelectedFile.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tssLblSelectedFile.Name = "tssLblSelectedFile"
        Me.tssLblSelectedFile.Size = New System.Drawing.Size(254, 22)
        Me.tssLblSelectedFile.Spring = True
        Me.tssLblSelectedFile.Text = "選択しているファイル 9999999"
        Me.tssLblSelectedFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BottomToolStripPanel
        '
        Me.BottomToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.BottomToolStripPanel.Name = "BottomToolStripPanel"
        Me.BottomToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.BottomToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BottomToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'TopToolStripPanel
        '
        Me.TopToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopToolStripPanel.Name = "TopToolStripPanel"
        Me.TopToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.TopToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.TopToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'RightToolStripPanel
        '
        Me.RightToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.RightToolStripPanel.Name = "RightToolStripPanel"
        Me.RightToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RightToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.RightToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'LeftToolStripPanel
        '
        Me.LeftToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.LeftToolStripPanel.Name = "LeftToolStripPanel"
        Me.LeftToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.LeftToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LeftToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'ContentPanel
        '
        Me.ContentPanel.Size = New System.Drawing.Size(150, 175)
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOpnFolderTool, Me.tsmImportTool, Me.ToolStripSeparator2, Me.tsmUndoTool, Me.tsmAllSelectTool, Me.tsmSelectChangeTool, Me.tsmAllClearTool, Me.tsmClearTool, Me.tsmRecycleTool, Me.tsmFullDeleteTool, Me.ToolStripSeparator3, Me.tsmExecUndoTool, Me.tsmExecConfTool, Me.tsmExecRenameTool, Me.ToolStripSeparator11, Me.tsmAdvancedSettingsTool, Me.tsmSequensTool, Me.ToolStripSeparator12, Me.tsmVersionTool, Me.tsmHelpTool})
        Me.ToolStrip.Location = New System.Drawing.Point(3, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(404, 25)
        Me.ToolStrip.TabIndex = 0
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'tsmOpnFolderTool
        '
        Me.tsmOpnFolderTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmOpnFolderTool.Image = CType(resources.GetObject("tsmOpnFolderTool.Image"), System.Drawing.Image)
        Me.tsmOpnFolderTool.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsmOpnFolderTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmOpnFolderTool.Name = "tsmOpnFolderTool"
        Me.tsmOpnFolderTool.Size = New System.Drawing.Size(23, 22)
        Me.tsmOpnFolderTool.Text = "フォルダを開く"
        Me.tsmOpnFolderTool.ToolTipText = "フォルダを開く  Ctrl+O"
        '
        'tsmImportTool
        '
        Me.tsmImportTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmImportTool.Image = CType(resources.GetObject("tsmImportTool.Image"), System.Drawing.Image)
        Me.tsmImportTool.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsmImportTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmImportTool.Name = "tsmImportTool"
        Me.tsmImportTool.Size = New System.Drawing.Size(23, 22)
        Me.tsmImportTool.Text = "リストにいんぽーと"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsmUndoTool
        '
        Me.tsmUndoTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmUndoTool.Image = CType(resources.GetObject("tsmUndoTool.Image"), System.Drawing.Image)
        Me.tsmUndoTool.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsmUndoTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmUndoTool.Name = "tsmUndoTool"
        Me.tsmUndoTool.Size = New System.Drawing.Size(23, 22)
        Me.tsmUndoTool.ToolTipText = "リストを元に戻す  Ctrl+Z"
        '
        'tsmAllSelectTool
        '
        Me.tsmAllSelectTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmAllSelectTool.Image = CType(resources.GetObject("tsmAllSelectTool.Image"), System.Drawing.Image)
        Me.tsmAllSelectTool.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsmAllSelectTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmAllSelectTool.Name = "tsmAllSelectTool"
        Me.tsmAllSelectTool.Size = New System.Drawing.Size(23, 22)
        Me.tsmAllSelectTool.Text = " すべて選択"
        Me.tsmAllSelectTool.ToolTipText = "すべて選択  Ctrl+A"
        '
        'tsmSelectChangeTool
        '
        Me.tsmSelectChangeTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmSelectChangeTool.Image = CType(resources.GetObject("tsmSelectChangeTool.Image"), System.Drawing.Image)
        Me.tsmSelectChangeTool.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsmSelectChangeTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmSelectChangeTool.Name = "tsmSelectChangeTool"
        Me.tsmSelectChangeTool.Size = New System.Drawing.Size(23, 22)
        Me.tsmSelectChangeTool.Text = " 選択の切り替え"
        Me.tsmSelectChangeTool.ToolTipText = "選択の切り替え  Ctrl+I"
        '
        'tsmAllClearTool
        '
        Me.tsmAllClearTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmAllClearTool.Image = CType(resources.GetObject("tsmAllClearTool.Image"), System.Drawing.Image)
        Me.tsmAllClearTool.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsmAllClearTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmAllClearTool.Name = "tsmAllClearTool"
        Me.tsmAllClearTool.Size = New System.Drawing.Size(23, 22)
        Me.tsmAllClearTool.Text = " すべてクリア"
        Me.tsmAllClearTool.ToolTipText = "すべてクリア  Ctrl+Del"
        '
        'tsmClearTool
        '
        Me.tsmClearTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmClearTool.Image = CType(resources.GetObject("tsmClearTool.Image"), System.Drawing.Image)
        Me.tsmClearTool.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsmClearTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmClearTool.Name = "tsmClearTool"
        Me.tsmClearTool.Size = New System.Drawing.Size(23, 22)
        Me.tsmClearTool.Text = "選択されたファイルをクリア"
        Me.tsmClearTool.ToolTipText = "選択されたファイルをクリア  Del"
        '
        'tsmRecycleTool
        '
        Me.tsmRecycleTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmRecycleTool.Image = CType(resources.GetObject("tsmRecycleTool.Image"), System.Drawing.Image)
        Me.tsmRecycleTool.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsmRecycleTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmRecycleTool.Name = "tsmRecycleTool"
        Me.tsmRecycleTool.Size = New System.Drawing.Size(23, 22)
        Me.tsmRecycleTool.Text = "選択されたファイルをゴミ箱へ"
        Me.tsmRecycleTool.ToolTipText = "選択されたファイルをゴミ箱へ  Alt+Del"
        '
        'tsmFullDeleteTool
        '
        Me.tsmFullDeleteTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmFullDeleteTool.Image = CType(resources.GetObject("tsmFullDeleteTool.Image"), System.Drawing.Image)
        Me.tsmFullDeleteTool.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsmFullDeleteTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmFullDeleteTool.Name = "tsmFullDeleteTool"
        Me.tsmFullDeleteTool.Size = New System.Drawing.Size(23, 22)
        Me.tsmFullDeleteTool.Text = "選択されたファイルを完全に削除"
        Me.tsmFullDeleteTool.ToolTipText = "選択されたファイルを完全に削除  Shift+Del"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tsmExecUndoTool
        '
        Me.tsmExecUndoTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmExecUndoTool.Image = CType(resources.GetObject("tsmExecUndoTool.Image"), System.Drawing.Image)
        Me.tsmExecUndoTool.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsmExecUndoTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmExecUndoTool.Name = "tsmExecUndoTool"
        Me.tsmExecUndoTool.Size = New System.Drawing.Size(23, 22)
        Me.tsmExecUndoTool.Text = " 実行前に戻す"
        Me.tsmExecUndoTool.ToolTipText = "実行前に戻す  F3"
        '
        'tsmExecConfTool
        '
        Me.tsmExecConfTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmExecConfTool.Image = CType(resources.GetObject("tsmExecConfTool.Image"), System.Drawing.Image)
        Me.tsmExecConfTool.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsmExecConfTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmExecConfTool.Name = "tsmExecConfTool"
        Me.tsmExecConfTool.Size = New System.Drawing.Size(23, 22)
        Me.tsmExecConfTool.Text = "実行確認"
        Me.tsmExecConfTool.ToolTipText = "実行確認  F4"
        '
        'tsmExecRenameTool
        '
        Me.tsmExecRenameTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmExecRenameTool.Image = CType(resources.GetObject("tsmExecRenameTool.Image"), System.Drawing.Image)
        Me.tsmExecRenameTool.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsmExecRenameTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmExecRenameTool.Name = "tsmExecRenameTool"
        Me.tsmExecRenameTool.Size = New System.Drawing.Size(23, 22)
        Me.tsmExecRenameTool.Text = "実行"
        Me.tsmExecRenameTool.ToolTipText = "実行  F5"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 25)
        '
        'tsmAdvancedSettingsTool
        '
        Me.tsmAdvancedSettingsTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmAdvancedSettingsTool.Image = CType(resources.GetObject("tsmAdvancedSettingsTool.Image"), System.Drawing.Image)
        Me.tsmAdvancedSettingsTool.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsmAdvancedSettingsTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmAdvancedSettingsTool.Name = "tsmAdvancedSettingsTool"
        Me.tsmAdvancedSettingsTool.Size = New System.Drawing.Size(23, 22)
        Me.tsmAdvancedSettingsTool.Text = " 詳細設定"
        Me.tsmAdvancedSettingsTool.ToolTipText = "詳細設定"
        '
        'tsmSequensTool
        '
        Me.tsmSequensTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmSequensTool.Image = CType(resources.GetObject("tsmSequensTool.Image"), System.Drawing.Image)
        Me.tsmSequensTool.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsmSequensTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmSequensTool.Name = "tsmSequensTool"
        Me.tsmSequensTool.Size = New System.Drawing.Size(23, 22)
        Me.tsmSequensTool.Text = "連番設定"
        Me.tsmSequensTool.ToolTipText = "連番設定"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        '
        'tsmVersionTool
        '
        Me.tsmVersionTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmVersionTool.Image = CType(resources.GetObject("tsmVersionTool.Image"), System.Drawing.Image)
        Me.tsmVersionTool.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsmVersionTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmVersionTool.Name = "tsmVersionTool"
        Me.tsmVersionTool.Size = New System.Drawing.Size(23, 22)
        Me.tsmVersionTool.Text = " バージョン情報"
        Me.tsmVersionTool.ToolTipText = "バージョン情報"
        '
        'tsmHelpTool
        '
        Me.tsmHelpTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmHelpTool.Image = CType(resources.GetObject("tsmHelpTool.Image"), System.Drawing.Image)
        Me.tsmHelpTool.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsmHelpTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmHelpTool.Name = "tsmHelpTool"
        Me.tsmHelpTool.Size = New System.Drawing.Size(23, 22)
        Me.tsmHelpTool.Text = "ヘルプ"
        Me.tsmHelpTool.ToolTipText = "ヘルプ F1"
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Panel1)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.lstFileData)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.grpImport)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.grpShibori)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.grpJikko)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(909, 601)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 26)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(909, 626)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip)
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.tabControl)
        Me.Panel1.Location = New System.Drawing.Point(339, 284)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(393, 303)
        Me.Panel1.TabIndex = 2
        '
        'lstFileData
        '
        Me.lstFileData.AllowDrop = True
        Me.lstFileData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstFileData.columnComparermodes = Nothing
        Me.lstFileData.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstFileData.FullRowSelect = True
        Me.lstFileData.GridLines = True
        Me.lstFileData.LabelEdit = True
        Me.lstFileData.Location = New System.Drawing.Point(12, 10)
        Me.lstFileData.Name = "lstFileData"
        Me.lstFileData.Size = New System.Drawing.Size(885, 258)
        Me.lstFileData.TabIndex = 4
        Me.lstFileData.UseCompatibleStateImageBehavior = False
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "File.ico")
        '
        'ErrorProvider
        '
        Me.ErrorProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.ErrorProvider.ContainerControl = Me
        '
        'NotifyIcon
        '
        Me.NotifyIcon.ContextMenuStrip = Me.ContextMenuStrip2
        Me.NotifyIcon.Text = "NotifyIcon1"
        Me.NotifyIcon.Visible = True
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmHelpCtxt, Me.tsmVersionCtxt, Me.tsmAdvancedSettingsCtxt, Me.ToolStripSeparator13, Me.tsmShowCtxt, Me.tsmEndCtxt})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(275, 120)
        '
        'tsmHelpCtxt
        '
        Me.tsmHelpCtxt.Image = CType(resources.GetObject("tsmHelpCtxt.Image"), System.Drawing.Image)
        Me.tsmHelpCtxt.Name = "tsmHelpCtxt"
        Me.tsmHelpCtxt.Size = New System.Drawing.Size(274, 22)
        Me.tsmHelpCtxt.Text = "ヘルプ(&H)"
        '
        'tsmVersionCtxt
        '
        Me.tsmVersionCtxt.Image = CType(resources.GetObject("tsmVersionCtxt.Image"), System.Drawing.Image)
        Me.tsmVersionCtxt.Name = "tsmVersionCtxt"
        Me.tsmVersionCtxt.Size = New System.Drawing.Size(274, 22)
        Me.tsmVersionCtxt.Text = "バージョン情報(&A)"
        '
        'tsmAdvancedSettingsCtxt
        '
        Me.tsmAdvancedSettingsCtxt.Image = CType(resources.GetObject("tsmAdvancedSettingsCtxt.Image"), System.Drawing.Image)
        Me.tsmAdvancedSettingsCtxt.Name = "tsmAdvancedSettingsCtxt"
        Me.tsmAdvancedSettingsCtxt.Size = New System.Drawing.Size(274, 22)
        Me.tsmAdvancedSettingsCtxt.Text = "詳細設定(&O)"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(271, 6)
        '
        'tsmShowCtxt
        '
        Me.tsmShowCtxt.Image = CType(resources.GetObject("tsmShowCtxt.Image"), System.Drawing.Image)
        Me.tsmShowCtxt.Name = "tsmShowCtxt"
        Me.tsmShowCtxt.Size = New System.Drawing.Size(274, 22)
        Me.tsmShowCtxt.Text = "画面を表示する"
        '
        'tsmEndCtxt
        '
        Me.tsmEndCtxt.Image = CType(resources.GetObject("tsmEndCtxt.Image"), System.Drawing.Image)
        Me.tsmEndCtxt.Name = "tsmEndCtxt"
        Me.tsmEndCtxt.Size = New System.Drawing.Size(274, 22)
        Me.tsmEndCtxt.Text = "常駐アプリケーションを終了する(&X)"
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.Label19)
        Me.GroupBox6.Controls.Add(Me.CheckBox1)
        Me.GroupBox6.Controls.Add(Me.Button1)
        Me.GroupBox6.Location = New System.Drawing.Point(22, 22)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(298, 111)
        Me.GroupBox6.TabIndex = 12
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "連番の設定"
        '
        'Label19
        '
        Me.Label19.AutoEllipsis = True
        Me.Label19.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.Location = New System.Drawing.Point(18, 31)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(71, 16)
        Me.Label19.TabIndex = 12
        Me.Label19.Text = "連番の設定"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(20, 66)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(141, 16)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "現在の連番を振りなおす"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.AutoEllipsis = True
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(88, 26)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(51, 21)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.TextBox1)
        Me.GroupBox7.Location = New System.Drawing.Point(22, 148)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(298, 80)
        Me.GroupBox7.TabIndex = 14
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "サンプル"
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(20, 35)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(251, 19)
        Me.TextBox1.TabIndex = 0
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(318, 6)
        '
        'tsmProperty
        '
        Me.tsmProperty.Name = "tsmProperty"
        Me.tsmProperty.Size = New System.Drawing.Size(321, 22)
        Me.tsmProperty.Text = "プロパティ(&R)"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(909, 679)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(917, 517)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Re:Name"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.grpImport.ResumeLayout(False)
        Me.grpImport.PerformLayout()
        Me.grpShibori.ResumeLayout(False)
        Me.grpShibori.PerformLayout()
        Me.tabControl.ResumeLayout(False)
        Me.tabChangeName.ResumeLayout(False)
        Me.grpSequens.ResumeLayout(False)
        Me.grpSequens.PerformLayout()
        Me.grpLstSearch.ResumeLayout(False)
        Me.grpLstSearch.PerformLayout()
        Me.tabReplace.ResumeLayout(False)
        Me.grpRep.ResumeLayout(False)
        Me.grpRep.PerformLayout()
        Me.tabInsert.ResumeLayout(False)
        Me.grpInsertPreset.ResumeLayout(False)
        Me.grpInsertPreset.PerformLayout()
        Me.grpInsertStr.ResumeLayout(False)
        Me.grpInsertStr.PerformLayout()
        Me.grpInsert.ResumeLayout(False)
        Me.grpInsert.PerformLayout()
        Me.tabDel.ResumeLayout(False)
        Me.grpPosDel.ResumeLayout(False)
        Me.grpPosDel.PerformLayout()
        Me.grpDelStr.ResumeLayout(False)
        Me.tabSequens.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.grpSequens2.ResumeLayout(False)
        Me.grpSequens2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tabAttributes.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.tabMP3.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.grpNameFromTag.ResumeLayout(False)
        Me.grpNameFromTag.PerformLayout()
        Me.grpTagFromName.ResumeLayout(False)
        Me.grpJikko.ResumeLayout(False)
        Me.grpJikko.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

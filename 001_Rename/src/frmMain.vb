' Main form class of a file-renaming tool, split as a partial class so its control fields and
' constants live apart from its logic. WithEvents fields hold the toolbar buttons, menu items,
' tray icon, tabs and input boxes. Private state covers a change factory, parallel undo lists of
' change data and list-view snapshots, a file watcher with the process that ends it, and the MP3
' and Exif tag-name arrays. Constants supply the fixed Japanese captions, prompts and messages,
' plus the toolbar-edge tokens.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because each control is declared WithEvents, any handler with a Handles clause on it follows
    ''' the field, so assigning a new instance moves the handlers to that instance. Friend scope
    ''' lets other code in the same assembly reach the controls.
    ''' </summary>
    Friend WithEvents tsmAllSelectTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmAllClearTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmAdvancedSettingsTool As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' The separators only divide groups of buttons or menu items, and the gaps in their numbering
    ''' have no effect at run time.
    ''' </summary>
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmExecRenameTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmVersionTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmSelectChangeTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmExecUndoTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmDisplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmIsDispToolbar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmIsDispStatusbar As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The standard ErrorProvider shows an icon and text beside a control through SetError. Passing
    ''' an empty message removes the icon again.
    ''' </summary>
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    ''' <summary>
    ''' The four edge panels and the content panel are the parts of a ToolStripContainer layout. A
    ''' toolbar sits in whichever edge panel holds it, which matches the four MC_TOOLBAR_POS tokens
    ''' below.
    ''' </summary>
    Friend WithEvents BottomToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents TopToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents RightToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents LeftToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents ContentPanel As System.Windows.Forms.ToolStripContentPanel
    Friend WithEvents tsmImportTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmUndoTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmClearTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmRecycleTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmFullDeleteTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmExecConfTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmSequensTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmSequensMain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmImportMain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The NotifyIcon puts an icon in the Windows notification area. The context menu items
    ''' declared next are named for showing the form, opening help and settings, showing the version
    ''' and ending the program.
    ''' </summary>
    Friend WithEvents NotifyIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmVersionCtxt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmEndCtxt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmShowCtxt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAdvancedSettingsCtxt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tsmEndClearMain As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' These two combo boxes take the insert and delete positions. The delete-string choices they
    ''' work with are the MC_DEL constants below.
    ''' </summary>
    Friend WithEvents cmbInsertPos As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDelPos As System.Windows.Forms.ComboBox
    Friend WithEvents grpInsertStr As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbInsertPreset As System.Windows.Forms.ComboBox
    Friend WithEvents grpInsertPreset As System.Windows.Forms.GroupBox
    Friend WithEvents rbtInsertPreset As System.Windows.Forms.RadioButton
    Friend WithEvents rbtInsertStr As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' HyperTextBox comes from the Ralvolix.Common.Controls library and is used here for the
    ''' header, footer, tag-pattern and other text inputs.
    ''' </summary>
    Friend WithEvents txtPresetHeader As Ralvolix.Common.Controls.HyperTextBox
    Friend WithEvents txtPresetFooter As Ralvolix.Common.Controls.HyperTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents tsmHelpMain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmHelpTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmProcStartCtxt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmHelpCtxt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The MP3 tab holds the two opposite choices, tag from name and name from tag, each with its
    ''' own group box. The tag inserted by btnInsertTag is picked from cmbTagInfo.
    ''' </summary>
    Friend WithEvents tabMP3 As System.Windows.Forms.TabPage
    Friend WithEvents rbtTagFromName As System.Windows.Forms.RadioButton
    Friend WithEvents grpNameFromTag As System.Windows.Forms.GroupBox
    Friend WithEvents rbtNameFromTag As System.Windows.Forms.RadioButton
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtNameFromTag As Ralvolix.Common.Controls.HyperTextBox
    Friend WithEvents btnInsertTag As System.Windows.Forms.Button
    Friend WithEvents cmbTagInfo As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbTargetFile As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As Ralvolix.Common.Controls.HyperTextBox
    Friend WithEvents grpTagFromName As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The chkBuckUp check box keeps its name as declared.
    ''' </summary>
    Friend WithEvents chkBuckUp As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmProperty As System.Windows.Forms.ToolStripMenuItem

#Region "--- プライベート変数 ---"

    ' 操作ファクトリ
    Private _factory As CChangeFileFactory

    ' 取り消し用データの生成
    Private _undoChangeData As List(Of CChangeDataOperation)

    ' 取り消し用リストビューの生成
    Private _undoListViewItemList As List(Of CListViewItemList)

    ' フォームを閉じるか

    ' リスト検索をしているか

    ' 連番

    ' ファイルシステムウォッチャ
    Private _watcher As System.IO.FileSystemWatcher
    ' ウォッチャを終了させるプロセス（最後に開いたファイルのもの）
    Private _watchedProcess As Process

    ' 取り消し標準出力先

    ' MP3タグ情報配列
    Private _mp3TagInfoArray As String()

    ' Exifタグ情報配列
    Private _exifTagInfoArray As String()

    ' コンボボックスで入力されたかを表すフラグ

#End Region

#Region "--- 列挙子・定数 ---"

    ''' <summary>
    ''' This caption stands for "none specified" as a list choice, so code comparing a combo box's
    ''' text against it can tell that no real option was picked.
    ''' </summary>
    Private Const MC_NONE_SPECIFIED As String = "指定なし"
    ''' <summary>
    ''' These strings name common fragments a user may choose to strip from file names. The two copy
    ''' forms differ only by a leading "- ", so both must be offered to match either style.
    ''' </summary>
    Private Const MC_DEL_COPY As String = "コピー"
    Private Const MC_DEL_COPY_VISTA As String = "- コピー"
    Private Const MC_DEL_SHORTCUT As String = "へのショートカット"
    ''' <summary>
    ''' These two entries name a number in full-width round brackets and a number in full-width
    ''' square brackets. They are display choices written with the literal word for "number", not
    ''' patterns.
    ''' </summary>
    Private Const MC_DEL_NUM1 As String = "（数字）"
    Private Const MC_DEL_NUM2 As String = "［数字］"
    ''' <summary>
    ''' These are the entries of the target-file list. The selected one decides whether the MP3 tag
    ''' names or the Exif tag names apply.
    ''' </summary>
    Private Const MC_TARGET_FILE_MP3 As String = "MP3（ID3タグ）"
    Private Const MC_TARGET_FILE_EXIF As String = "デジタルカメラ画像（Exif情報）"
    Private Const MC_SAMPLE As String = "さんぷる"
    ''' <summary>
    ''' Both count captions end with two spaces so that a count can be appended directly. For
    ''' example, MC_ALL_FILES_COUNT &amp; 12 gives "全ファイル  12".
    ''' </summary>
    Private Const MC_ALL_FILES_COUNT As String = "全ファイル  "
    Private Const MC_SELECTED_FILES_COUNT As String = "選択しているファイル  "
    Private Const MC_CAPTION_FOLDER As String = "いんぽーとするフォルダを選択してください"
    Private Const MC_START_NOW As String = "現在時刻スタート"
    Private Const MC_STOP_NOW As String = "現在時刻ストップ"
    ''' <summary>
    ''' Validation errors follow from here: a missing folder, no selection, too few files for
    ''' numbering, an empty list, invalid file-name characters, and empty name, string, number or
    ''' attribute input.
    ''' </summary>
    Private Const MC_sMSG_ERR_NOTFOUND_PASS As String = "フォルダが存在しません。"
    Private Const MC_sMSG_ERR_CHANGE_NOTSELECT As String = "変更するファイルを選択してください。"
    Private Const MC_sMSG_ERR_SEQUENCE As String = "複数のファイルを選択してください。"
    Private Const MC_sMSG_ERR_LISTITEMS_NOCOUNT As String = "リストに１件もデータがありません。"
    Private Const MC_sMSG_ERR_INVALID_FILE_NAME_CHARS As String = "ファイル名に使用出来ない文字が含まれています。"
    Private Const MC_sMSG_ERR_CHANGENAME_NULL As String = "変更後のファイル名を入力してください。"
    Private Const MC_sMSG_ERR_DELSTR_NULL As String = "削除する文字列を選択するか、入力してください。"
    Private Const MC_sMSG_ERR_NULL_STRING As String = "文字列を入力してください。"
    Private Const MC_sMSG_ERR_NULL_NUM As String = "数値を入力してください。"
    Private Const MC_sMSG_ERR_ATTRIBUTES_NOTSELECT As String = "タイムスタンプまたは、属性から変更したい項目を選択してください。"
    ''' <summary>
    ''' Search outcomes are reported with these two messages, one for completion and one for no
    ''' matching files.
    ''' </summary>
    Private Const MC_sMSG_INFO_COMPLETE As String = "検索が完了しました。"
    Private Const MC_sMSG_INFO_NOTFOUND_SEARCH As String = "検索に一致するファイルが見つかりませんでした。"
    ''' <summary>
    ''' The confirmation prompts cover clearing, undoing the list, moving files to the recycle bin,
    ''' running the rename, and resetting settings on exit.
    ''' </summary>
    Private Const MC_sMSG_QUESTION_CLEAR As String = "削除してもよろしいですか？"
    Private Const MC_sMSG_QUESTION_UNDO As String = "リストを元に戻してもよろしいですか？"
    Private Const MC_sMSG_QUESTION_RECYCLE As String = "選択したファイルをごみ箱に移動してもよろしいですか？"
    Private Const MC_sMSG_QUESTION_FILE_NAME_CHANGE As String = "実行してもよろしいですか？"
    Private Const MC_sMSG_QUESTION_EXIT_CLEAR As String = "設定を初期化して終了してもよろしいですか？"
    ''' <summary>
    ''' These upper-case tokens name the four edges a toolbar can be docked to, one for each edge
    ''' ToolStripPanel.
    ''' </summary>
    Private Const MC_TOOLBAR_POS_TOP As String = "TOP"
    Private Const MC_TOOLBAR_POS_BOTTOM As String = "BOTTOM"
    Private Const MC_TOOLBAR_POS_LEFT As String = "LEFT"
    Private Const MC_TOOLBAR_POS_RIGHT As String = "RIGHT"
    ''' <summary>
    ''' &amp;H11 is decimal 17, the value of the Win32 message of this name. Windows sends that
    ''' message to ask each window whether the user's session may end.
    ''' </summary>
    Private Const WM_QUERYENDSESSION As Integer = &H11

#End Region

End Class

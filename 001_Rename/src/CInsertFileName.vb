' Inserts a string into file names, either renaming files on disk or previewing the new name in a
' list view row. A shared single instance has changeFileOverrides called per list item: it reads
' the name from subitem 0, builds the new name with makeInsertChangeName from insertConfig, then
' either moves, saves and logs the file or writes the preview to subitem 2. The inserted text is a
' literal or a preset (current time, last write time, creation time, parent folder name) wrapped
' in a header and footer, placed at the start or end, or at an offset counted from either end of
' the full name including extension.
Imports System.IO
Imports System.Text

''' <summary>
''' 文字列挿入クラス
''' </summary>
''' <remarks></remarks>
Public Class CInsertFileName
	Inherits Rename.CRenameParent
#Region "Fields"
	Private Const MC_sMSG_ERR_INSERT_POS_OVER As String = "挿入する位置を正しく設定しなおしてください。"
	''' <summary>
	''' Created when the type is first used; the private constructor means callers reach only this
	''' object through instance.
	''' </summary>
	Private Shared _singleton As New CInsertFileName
#End Region
#Region "プロパティ"

	Public Shared ReadOnly Property instance() As CRenameParent
		Get
			Return _singleton
		End Get
	End Property
#End Region

	Private Sub New()
		MyBase.New()

	End Sub

	''' <summary>
	''' ファイル名変更実体
	''' </summary>
	''' <param name="isJikko">実行フラグ　Ture:実行 False:リストにのみ結果を表示</param>
	''' <param name="isSelected">選択されているか否か</param>
	''' <param name="itemsCount"></param>
	''' <param name="lvitm"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides Function changeFileOverrides(ByVal isJikko As Boolean, ByVal isSelected As Boolean, ByVal itemsCount As Integer, ByVal lvitm As System.Windows.Forms.ListViewItem) As CCommon.GE_RETURN_CHANGE_FILE
		Dim config As Rename.CRenameParent.INSERT_CONFIG = insertConfig

		Dim changeFilePath As String = String.Empty
		Dim changeFileName As String = String.Empty
		Dim beforeFilePath As String = String.Empty
		Dim beforeFileName As String = String.Empty

		If isJikko Then
			'**********************************************************
			' 実行ありの場合
			'**********************************************************
			'** 変更前のファイル名を取得
			beforeFileName = lvitm.SubItems(0).Text

			' NOTE 挿入位置がファイル名の長さを超える場合は処理を行わない
			If (config.isInsertPos) AndAlso (beforeFileName.Length < config.insertPosNum) Then
				' The guard allows a length equal to insertPosNum, where Insert simply appends, so
				' "a.txt" (5) with position 5 passes but position 6 is refused. Only a single-item
				' run reports the error; in a batch the item is skipped as a success.
				If itemsCount = 1 Then
					' 単一の場合は注意喚起するメッセージを出す
					errorMessage = MC_sMSG_ERR_INSERT_POS_OVER
					Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_ERROR
				Else
					' 複数の場合は無視して処理を行う
					Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
				End If
			End If

			' NOTE ファイルパスを作成
			beforeFilePath = CCommon.makeFilePath(beforeFileName, lvitm)

			' (4)新しいファイル名を生成
			changeFileName = makeInsertChangeName(beforeFilePath, beforeFileName)

			' (5)変更後のファイルパスを作成
			changeFilePath = CCommon.makeFilePath(changeFileName, lvitm)

			' (6)ファイル名の変更を行う　変わっている事を確認
			If checkFileName(beforeFilePath, changeFilePath) = False Then
				' Same source and target path means nothing to do, so no move, save or log
				' happens.
				Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
			End If

			' (7)ファイル名を変更する
			My.Computer.FileSystem.MoveFile(beforeFilePath, changeFilePath)
			' Keeps the list in step with the disk so a later run starts from the renamed name.
			lvitm.SubItems(0).Text = changeFileName

			' NOTE 色を戻してやる
			If lvitm.SubItems(0).ForeColor = CCommon.GC_UNDO_FORE_COLOR Then
				' Without this the row's style overrides the subitem colour and the reset has no
				' visible effect.
				lvitm.UseItemStyleForSubItems = False
				lvitm.SubItems(0).ForeColor = Color.Black
			End If

			' NOTE 変更したデータをファイルに吐き出す
			saveChangeFileName(beforeFilePath, changeFilePath)

			' (10)ファイル名変更ログ書込み
			logWriteFileName(beforeFilePath, changeFilePath, False)

		Else
			'**********************************************************
			' 実行なしの場合
			'**********************************************************
			' (1)ファイル名を取得
			beforeFileName = lvitm.SubItems(0).Text

			' NOTE 挿入位置がファイル名の長さを超える場合は処理を行わない
			If (config.isInsertPos) AndAlso (beforeFileName.Length < config.insertPosNum) Then
				If itemsCount = 1 Then
					' 単一の場合は注意喚起するメッセージを出す
					errorMessage = MC_sMSG_ERR_INSERT_POS_OVER
					Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_ERROR
				End If
				Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
			End If

			' NOTE ファイルパスを作成
			beforeFilePath = CCommon.makeFilePath(beforeFileName, lvitm)

			' (4)新しいファイル名を生成
			changeFileName = makeInsertChangeName(beforeFilePath, beforeFileName)

			' Compares bare names, so a preset that yields an empty string leaves the row without
			' a preview.
			If String.Equals(beforeFileName, changeFileName) = True Then
				' 前後の文字列が同じならば、処理を行わない
				Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
			End If

			' (5)表示するリストビューに新しいファイル名を表示する
			lvitm.UseItemStyleForSubItems = False
			' Subitem 2 holds the preview name; subitem 0 keeps the real name until the rename is
			' executed.
			lvitm.SubItems.Item(2).Text = changeFileName
			lvitm.SubItems.Item(2).ForeColor = Color.OrangeRed
		End If
		Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
	End Function

	''' <summary>
	''' 挿入名作成
	''' </summary>
	''' <param name="beforeFilePath">変更前のファイルパス</param>
	''' <param name="beforeFileName">変更前のファイル名</param>
	''' <remarks></remarks>
	Private Function makeInsertChangeName(ByVal beforeFilePath As String, ByVal beforeFileName As String) As String
		Dim config As Rename.CRenameParent.INSERT_CONFIG = insertConfig

		' 挿入したい文字列
		Dim insertStr As String = String.Empty

		Dim sb As New System.Text.StringBuilder

		' ファイル名の大枠
		Dim ret As String = String.Empty

		' If insertPreset matches none of the four constants, insertStr stays empty and the name
		' comes back unchanged.
		If config.isInsertPreset Then
			' NOTE プリセットの設定があればプリセット文字列を取得
			If (True = String.Equals(config.insertPreset, CCommon.GC_INSERT_NOW)) Then
				' 現在時刻
				insertStr = config.presetHeader & CCommon.datetimeToString(DateTime.Now, config.formatStr) & config.presetFooter
			ElseIf (True = String.Equals(config.insertPreset, CCommon.GC_INSERT_UPDATE_TIME)) Then
				' 更新時刻
				Dim d As DateTime = File.GetLastWriteTime(beforeFilePath)
				insertStr = config.presetHeader & CCommon.datetimeToString(d, config.formatStr) & config.presetFooter
			ElseIf (True = String.Equals(config.insertPreset, CCommon.GC_INSERT_CREATE_TIME)) Then
				' 作成時刻
				Dim d As DateTime = File.GetCreationTime(beforeFilePath)
				insertStr = config.presetHeader & CCommon.datetimeToString(d, config.formatStr) & config.presetFooter
			ElseIf (True = String.Equals(config.insertPreset, CCommon.GC_INSERT_FOLDER_NAME)) Then
				' NOTE  親フォルダ名を取得する
				Dim parentDirInfo As DirectoryInfo = Directory.GetParent(beforeFilePath)
				insertStr = config.presetHeader & parentDirInfo.Name & config.presetFooter
			End If
		Else
			insertStr = config.insertStr
		End If

		' The first true flag wins; if none is set, or isInsertPos is set without a direction, ret
		' stays String.Empty.
		Select Case True
			Case config.isInsertTop
				sb.Append(insertStr)
				sb.Append(beforeFileName)
				ret = sb.ToString
			Case config.isInsertBtm
				sb.Append(beforeFileName)
				sb.Append(insertStr)
				ret = sb.ToString
			Case config.isInsertPos
				If config.isInTopPos Then
					ret = beforeFileName
					' Position counts from the front: "abc.txt" with position 3 and "_x" gives
					' "abc_x.txt".
					ret = ret.Insert(config.insertPosNum, insertStr)
				ElseIf config.isInBtmPos Then
					ret = beforeFileName
					' Position counts from the end: "abc.txt" (7) with position 4 gives index 3,
					' so "_x" lands before ".txt". The caller's length guard keeps wkNum from
					' going negative.
					Dim wkNum As Integer = ret.Length - config.insertPosNum
					ret = ret.Insert(wkNum, insertStr)
				End If
		End Select

		Return ret
	End Function
End Class

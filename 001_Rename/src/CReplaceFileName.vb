' Implements the [置換] tab: for one ListView item at a time it replaces text in the file name,
' either only showing the result in the list or renaming the file on disk. It is reached through
' the inherited changeFile on the single shared instance and relies on the base class for the path
' check, the undo row and the log entry, which follow only a successful move.
Imports System.Text.RegularExpressions
Imports Rename.CCommon

Public Class CReplaceFileName
    Inherits CRenameParent

#Region "シングルトン"
    ''' <summary>
    ''' コンストラクタをPrivate化して外部からのインスタンス生成をふせぐ
    ''' </summary>
    Private Sub New()

    End Sub

    ''' <summary>
    ''' 自クラスのインスタンスをstatic変数に生成しておく
    ''' </summary>
    Private Shared _singleton As New CReplaceFileName

    ''' <summary>
    ''' インスタンスプロパティ
    ''' static変数に生成したクラスをプロパティから返す
    ''' </summary>
    Public Shared ReadOnly Property instance() As CRenameParent
        Get
            ' The one instance, created when the class is first used, is handed out typed as the
            ' base class, and the Private constructor prevents any other.
            Return _singleton
        End Get
    End Property
#End Region

    ''' <summary>
    ''' isJikko True renames the file; False writes the proposed name into column 2 in OrangeRed.
    ''' isUpAndLow True uses case-sensitive String.Replace, which throws on an empty repBefore;
    ''' False uses a regex of the escaped text with IgnoreCase, and doubling "$" keeps repAfter
    ''' literal. Example: "PhotoPHOTO" with "photo" to "img$" becomes "img$img$" only when case is
    ''' ignored. Every path, a skipped one included, returns RETURN_SUCCESS.
    ''' </summary>
    Protected Overrides Function changeFileOverrides(ByVal isJikko As Boolean, _
                                ByVal isSelected As Boolean, _
                                ByVal itemsCount As Integer, _
                                ByVal lvitm As ListViewItem) As GE_RETURN_CHANGE_FILE

        Dim replaceConf As REPLACE_CONFIG = Me.replaceConfig

        Dim beforeFilePath As String = String.Empty
        Dim afterFilepath As String = String.Empty
        Dim beforeFileName As String = String.Empty
        Dim afterFileName As String = String.Empty

        If isJikko = True Then
            beforeFileName = lvitm.SubItems(0).Text
            If replaceConf.isUpAndLow Then
                afterFileName = beforeFileName.Replace(replaceConf.repBefore, replaceConf.repAfter)
            Else
                afterFileName = Regex.Replace(beforeFileName, Regex.Escape(replaceConf.repBefore), replaceConf.repAfter.Replace("$", "$$"), RegexOptions.IgnoreCase)
            End If

            beforeFilePath = CCommon.makeFilePath(lvitm.SubItems(0).Text, lvitm)
            afterFilepath = CCommon.makeFilePath(afterFileName, lvitm)

            ' A rejected pair is skipped without a move, an undo row or a log entry.
            If checkFileName(beforeFilePath, afterFilepath) = False Then
                Return GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
            End If

            '------------------------------------------------------------
            '名前を変更する
            My.Computer.FileSystem.MoveFile(beforeFilePath, afterFilepath)

            ' The undo row and log entry follow only a MoveFile that returned, so a failed move
            ' leaves neither; an undo colour is reset to black because the name is now the
            ' replaced one.
            lvitm.SubItems(0).Text = afterFileName

            If lvitm.SubItems(0).ForeColor = GC_UNDO_FORE_COLOR Then
                lvitm.UseItemStyleForSubItems = False
                lvitm.SubItems(0).ForeColor = Color.Black
            End If

            saveChangeFileName(beforeFilePath, afterFilepath)

            logWriteFileName(beforeFilePath, afterFilepath, False)

        Else
            beforeFileName = lvitm.SubItems(0).Text
            If replaceConf.isUpAndLow Then
                afterFileName = beforeFileName.Replace(replaceConf.repBefore, replaceConf.repAfter)
            Else
                afterFileName = Regex.Replace(beforeFileName, Regex.Escape(replaceConf.repBefore), replaceConf.repAfter.Replace("$", "$$"), RegexOptions.IgnoreCase)
            End If

            ' An unchanged name leaves column 2 as it was.
            If String.Equals(beforeFileName, afterFileName) Then
                Return GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
            End If

            '変更後ファイル名にもテキストを設定する
            lvitm.UseItemStyleForSubItems = False
            lvitm.SubItems(2).Text = afterFileName
            lvitm.SubItems(2).ForeColor = Color.OrangeRed
        End If


        Return GE_RETURN_CHANGE_FILE.RETURN_SUCCESS

    End Function
End Class

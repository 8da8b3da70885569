' Adds a running sequence number to file names, one list item per call, either as a preview or as
' a real rename. Each changeFileOverrides call copies sequenceConfig, builds the new name with
' makeSequenceChangeName from the current seq text, then advances seq by stepNum and writes the
' copy back, so calls made over the items in turn number them one after another. In run mode the
' file is moved on disk, and the item, the undo record and the log are updated; in preview mode
' only column 2 of the item is filled. The one shared instance is reached through instance.
Imports System.Text.RegularExpressions
Imports Ralvolix.Common

''' <summary>
''' 連番変換クラス
''' </summary>
Public Class CSequenceFileName
    Inherits CRenameParent

#Region "定数"


#End Region

#Region "フィールド"
    ''' <summary>
    ''' シングルトン用
    ''' </summary>
    Private Shared _singleton As New CSequenceFileName()
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Private Sub New()
    End Sub
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' インスタンス取得
    ''' </summary>
    Public Shared ReadOnly Property instance() As CRenameParent
        Get
            Return _singleton
        End Get
    End Property
#End Region

#Region "オーバーライドメソッド"
    ''' <summary>
    ''' ファイル名変更処理（オーバーライド）
    ''' </summary>
    Protected Overrides Function changeFileOverrides(ByVal isJikko As Boolean, ByVal isSelected As Boolean, ByVal itemsCount As Integer, ByVal lvitm As System.Windows.Forms.ListViewItem) As CCommon.GE_RETURN_CHANGE_FILE
        Dim seqConfig As SEQUENCE_CONFIG = sequenceConfig
        Dim beforeFileName As String = String.Empty
        Dim beforeFileNameNoExtension As String = String.Empty
        Dim changeFileName As String = String.Empty
        Dim changeFileNameNoExtension As String = String.Empty
        'シーケンスの逐次加算値用
        Dim seqPrev As Integer = Integer.Parse(seqConfig.seq)
        If isJikko Then 'ファイル名変換実行処理
            'フォルダ名、拡張子を除いたファイル名
            If seqConfig.isSeqFresh Then
                ' With isSeqFresh, a run of digits at the start and one at the end are stripped
                ' first, so an old number is replaced rather than stacked: "001photo12" becomes
                ' "photo". Column 0 holds the name without its extension, as filled in by
                ' ListView_EX2.addList.
                beforeFileNameNoExtension = Regex.Replace(lvitm.SubItems(0).Text, "^\d+|\d+$", "")
            Else
                beforeFileNameNoExtension = lvitm.SubItems(0).Text
            End If
            'ファイル名に追加する場所が指定され、ファイル名の長さより指定場所が大きかった場合
            If seqConfig.isAddPos = True AndAlso beforeFileNameNoExtension.Length < seqConfig.addPosNum Then
                Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
            End If
            'ファイル名変更
            changeFileNameNoExtension = makeSequenceChangeName(beforeFileNameNoExtension)
            ' seq advances only after the name has been built, so the first item gets the starting
            ' value.
            seqPrev += seqConfig.stepNum
            seqConfig.seq = CCommon.formatKetaNum(seqPrev, seqConfig.keta)
            '変更前パス
            beforeFileName = CCommon.makeFilePath(lvitm.SubItems(0).Text, lvitm)
            '変更後パス
            changeFileName = CCommon.makeFilePath(changeFileNameNoExtension, lvitm)
            ' When checkFileName returns False, the file is left alone, but the advanced seq is
            ' still saved, so that number is used up.
            If checkFileName(beforeFileName, changeFileName) = False Then
                sequenceConfig = seqConfig
                Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
            End If
            'ファイル名変更
            My.Computer.FileSystem.MoveFile(beforeFileName, changeFileName)
            lvitm.SubItems(0).Text = changeFileNameNoExtension
            ' An item shown in the undo colour returns to black once renamed;
            ' UseItemStyleForSubItems must be False for a sub-item colour to show.
            If lvitm.SubItems(0).ForeColor = CCommon.GC_UNDO_FORE_COLOR Then
                lvitm.UseItemStyleForSubItems = False
                lvitm.SubItems(0).ForeColor = Color.Black
            End If
            ' The before and after paths are recorded for undo and logged only after the move has
            ' succeeded.
            saveChangeFileName(beforeFileName, changeFileName)
            logWriteFileName(beforeFileName, changeFileName, False)
        Else 'ファイル名変換プレビュー
            'フォルダ名、拡張子を除いたファイル名
            If seqConfig.isSeqFresh Then
                beforeFileNameNoExtension = Regex.Replace(lvitm.SubItems(0).Text, "^\d+|\d+$", "")
            Else
                beforeFileNameNoExtension = lvitm.SubItems(0).Text
            End If
            'ファイル名に追加する場所が指定され、ファイル名の長さより指定場所が大きかった場合
            If seqConfig.isAddPos = True AndAlso beforeFileNameNoExtension.Length < seqConfig.addPosNum Then
                Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
            End If
            'ファイル名変更
            changeFileNameNoExtension = makeSequenceChangeName(beforeFileNameNoExtension)
            seqPrev += seqConfig.stepNum
            seqConfig.seq = CCommon.formatKetaNum(seqPrev, seqConfig.keta)
            ' An unchanged name writes nothing and returns before the write-back of seqConfig
            ' below.
            If String.Equals(beforeFileNameNoExtension, changeFileNameNoExtension) Then
                Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
            Else
                ' The preview leaves the file and the name column alone and shows the proposed
                ' name in column 2 in OrangeRed.
                lvitm.UseItemStyleForSubItems = False
                lvitm.SubItems(2).Text = changeFileNameNoExtension
                lvitm.SubItems(2).ForeColor = Color.OrangeRed
            End If
        End If
        sequenceConfig = seqConfig
        Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
    End Function
#End Region

#Region "プライベートメソッド"
    ''' <summary>
    ''' シーケンス変換後ファイル名作成
    ''' </summary>
    ''' <param name="beforeFileName">変更前ファイル名</param>
    ''' <returns>変換後ファイル名</returns>
    Private Function makeSequenceChangeName(ByVal beforeFileName As String) As String
        Dim seqConfig As SEQUENCE_CONFIG = sequenceConfig
        Dim bld As New Text.StringBuilder
        Dim changeFileName As String = String.Empty
        Dim seqPos As Integer
        ' Select Case True takes the first flag that is True, so isAddTop wins over isAddBtm and
        ' isAddPos; when none is set, String.Empty is returned.
        Select Case True
            Case seqConfig.isAddTop
                bld.Append(seqConfig.seq)
                bld.Append(beforeFileName)
                changeFileName = bld.ToString
            Case seqConfig.isAddBtm
                bld.Append(beforeFileName)
                bld.Append(seqConfig.seq)
                changeFileName = bld.ToString
            Case seqConfig.isAddPos
                If seqConfig.isAddTopPos Then
                    changeFileName = beforeFileName
                    ' Counts addPosNum characters from the start: "photo" with addPosNum 2 and seq
                    ' "01" gives "ph01oto".
                    changeFileName = changeFileName.Insert(seqConfig.addPosNum, seqConfig.seq)
                ElseIf seqConfig.isAddBtmPos Then
                    changeFileName = beforeFileName
                    ' Counts addPosNum characters from the end: "photo" (length 5) with addPosNum
                    ' 2 gives seqPos 3 and "pho01to". The length check in changeFileOverrides
                    ' keeps seqPos at zero or above; if neither position flag is set, String.Empty
                    ' is returned.
                    seqPos = changeFileName.Length - seqConfig.addPosNum
                    changeFileName = changeFileName.Insert(seqPos, seqConfig.seq)
                End If
        End Select
        Return changeFileName
    End Function
#End Region

End Class

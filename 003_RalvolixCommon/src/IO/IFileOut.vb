Namespace IO

    ''' <summary>
    ''' ファイル書込の実装先（FileIOListView.writeFile に呼び出し元が渡す）
    ''' </summary>
    Public Interface IFileOut

        ''' <summary>
        ''' 1 行を 1 つの文字列配列として書き込む
        ''' </summary>
        Sub writeFromStringArrayList(ByVal aclsWriteArray As List(Of String()))

    End Interface

End Namespace

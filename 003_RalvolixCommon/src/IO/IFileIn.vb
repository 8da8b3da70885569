Namespace IO

    ''' <summary>
    ''' ファイル読込の実装先（FileIOListView.readFile に呼び出し元が渡す）
    ''' </summary>
    Public Interface IFileIn

        ''' <summary>
        ''' 1 行を 1 つの文字列配列として読み込む
        ''' </summary>
        Function readStringArrayList() As List(Of String())

    End Interface

End Namespace

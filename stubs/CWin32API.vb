' Stand-in for the Windows shell calls of Ralvolix.Common.CWin32API (ExtractAssociatedIcon,
' DestroyIcon and the shell's file property sheet), which this machine lacks. It is compiled
' into 003_RalvolixCommon. The icon comes from System.Drawing (a blank placeholder when none
' can be had), and the property sheet is a plain message box with the file's own name, size,
' times and attributes.
Imports System.IO

''' <summary>
''' Windows API の呼び出し（代替実装）
''' </summary>
Public NotInheritable Class CWin32API

    ''' <summary>
    ''' ファイルに関連付けられたアイコンを取得する
    ''' </summary>
    Public Shared Function getExtractAssociatedIcon(ByVal filePath As String) As Icon
        Try
            Dim ico As Icon = Icon.ExtractAssociatedIcon(filePath)
            If ico IsNot Nothing Then
                Return ico
            End If
        Catch ex As Exception
        End Try
        Using bmp As New Bitmap(16, 16)
            Return Icon.FromHandle(bmp.GetHicon())
        End Using
    End Function

    ''' <summary>
    ''' アイコンのハンドルを解放する（代替実装では解放するものはない）
    ''' </summary>
    Public Shared Sub destroyIconHandle(ByVal iconHandle As IntPtr)
    End Sub

    ''' <summary>
    ''' ファイルのプロパティを表示する
    ''' </summary>
    Public Shared Sub showFilePropertyDialog(ByVal filePath As String, ByVal ownerHandle As IntPtr)
        Dim info As New FileInfo(filePath)
        Dim text As New System.Text.StringBuilder
        text.AppendLine("名前: " & info.Name)
        text.AppendLine("場所: " & info.DirectoryName)
        text.AppendLine("サイズ: " & info.Length.ToString("#,0") & " バイト")
        text.AppendLine("作成日時: " & info.CreationTime.ToString())
        text.AppendLine("更新日時: " & info.LastWriteTime.ToString())
        text.AppendLine("アクセス日時: " & info.LastAccessTime.ToString())
        text.AppendLine("属性: " & info.Attributes.ToString())
        MessageBox.Show(Control.FromHandle(ownerHandle), text.ToString(), info.Name & " のプロパティ", _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class

' Stand-in for the Windows Script Host object "WScript.Shell" that frmMain makes with
' CreateObject to write shortcuts (.lnk) into the Startup and SendTo folders. There is no COM
' here: CreateObject finds this class by its ProgId. A shortcut is saved as a plain text file in
' the desktop-entry format (name, description, the program to run), not as a Windows shell link.
' It is compiled into 001_Rename.
Imports System.Runtime.InteropServices

''' <summary>
''' WScript.Shell（代替実装）
''' </summary>
<ProgId("WScript.Shell")> _
Public Class WScriptShell

    Public Function CreateShortcut(ByVal pathLink As String) As WshShortcut
        Return New WshShortcut(pathLink)
    End Function

End Class

''' <summary>
''' ショートカット（代替実装）
''' </summary>
Public Class WshShortcut

    Private ReadOnly _fullName As String

    Public Sub New(ByVal fullName As String)
        _fullName = fullName
    End Sub

    Public Property TargetPath As String = String.Empty
    Public Property Description As String = String.Empty

    Public Sub Save()
        IO.File.WriteAllText(_fullName, _
                             "[Desktop Entry]" & vbLf & _
                             "Type=Application" & vbLf & _
                             "Name=" & IO.Path.GetFileNameWithoutExtension(_fullName) & vbLf & _
                             "Comment=" & Description & vbLf & _
                             "Exec=mono """ & TargetPath & """" & vbLf)
    End Sub

End Class

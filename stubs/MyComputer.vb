' Stand-in for one member of Visual Basic's runtime under Mono: My.Computer.FileSystem.DeleteFile
' with RecycleOption.SendToRecycleBin deletes the file for good there. This stand-in moves it to
' the desktop's trash instead (the freedesktop.org trash: $XDG_DATA_HOME/Trash, by default
' ~/.local/share/Trash), and hands every other call on to the runtime unchanged. It is
' compiled into 001_Rename.
Imports Microsoft.VisualBasic.FileIO

Namespace My

    Partial Class MyComputer

        Private ReadOnly _fileSystem As New TrashFileSystem

        Public Shadows ReadOnly Property FileSystem() As TrashFileSystem
            Get
                Return _fileSystem
            End Get
        End Property

    End Class

    ''' <summary>
    ''' My.Computer.FileSystem with a recycle bin that works here.
    ''' </summary>
    Friend Class TrashFileSystem

        Public Sub MoveFile(ByVal sourceFileName As String, ByVal destinationFileName As String)
            Microsoft.VisualBasic.FileIO.FileSystem.MoveFile(sourceFileName, destinationFileName)
        End Sub

        Public Function ReadAllBytes(ByVal file As String) As Byte()
            Return Microsoft.VisualBasic.FileIO.FileSystem.ReadAllBytes(file)
        End Function

        Public Sub WriteAllBytes(ByVal file As String, ByVal data As Byte(), ByVal append As Boolean)
            Microsoft.VisualBasic.FileIO.FileSystem.WriteAllBytes(file, data, append)
        End Sub

        Public Sub DeleteFile(ByVal file As String, ByVal showUI As UIOption, ByVal recycle As RecycleOption, ByVal onUserCancel As UICancelOption)
            If recycle = RecycleOption.DeletePermanently Then
                Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(file, showUI, recycle, onUserCancel)
                Return
            End If
            Dim dataHome As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")
            If String.IsNullOrEmpty(dataHome) Then
                dataHome = IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), ".local/share")
            End If
            Dim filesDir As String = IO.Path.Combine(dataHome, "Trash/files")
            Dim infoDir As String = IO.Path.Combine(dataHome, "Trash/info")
            IO.Directory.CreateDirectory(filesDir)
            IO.Directory.CreateDirectory(infoDir)
            ' A name already in the trash gets a number: "a.txt", "a.2.txt", "a.3.txt" ...
            Dim fullPath As String = IO.Path.GetFullPath(file)
            Dim name As String = IO.Path.GetFileName(fullPath)
            Dim count As Integer = 1
            While IO.File.Exists(IO.Path.Combine(filesDir, name)) OrElse IO.File.Exists(IO.Path.Combine(infoDir, name & ".trashinfo"))
                count += 1
                name = IO.Path.GetFileNameWithoutExtension(fullPath) & "." & count.ToString() & IO.Path.GetExtension(fullPath)
            End While
            IO.File.WriteAllText(IO.Path.Combine(infoDir, name & ".trashinfo"), _
                                 "[Trash Info]" & vbLf & _
                                 "Path=" & Uri.EscapeUriString(fullPath) & vbLf & _
                                 "DeletionDate=" & DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss") & vbLf)
            IO.File.Move(fullPath, IO.Path.Combine(filesDir, name))
        End Sub

    End Class

End Namespace

Imports System.Text

''' <summary>
''' Makes small MP3 and JPEG files with tags for the tests.
''' </summary>
Friend Module TagFiles

    ''' <summary>An ID3v2.3 text frame: id, 4-byte plain size, 2 flag bytes, then data.</summary>
    Public Function Frame23(ByVal id As String, ByVal data As Byte()) As Byte()
        Dim bytes As New List(Of Byte)(Encoding.ASCII.GetBytes(id))
        bytes.AddRange(BitConverter.GetBytes(data.Length).Reverse())
        bytes.AddRange({0, 0})
        bytes.AddRange(data)
        Return bytes.ToArray()
    End Function

    ''' <summary>Text frame data in ISO-8859-1 (encoding byte 0).</summary>
    Public Function Latin(ByVal text As String) As Byte()
        Return New Byte() {0}.Concat(Encoding.GetEncoding("iso-8859-1").GetBytes(text)).ToArray()
    End Function

    ''' <summary>Text frame data in UTF-16 with a little-endian BOM (encoding byte 1).</summary>
    Public Function Utf16(ByVal text As String) As Byte()
        Return New Byte() {1, &HFF, &HFE}.Concat(Encoding.Unicode.GetBytes(text)).ToArray()
    End Function

    ''' <summary>
    ''' An MP3 file: an ID3v2 tag of the given version holding the frames and padding, some audio
    ''' bytes, and an ID3v1 tag when v1Title is given.
    ''' </summary>
    Public Sub WriteMp3(ByVal file As String, ByVal version As Byte, ByVal frames As IEnumerable(Of Byte()), Optional ByVal padding As Integer = 64, Optional ByVal v1Title As String = Nothing)
        Dim body As New List(Of Byte)
        For Each f As Byte() In frames
            body.AddRange(f)
        Next
        body.AddRange(New Byte(padding - 1) {})
        Dim bytes As New List(Of Byte)(Encoding.ASCII.GetBytes("ID3"))
        bytes.AddRange({version, 0, 0})
        bytes.AddRange(Rename.CCommon.setSynchSafeSize(body.Count))
        bytes.AddRange(body)
        bytes.AddRange({&HFF, &HFB, &H90, &H0})
        bytes.AddRange(New Byte(299) {})
        If v1Title IsNot Nothing Then
            Dim v1(127) As Byte
            Encoding.ASCII.GetBytes("TAG" & v1Title).CopyTo(v1, 0)
            v1(127) = 13
            bytes.AddRange(v1)
        End If
        IO.File.WriteAllBytes(file, bytes.ToArray())
    End Sub

    ''' <summary>A small JPEG whose APP1 segment holds Exif ASCII tags (IFD0) and DateTimeOriginal.</summary>
    Public Sub WriteJpeg(ByVal file As String, ByVal ifd0 As SortedDictionary(Of Integer, String), ByVal dateTimeOriginal As String)
        Dim entries As New IO.MemoryStream
        Dim data As New IO.MemoryStream
        Dim w As New IO.BinaryWriter(entries)
        Dim exifIfd As Integer = 8 + 2 + (ifd0.Count + 1) * 12 + 4
        Dim dataStart As Integer = exifIfd + 2 + 12 + 4
        Dim ascii As Action(Of Integer, String) = Sub(tag, value)
                                                      ' Values are kept longer than 4 bytes, so each sits at an offset.
                                                      Dim v As Byte() = Encoding.ASCII.GetBytes(value & ControlChars.NullChar)
                                                      w.Write(CUShort(tag)) : w.Write(CUShort(2)) : w.Write(v.Length) : w.Write(CInt(dataStart + data.Length))
                                                      data.Write(v, 0, v.Length)
                                                  End Sub
        w.Write(CUShort(ifd0.Count + 1))
        For Each pair As KeyValuePair(Of Integer, String) In ifd0
            ascii(pair.Key, pair.Value)
        Next
        w.Write(CUShort(&H8769)) : w.Write(CUShort(4)) : w.Write(1) : w.Write(exifIfd)
        w.Write(0)
        w.Write(CUShort(1))
        ascii(&H9003, dateTimeOriginal)
        w.Write(0)
        Dim payload As New List(Of Byte)(Encoding.ASCII.GetBytes("Exif" & ControlChars.NullChar & ControlChars.NullChar))
        payload.AddRange({&H49, &H49, &H2A, 0, 8, 0, 0, 0})
        payload.AddRange(entries.ToArray())
        payload.AddRange(data.ToArray())
        Dim jpeg As New IO.MemoryStream
        Using bmp As New Bitmap(8, 8)
            bmp.Save(jpeg, Imaging.ImageFormat.Jpeg)
        End Using
        Dim image As Byte() = jpeg.ToArray()
        Dim bytes As New List(Of Byte)(image.Take(2))
        bytes.AddRange({&HFF, &HE1, CByte((payload.Count + 2) >> 8), CByte((payload.Count + 2) And &HFF)})
        bytes.AddRange(payload)
        bytes.AddRange(image.Skip(2))
        IO.File.WriteAllBytes(file, bytes.ToArray())
    End Sub

End Module

''' <summary>
''' Builds small MP3 files for the tests: a few bytes of MPEG frame data with hand-built tags.
''' </summary>
Public Module Mp3Files
    ''' <summary>One MPEG-1 Layer III frame (128 kbit/s, 44.1 kHz) of silence: 417 bytes.</summary>
    Public ReadOnly Audio As Byte() = Concat({&HFF, &HFB, &H90, &H64}, New Byte(412) {})

    Public Function Latin1(ByVal Text As String) As Byte()
        Return System.Text.Encoding.GetEncoding(28591).GetBytes(Text)
    End Function

    ''' <summary>An ID3v2.3 frame: id, 4-byte big-endian size, 2 flag bytes, data.</summary>
    Public Function Frame(ByVal Id As String, ByVal Data As Byte()) As Byte()
        Return Concat(Latin1(Id), {CByte(Data.Length >> 24), CByte((Data.Length >> 16) And 255), CByte((Data.Length >> 8) And 255), CByte(Data.Length And 255), 0, 0}, Data)
    End Function

    ''' <summary>A text frame in Latin-1 (encoding 0).</summary>
    Public Function TextFrame(ByVal Id As String, ByVal Text As String) As Byte()
        Return Frame(Id, Concat({0}, Latin1(Text)))
    End Function

    ''' <summary>A text frame in UTF-16 with a little-endian BOM (encoding 1).</summary>
    Public Function UnicodeFrame(ByVal Id As String, ByVal Text As String) As Byte()
        Return Frame(Id, Concat({1}, Utf16(Text)))
    End Function

    ''' <summary>Text in UTF-16 with a little-endian BOM.</summary>
    Public Function Utf16(ByVal Text As String) As Byte()
        Return Concat({&HFF, &HFE}, System.Text.Encoding.Unicode.GetBytes(Text))
    End Function

    ''' <summary>A 4x2 red PNG picture.</summary>
    Public Function Png() As Byte()
        Using Picture As New Bitmap(4, 2), Stream As New MemoryStream
            Graphics.FromImage(Picture).Clear(Color.Red)
            Picture.Save(Stream, Imaging.ImageFormat.Png)
            Return Stream.ToArray()
        End Using
    End Function

    ''' <summary>An APIC frame in Latin-1: MIME type, picture type 3 (front cover), description, picture.</summary>
    Public Function PictureFrame(ByVal Description As String, ByVal Picture As Byte()) As Byte()
        Return Frame("APIC", Concat({0}, Latin1("image/png"), {0, 3}, Latin1(Description), {0}, Picture))
    End Function

    ''' <summary>An ID3v2.3 header with a sync-safe size, followed by the frames.</summary>
    Public Function Tag(ByVal ParamArray Frames As Byte()()) As Byte()
        Dim Body As Byte() = Concat(Frames)
        Dim Size As Integer = Body.Length
        Return Concat(Latin1("ID3"), {3, 0, 0, CByte((Size >> 21) And 127), CByte((Size >> 14) And 127), CByte((Size >> 7) And 127), CByte(Size And 127)}, Body)
    End Function

    ''' <summary>A 128-byte ID3v1.1 tag.</summary>
    Public Function TagV1(ByVal Title As String, ByVal Artist As String, ByVal Album As String, ByVal Year As String, ByVal Track As Byte, ByVal Genre As Byte) As Byte()
        Dim Bytes(127) As Byte
        Latin1("TAG").CopyTo(Bytes, 0)
        Latin1(Title).CopyTo(Bytes, 3)
        Latin1(Artist).CopyTo(Bytes, 33)
        Latin1(Album).CopyTo(Bytes, 63)
        Latin1(Year).CopyTo(Bytes, 93)
        Bytes(126) = Track
        Bytes(127) = Genre
        Return Bytes
    End Function

    Public Function Concat(ByVal ParamArray Parts As Byte()()) As Byte()
        Dim Bytes As New List(Of Byte)
        For Each Part As Byte() In Parts
            Bytes.AddRange(Part)
        Next
        Return Bytes.ToArray()
    End Function

    ''' <summary>Writes the parts to Folder\Name and returns the path.</summary>
    Public Function MakeFile(ByVal Folder As String, ByVal Name As String, ByVal ParamArray Parts As Byte()()) As String
        Directory.CreateDirectory(Folder)
        Dim FilePath As String = Path.Combine(Folder, Name)
        File.WriteAllBytes(FilePath, Concat(Parts))
        Return FilePath
    End Function

    ''' <summary>A new empty folder under the temp folder.</summary>
    Public Function NewFolder() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "mp3sorter-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    ''' <summary>Reads a file's tag the way the program does.</summary>
    Public Function ReadTag(ByVal FilePath As String) As ID3v2
        Dim Tag As New ID3v2
        Tag.Filename = FilePath
        Tag.GetId3()
        Return Tag
    End Function
End Module

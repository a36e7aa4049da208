''' <summary>
''' Reading and writing tags through the ID3Parser plug-ins ID3v2 and ID3.
''' </summary>
Public Class TagTests
    Private ReadOnly Folder As String = NewFolder()

    Private Function TaggedFile() As String
        ' The artist has a Greek letter, which Latin-1 cannot hold, so only the UTF-16 frame can
        ' carry it; the other frames are Latin-1 with accented letters.
        Return MakeFile(Folder, "tagged.mp3", Tag(TextFrame("TIT2", "Café"), UnicodeFrame("TPE1", "Björk Ωmega"), TextFrame("TALB", "Début"), TextFrame("TRCK", "3/12"), PictureFrame("", Png())), Audio)
    End Function

    <Fact>
    Public Sub ID3v2ReadsLatin1AndUnicodeTextFrames()
        Dim Parser As ID3Parser = ReadTag(TaggedFile())
        Assert.Equal("Café", Parser.GetTitle())
        Assert.Equal("Björk Ωmega", Parser.GetArtist())
        Dim Tag As ID3v2 = CType(Parser, ID3v2)
        Assert.Equal("Début", Tag.get_TTAG("TALB"))
        ' TRCK comes back as the raw "3/12", not split into track and count.
        Assert.Equal("3/12", Tag.get_TTAG("TRCK"))
        Assert.Equal(1, Tag.Get_nbAPIC())
    End Sub

    <Fact>
    Public Sub ID3v2FallsBackToID3v1WithoutAnID3v2Tag()
        ' The file is audio followed by a 128-byte ID3v1 tag and has no ID3v2 header, so every
        ' value below has to come from the ID3v1 fields, such as track byte 7 as "7" and genre
        ' byte 17 as "(17)" in TCON.
        Dim Tag As ID3v2 = ReadTag(MakeFile(Folder, "v1.mp3", Audio, TagV1("Song", "Band", "Record", "1999", 7, 17)))
        Assert.Equal("Song", Tag.GetTitle())
        Assert.Equal("Band", Tag.GetArtist())
        Assert.Equal("Record", Tag.get_TTAG("TALB"))
        Assert.Equal("1999", Tag.get_TTAG("TYER"))
        Assert.Equal("7", Tag.get_TTAG("TRCK"))
        Assert.Equal("(17)", Tag.get_TTAG("TCON"))
    End Sub

    <Fact>
    Public Sub ID3ReadsTheSameFiles()
        Dim Parser As ID3Parser = New ID3 With {.Filename = TaggedFile()}
        Parser.GetId3()
        Assert.Equal("Café", Parser.GetTitle())
        Assert.Equal("Björk Ωmega", Parser.GetArtist())
        Assert.Equal(1, CType(Parser, ID3).Get_nbAPIC())
        ' ID3 falls back to the same ID3v1 values as ID3v2.
        Dim Tag As New ID3 With {.Filename = MakeFile(Folder, "v1.mp3", Audio, TagV1("Song", "Band", "Record", "1999", 7, 17))}
        Tag.GetId3()
        Assert.Equal("Song", Tag.GetTitle())
        Assert.Equal("Band", Tag.GetArtist())
        Assert.Equal("(17)", Tag.get_TTAG("TCON"))
    End Sub

    <Fact>
    Public Sub SaveId3WritesATagThatReadsBack()
        ' The second file has no tag at all, so SaveId3 has to both rewrite an existing tag and
        ' create a new one.
        For Each FilePath As String In {TaggedFile(), MakeFile(Folder, "plain.mp3", Audio)}
            Dim Tag As ID3v2 = ReadTag(FilePath)
            Tag.set_TTAG("TIT2", "Neuer Titel")
            Tag.set_TTAG("TPE1", "Ørsted")
            ' Setting WOAF to an empty value first must not keep the later value from being read
            ' back.
            Tag.set_WTAG("WOAF", "")
            Tag.set_WTAG("WOAF", "http://example.org/")
            Assert.Equal("Neuer Titel", Tag.GetTitle())
            Assert.Equal("http://example.org/", Tag.get_WTAG("WOAF"))
            ' To_save is set to True before every SaveId3 call in these tests.
            Tag.To_save = True
            Tag.SaveId3()
            Dim Back As ID3v2 = ReadTag(FilePath)
            Assert.Equal("Neuer Titel", Back.GetTitle())
            Assert.Equal("Ørsted", Back.GetArtist())
            Dim Bytes As Byte() = File.ReadAllBytes(FilePath)
            ' The last Audio.Length bytes must still equal the audio frame, so the save changes
            ' only the tag in front of it.
            Assert.Equal(Audio, Bytes.Skip(Bytes.Length - Audio.Length).ToArray())
        Next
    End Sub

    <Fact>
    Public Sub SavingASmallerTagLeavesNothingOfTheOldFileBehind()
        Dim V1 As Byte() = TagV1("Song", "Band", "Record", "1999", 7, 17)
        ' The loop variable is an Object, so calls are late-bound and the same code drives ID3v2
        ' and ID3 through their shared member names.
        For Each Parser As Object In {New ID3v2, New ID3}
            Dim FilePath As String = MakeFile(Folder, "smaller.mp3", Tag(TextFrame("TIT2", "Café"), PictureFrame("cover", Png())), Audio, V1)
            Parser.Filename = FilePath
            Parser.GetId3()
            Parser.remove_APIC(0)
            Parser.To_save = True
            Parser.SaveId3()
            Dim Bytes As Byte() = File.ReadAllBytes(FilePath)
            ' The tag length is the 10-byte header plus the sync-safe size in bytes 6 to 9, 7 bits
            ' each; bytes 0, 0, 2, 1 give (2 << 7) Or 1 = 257, so 267 bytes are skipped.
            Dim TagLength As Integer = 10 + ((CInt(Bytes(6)) << 21) Or (CInt(Bytes(7)) << 14) Or (CInt(Bytes(8)) << 7) Or Bytes(9))
            ' After the smaller tag come exactly the audio and the ID3v1 trailer, so no bytes of
            ' the longer old tag are left between them.
            Assert.Equal(Concat(Audio, V1), Bytes.Skip(TagLength).ToArray())
            Dim Back As ID3v2 = ReadTag(FilePath)
            Assert.Equal(0, Back.Get_nbAPIC())
            Assert.Equal("Café", Back.GetTitle())
        Next
    End Sub

    <Fact>
    Public Sub ID3v1FillsOnlyWhatTheID3v2TagLacks()
        Dim V1 As Byte() = TagV1("Song", "", "", "", 0, 17)
        ' Offset 97 follows the 4-byte year written at 93, so the ID3v1 tag now holds "v1 comment"
        ' as well.
        Latin1("v1 comment").CopyTo(V1, 97)
        For Each Parser As Object In {New ID3v2, New ID3}
            ' The ID3v2 tag lacks TIT2 and carries a Latin-1 COMM with language "eng" and an empty
            ' description, while the ID3v1 tag has a title and empty artist, album and year.
            Parser.Filename = MakeFile(Folder, "untitled.mp3", Tag(TextFrame("TALB", "Début"), TextFrame("TPE1", "Band"), TextFrame("TYER", "2001"), Frame("COMM", Concat({0}, Latin1("eng"), {0}, Latin1("v2 comment")))), Audio, V1)
            Parser.GetId3()
            ' The title comes from ID3v1 because ID3v2 lacks it, while album, artist and year stay
            ' as in ID3v2 even though ID3v1 has empty fields for them.
            Assert.Equal("Song", Parser.GetTitle())
            Assert.Equal("Début", Parser.get_TTAG("TALB"))
            Assert.Equal("Band", Parser.GetArtist())
            Assert.Equal("2001", Parser.get_TTAG("TYER"))
            ' Only the ID3v2 comment is kept, so the ID3v1 comment does not add a second COMM.
            Assert.Equal(1, Parser.get_nbCOMM())
            Assert.Equal("v2 comment", Parser.get_COMM(0))
        Next
    End Sub

    <Fact>
    Public Sub UnicodeFramesEndedByANullAreSplitAtTheirFirstNull()
        For Each Parser As Object In {New ID3v2, New ID3}
            ' Both UTF-16 frames end each string with a two-byte null; the COMM description is
            ' only a BOM, so splitting at the first null must give an empty description and a
            ' value without the trailing null.
            Parser.Filename = MakeFile(Folder, "terminated.mp3", Tag(Frame("COMM", Concat({1}, Latin1("eng"), Utf16(""), {0, 0}, Utf16("Great song"), {0, 0})), Frame("TXXX", Concat({1}, Utf16("MOOD"), {0, 0}, Utf16("calm"), {0, 0}))), Audio)
            Parser.GetId3()
            Assert.Equal("", Parser.get_COMMDesc(0))
            Assert.Equal("Great song", Parser.get_COMM(0))
            Assert.Equal("MOOD", Parser.get_TXXXDesc(0))
            Assert.Equal("calm", Parser.get_TXXX(0))
        Next
    End Sub

    <Fact>
    Public Sub FramesWithoutTheirNullAreReadToTheirEnd()
        For Each Parser As Object In {New ID3v2, New ID3}
            ' Each of the first three frames lacks the null that separates its fields; GetId3 runs
            ' in a task with a 10-second wait, so a read that never ends fails instead of hanging
            ' the run, and the TIT2 after them shows their sizes were followed.
            Parser.Filename = MakeFile(Folder, "unterminated.mp3", Tag(Frame("TXXX", Concat({0}, Latin1("MOOD"))), Frame("COMM", Concat({0}, Latin1("engNice"))), Frame("APIC", Concat({0}, Latin1("image/png"))), TextFrame("TIT2", "Café")), Audio)
            Assert.True(Threading.Tasks.Task.Run(Sub() Parser.GetId3()).Wait(10000), "Reading the tag does not end.")
            Assert.Equal("Café", Parser.GetTitle())
        Next
    End Sub

    <Fact>
    Public Sub FramesThatAreNotReadAreSavedAsTheyWere()
        ' RGAD is a frame the parsers do not read, and BadPicture is an APIC whose data is not an
        ' image; both must be written back byte for byte.
        Dim Unknown As Byte() = Frame("RGAD", Latin1("gain"))
        Dim BadPicture As Byte() = PictureFrame("", Latin1("not a picture"))
        For Each Parser As Object In {New ID3v2, New ID3}
            Dim FilePath As String = MakeFile(Folder, "kept.mp3", Tag(Unknown, BadPicture, TextFrame("TIT2", "Café")), Audio)
            Parser.Filename = FilePath
            Parser.GetId3()
            Assert.Equal("Café", Parser.GetTitle())
            Parser.set_TTAG("TPE1", "Band")
            Parser.To_save = True
            Parser.SaveId3()
            ' Latin-1 maps each byte to one character, so Contains on the decoded strings searches
            ' for the exact byte sequences.
            Dim Saved As String = Text.Encoding.GetEncoding(28591).GetString(File.ReadAllBytes(FilePath))
            Assert.Contains(Text.Encoding.GetEncoding(28591).GetString(Unknown), Saved)
            Assert.Contains(Text.Encoding.GetEncoding(28591).GetString(BadPicture), Saved)
            Assert.Equal("Band", ReadTag(FilePath).GetArtist())
        Next
    End Sub

    <Fact>
    Public Sub ID3v24FrameSizesAreSyncSafe()
        ' A 200-character description pushes the frame data over 127 bytes, so the plain and
        ' sync-safe sizes differ: a size of 300 is 1, 44 plain but 2, 44 sync-safe in bytes 6 and
        ' 7.
        Dim Picture As Byte() = PictureFrame(New String("x"c, 200), Png())
        Dim Size As Integer = Picture.Length - 10
        Picture(6) = CByte(Size >> 7)
        Picture(7) = CByte(Size And 127)
        Dim Bytes As Byte() = Tag(Picture, TextFrame("TIT2", "Café"))
        ' Byte 3 of the header is the major version; 4 makes the parsers read frame sizes as
        ' sync-safe, so TIT2 is found only if the picture's size was decoded that way.
        Bytes(3) = 4
        For Each Parser As Object In {New ID3v2, New ID3}
            Parser.Filename = MakeFile(Folder, "v24.mp3", Bytes, Audio)
            Parser.GetId3()
            Assert.Equal(1, Parser.Get_nbAPIC())
            Assert.Equal("Café", Parser.GetTitle())
        Next
    End Sub
End Class

''' <summary>
''' Mp3Class takes the genre only from an ID3v1 trailer: the genre byte 17 maps to "Rock", while a
''' file with only an ID3v2 tag keeps GenreID 255, whose name is empty.
''' </summary>
Public Class Mp3ClassTests
    <Fact>
    Public Sub GenreComesFromTheID3v1GenreByte()
        Dim Folder As String = NewFolder()
        With New Mp3Class(MakeFile(Folder, "rock.mp3", Audio, TagV1("Song", "Band", "Record", "1999", 1, 17)))
            Assert.Equal("Rock", .GetGenreString(.ID3v1.GenreID))
        End With
        With New Mp3Class(MakeFile(Folder, "none.mp3", Tag(TextFrame("TIT2", "Song")), Audio))
            Assert.Equal("", .GetGenreString(.ID3v1.GenreID))
        End With
    End Sub
End Class

Namespace Jalratia.Multimedia.MP3
    ''' <summary>
    ''' The ID3v1 tag of an MP3 file, as far as Form1 reads it: the genre byte and its name.
    ''' </summary>
    Public Class Mp3Class
        Public Class ID3v1Tag
            ''' <summary>
            ''' The last byte of the tag. 255 (no genre) when the file has no ID3v1 tag.
            ''' </summary>
            Public GenreID As Byte = 255
        End Class

        Public ID3v1 As New ID3v1Tag

        ''' <summary>
        ''' Reads the last 128 bytes of the file; an ID3v1 tag begins with "TAG". The file is closed
        ''' again before the constructor returns, so it can be moved right after.
        ''' </summary>
        Public Sub New(ByVal FileName As String)
            Dim Tag(127) As Byte
            Using Stream As New System.IO.FileStream(FileName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                If Stream.Length < 128 Then Exit Sub
                Stream.Seek(-128, System.IO.SeekOrigin.End)
                Stream.Read(Tag, 0, 128)
            End Using
            If System.Text.Encoding.ASCII.GetString(Tag, 0, 3) = "TAG" Then ID3v1.GenreID = Tag(127)
        End Sub

        ''' <summary>
        ''' The genre's name from the ID3v1 genre table, "" for an ID outside it.
        ''' </summary>
        Public Function GetGenreString(ByVal GenreID As Byte) As String
            Return ID3v2.int_to_genre(GenreID)
        End Function
    End Class
End Namespace

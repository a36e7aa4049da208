''' <summary>
''' Start Sorting, as a user runs it from the main window.
''' </summary>
Public Class SortTests
    Private ReadOnly Source As String = NewFolder()
    ''' <summary>
    ''' Destination is a "Sorted" folder that does not exist yet inside a new folder, so the tests
    ''' can tell whether sorting created it and whether anything landed in its parent.
    ''' </summary>
    Private ReadOnly Destination As String = Path.Combine(NewFolder(), "Sorted")

    ''' <summary>Sorts Source into Destination with Mask and returns the message boxes' captions.</summary>
    Private Function Sort(ByVal Mask As String, ByVal Copy As Boolean) As List(Of String)
        Using Window As New Form1
            Window.Show()
            Find(Of TextBox)(Window, "box_source").Text = Source
            Find(Of TextBox)(Window, "box_path").Text = Destination
            Find(Of ComboBox)(Window, "box_renamemask").Text = Mask
            Find(Of RadioButton)(Window, If(Copy, "radio_copy", "radio_move")).Checked = True
            ' MessageBoxes closes each message box the click opens and returns their captions; the
            ' window is disposed when Return leaves the Using block.
            Return MessageBoxes(Sub() Find(Of Button)(Window, "start_button").PerformClick())
        End Using
    End Function

    ''' <summary>The source files and the paths that the mask %4\%1\%3 (%5)\%6 - %2 gives them.</summary>
    Private Function Songs() As Dictionary(Of String, String)
        ' From the expected paths, %4 gives the genre, %1 the artist, %3 the album, %5 the year,
        ' %6 the track and %2 the title; for example, a.mp3's track "3/12" becomes "3-12", b.mp3
        ' lacks an album and an ID3v1 genre and so gets "Unknown Album" and "Other" with the colon
        ' dropped from its artist, and C.MP3 keeps its upper-case extension.
        Return New Dictionary(Of String, String) From {
            {MakeFile(Source, "a.mp3", Tag(TextFrame("TPE1", "ABBA"), TextFrame("TIT2", "Dancing Queen"), TextFrame("TALB", "Arrival"), TextFrame("TYER", "1976"), TextFrame("TRCK", "3/12")), Audio, TagV1("Dancing Queen", "ABBA", "Arrival", "1976", 3, 13)),
             Path.Combine(Destination, "Pop", "ABBA", "Arrival (1976)", "3-12 - Dancing Queen.mp3")},
            {MakeFile(Source, "b.mp3", Tag(UnicodeFrame("TPE1", "AC:DC"), TextFrame("TIT2", "Highway to Hell"), TextFrame("TYER", "1979"), TextFrame("TRCK", "1")), Audio),
             Path.Combine(Destination, "Other", "ACDC", "Unknown Album (1979)", "1 - Highway to Hell.mp3")},
            {MakeFile(Source, "C.MP3", Tag(TextFrame("TPE1", "Queen"), TextFrame("TIT2", "Bohemian Rhapsody"), TextFrame("TALB", "A Night at the Opera"), TextFrame("TYER", "1975"), TextFrame("TRCK", "11")), Audio, TagV1("", "", "", "", 0, 17)),
             Path.Combine(Destination, "Rock", "Queen", "A Night at the Opera (1975)", "11 - Bohemian Rhapsody.MP3")}}
    End Function

    <Fact>
    Public Sub CopyPutsEachMp3AtItsPathFromTheMask()
        Dim Targets As Dictionary(Of String, String) = Songs()
        ' The text file must stay in Source and not be copied, since only the three .mp3 files may
        ' reach Destination.
        Dim Notes As String = MakeFile(Source, "notes.txt", Latin1("not a song"))
        ' Exactly one message box, "Finished", is expected for the whole run.
        Assert.Equal({"Finished"}, Sort("%4\%1\%3 (%5)\%6 - %2", True))
        For Each Song As KeyValuePair(Of String, String) In Targets
            Assert.True(File.Exists(Song.Key), Song.Key)
            Assert.Equal(File.ReadAllBytes(Song.Key), File.ReadAllBytes(Song.Value))
        Next
        Assert.True(File.Exists(Notes))
        Assert.Equal(3, Directory.GetFiles(Destination, "*", SearchOption.AllDirectories).Length)
    End Sub

    <Fact>
    Public Sub MoveLeavesOnlyTheTargets()
        Dim Targets As Dictionary(Of String, String) = Songs()
        Sort("%4\%1\%3 (%5)\%6 - %2", False)
        For Each Song As KeyValuePair(Of String, String) In Targets
            Assert.False(File.Exists(Song.Key), Song.Key)
            Assert.True(File.Exists(Song.Value), Song.Value)
        Next
    End Sub

    <Fact>
    Public Sub AnEmptyMaskSortsNothing()
        Dim Targets As Dictionary(Of String, String) = Songs()
        ' An empty mask gives the single "Empty mask" box and stops before any file is moved or
        ' Destination is created.
        Assert.Equal({"Empty mask"}, Sort("", False))
        Assert.All(Targets.Keys, Sub(Song) Assert.True(File.Exists(Song)))
        Assert.False(Directory.Exists(Destination))
    End Sub

    <Fact>
    Public Sub AMaskOutsideTheDestinationWritesNothingThere()
        Songs()
        ' The ".." in the mask would climb out of Destination; no file may appear in its parent or
        ' below it, and Directory.GetFiles throws if Destination is missing, so the folder must
        ' exist afterwards.
        Sort("..\%2", True)
        Assert.Empty(Directory.GetFiles(Path.GetDirectoryName(Destination)))
        Assert.Empty(Directory.GetFiles(Destination, "*", SearchOption.AllDirectories))
    End Sub
End Class

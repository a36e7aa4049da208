''' <summary>
''' Stands in for the host program that loads the ID3Parser plug-ins: it reads the tag of the .mp3
''' named on the command line, prints it and opens the tag editor.
''' </summary>
Module Program
    <STAThread>
    Sub Main(ByVal Args As String())
        Dim Tag As New ID3v2
        Tag.Filename = Args(0)
        Dim Plugin As ID3Parser = Tag
        Plugin.GetId3()
        Console.WriteLine(Plugin.Nom() & " " & Plugin.Version())
        Console.WriteLine("Title:  " & Plugin.GetTitle())
        Console.WriteLine("Artist: " & Plugin.GetArtist())
        Plugin.ShowDialog()
    End Sub
End Module

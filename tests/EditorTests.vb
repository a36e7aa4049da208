''' <summary>
''' The FrmId3 tag editor, opened through ShowDialog as the host program calls it.
''' </summary>
Public Class EditorTests
    ''' <summary>
    ''' Each test gets a new temp folder and song, because xUnit builds a new instance of the class
    ''' for each test, so one test's saves never reach another test's file.
    ''' </summary>
    Private ReadOnly Folder As String = NewFolder()
    ''' <summary>
    ''' The song has a Latin-1 title, a UTF-16 artist with a non-ASCII letter and a 4x2 red picture
    ''' with an empty description, so the editor is exercised on both text encodings and on APIC.
    ''' </summary>
    Private ReadOnly Song As String = MakeFile(Folder, "song.mp3", Tag(TextFrame("TIT2", "Old Title"), UnicodeFrame("TPE1", "Señor"), PictureFrame("", Png())), Audio)

    ''' <summary>Opens the editor through Parser.ShowDialog and hands it to Edit while it is open.</summary>
    Private Shared Sub Edit(ByVal Parser As ID3Parser, ByVal Edit As Action(Of Form))
        ' ShowDialog blocks until the editor closes, so the form can only be reached from
        ' WhileOpen's timer ticks; each callback must end by clicking Save or Cancel, or
        ' ShowDialog never returns.
        WhileOpen("FrmId3", Edit, AddressOf Parser.ShowDialog)
    End Sub

    <Fact>
    Public Sub SaveWritesTheEditedTitle()
        Dim Title As String = Nothing, Artist As String = Nothing, Shown As Image = Nothing
        ' Values are copied into locals while the form is open and asserted only after ShowDialog
        ' returns, by which time the save has reached the file.
        Edit(ReadTag(Song), Sub(Editor)
                                Title = Find(Of TextBox)(Editor, "txt_Titre").Text
                                Artist = Find(Of TextBox)(Editor, "txt_Artiste").Text
                                Shown = Find(Of PictureBox)(Editor, "pict_Apic").Image
                                ' Only the text box is changed, so the reread below shows whether
                                ' Save takes the box's text into the tag.
                                Find(Of TextBox)(Editor, "txt_Titre").Text = "New Title"
                                Find(Of Button)(Editor, "cmdSave").PerformClick()
                            End Sub)
        Assert.Equal("Old Title", Title)
        Assert.Equal("Señor", Artist)
        ' The shown picture has the same 4x2 size as Png(), so it is the image from the song's
        ' APIC frame.
        Assert.Equal(New Size(4, 2), Shown.Size)
        ' A fresh ReadTag checks what was written to disk, not the editor's in-memory tag.
        Dim Back As ID3v2 = ReadTag(Song)
        Assert.Equal("New Title", Back.GetTitle())
        ' The artist was not edited; it must survive the save with its non-ASCII letter intact.
        Assert.Equal("Señor", Back.GetArtist())
        Assert.Equal(1, Back.Get_nbAPIC())
        ' Pixel (3,1) is the bottom-right corner of the 4x2 picture, so red there shows the
        ' picture data was written back whole.
        Assert.Equal(Color.Red.ToArgb(), CType(Back.get_Picture(0), Bitmap).GetPixel(3, 1).ToArgb())
    End Sub

    <Fact>
    Public Sub CancelLeavesTheFileAsItWas()
        ' The whole file is compared byte for byte, so Cancel must leave the file untouched even
        ' though the title box was changed.
        Dim Before As Byte() = File.ReadAllBytes(Song)
        Edit(ReadTag(Song), Sub(Editor)
                                Find(Of TextBox)(Editor, "txt_Titre").Text = "New Title"
                                Find(Of Button)(Editor, "cmdCancel").PerformClick()
                            End Sub)
        Assert.Equal(Before, File.ReadAllBytes(Song))
    End Sub

    <Fact>
    Public Sub CommentsAreAddedAndRemoved()
        Edit(ReadTag(Song), Sub(Editor)
                                Find(Of Button)(Editor, "cmd_ajoute_COMM").PerformClick()
                                Find(Of TextBox)(Editor, "txt_COMM").Text = "Great song"
                                Find(Of ComboBox)(Editor, "Combo_COMM").Text = "eng"
                                Find(Of Button)(Editor, "cmdSave").PerformClick()
                            End Sub)
        Dim Back As ID3v2 = ReadTag(Song)
        ' The song had no comment, so one click on the add button followed by Save gives exactly
        ' one COMM frame.
        Assert.Equal(1, Back.get_nbCOMM())
        Assert.Equal("Great song", Back.get_COMM(0))
        Assert.Equal("eng", Back.get_COMMlanguage(0))
        Dim Shown As String = Nothing, Enabled As Boolean = True
        ' The second session opens on the reread tag, so the editor shows the saved comment; after
        ' deleting it, Cancel keeps the deletion out of the file.
        Edit(Back, Sub(Editor)
                       Shown = Find(Of TextBox)(Editor, "txt_COMM").Text
                       Find(Of Button)(Editor, "cmd_suppr_COMM").PerformClick()
                       ' Or is True if either control stays enabled, so the single Assert.False
                       ' below covers both.
                       Enabled = Find(Of TextBox)(Editor, "txt_COMM").Enabled Or Find(Of Button)(Editor, "cmd_suppr_COMM").Enabled
                       Find(Of Button)(Editor, "cmdCancel").PerformClick()
                   End Sub)
        Assert.Equal("Great song", Shown)
        Assert.False(Enabled)
    End Sub

    <Fact>
    Public Sub PicturesAreAddedAfterThePictureShown()
        Dim Picture As String = MakeFile(Folder, "cover.png", Png())
        Edit(ReadTag(Song), Sub(Editor)
                                Find(Of TextBox)(Editor, "txt_description").Text = "front"
                                ' The first call picks the PNG in the open dialog; the second
                                ' cancels it, and the count of 2 below shows that a cancelled
                                ' choice adds no picture.
                                ChooseFile(Picture, AddressOf Find(Of Button)(Editor, "cmd_ajoute_image").PerformClick)
                                ChooseFile(Nothing, AddressOf Find(Of Button)(Editor, "cmd_ajoute_image").PerformClick)
                                Find(Of Button)(Editor, "cmdSave").PerformClick()
                            End Sub)
        Dim Back As ID3v2 = ReadTag(Song)
        Assert.Equal(2, Back.Get_nbAPIC())
        ' The typed description lands on picture 0, the one on show, so the new picture sits after
        ' it at index 1.
        Assert.Equal("front", Back.get_PictureDescr(0))
        Assert.Equal("image/png", Back.get_PictureMIME(1))
    End Sub

    <Fact>
    Public Sub APictureIsSavedToTheChosenFileOnly()
        ' Target already holds 1000 zero bytes, so ChooseFile must agree to the replace prompt,
        ' and Saved equal to Png() shows the file was overwritten rather than appended to.
        Dim Target As String = MakeFile(Folder, "saved.png", New Byte(999) {})
        Dim Saved As Byte() = Nothing
        Edit(ReadTag(Song), Sub(Editor)
                                ChooseFile(Target, AddressOf Find(Of Button)(Editor, "Cmd_SaveImage").PerformClick)
                                ' The exported bytes are kept and the file is set to {1, 2, 3}, so
                                ' a cancelled second save that still wrote would show up in the
                                ' final assertion.
                                Saved = File.ReadAllBytes(Target)
                                File.WriteAllBytes(Target, {1, 2, 3})
                                ChooseFile(Nothing, AddressOf Find(Of Button)(Editor, "Cmd_SaveImage").PerformClick)
                                Find(Of Button)(Editor, "cmdCancel").PerformClick()
                            End Sub)
        Assert.Equal(Png(), Saved)
        Assert.Equal(New Byte() {1, 2, 3}, File.ReadAllBytes(Target))
    End Sub

    <Fact>
    Public Sub ID3OpensTheEditorOnItsFile()
        Dim Title As String = Nothing
        ' ID3 reads the tag in GetId3 before ShowDialog, so the editor opens with the title
        ' already filled in.
        Dim Parser As New ID3 With {.Filename = Song}
        Parser.GetId3()
        Edit(Parser, Sub(Editor)
                         Title = Find(Of TextBox)(Editor, "txt_Titre").Text
                         Find(Of Button)(Editor, "cmdCancel").PerformClick()
                     End Sub)
        Assert.Equal("Old Title", Title)
    End Sub
End Class

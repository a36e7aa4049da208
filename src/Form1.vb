''' <summary>
''' Sorts the MP3 files of one source folder into a destination tree, naming each by a mask whose %1
''' to %6 codes are filled from the file's tags, and copies or moves each file there. The browse
''' buttons and the start button fill sourcepath and destpath from the text boxes or from folder
''' dialogs. start_button_Click then walks the source files, reads ID3v2 text frames and an ID3v1
''' genre, cleans each value with TagPart, builds a relative path and places the file while updating
''' Dialog1's bars. SortingProc is shared by the radio buttons, the start handler and the registry
''' code, and selects copy (0) or move (1). Form load and close read and write the mask, the mode
''' and both folders in the registry.
''' </summary>
Public Class Form1
#Region "Veriables"
    ''' <summary>
    ''' SortingProc is 0 for copy and 1 for move; it starts at move and is replaced by the stored
    ''' value in Form1_Load.
    ''' </summary>
    Dim Main_tab As Integer = 0, SortingProc As Integer = 1
    Public MixFolder As System.IO.DirectoryInfo
    Public pathinfo As System.IO.DirectoryInfo
    Public MixFolderName, folders_path, foldername, destpath, link_adv, path, sourcepath As String
    Dim F As System.IO.FileInfo
    Dim FilesCount As Integer
    ''' <summary>
    ''' Key under the current user's hive where the mode, mask and both folder paths persist between
    ''' runs.
    ''' </summary>
    Dim registry As String = "HKEY_CURRENT_USER\software\Bluefield Studio\Mp3 Sorter LITE"
#End Region
    ''' <summary>
    ''' Opens the destination dialog only while the box is empty; an empty selection returns before
    ''' the box or field changes, and a filled box is simply copied into destpath.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If box_path.Text = "" Then
            destbrowser.ShowDialog()
            destpath = destbrowser.SelectedPath
            If destpath = "" Then Exit Sub
            box_path.Text = destpath
        Else
            destpath = box_path.Text
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as Button2_Click, but for the source box, sourcebrowser and sourcepath.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If box_source.Text = "" Then
            sourcebrowser.ShowDialog()
            sourcepath = sourcebrowser.SelectedPath
            If sourcepath = "" Then Exit Sub
            box_source.Text = sourcepath
        Else
            sourcepath = box_source.Text
        End If
    End Sub
    ''' <summary>
    ''' Shows the chosen mask with readable placeholders, e.g. "%1\%3" under "D:\Music" previews as
    ''' "D:\Music\&lt;artist&gt;\&lt;album&gt;.mp3"; box_path_TextChanged repeats this so either
    ''' change refreshes the preview.
    ''' </summary>
    Private Sub box_renamemask_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles box_renamemask.SelectedIndexChanged
        Dim mask As String = box_renamemask.Text

        If mask.Contains("%1") Then
            mask = mask.Replace("%1", "<artist>")
        End If
        If mask.Contains("%2") Then
            mask = mask.Replace("%2", "<title>")
        End If
        If mask.Contains("%3") Then
            mask = mask.Replace("%3", "<album>")
        End If
        If mask.Contains("%4") Then
            mask = mask.Replace("%4", "<genre>")
        End If
        If mask.Contains("%5") Then
            mask = mask.Replace("%5", "<year>")
        End If
        If mask.Contains("%6") Then
            mask = mask.Replace("%6", "<track>")
        End If

        ' A backslash is added only when the destination lacks one, so "D:\" and "D:" both yield a
        ' single separator.
        path = box_path.Text
        If path.EndsWith("\") Then
            box_renamepreview.Text = path + mask + ".mp3"
        Else
            box_renamepreview.Text = path + "\" + mask + ".mp3"
        End If

    End Sub
    ''' <summary>
    ''' Resolves the source first and then the destination, each from its box or a dialog;
    ''' cancelling either dialog ends the click before any file is touched.
    ''' </summary>
    Private Sub start_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles start_button.Click
        If box_source.Text = "" Then
            sourcebrowser.ShowDialog()
            sourcepath = sourcebrowser.SelectedPath
            If sourcepath = "" Then Exit Sub
            box_source.Text = sourcepath
        Else
            sourcepath = box_source.Text
        End If
        If box_path.Text = "" Then
            destbrowser.ShowDialog()
            destpath = destbrowser.SelectedPath
            If destpath = "" Then Exit Sub
            box_path.Text = destpath
        Else
            destpath = box_path.Text
        End If
        MixFolderName = sourcepath
        If MixFolderName = "" Then Exit Sub
        MixFolder = New System.IO.DirectoryInfo(MixFolderName)
        Dim Destination As String = box_path.Text
        Timer1.Start()
        ' The mask is required because it alone decides every target name.
        If box_renamemask.Text = "" Then
            MessageBox.Show("You must select a mask!", "Empty mask", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Create on DirectoryInfo also builds missing parent folders of the destination.
        pathinfo = New System.IO.DirectoryInfo(Destination)
        If Not pathinfo.Exists Then
            pathinfo.Create()
        End If
        ' Reads the mode from the radio buttons and then writes it back, so the field and the
        ' buttons agree for the whole run.
        If radio_copy.Checked = True Then
            SortingProc = 0
        Else
            SortingProc = 1
        End If
        If SortingProc = 0 Then
            radio_copy.Checked = True
        Else : radio_move.Checked = True
        End If
        Me.Text = "Mp3 Sorter 2.0 - Bluefield Studio - (Sort: " + Destination + ")"
        Me.Cursor = Cursors.WaitCursor
        start_button.Enabled = False
        ' The total bar counts every file in the folder, not just MP3s, because the loop below
        ' advances it once per file of any type.
        Dialog1.progressbar_total.Maximum = MixFolder.GetFiles.GetLength(0)
        Dialog1.progressbar_total.Value = 0
        Dialog1.box_target_from.Text = "From: " + MixFolderName
        Dialog1.box_process.Text = "Process: Sorting"
        Dialog1.Parent = Me.ParentForm
        Dialog1.Show()
        ' The loop runs on the UI thread, so Me.Update is what repaints the form between files.
        For Each F In MixFolder.GetFiles
            ' The bare file name is used only when the mask holds no "%" codes.
            Dim fn As String = System.IO.Path.GetFileNameWithoutExtension(F.FullName)
            '' Update progressbars
            Dialog1.progressbar_total.Value = Dialog1.progressbar_total.Value + 1
            Me.Update()
            ' The comparison ignores case, so ".MP3" files are sorted too.
            If String.Equals(F.Extension, ".mp3", StringComparison.OrdinalIgnoreCase) Then

                Dim id3v2Object As New ID3v2
                Dim artist, genre, book, year_tag, track As String
                id3v2Object.Filename = F.FullName
                id3v2Object.GetId3()
                Dialog1.progressbar_file.Value = 5
                Try
                    ' The ID3v2 object supplies the text frames; the Mp3Class instance is used
                    ' only for the ID3v1 genre number and its name.
                    With New Mp3Class(F.FullName)
                        artist = id3v2Object.get_TTAG("TPE1").Trim 'artist
                        Dim title As String = id3v2Object.get_TTAG("TIT2").Trim 'title
                        book = id3v2Object.get_TTAG("TALB").Trim 'album
                        genre = .GetGenreString(.ID3v1.GenreID)
                        year_tag = id3v2Object.get_TTAG("TYER").Trim 'year
                        track = id3v2Object.get_TTAG("TRCK").Trim 'track number
                        Dialog1.progressbar_file.Value = 10
                        ' Empty tags, or tags holding the replacement character left by a bad
                        ' decode, fall back to fixed names; colons are removed rather than turned
                        ' into underscores.
                        If artist = "" Or artist.Contains("�") Or artist = " " Then artist = "Unknown Artist"
                        If artist.Contains(":") Then
                            artist = artist.Replace(":", "")
                        End If
                        If book = "" Or book.Contains("�") Or book = " " Then book = "Unknown Album"
                        If book.Contains(":") Then
                            book = book.Replace(":", "")
                        End If
                        If genre = "" Or genre = " " Then genre = "Other"
                        If artist.Contains(":") Then
                            book = book.Replace(":", "")
                        End If
                        If year_tag.Contains(":") Then
                            year_tag = year_tag.Replace(":", "")
                        End If
                        ' A track such as "3/12" becomes "3-12" here, before TagPart would
                        ' otherwise turn the slash into "3_12".
                        If track.Contains("/") Then
                            track = track.Replace("/", "-")
                        End If
                        ' TagPart runs after the defaults, so a tag holding a path separator
                        ' cannot add a folder level; only backslashes typed in the mask itself
                        ' create subfolders.
                        artist = TagPart(artist)
                        title = TagPart(title)
                        book = TagPart(book)
                        genre = TagPart(genre)
                        year_tag = TagPart(year_tag)
                        track = TagPart(track)

                        Dialog1.progressbar_file.Value = 18
                        ' A mask without codes is kept as a literal prefix, e.g. "Sorted" plus
                        ' "song" gives "Sorted_song".
                        Dim dn As String = box_renamemask.Text
                        If Not dn.Contains("%") Then
                            dn += "_" + fn
                        Else
                            If dn.Contains("%1") Then
                                dn = dn.Replace("%1", artist)
                            End If
                            Dialog1.progressbar_file.Value = 25
                            If dn.Contains("%2") Then
                                dn = dn.Replace("%2", title)
                            End If
                            Dialog1.progressbar_file.Value = 32
                            If dn.Contains("%3") Then
                                dn = dn.Replace("%3", book)
                            End If
                            Dialog1.progressbar_file.Value = 40
                            If dn.Contains("%4") Then
                                dn = dn.Replace("%4", genre)
                            End If
                            Dialog1.progressbar_file.Value = 48
                            If dn.Contains("%5") Then
                                dn = dn.Replace("%5", year_tag)
                            End If
                            Dialog1.progressbar_file.Value = 55
                            If dn.Contains("%6") Then
                                dn = dn.Replace("%6", track)
                            End If
                            Dialog1.progressbar_file.Value = 62
                        End If

                        ' InStrRev is 1-based, so Substring(0, k) keeps the trailing backslash:
                        ' for "Foo\Bar\3-12 - Song", k is 8 and Tmp is "Foo\Bar\". With no
                        ' backslash Tmp stays Nothing and the file lands directly in Destination.
                        Dim k As Long = InStrRev(dn, "\")
                        Dim Tmp As String
                        Try
                            If k > 0 Then Tmp = dn.Substring(0, k)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                        ' For example, Destination "D:\Music" and dn "..\x" resolve to "D:\x.mp3",
                        ' which does not start with "D:\Music\" and is rejected.
                        Dim baseFull As String = System.IO.Path.GetFullPath(Destination).TrimEnd(System.IO.Path.DirectorySeparatorChar) + System.IO.Path.DirectorySeparatorChar
                        Dim targetFull As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(Destination, dn + F.Extension))
                        ' The trailing separator on baseFull stops a sibling such as "D:\Music2"
                        ' from passing as inside "D:\Music". The throw lands in the per-file
                        ' Catch, so that file is skipped without a message.
                        If Not targetFull.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase) Then
                            Throw New System.IO.IOException("Target path is outside the destination folder.")
                        End If
                        Dialog1.progressbar_file.Value = 70
                        ' The two branches differ only in whether a backslash is inserted after
                        ' Destination; the folder for Tmp is created, with any parents, before the
                        ' file is placed.
                        If Destination.EndsWith("\") Then
                            Dim Directory As New System.IO.DirectoryInfo(Destination + Tmp)
                            Dialog1.progressbar_file.Value = 78
                            If Not Directory.Exists Then Directory.Create()
                            Dialog1.progressbar_file.Value = 85
                            Dialog1.box_target_to.Text = "To: " + Destination + dn + F.Extension
                            If SortingProc = 1 Then
                                ' Move and Copy here do not overwrite, so an existing target
                                ' throws and the per-file Catch skips that file.
                                IO.File.Move(F.FullName, Destination + dn + F.Extension)
                                Dialog1.progressbar_file.Value = 100
                            Else
                                IO.File.Copy(F.FullName, Destination + dn + F.Extension)
                                Dialog1.progressbar_file.Value = 100
                            End If
                        Else
                            Dim Directory As New System.IO.DirectoryInfo(Destination + "\" + Tmp)
                            Dialog1.progressbar_file.Value = 78
                            If Not Directory.Exists Then Directory.Create()
                            Dialog1.progressbar_file.Value = 85
                            Dialog1.box_target_to.Text = "To: " + Destination + "\" + dn + F.Extension
                            If SortingProc = 1 Then
                                IO.File.Move(F.FullName, Destination + "\" + dn + F.Extension)
                                Dialog1.progressbar_file.Value = 100
                            Else
                                IO.File.Copy(F.FullName, Destination + "\" + dn + F.Extension)
                                Dialog1.progressbar_file.Value = 100
                            End If
                        End If
                    End With
                Catch ex As Exception
                End Try
            End If
        Next
        ' Restores the idle state and empties the progress window, then reports completion
        ' whatever number of files were skipped.
        Me.Text = "Mp3 Sorter 2.0 - Bluefield Studio - (Read: " + MixFolderName + ")"
        start_button.Enabled = True
        Me.Cursor = Cursors.Default
        Dialog1.progressbar_total.Value = 0
        Dialog1.progressbar_file.Value = 0
        Dialog1.box_target_from.Text = "From: "
        Dialog1.box_target_to.Text = "To: "
        Dialog1.box_process.Text = "Process: "
        Timer1.Stop()
        Dialog1.Close()
        MessageBox.Show("Report:" + ControlChars.NewLine + " Your mp3 files was sorted.", "Finished", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub box_path_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles box_path.TextChanged

        Dim mask As String = box_renamemask.Text

        If mask.Contains("%1") Then
            mask = mask.Replace("%1", "<artist>")
        End If
        If mask.Contains("%2") Then
            mask = mask.Replace("%2", "<title>")
        End If
        If mask.Contains("%3") Then
            mask = mask.Replace("%3", "<album>")
        End If
        If mask.Contains("%4") Then
            mask = mask.Replace("%4", "<genre>")
        End If
        If mask.Contains("%5") Then
            mask = mask.Replace("%5", "<year>")
        End If
        If mask.Contains("%6") Then
            mask = mask.Replace("%6", "<track>")
        End If

        path = box_path.Text
        If path.EndsWith("\") Then
            box_renamepreview.Text = path + mask + ".mp3"
        Else
            box_renamepreview.Text = path + "\" + mask + ".mp3"
        End If

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Passes the address to the shell, which opens it with the default handler.
        Process.Start("http://soft.bluefield.example")
    End Sub

    ''' <summary>
    ''' SetValue creates the key on first save; the mode is stored as its number and the rest as
    ''' text.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Computer.Registry.SetValue(registry, "Sorting Procedure", SortingProc)
        My.Computer.Registry.SetValue(registry, "Sorting Type", box_renamemask.Text)
        My.Computer.Registry.SetValue(registry, "Last location", box_path.Text)
        My.Computer.Registry.SetValue(registry, "Last source", box_source.Text)
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Current values are passed as defaults for missing entries; if the key itself does not
        ' exist GetValue returns Nothing, which gives mode 0 (copy) and empty boxes.
        SortingProc = CInt(My.Computer.Registry.GetValue(registry, "Sorting Procedure", SortingProc))
        If SortingProc = 0 Then
            radio_copy.Checked = True
        Else
            radio_move.Checked = True
        End If
        box_renamemask.Text = CStr(My.Computer.Registry.GetValue(registry, "Sorting Type", box_renamemask.Text))
        box_path.Text = CStr(My.Computer.Registry.GetValue(registry, "Last location", box_path.Text))
        box_source.Text = CStr(My.Computer.Registry.GetValue(registry, "Last source", box_source.Text))
    End Sub

    ''' <summary>
    ''' Escape closes the form, which runs Form1_FormClosing and so saves the settings.
    ''' </summary>
    Private Sub Form1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the button losing and the button gaining the check, so each
    ''' handler writes only when its own button becomes checked.
    ''' </summary>
    Private Sub radio_copy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radio_copy.CheckedChanged
        If radio_copy.Checked = True Then SortingProc = 0
    End Sub

    Private Sub radio_move_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radio_move.CheckedChanged
        If radio_move.Checked = True Then SortingProc = 1
    End Sub

    ''' <summary>
    ''' Turns one tag value into a single path segment: each character invalid in a file name
    ''' becomes "_", and Nothing becomes "".
    ''' </summary>
    Private Shared Function TagPart(ByVal value As String) As String
        If value Is Nothing Then Return ""
        For Each c As Char In System.IO.Path.GetInvalidFileNameChars()
            value = value.Replace(c, "_"c)
        Next
        ' A value made only of dots, such as "..", becomes "__" so it cannot act as a parent or
        ' current folder segment.
        If value.Length > 0 AndAlso value.Trim("."c).Length = 0 Then value = value.Replace("."c, "_"c)
        Return value
    End Function
End Class

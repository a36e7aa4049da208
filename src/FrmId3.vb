' A Windows Forms dialog that edits the ID3v2 tag handed to its constructor. On load, text and URL
' frames are copied into text boxes, and pictures, lyrics and comments are shown one entry at a
' time through three scroll bars whose 1-based Value maps to the tag's 0-based list index. Edits
' to comments, lyrics, languages and picture descriptions are written straight into myID3 as the
' text changes, while text and URL frames are written back only by the Save button, which then
' calls SaveId3 and closes. Each scroll's Change routine refreshes its label and fields (and, for
' pictures, the sized preview), and code that sets Value itself must call that routine directly.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Reflection
Friend Class FrmId3
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Path of the tagged file, copied from myID3.Filename in FrmId3_Load, where its read-only
    ''' attribute decides whether saving is allowed.
    ''' </summary>
    Dim Filename_mp3 As String
    ''' <summary>
    ''' Folder of the running assembly, trailing backslash included: Mid keeps everything up to the
    ''' last "\", so a location ending "\bin\app.exe" gives a value ending "\bin\".
    ''' </summary>
    Dim App_path = Mid(Assembly.GetExecutingAssembly().Location, 1, InStrRev(Assembly.GetExecutingAssembly().Location, "\"))
    ''' <summary>
    ''' Width/height ratio of the preview box (369 / 217 is about 1.70); images wider than this are
    ''' fitted to the box width, others to its height.
    ''' </summary>
    Private Const Ratio As Double = 1.7
    ''' <summary>
    ''' Default position and size of the preview box; every sizing step centres the picture inside
    ''' this rectangle.
    ''' </summary>
    Private Const Original_top As Short = 24
    Private Const Original_left As Short = 16
    Private Const Original_height As Short = 217
    Private Const Original_width As Short = 369

    ''' <summary>
    ''' Tag under edit, shared by every handler; its lists are indexed from 0 while the scroll bars
    ''' count from 1.
    ''' </summary>
    Dim myID3 As ID3v2

    ''' <summary>
    ''' Builds the controls and takes the tag to edit, so that FrmId3_Load can read it.
    ''' </summary>
    Public Sub New(ByVal Tag As ID3v2)
        InitializeComponent()
        myID3 = Tag
    End Sub

    Private Sub cmd_ajoute_COMM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ajoute_COMM.Click
        myID3.add_COMM()
        If myID3.get_nbCOMM() = 1 Then
            lbl_num_commentaires.Text = "Commentaires n°1 sur " & CStr(myID3.get_nbCOMM())
        End If
        ScrollCOMM.Enabled = True
        txt_COMM.Enabled = True
        Combo_COMM.Enabled = True
        cmd_suppr_COMM.Enabled = True

        ' Range 1..count with Maximum set before Value, so Value = count is always in range, e.g.
        ' with 3 comments Maximum is 3, Value 3, and index 2 is shown.
        ScrollCOMM.Minimum = 1
        ScrollCOMM.Maximum = myID3.get_nbCOMM()
        ScrollCOMM.SmallChange = 1
        ScrollCOMM.LargeChange = 1
        ' Value is set before ScrollCOMM_Change fills the fields, because their TextChanged
        ' handlers write into index ScrollCOMM.Value - 1; this keeps the new empty comment's
        ' fields writing back to itself.
        ScrollCOMM.Value = myID3.get_nbCOMM()

        ' Il y a changement, on modifie la position du scroll
        ScrollCOMM_Change(myID3.get_nbCOMM())
    End Sub

    ''' <summary>
    ''' Lets the user pick a JPEG or PNG file, appends a picture frame, sets its MIME type from the
    ''' extension, stores both the file contents as a string and a decoded Bitmap, then moves the
    ''' image scroll to the new picture.
    ''' </summary>
    Private Sub cmd_ajoute_image_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ajoute_image.Click
        Dim New_file_name As String
        Dim myimagefile As String

        fdOpen.Title = "Insérer une image..."
        ' Filter entries are "label|patterns" pairs, so the first entry, all supported images, is
        ' the default choice.
        fdOpen.Filter = "Toutes Images supportées|*.jpeg;*.jpg;*.png"

        fdOpen.Filter = fdOpen.Filter & "|Images JPEG|*.jpeg;*.jpg"
        fdOpen.Filter = fdOpen.Filter & "|Images PNG|*.png"

        ' on récupère le nom de fichier; a cancelled dialog gives none
        If fdOpen.ShowDialog() = DialogResult.OK Then New_file_name = fdOpen.FileName

        ' A cancelled dialog leaves New_file_name as Nothing, which VB string comparison treats as
        ' equal to "", so nothing is added.
        If New_file_name <> "" Then

            myID3.add_APIC()

            ' Case-insensitive test on the last 3 or 4 characters: "a.JPEG" and "b.jpg" get
            ' image/jpeg, and anything else, ".png" included, gets image/png.
            If (UCase(VB.Right(New_file_name, 3)) = "JPG") Or (UCase(VB.Right(New_file_name, 4)) = "JPEG") Then
                myID3.set_PictureMIME(myID3.Get_nbAPIC() - 1, "image/jpeg")
            Else
                myID3.set_PictureMIME(myID3.Get_nbAPIC() - 1, "image/png")
            End If

            ' The buffer is sized to the file length in characters so FileGet fills it with the
            ' whole file.
            myimagefile = Space(CInt(FileLen(New_file_name)))

            FileOpen(2, New_file_name, OpenMode.Binary, OpenAccess.Read)
            FileGet(2, myimagefile)
            FileClose(2)
            Dim i As Integer
            Dim myObject As Object
            Dim imgArray() As Byte
            ' ReDim takes an upper bound, so the array has Len + 1 elements and the last one stays
            ' zero after the loop.
            ReDim imgArray(Len(myimagefile))
            For i = 0 To Len(myimagefile) - 1
                imgArray(i) = Asc(Mid(myimagefile, i + 1, 1))
            Next i
            myObject = New System.IO.MemoryStream(imgArray)


            ' This string form is what Cmd_SaveImage_Click writes back to disk for JPEG and PNG
            ' pictures; the Bitmap set next is only for display and BMP export.
            myID3.set_PictureData(myID3.Get_nbAPIC() - 1, myimagefile)

            myID3.set_Picture(myID3.Get_nbAPIC() - 1, System.Drawing.Bitmap.FromStream(myObject))


            myID3.set_PictureDescr(myID3.Get_nbAPIC() - 1, "")


            ' Maximum is raised now so the later Value = count assignment is in range when
            ' pictures already existed.
            ScrollImage.Maximum = myID3.Get_nbAPIC()

            ' With the first picture the image controls are still disabled (from FrmId3_Load or
            ' the last deletion), so they are enabled and the scroll range is set up here.
            If myID3.Get_nbAPIC() = 1 Then
                Lbl_num_image.Text = "Image n°1 sur " & CStr(myID3.Get_nbAPIC())

                ScrollImage.Enabled = True
                cmd_supprime_image.Enabled = True
                Cmd_SaveImage.Enabled = True
                txt_description.Enabled = True
                Combo_typeimage.Enabled = True

                ScrollImage.Minimum = 1
                ScrollImage.Maximum = myID3.Get_nbAPIC()
                ScrollImage.SmallChange = 1
                ScrollImage.LargeChange = 1

                Combo_typeimage.SelectedIndex = myID3.get_PictureType(0)
                txt_description.Text = myID3.get_PictureDescr(0)

                Dim ratiop As Double
                ratiop = (myID3.get_Picture(0).Width) / (myID3.get_Picture(0).Height)

                ' Aspect-fit into the 369x217 box: a 400x200 image (ratio 2 > 1.7) gets width 369,
                ' height 184.5 and Top = 24 - (184.5 - 217) / 2 = 40.25; a 200x200 image (ratio 1)
                ' gets height 217, width 217 and Left = 16 - (217 - 369) / 2 = 92; values are
                ' rounded to whole pixels on assignment.
                If ratiop > Ratio Then
                    pict_Apic.Left = Original_left
                    pict_Apic.Width = Original_width
                    pict_Apic.Top = Original_top - ((Original_width * (1 / ratiop) - Original_height) / 2)
                    pict_Apic.Height = pict_Apic.Width * (1 / ratiop)
                Else
                    pict_Apic.Top = Original_top
                    pict_Apic.Height = Original_height
                    pict_Apic.Left = Original_left - ((Original_height * ratiop - Original_width) / 2)
                    pict_Apic.Width = Original_height * ratiop
                End If
                pict_Apic.Image = myID3.get_Picture(0)
            End If

            ' Setting Value from code does not raise Scroll, so the display is refreshed by
            ' calling ScrollImage_Change directly. Value comes first: the description shown by
            ' ScrollImage_Change is written to the picture at Value.
            ScrollImage.Value = myID3.Get_nbAPIC()
            ScrollImage_Change(myID3.Get_nbAPIC())

        End If

    End Sub

    ''' <summary>
    ''' Same steps as cmd_ajoute_COMM_Click, for lyrics: append an empty entry, enable the controls
    ''' and move to the new last entry.
    ''' </summary>
    Private Sub cmd_ajoute_parole_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ajoute_parole.Click
        myID3.add_USLT()
        If myID3.get_nbUSLT() = 1 Then
            lbl_num_parole.Text = "Paroles n°1 sur " & CStr(myID3.get_nbUSLT())
        End If
        ScrollParoles.Enabled = True
        txt_USLT.Enabled = True
        Combo_USLT.Enabled = True
        cmd_suppr_paroles.Enabled = True

        ' Range 1..count, Maximum before Value, so Value = count is valid and selects index count
        ' - 1.
        ScrollParoles.Minimum = 1
        ScrollParoles.Maximum = myID3.get_nbUSLT()
        ScrollParoles.SmallChange = 1
        ScrollParoles.LargeChange = 1

        ' Empèche automatiquement le scroll de fournir des valeurs inexistantes
        ScrollParoles.Value = myID3.get_nbUSLT()

        ' Il y a changement, on modifie la position du scroll
        ScrollParoles_Change(myID3.get_nbUSLT())

    End Sub

    ''' <summary>
    ''' Exports the picture at the scroll position: JPEG and PNG pictures are written from their
    ''' stored string unchanged, any other MIME type is re-encoded to BMP from the Bitmap.
    ''' </summary>
    Private Sub Cmd_SaveImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_SaveImage.Click
        On Error GoTo Error_Handler
        Dim New_file_name As String

        ' The chosen filter string also acts as the branch test after the dialog, so it must match
        ' the literal used there.
        If myID3.get_PictureMIME(ScrollImage.Value - 1) = "image/jpeg" Then
            fdSave.Filter = "Images JPEG|*.jpg"
        ElseIf myID3.get_PictureMIME(ScrollImage.Value - 1) = "image/png" Then
            fdSave.Filter = "Images PNG|*.png"
        Else
            fdSave.Filter = "Images BMP|*.bmp"
        End If

        fdSave.Title = "Sauvegarder une image..."

        ' on récupère le nom de fichier; a cancelled dialog gives none
        If fdSave.ShowDialog() = DialogResult.OK Then New_file_name = fdSave.FileName


        If New_file_name <> "" Then
            ' Only the BMP filter reaches the re-encoding branch, so the byte-for-byte write is
            ' used exactly when the MIME type is JPEG or PNG.
            If fdSave.Filter <> "Images BMP|*.bmp" Then
                ' Binary mode writes over a file without shortening it, so an older file goes first.
                IO.File.Delete(New_file_name)
                FileOpen(2, New_file_name, OpenMode.Binary)
                FilePut(2, myID3.get_PictureData(ScrollImage.Value - 1))
                FileClose(2)
            Else
                myID3.get_Picture(ScrollImage.Value - 1).Save(New_file_name, System.Drawing.Imaging.ImageFormat.Bmp)
            End If

        End If

        Exit Sub
' Any runtime error in this routine, from the dialog, the delete or the write, ends here with a
' beep and nothing else.
Error_Handler:
        Beep()
    End Sub


    ''' <summary>
    ''' Removes the comment at the scroll position; when none are left the controls are cleared and
    ''' disabled, otherwise the view returns to the first comment.
    ''' </summary>
    Private Sub cmd_suppr_COMM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_suppr_COMM.Click
        ' on appelle le code qui va supprimer le commentaire
        myID3.remove_COMM(ScrollCOMM.Value - 1)

        If myID3.get_nbCOMM = 0 Then
            lbl_num_commentaires.Text = "Pas de commentaires"
            ScrollCOMM.Enabled = False
            txt_COMM.Enabled = False
            Combo_COMM.Enabled = False
            cmd_suppr_COMM.Enabled = False
            Combo_COMM.Text = ""
            txt_COMM.Text = ""
            Exit Sub
        End If

        'on le remplace par le dernier
        'et on rend le champ disponible à l'écriture
        lbl_num_commentaires.Text = "Commentaires n°1 sur " & CStr(myID3.get_nbCOMM())
        ScrollCOMM.Enabled = True
        txt_COMM.Enabled = True
        Combo_COMM.Enabled = True
        cmd_suppr_COMM.Enabled = True

        ' Value goes to 1 before the fields are filled, because txt_COMM_TextChanged and
        ' Combo_COMM_TextChanged store into index ScrollCOMM.Value - 1; with this order they write
        ' back to comment 0 the very values just read from it.
        ScrollCOMM.Value = 1
        ScrollCOMM.Minimum = 1
        ScrollCOMM.Maximum = myID3.get_nbCOMM()
        ScrollCOMM.SmallChange = 1
        ScrollCOMM.LargeChange = 1
        Combo_COMM.Text = myID3.get_COMMlanguage(0)
        txt_COMM.Text = myID3.get_COMM(0)
    End Sub

    ''' <summary>
    ''' Same steps as cmd_suppr_COMM_Click, applied to the lyrics list and its controls.
    ''' </summary>
    Private Sub cmd_suppr_paroles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_suppr_paroles.Click
        ' on appelle le code qui va supprimer les paroles
        myID3.remove_USLT(ScrollParoles.Value - 1)

        If myID3.get_nbUSLT = 0 Then
            lbl_num_parole.Text = "Pas de paroles"
            ScrollParoles.Enabled = False
            txt_USLT.Enabled = False
            Combo_USLT.Enabled = False
            cmd_suppr_paroles.Enabled = False
            Combo_USLT.Text = ""
            txt_USLT.Text = ""
            Exit Sub
        End If

        'on le remplace par le dernier
        'et on rend le champ disponible à l'écriture
        lbl_num_parole.Text = "Paroles n°1 sur " & CStr(myID3.get_nbUSLT())
        ScrollParoles.Enabled = True
        txt_USLT.Enabled = True
        Combo_USLT.Enabled = True
        cmd_suppr_paroles.Enabled = True

        ' Value 1 is set before the fields so that their TextChanged handlers write back to lyrics
        ' entry 0.
        ScrollParoles.Value = 1
        ScrollParoles.Minimum = 1
        ScrollParoles.Maximum = myID3.get_nbUSLT()
        ScrollParoles.LargeChange = 1
        Combo_USLT.Text = myID3.get_USLTlanguage(0)
        txt_USLT.Text = myID3.get_USLT(0)
    End Sub

    ''' <summary>
    ''' Asks for confirmation, removes the picture at the scroll position, then either empties the
    ''' image controls or shows the first remaining picture sized into the preview.
    ''' </summary>
    Private Sub cmd_supprime_image_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_supprime_image.Click
        Dim response As MsgBoxResult
        Dim ratiop As Double


        response = MsgBox("Vous-ętes sur le point de supprimer une image du fichier !" & Chr(13) & Chr(10) & "Souhaitez-vous continuer ?", MsgBoxStyle.YesNo, "Supression d'une image")

        ' The box offers only Yes and No, so any answer but No goes on to delete.
        If response = MsgBoxResult.No Then

            Exit Sub
        End If

        ' on appelle le code qui va supprimer l'image
        myID3.remove_APIC(ScrollImage.Value - 1)

        If myID3.Get_nbAPIC = 0 Then
            Lbl_num_image.Text = "Pas d'images"
            ScrollImage.Enabled = False
            txt_description.Enabled = False
            Combo_typeimage.Enabled = False
            cmd_supprime_image.Enabled = False
            Cmd_SaveImage.Enabled = False
            ' With no pictures left, the description box is cleared; its TextChanged handler
            ' returns early because the picture count is 0.
            Combo_typeimage.SelectedIndex = 0
            txt_description.Text = ""
            pict_Apic.Image = Nothing
            Exit Sub
        End If

        'on le remplace par le dernier
        'et on rend le champ disponible à l'écriture
        Lbl_num_image.Text = "Image n°1 sur " & CStr(myID3.Get_nbAPIC())
        ScrollImage.Enabled = True
        txt_description.Enabled = True
        Combo_typeimage.Enabled = True
        cmd_supprime_image.Enabled = True
        Cmd_SaveImage.Enabled = True

        ScrollImage.Minimum = 1
        ' With LargeChange at 1, as it is set wherever the image controls are enabled, this equals
        ' the count, e.g. 2 pictures left gives Maximum 2.
        ScrollImage.Maximum = myID3.Get_nbAPIC() + ScrollImage.LargeChange - 1
        ' Value 1 before the description is filled, so txt_description_TextChanged writes it back
        ' to picture 0.
        ScrollImage.Value = 1
        ScrollImage.SmallChange = 1
        ScrollImage.LargeChange = 1

        Combo_typeimage.SelectedIndex = myID3.get_PictureType(0)
        txt_description.Text = myID3.get_PictureDescr(0)
        ratiop = (myID3.get_Picture(0).Width) / (myID3.get_Picture(0).Height)

        ' Same aspect-fit as in cmd_ajoute_image_Click, for picture 0.
        If ratiop > Ratio Then
            pict_Apic.Left = Original_left
            pict_Apic.Width = Original_width
            pict_Apic.Top = Original_top - ((Original_width * (1 / ratiop) - Original_height) / 2)
            pict_Apic.Height = pict_Apic.Width * (1 / ratiop)
        Else
            pict_Apic.Top = Original_top
            pict_Apic.Height = Original_height
            pict_Apic.Left = Original_left - ((Original_height * ratiop - Original_width) / 2)
            pict_Apic.Width = Original_height * ratiop
        End If
        pict_Apic.Image = myID3.get_Picture(0)
    End Sub

    ''' <summary>
    ''' Closes without copying the text boxes back and without calling SaveId3; list edits already
    ''' made stay in myID3, since they were written as they happened.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Writes every text box into its text frame and the three URL boxes into URL frames by
    ''' four-character frame ID, then saves the tag and closes; the button is disabled by
    ''' FrmId3_Load for read-only files.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click


        'les interdits...
        'TCOP = Copyright
        ' TDTG = date de création ? Idem TDEN
        myID3.set_TTAG("TIT1", txt_tit1.Text)
        myID3.set_TTAG("TIT2", txt_Titre.Text)
        myID3.set_TTAG("TIT3", txt_sstitre.Text)
        myID3.set_TTAG("TPE1", txt_Artiste.Text)
        myID3.set_TTAG("TPE2", txt_tpe2.Text)
        myID3.set_TTAG("TPE3", txt_tpe3.Text)
        myID3.set_TTAG("TALB", txt_Album.Text)
        myID3.set_TTAG("TYER", txt_Année.Text)
        myID3.set_TTAG("TRCK", txt_track.Text)
        myID3.set_TTAG("TCON", txt_genre.Text)
        myID3.set_TTAG("TOAL", txt_toal.Text)
        myID3.set_TTAG("TBPM", txt_tbpm.Text)
        myID3.set_TTAG("TKEY", txt_tkey.Text)
        myID3.set_TTAG("TLAN", txt_tlan.Text)
        myID3.set_TTAG("TPOS", txt_tpos.Text)
        myID3.set_TTAG("TOPE", txt_tope.Text)
        myID3.set_TTAG("TOLY", txt_toly.Text)
        myID3.set_TTAG("TEXT", txt_text.Text)
        myID3.set_TTAG("TCOM", txt_tcom.Text)
        myID3.set_WTAG("WOAF", txt_woaf.Text)
        myID3.set_WTAG("WOAR", txt_woar.Text)
        myID3.set_WTAG("WOAS", txt_woas.Text)
        myID3.To_save = True
        myID3.SaveId3()

        Close()

    End Sub

    ''' <summary>
    ''' Fires for typing and for code that sets Combo_COMM.Text, so whoever fills the combo must set
    ''' ScrollCOMM.Value to the right entry first.
    ''' </summary>
    Private Sub Combo_COMM_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo_COMM.TextChanged
        ' on change la valeur du champ langue
        myID3.set_COMMLanguage(ScrollCOMM.Value - 1, Combo_COMM.Text)
    End Sub

    ''' <summary>
    ''' The picture type is stored only when focus leaves the combo; the combo's item index is used
    ''' as the type number, the same mapping FrmId3_Load uses to select it.
    ''' </summary>
    Private Sub Combo_typeimage_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo_typeimage.Leave
        myID3.set_PictureType(ScrollImage.Value - 1, Combo_typeimage.SelectedIndex)
    End Sub

    Private Sub Combo_USLT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo_USLT.TextChanged
        ' on change la valeur du champ langue
        myID3.set_USLTLanguage(ScrollParoles.Value - 1, Combo_USLT.Text)
    End Sub

    ''' <summary>
    ''' This reads myID3.Filename first: the constructor hands in myID3.
    ''' </summary>
    Private Sub FrmId3_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'Affiche la fenêtre d'options id3

        Filename_mp3 = myID3.Filename
        ' GetAttr returns bit flags; And isolates the read-only bit, and a nonzero result counts
        ' as True under Option Strict Off, disabling Save.
        If GetAttr(Filename_mp3) And FileAttribute.ReadOnly Then
            cmdSave.Enabled = False
        End If


        txt_tit1.Text = myID3.get_TTAG("tit1")
        txt_Titre.Text = myID3.get_TTAG("TIT2")
        txt_sstitre.Text = myID3.get_TTAG("TIT3")
        txt_Artiste.Text = myID3.get_TTAG("TPE1")
        txt_tpe2.Text = myID3.get_TTAG("TPE2")
        txt_tpe3.Text = myID3.get_TTAG("TPE3")

        txt_Album.Text = myID3.get_TTAG("TALB")
        txt_Année.Text = myID3.get_TTAG("TYER")
        txt_track.Text = myID3.get_TTAG("TRCK")
        txt_genre.Text = myID3.get_TTAG("TCON")
        txt_toal.Text = myID3.get_TTAG("TOAL")
        txt_tbpm.Text = myID3.get_TTAG("TBPM")
        txt_tkey.Text = myID3.get_TTAG("TKEY")
        txt_tlan.Text = myID3.get_TTAG("TLAN")
        txt_tpos.Text = myID3.get_TTAG("TPOS")
        txt_tope.Text = myID3.get_TTAG("TOPE")
        txt_toly.Text = myID3.get_TTAG("TOLY")
        txt_text.Text = myID3.get_TTAG("TEXT")
        txt_tcom.Text = myID3.get_TTAG("TCOM")
        txt_woaf.Text = myID3.get_WTAG("WOAF")
        txt_woar.Text = myID3.get_WTAG("WOAR")
        txt_woas.Text = myID3.get_WTAG("WOAS")

        ' Each of the three lists follows the same pattern: with no entries its controls are
        ' disabled, otherwise the scroll gets range 1..count and entry 0 is shown.
        If myID3.Get_nbAPIC = 0 Then
            Lbl_num_image.Text = "Pas d'images"
            ScrollImage.Enabled = False
            txt_description.Enabled = False
            Combo_typeimage.Enabled = False
            cmd_supprime_image.Enabled = False
            Cmd_SaveImage.Enabled = False
        Else

            Dim ratiop As Double
            Lbl_num_image.Text = "Image n°1 sur " & CStr(myID3.Get_nbAPIC())
            ScrollImage.Enabled = True
            txt_description.Enabled = True
            Combo_typeimage.Enabled = True
            cmd_supprime_image.Enabled = True
            Cmd_SaveImage.Enabled = True

            ScrollImage.Minimum = 1
            ScrollImage.Maximum = myID3.Get_nbAPIC()
            ScrollImage.SmallChange = 1
            ScrollImage.LargeChange = 1

            Combo_typeimage.SelectedIndex = myID3.get_PictureType(0)
            txt_description.Text = myID3.get_PictureDescr(0)
            ratiop = myID3.get_Picture(0).Width / myID3.get_Picture(0).Height

            ' Same aspect-fit as in cmd_ajoute_image_Click, for picture 0.
            If ratiop > Ratio Then
                pict_Apic.Left = Original_left
                pict_Apic.Width = Original_width
                pict_Apic.Top = Original_top - ((Original_width * (1 / ratiop) - Original_height) / 2)
                pict_Apic.Height = pict_Apic.Width * (1 / ratiop)
            Else
                pict_Apic.Top = Original_top
                pict_Apic.Height = Original_height
                pict_Apic.Left = Original_left - ((Original_height * ratiop - Original_width) / 2)
                pict_Apic.Width = Original_height * ratiop
            End If

            pict_Apic.Image = myID3.get_Picture(0)
        End If

        If myID3.get_nbUSLT = 0 Then
            lbl_num_parole.Text = "Pas de paroles"
            ScrollParoles.Enabled = False
            txt_USLT.Enabled = False
            Combo_USLT.Enabled = False
            cmd_suppr_paroles.Enabled = False
        Else

            lbl_num_parole.Text = "Paroles n°1 sur " & CStr(myID3.get_nbUSLT())
            ScrollParoles.Enabled = True
            txt_USLT.Enabled = True
            Combo_USLT.Enabled = True
            cmd_suppr_paroles.Enabled = True

            ScrollParoles.Minimum = 1
            ScrollParoles.Maximum = myID3.get_nbUSLT()
            ScrollParoles.LargeChange = 1

            Combo_USLT.Text = myID3.get_USLTlanguage(0)
            txt_USLT.Text = myID3.get_USLT(0)
        End If

        If myID3.get_nbCOMM = 0 Then
            lbl_num_commentaires.Text = "Pas de commentaires"
            ScrollCOMM.Enabled = False
            txt_COMM.Enabled = False
            Combo_COMM.Enabled = False
            cmd_suppr_COMM.Enabled = False
        Else
            lbl_num_commentaires.Text = "Commentaires n°1 sur " & CStr(myID3.get_nbCOMM())
            ScrollCOMM.Enabled = True
            txt_COMM.Enabled = True
            Combo_COMM.Enabled = True
            cmd_suppr_COMM.Enabled = True

            ScrollCOMM.Minimum = 1
            ScrollCOMM.Maximum = myID3.get_nbCOMM()
            ScrollCOMM.SmallChange = 1
            ScrollCOMM.LargeChange = 1


            Combo_COMM.Text = myID3.get_COMMlanguage(0)

            txt_COMM.Text = myID3.get_COMM(0)
        End If
    End Sub
    ''' <summary>
    ''' Shows comment newScrollValue (1-based) from index newScrollValue - 1 and sets the label to
    ''' "n°k sur count"; the fields it fills write back through their TextChanged handlers to
    ''' ScrollCOMM.Value - 1.
    ''' </summary>
    Private Sub ScrollCOMM_Change(ByVal newScrollValue As Integer)
        ' Modif lbl 3
        lbl_num_commentaires.Text = "Commentaires n°" & CStr(newScrollValue) & " sur " & CStr(myID3.get_nbCOMM())

        ' Modif Table langue
        Combo_COMM.Text = myID3.get_COMMlanguage(newScrollValue - 1)

        ' Modif commentaires
        txt_COMM.Text = myID3.get_COMM(newScrollValue - 1)
    End Sub

    ''' <summary>
    ''' Shows picture newScrollValue: label, type, description and preview, sized with the same
    ''' aspect-fit as in cmd_ajoute_image_Click; the description written here is stored back at
    ''' ScrollImage.Value - 1.
    ''' </summary>
    Private Sub ScrollImage_Change(ByVal newScrollValue As Integer)
        ' Modif lbl 3
        Dim ratiop As Double
        Lbl_num_image.Text = "Image n°" & CStr(newScrollValue) & " sur " & CStr(myID3.Get_nbAPIC())

        ' Modif type d'image
        Combo_typeimage.SelectedIndex = myID3.get_PictureType(newScrollValue - 1)

        ' Modif Description
        txt_description.Text = myID3.get_PictureDescr(newScrollValue - 1)

        ratiop = myID3.get_Picture(newScrollValue - 1).Width / myID3.get_Picture(newScrollValue - 1).Height
        If ratiop > Ratio Then
            pict_Apic.Left = Original_left
            pict_Apic.Width = Original_width
            pict_Apic.Top = Original_top - ((Original_width * (1 / ratiop) - Original_height) / 2)
            pict_Apic.Height = pict_Apic.Width * (1 / ratiop)
        Else
            pict_Apic.Top = Original_top
            pict_Apic.Height = Original_height
            pict_Apic.Left = Original_left - ((Original_height * ratiop - Original_width) / 2)
            pict_Apic.Width = Original_height * ratiop
        End If

        pict_Apic.Image = myID3.get_Picture(newScrollValue - 1)
    End Sub


    ''' <summary>
    ''' Shows lyrics entry newScrollValue from index newScrollValue - 1; txt_USLT and Combo_USLT
    ''' write back through their TextChanged handlers to ScrollParoles.Value - 1.
    ''' </summary>
    Private Sub ScrollParoles_Change(ByVal newScrollValue As Integer)
        ' Modif lbl 3
        lbl_num_parole.Text = "Paroles n°" & CStr(newScrollValue) & " sur " & CStr(myID3.get_nbUSLT())

        ' Modif Table langue
        Combo_USLT.Text = myID3.get_USLTlanguage(newScrollValue - 1)

        ' Modif paroles
        txt_USLT.Text = myID3.get_USLT(newScrollValue - 1)

    End Sub

    Private Sub txt_Album_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Album.Enter
        Call Set_Selected_Text_Box(Me.txt_Album)
    End Sub

    Private Sub txt_Année_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Année.Enter
        Call Set_Selected_Text_Box(Me.txt_Année)
    End Sub

    Private Sub txt_Artiste_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Artiste.Enter
        Call Set_Selected_Text_Box(Me.txt_Artiste)
    End Sub

    ''' <summary>
    ''' The scroll position picks which comment is overwritten, so every change to the box, typed or
    ''' set by code, lands on entry ScrollCOMM.Value - 1.
    ''' </summary>
    Private Sub txt_COMM_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_COMM.TextChanged
        ' on change la valeur du champ commentaire dans tous les cas
        myID3.set_COMM(ScrollCOMM.Value - 1, txt_COMM.Text)
    End Sub

    ''' <summary>
    ''' The guard matters because the box is cleared after the last picture is deleted, when no
    ''' picture index exists to write to.
    ''' </summary>
    Private Sub txt_description_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_description.TextChanged

        ' on change la valeur du champ description  
        If myID3.Get_nbAPIC = 0 Then Exit Sub
        myID3.set_PictureDescr(ScrollImage.Value - 1, txt_description.Text)

    End Sub

    Private Sub txt_description_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_description.Enter
        Call Set_Selected_Text_Box(Me.txt_description)
    End Sub


    Private Sub txt_genre_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_genre.Enter
        Call Set_Selected_Text_Box(Me.txt_genre)
    End Sub

    Private Sub txt_Titre_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Titre.Enter
        Call Set_Selected_Text_Box(Me.txt_Titre)
    End Sub

    ''' <summary>
    ''' Selects the whole contents when a box gains focus, so typing replaces the old value.
    ''' </summary>
    Private Sub Set_Selected_Text_Box(ByRef control_text_box As System.Windows.Forms.TextBox)
        control_text_box.SelectAll()
    End Sub

    Private Sub txt_track_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_track.Enter
        Call Set_Selected_Text_Box(Me.txt_track)
    End Sub

    Private Sub txt_USLT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_USLT.TextChanged
        ' on change la valeur du champ paroles dans tous les cas
        myID3.set_USLT(ScrollParoles.Value - 1, txt_USLT.Text)
    End Sub

#Region "Méthodes gérant les écritures successives dans les zones de texte par l'utilisation des scrollbars"
    ' Utilisation de l'événement SCROLL associé à un SELECT CASE


    ' Gestion de la fenêtre _Images
    ' 26/10/2005

    Private Sub ScrollCOMM_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles ScrollCOMM.Scroll
        ' Only the final EndScroll notification reloads the fields, so dragging the thumb
        ' refreshes once the action ends rather than at every intermediate position.
        Select Case eventArgs.Type
            Case System.Windows.Forms.ScrollEventType.EndScroll
                ScrollCOMM_Change(eventArgs.NewValue)
        End Select
    End Sub

    Private Sub ScrollImage_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles ScrollImage.Scroll

        Select Case eventArgs.Type
            Case System.Windows.Forms.ScrollEventType.EndScroll
                ScrollImage_Change(eventArgs.NewValue)
        End Select

    End Sub

    Private Sub ScrollParoles_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles ScrollParoles.Scroll

        Select Case eventArgs.Type
            Case System.Windows.Forms.ScrollEventType.EndScroll
                ScrollParoles_Change(eventArgs.NewValue)
        End Select
    End Sub
#End Region

#Region "Gestion des onglets"
    ''' <summary>
    ''' Tab index picks one of five frames: 0 general, 1 artist, 2 comments, 3 lyrics, 4 image; any
    ''' other index leaves visibility unchanged, and the switch happens on the tab control's Click
    ''' event.
    ''' </summary>
    Private Sub Tabulations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tabulations.Click
        If Tabulations.SelectedIndex = 0 Then
            Frame_general.Visible = True
            frame_image.Visible = False
            FrameArtiste.Visible = False
            frame_parole.Visible = False
            frame_commentaires.Visible = False
        ElseIf Tabulations.SelectedIndex = 4 Then
            Frame_general.Visible = False
            frame_image.Visible = True
            FrameArtiste.Visible = False
            frame_parole.Visible = False
            frame_commentaires.Visible = False
        ElseIf Tabulations.SelectedIndex = 1 Then
            Frame_general.Visible = False
            frame_image.Visible = False
            FrameArtiste.Visible = True
            frame_parole.Visible = False
            frame_commentaires.Visible = False
        ElseIf Tabulations.SelectedIndex = 3 Then
            Frame_general.Visible = False
            frame_image.Visible = False
            FrameArtiste.Visible = False
            frame_parole.Visible = True
            frame_commentaires.Visible = False
        ElseIf Tabulations.SelectedIndex = 2 Then
            Frame_general.Visible = False
            frame_image.Visible = False
            FrameArtiste.Visible = False
            frame_parole.Visible = False
            frame_commentaires.Visible = True
        End If
    End Sub
#End Region

#Region "Selection du contrôle quand il reçoit la focus"


    Private Sub txt_COMM_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_COMM.Enter
        Call Set_Selected_Text_Box(Me.txt_COMM)
    End Sub

    Private Sub txt_USLT_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_USLT.Enter
        Call Set_Selected_Text_Box(Me.txt_USLT)
    End Sub
#End Region

End Class

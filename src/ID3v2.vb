''' <summary>
''' Reads the tag of the MP3 file named by Filename into id3Info, lets callers inspect and edit it,
''' and writes it back as an ID3v2.3 tag in front of the audio. GetId3 clears every list through
''' ResetID3 and walks the ID3v2 frames one by one. It hands each frame to Dispatch, which files it
''' under the text, URL, TXXX, WXXX, COMM, USLT or APIC list, or keeps it raw in AUTRES. When there
''' is no ID3v2 header or no title, GetId3v1 fills gaps from the 128-byte ID3v1 block at the end of
''' the file. Each list is an array paired with a count, and the indexed get_, set_, add_ and
''' remove_ methods all work on those arrays. SaveId3 writes only while To_save is True, turning
''' every list back into frame bytes under a new header; all file access uses file number 1, opened
''' and closed inside one method.
''' </summary>
Public Class ID3v2
    Implements ID3Parser
    ''' <summary>
    ''' Set by isID3v2Tag on every call: 0 when the last id it checked was accepted as a frame id, 1
    ''' when it was not.
    ''' </summary>
    Public IsID3v2 As Integer = 0
    ''' <summary>
    ''' The ID3v1 genre as "(n)", built by GetId3v1 and copied to the TCON text frame; ResetID3 does
    ''' not clear it, so it keeps its value from one GetId3v1 call to the next.
    ''' </summary>
    Public TCON As String
    ' mEMBER VARIABLES
    ' Prive Variables
    Private App_path = Application.StartupPath & "\"
    ''' <summary>
    ''' NomCourt, Version and Nom return these three constants; Description returns an empty string
    ''' literal of its own.
    ''' </summary>
    Private Const PLUGIN_Shortname As String = "ID3v2forBDCD"
    Private Const PLUGIN_Version As String = "1.0"
    Private Const PLUGIN_Fullname As String = "ID3v2 Tag Editor for BDCD"
    Private Const PLUGIN_Description As String = ""
    ''' <summary>
    ''' Path read by GetId3 and GetId3v1 and rewritten in place by SaveId3; it must be set before
    ''' any of them is called.
    ''' </summary>
    Public Filename As String
    ''' <summary>
    ''' SaveId3 writes nothing unless this is True, and sets it back to False before writing, so a
    ''' second SaveId3 without a new True does nothing.
    ''' </summary>
    Public To_save As Boolean = False
    ' Private Arrays
    Private id3Info As Id3Tag

    ''' <summary>
    ''' The ID3v1 block after the "TAG" marker: 30 + 30 + 30 + 4 + 28 characters, the two bytes Temp
    ''' and Track and one Genre character add up, with the 3-byte marker, to the 128 bytes GetId3v1
    ''' reads from the end of the file.
    ''' </summary>
    Private Structure Id3v1
        Public Title As String
        Public Artist As String
        Public Album As String
        Public sYear As String
        Public comments As String
        Public Temp As Byte   'If comments have a null caracter in the 29th or 30th position, then this is here that it turned up
        Public Track As Byte  'If Not 0, then the track file is here
        ''' <summary>
        ''' One character whose code is the ID3v1 genre number; GetId3v1 turns it into "(n)" with
        ''' Asc.
        ''' </summary>
        Public Genre As String
        ''' <summary>
        ''' FileGet with a fixed-length string reads as many bytes as the string holds, so these
        ''' Space sizes decide how much of the block each field takes.
        ''' </summary>
        Public Sub Initialize()
            Title = Space(30)
            Artist = Space(30)
            Album = Space(30)
            sYear = Space(4)
            comments = Space(28)
            Temp = 0
            Track = 0
            Genre = Space(1)
        End Sub
    End Structure
    ''' <summary>
    ''' The 10-byte ID3v2 header: "ID3", major and minor version bytes, a flags byte, and four size
    ''' bytes giving the tag length without the header in 7-bit groups, decoded by BitsToLow.
    ''' </summary>
    Private Structure Id3v2Header
        Public Identifier As String
        Public version1 As Byte
        Public version2 As Byte
        Public Flags As Byte
        Public Size() As Byte
        ''' <summary>
        ''' Identifier gets three characters and Size four bytes, so the FileGet calls in GetId3 and
        ''' SaveId3 take exactly 3 and 4 bytes, since a preset string or fixed array decides the
        ''' count read in Binary mode.
        ''' </summary>
        Public Sub Initialize()
            Identifier = Space(3)
            version1 = 0
            version2 = 0
            Flags = 0
            ReDim Size(3)
        End Sub
    End Structure
    ''' <summary>
    ''' A frame body split at its first byte: Encoding holds that byte and info the rest; for frames
    ''' without an encoding byte it is simply the first data byte, and SaveId3 writes the two back
    ''' to back.
    ''' </summary>
    Private Structure ID3v2Frame
        Public Encoding As Byte
        Public info As String
    End Structure
    ''' <summary>
    ''' The 10-byte frame header: a four-character id, four size bytes and two flag bytes; GetId3
    ''' reads Flags as a two-character string and SaveId3 always writes two zeros.
    ''' </summary>
    Private Structure ID3v2FrameHeader
        Public id As String
        Public Size() As Byte
        Public Flags As String
        Public Sub Initialize()
            id = Space(4)
            Flags = Space(2)
            ReDim Size(3)
        End Sub
    End Structure
    ''' <summary>
    ''' Picture_Data is the decoded image; sPicture_Data holds the raw picture bytes, one character
    ''' each, and is the only one SaveId3 writes, so changing the image through set_Picture alone
    ''' leaves the saved tag as it was.
    ''' </summary>
    Private Structure APIC_Id3
        Public Picture_Type As Short
        Public Picture_Descr As String
        Public Type_Mime As String
        Public Picture_Data As System.Drawing.Image
        Public sPicture_Data As String
    End Structure
    ''' <summary>
    ''' Shared by COMM and USLT: a three-character language code, a short description and the text.
    ''' </summary>
    Private Structure COMM_Id3
        Public lng As String
        Public shortDesc As String
        Public comments As String
    End Structure
    ''' <summary>
    ''' AUTRES holds frames kept raw, both ids with no case in Dispatch and frames Dispatch failed
    ''' to read, so that SaveId3 can write them back.
    ''' </summary>
    Private Structure Id3Tag
        Public APIC() As APIC_Id3
        Public COMM() As COMM_Id3
        Public USLT() As COMM_Id3
        Public AUTRES() As AUTRE_id3
        Public TTAG() As TEXTTAG
        Public WTAG() As TEXTTAG
        Public TXXX() As XXXTAG
        Public WXXX() As XXXTAG
        Public nbAPIC As Int16
        Public nbCOMM As Int16
        Public nbUSLT As Int16
        Public nbAUTRES As Int16
        Public nbTTAG As Int16
        Public nbWTAG As Int16
        Public nbTXXX As Int16
        Public nbWXXX As Int16
    End Structure
    Private Structure AUTRE_id3
        Public Tag As String
        Public donnees As ID3v2Frame
    End Structure
    ''' <summary>
    ''' Used for text (T) and URL (W) frames: Tag is the upper-case four-character id; for URL
    ''' frames donnees begins with the frame's first body byte, as built in Dispatch.
    ''' </summary>
    Private Structure TEXTTAG
        Public Tag As String
        Public donnees As String
    End Structure
    ''' <summary>
    ''' Used for TXXX and WXXX: a description and its value.
    ''' </summary>
    Private Structure XXXTAG
        Public Descr As String
        Public donnees As String
    End Structure

    ''' <summary>
    ''' Fills text frames from the ID3v1 block in the last 128 bytes. TIT2 is always overwritten,
    ''' TALB, TPE1 and TYER only where empty, TRCK and TCON only when non-empty, and the comment
    ''' only when none was read. GetId3 calls it only when the file has no ID3v2 header, has no
    ''' title after the walk, or is missing, so an ID3v2 title already read is never replaced.
    ''' </summary>
    Public Sub GetId3v1()
        ' Three characters, so the first FileGet reads only the "TAG" marker.
        Dim sData As String = Space(3)
        Dim Data As Id3v1
        Dim Album As String
        Dim Artiste As String
        Dim Annee As String
        Dim Titre As String
        Dim Temp As String

        ' When the file is missing no local is assigned; the Trim tests after the block turn
        ' Nothing into "", so TIT2 is still set, to an empty title.
        If Exists(Filename) = True Then

            ' File number 1 is used by every file method of the class; here it is opened read-only
            ' and shared, and closed once the block is read.
            FileOpen(1, Filename, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)
            ' Positions are 1-based, so FileLen - 127 is the first of the last 128 bytes: a
            ' 1000-byte file is read from byte 873 to byte 1000.
            FileGet(1, sData, FileLen(Filename) - 127)
            If sData = "TAG" Then
                Data.Initialize()
                ' With StringIsFixedLength True each field takes exactly the characters set by
                ' Initialize, and each read continues where the previous one ended.
                FileGet(1, Data.Title, , True)
                FileGet(1, Data.Artist, , True)
                FileGet(1, Data.Album, , True)
                FileGet(1, Data.sYear, , True)
                FileGet(1, Data.comments, , True)
                FileGet(1, Data.Temp)
                FileGet(1, Data.Track)
                FileGet(1, Data.Genre, , True)

                ' Null padding is removed before trimming, so a field of nulls becomes "".
                Titre = Trim(Replace(Data.Title, Chr(0), ""))
                Album = Trim(Replace(Data.Album, Chr(0), ""))
                Artiste = Trim(Replace(Data.Artist, Chr(0), ""))
                Annee = Trim(Replace(Data.sYear, Chr(0), ""))
                ' The ID3v1 comment is taken only where the ID3v2 tag has none.
                If Trim(Replace(Data.comments, Chr(0), "")) <> "" And id3Info.nbCOMM = 0 Then
                    ' Slot 0 exists because ResetID3 leaves COMM one slot long and a count of 0
                    ' means it is unused; SaveId3 writes a comment only when its language and text
                    ' are both non-empty, and here the language is "fre".
                    id3Info.COMM(0).lng = "fre"
                    id3Info.COMM(0).comments = Trim(Replace(Data.comments, Chr(0), ""))
                    id3Info.nbCOMM += 1
                End If
                ' The track byte counts only when the byte before it is zero: Temp 0 and Track 7
                ' give "7", Temp 0 and Track 0 give "0", which the next line empties, and a
                ' non-zero Temp gives no track.
                If Data.Temp = 0 Then
                    Temp = Data.Track
                Else
                    Temp = ""
                End If
                If Temp = "0" Then Temp = ""
                ' Asc of the genre character gives its number, e.g. code 17 gives "(17)"; this is
                ' copied to TCON at the end whatever the ID3v2 tag held.
                TCON = "(" & CShort(Asc(Data.Genre)) & ")"
            Else
                ' Without the "TAG" marker every field is empty and TCON keeps its earlier value.
                Titre = ""
                Album = ""
                Artiste = ""
                Annee = ""
                Temp = ""
            End If
            FileClose(1)
        End If
        If Trim(Titre) = "" Then Titre = ""
        If Trim(Album) = "" Then Album = ""
        If Trim(Artiste) = "" Then Artiste = ""


        ' Written even when empty, which also creates a TIT2 entry when none was held.
        Me.set_TTAG("TIT2", Titre)
        ' Album, artist and year of the ID3v2 tag, where it has them, are kept.
        If Me.get_TTAG("TALB") = "" Then Me.set_TTAG("TALB", Album)
        If Me.get_TTAG("TPE1") = "" Then Me.set_TTAG("TPE1", Artiste)
        If Me.get_TTAG("TYER") = "" Then Me.set_TTAG("TYER", Annee)
        If Temp <> "" Then Me.set_TTAG("TRCK", Temp)
        If TCON <> "" Then Me.set_TTAG("TCON", TCON)
    End Sub

    ''' <summary>
    ''' Leaves every list with one empty slot and a count of 0; each later add grows its array with
    ''' ReDim Preserve to the old count, so the new entry is always at index nb.
    ''' </summary>
    Private Sub ResetID3()
        ReDim id3Info.APIC(0)
        id3Info.nbAPIC = 0
        ReDim id3Info.COMM(0)
        id3Info.nbCOMM = 0
        ReDim id3Info.USLT(0)
        id3Info.nbUSLT = 0
        ReDim id3Info.AUTRES(0)
        id3Info.nbAUTRES = 0
        ReDim id3Info.TTAG(0)
        id3Info.nbTTAG = 0
        ReDim id3Info.WTAG(0)
        id3Info.nbWTAG = 0
        ReDim id3Info.WXXX(0)
        id3Info.nbWXXX = 0
        ReDim id3Info.TXXX(0)
        id3Info.nbTXXX = 0

    End Sub

    ''' <summary>
    ''' Reads the whole tag of Filename into id3Info. After the 10-byte header it reads frame after
    ''' frame, a 10-byte header then its body, while the tracked position is inside the tag. It
    ''' stops at the first id isID3v2Tag rejects, such as padding, or at a size that runs past the
    ''' end of the file. An error in Dispatch makes the frame be kept raw.
    ''' </summary>
    Public Sub GetId3() Implements ID3Parser.GetId3
        ' A run-time error below only skips its statement; the Err.Number test after Dispatch is
        ' the one place that looks at errors.
        On Error Resume Next
        ' Data of an earlier file is dropped here, so GetId3 can be called again after Filename
        ' changes; TCON is not reset.
        ResetID3()

        Dim iPos As Integer
        Dim ID3v2TAG As ID3v2Frame
        Dim FrameHeader As ID3v2FrameHeader
        Dim lSTailleFrame As Integer
        Dim id3LTaille As Integer
        Dim Id3Head As Id3v2Header

        If Exists(Filename) = True Then

            FileOpen(1, Filename, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)

            Id3Head.Initialize()

            ' The file has just been opened, so these reads take bytes 1 to 10 in order: 3
            ' characters for Identifier, three single bytes, then 4 bytes for Size.
            FileGet(1, Id3Head.Identifier)
            FileGet(1, Id3Head.version1)
            FileGet(1, Id3Head.version2)
            FileGet(1, Id3Head.Flags)
            FileGet(1, Id3Head.Size)
            ' Tag size without its header: size bytes 00 00 02 01 give 2 * 128 + 1 = 257.
            id3LTaille = BitsToLow(Id3Head.Size)
            ' iPos is the 1-based position of the next unread byte; the header took bytes 1 to 10.
            iPos = 11

            If Id3Head.Identifier = "ID3" Then
                ' A tag of size 257 spans bytes 1 to 267, so frame headers are read while iPos is
                ' below 267.
                Do While iPos < (id3LTaille + 10)
                    FrameHeader.Initialize()
                    ' Each read continues at the current file position: 4 characters of id, 4 size
                    ' bytes, 2 characters of flags.
                    FileGet(1, FrameHeader.id)
                    FileGet(1, FrameHeader.Size)
                    FileGet(1, FrameHeader.Flags)
                    iPos += 10

                    ' Zero padding or any other rejected id ends the walk, and the rest of the tag
                    ' is not read.
                    If isID3v2Tag(FrameHeader.id) = False Then
                        Exit Do
                    End If

                    ' ID3v2.4 frame sizes are sync-safe, like the tag's size.
                    If Id3Head.version1 = 4 Then lSTailleFrame = BitsToLow(FrameHeader.Size) Else lSTailleFrame = BitsToLowFrame(FrameHeader.Size)

                    ' LOF - iPos + 1 is the number of bytes left from iPos to the end: in a
                    ' 5000-byte file at iPos 4990 that is 11, so a frame claiming 20 bytes stops
                    ' the walk.
                    If lSTailleFrame > LOF(1) - iPos + 1 Then
                        Exit Do
                    End If


                    ' A frame of size 0 has no body: nothing is read and only its 10 header bytes
                    ' are counted.
                    If lSTailleFrame <> 0 Then
                        ' One byte goes to Encoding, so info is preset to size - 1 characters: a
                        ' 12-byte body gives 1 + 11.
                        ID3v2TAG.info = Space(lSTailleFrame - 1)
                        FileGet(1, ID3v2TAG.Encoding)
                        FileGet(1, ID3v2TAG.info)
                        ' Cleared just before Dispatch, so the test below sees only Dispatch's
                        ' errors; an error inside Dispatch ends that call and resumes at the next
                        ' statement here.
                        Err.Clear()
                        Dispatch(FrameHeader.id, ID3v2TAG)
                        ' A frame that cannot be read is kept as it is, so that saving writes it back.
                        If Err.Number <> 0 Then
                            ReDim Preserve id3Info.AUTRES(id3Info.nbAUTRES)
                            id3Info.AUTRES(id3Info.nbAUTRES).Tag = FrameHeader.id
                            id3Info.AUTRES(id3Info.nbAUTRES).donnees = ID3v2TAG
                            id3Info.nbAUTRES += 1
                        End If
                        ' Keeps iPos equal to the file position FileGet has reached.
                        iPos = iPos + lSTailleFrame
                    End If

                Loop
            Else
                FileClose(1)
                GetId3v1()
            End If
        Else
            GetId3v1()
            Exit Sub
        End If

        ' Closes the file opened above; when the header was not "ID3" it was already closed before
        ' GetId3v1.
        FileClose(1)

        ' A tag with no title, or a walk that ended before TIT2, is filled from the ID3v1 block.
        If Me.get_TTAG("TIT2") = "" Then GetId3v1()
    End Sub

    ''' <summary>
    ''' Files one frame body under the list its id belongs to, as classed by GetTypeTag. Text in
    ''' encoding 1 starts with a two-byte BOM, which FromUnicode reads; descriptions end at a null
    ''' in encoding 0 or a double null in encoding 1. Any error here goes up to GetId3, which then
    ''' keeps the frame raw in AUTRES.
    ''' </summary>
    Private Function Dispatch(ByVal TagId As String, ByVal frame As ID3v2Frame)
        Dim sTmp As String
        Dim lPos As Integer
        Dim lngueTrame As Integer
        Dim sData As String
        Dim sLng As String

        'Le premier caractère du contenu indique le type d'encodage du texte:
        ' Encodage	     Premier octet
        'ISO-8859-1	Code $00
        'Unicode	    Code $01
        Dim iTrackNumber As Object

        ' "TEXT" for T frames except TXXX, "WEBL" for W frames except WXXX, otherwise the
        ' upper-case id itself.
        Dim Choix As String = Me.GetTypeTag(TagId)
        Select Case Choix
            Case "TEXT"
                'Ajout d'un tag TTAG
                If frame.Encoding = 1 Then
                    ' Encoding 1 text is UTF-16 behind a BOM; with an encoding other than 0 or 1
                    ' sData stays empty and the frame is not stored.
                    sData = Me.FromUnicode(frame.info)
                ElseIf frame.Encoding = 0 Then
                    sData = frame.info
                End If
                ' set_TTAG replaces the value of an id already held, so of repeated frames only
                ' the last one read is kept.
                If sData <> "" Then Me.set_TTAG(UCase(TagId), sData)
            ' URL frames carry no encoding byte, so the first byte is put back in front of the
            ' rest and the whole body is stored; SaveId3 splits it off again.
            Case "WEBL"
                'Ajout d'un tag WTAG
                sData = Chr(frame.Encoding) & frame.info
                If sData <> "" Then Me.set_WTAG(UCase(TagId), sData)

            Case "TXXX"
                ' The slot is made now but counted only at the end; if decoding fails first, it
                ' stays uncounted and the next TXXX reuses it.
                ReDim Preserve id3Info.TXXX(id3Info.nbTXXX)
                If frame.Encoding = 1 Then
                    ' The description ends at the first double null on a character boundary.
                    lngueTrame = -1
                    ' Prefixes of 2, 4, 6 ... characters are tested: for FF FE 41 00 00 00 the
                    ' loop stops at 6 with lngueTrame 5, the description is FF FE 41 00, decoded
                    ' as "A", and the value starts at lngueTrame + 2 = 7.
                    Do While Right(sTmp, 2) <> (vbNullChar & vbNullChar) And lngueTrame < Len(frame.info)
                        lngueTrame += 2
                        sTmp = Mid(frame.info, 1, lngueTrame + 1)
                    Loop
                    sTmp = Mid(sTmp, 1, Len(sTmp) - 2)
                    sTmp = Me.FromUnicode(sTmp)

                    sData = Mid(frame.info, lngueTrame + 2)
                    ' Nulls left from the terminator or trailing padding are removed from the
                    ' decoded value.
                    sData = Replace(Me.FromUnicode(sData), vbNullChar, "")

                ElseIf frame.Encoding = 0 Then
                    ' Prefixes of 1, 2, 3 ... characters are tested, and lngueTrame ends one past
                    ' the prefix length: for "ab", null, "xyz" the prefix is 3, lngueTrame 4, the
                    ' description "ab" and the value "xyz". With no null at all the last character
                    ' is cut from the description and the value is empty.
                    lngueTrame = 1

                    Do While Right(sTmp, 1) <> vbNullChar And lngueTrame <= Len(frame.info)
                        sTmp = Mid(frame.info, 1, lngueTrame)
                        lngueTrame += 1
                    Loop
                    sTmp = Mid(sTmp, 1, Len(sTmp) - 1)

                    ' The value is kept as read, without decoding.
                    sData = Mid(frame.info, lngueTrame)


                End If
                id3Info.TXXX(id3Info.nbTXXX).Descr = sTmp
                id3Info.TXXX(id3Info.nbTXXX).donnees = sData
                id3Info.nbTXXX += 1

            Case "WXXX"
                ReDim Preserve id3Info.WXXX(id3Info.nbWXXX)
                If frame.Encoding = 1 Then
                    ' Prefixes are tested from the full length down, so the stop is at the last
                    ' double null in the body, at any position: with a 20-character body whose
                    ' last double null is at 9 and 10, the loop stops at length 10 with lngueTrame
                    ' 9, and the + 2 below gives 11, where the URL starts. With no double null the
                    ' length goes below zero, Mid raises an error, and GetId3 keeps the frame raw.
                    lngueTrame = Len(frame.info)

                    Do While Right(sTmp, 2) <> (vbNullChar & vbNullChar)
                        sTmp = Mid(frame.info, 1, lngueTrame)
                        lngueTrame -= 1
                    Loop
                    sTmp = Mid(sTmp, 1, Len(sTmp) - 2)
                    sTmp = Me.FromUnicode(sTmp)
                    lngueTrame += 2

                ElseIf frame.Encoding = 0 Then
                    ' Same null search as the TXXX case; lngueTrame ends on the first character
                    ' after the null.
                    lngueTrame = 1
                    Do While Right(sTmp, 1) <> vbNullChar And lngueTrame <= Len(frame.info)
                        sTmp = Mid(frame.info, 1, lngueTrame)
                        lngueTrame += 1
                    Loop
                    sTmp = Mid(sTmp, 1, Len(sTmp) - 1)
                End If
                ' Both branches leave lngueTrame on the first URL character; the URL is stored
                ' without decoding.
                sData = Mid(frame.info, lngueTrame)

                id3Info.WXXX(id3Info.nbWXXX).Descr = sTmp
                id3Info.WXXX(id3Info.nbWXXX).donnees = sData
                id3Info.nbWXXX += 1

            Case "USLT"
                ReDim Preserve id3Info.USLT(id3Info.nbUSLT)
                ' premier champ : language
                sLng = Mid(frame.info, 1, 3)
                ' The first three characters are the language; the description starts at the
                ' fourth.
                id3Info.USLT(id3Info.nbUSLT).lng = sLng

                If frame.Encoding = 1 Then
                    lngueTrame = -1
                    ' Short Content Description, up to the first double null on a character boundary
                    Do While Right(sTmp, 2) <> (vbNullChar & vbNullChar) And lngueTrame < Len(frame.info) - 3
                        ' Prefixes from character 4 of 2, 4, 6 ... characters: for "eng", FF FE,
                        ' 00 00, FF FE 48 00 the loop stops at 4 with lngueTrame 3, the
                        ' description decodes to "", and the text starts at lngueTrame + 5 = 8 and
                        ' decodes to "H".
                        lngueTrame += 2
                        sTmp = Mid(frame.info, 4, lngueTrame + 1)
                    Loop
                    sTmp = Mid(sTmp, 1, Len(sTmp) - 2)
                    sTmp = Me.FromUnicode(sTmp)

                    ' text information (comment lyrics unsynchronised)
                    sData = Mid(frame.info, lngueTrame + 5)
                    ' Nulls are removed from the decoded text, including a trailing terminator.
                    sData = Replace(Me.FromUnicode(sData), vbNullChar, "")

                ElseIf frame.Encoding = 0 Then
                    ' lngueTrame starts at 4 so each prefix holds lngueTrame - 3 characters from
                    ' position 4: for "eng", "ab", null, "text" the loop stops with lngueTrame 7,
                    ' the description is "ab" and the text is taken from position 7.
                    lngueTrame = 4
                    Do While Right(sTmp, 1) <> vbNullChar And lngueTrame <= Len(frame.info)
                        sTmp = Mid(frame.info, 4, lngueTrame - 3)
                        lngueTrame += 1
                    Loop
                    sTmp = Mid(sTmp, 1, Len(sTmp) - 1)

                    sData = Mid(frame.info, lngueTrame)
                End If

                id3Info.USLT(id3Info.nbUSLT).shortDesc = sTmp
                id3Info.USLT(id3Info.nbUSLT).comments = sData
                id3Info.nbUSLT += 1

            Case "COMM"
                ' Same layout and decoding as USLT; once one comment is counted here, GetId3v1 no
                ' longer adds the ID3v1 comment.
                ReDim Preserve id3Info.COMM(id3Info.nbCOMM)
                ' premier champ : language
                sLng = Mid(frame.info, 1, 3)
                id3Info.COMM(id3Info.nbCOMM).lng = sLng

                If frame.Encoding = 1 Then
                    lngueTrame = -1
                    ' Short Content Description, up to the first double null on a character boundary
                    Do While Right(sTmp, 2) <> (vbNullChar & vbNullChar) And lngueTrame < Len(frame.info) - 3
                        lngueTrame += 2
                        sTmp = Mid(frame.info, 4, lngueTrame + 1)
                    Loop
                    sTmp = Mid(sTmp, 1, Len(sTmp) - 2)
                    sTmp = Me.FromUnicode(sTmp)

                    ' text information (comments lyrics unsynchronised)
                    sData = Mid(frame.info, lngueTrame + 5)
                    sData = Replace(Me.FromUnicode(sData), vbNullChar, "")

                ElseIf frame.Encoding = 0 Then
                    lngueTrame = 4
                    Do While Right(sTmp, 1) <> vbNullChar And lngueTrame <= Len(frame.info)
                        sTmp = Mid(frame.info, 4, lngueTrame - 3)
                        lngueTrame += 1
                    Loop
                    sTmp = Mid(sTmp, 1, Len(sTmp) - 1)

                    sData = Mid(frame.info, lngueTrame)
                End If
                id3Info.COMM(id3Info.nbCOMM).shortDesc = sTmp
                id3Info.COMM(id3Info.nbCOMM).comments = sData
                id3Info.nbCOMM += 1

            Case "APIC"
                ' After the encoding byte the body holds a MIME type ending in a null, one
                ' picture-type byte, a description in the frame's encoding ending in a null or
                ' double null, then the picture bytes.
                ReDim Preserve id3Info.APIC(id3Info.nbAPIC)
                lngueTrame = 1
                sTmp = ""

                ' Prefixes start at 2 characters: for "image/jpeg" and its null the loop stops at
                ' 11, so the MIME is 10 characters, the type byte is at 12 and the description
                ' starts at lPos 13.
                Do While Right(sTmp, 1) <> vbNullChar And lngueTrame < Len(frame.info)
                    lngueTrame += 1
                    sTmp = Mid(frame.info, 1, lngueTrame)
                Loop

                id3Info.APIC(id3Info.nbAPIC).Type_Mime = Mid(sTmp, 1, Len(sTmp) - 1)
                id3Info.APIC(id3Info.nbAPIC).Picture_Type = Asc(Mid(frame.info, lngueTrame + 1, 1))

                lPos = lngueTrame + 2

                If frame.Encoding = 0 Then
                    ' From 0, so that the first test takes one character and an empty description ends there.
                    lngueTrame = 0
                    sTmp = ""
                    ' After the loop the picture data starts right after the null, at lPos +
                    ' lngueTrame.
                    Do While Right(sTmp, 1) <> vbNullChar And lngueTrame < Len(frame.info)
                        lngueTrame = lngueTrame + 1
                        sTmp = Mid(frame.info, lPos, lngueTrame)
                    Loop
                    id3Info.APIC(id3Info.nbAPIC).Picture_Descr = Mid(sTmp, 1, Len(sTmp) - 1)

                ElseIf frame.Encoding = 1 Then
                    lngueTrame = 1
                    sTmp = ""
                    ' Prefixes of every length from 2 are tested, so the first double null found
                    ' can be the zero high byte of a character plus the first terminator byte; the
                    ' test below moves one further in that case.
                    Do While Right(sTmp, 2) <> (vbNullChar & vbNullChar) And lngueTrame < Len(frame.info)
                        lngueTrame = lngueTrame + 1
                        sTmp = Mid(frame.info, lPos, lngueTrame)
                    Loop
                    ' For description FF FE 41 00 followed by 00 00, the loop stops at 5
                    ' characters, ending 41 00 00; 6 characters also end in a double null, so the
                    ' length becomes 6 and the description decodes to "A".
                    If Right(Mid(frame.info, lPos, lngueTrame + 1), 2) = (vbNullChar & vbNullChar) Then
                        lngueTrame = lngueTrame + 1
                        sTmp = Mid(frame.info, lPos, lngueTrame)
                    End If

                    id3Info.APIC(id3Info.nbAPIC).Picture_Descr = (Me.FromUnicode(Left(sTmp, Len(sTmp) - 2)))
                End If
                ' Everything after the description is the picture, kept as one character per byte.
                id3Info.APIC(id3Info.nbAPIC).sPicture_Data = Mid(frame.info, lPos + lngueTrame)

                Dim srTmp(Len(id3Info.APIC(id3Info.nbAPIC).sPicture_Data)) As Byte

                For lngueTrame = 0 To (Len(id3Info.APIC(id3Info.nbAPIC).sPicture_Data) - 1)
                    ' Each character is turned back into its byte value for the stream.
                    srTmp(lngueTrame) = Asc(Mid(id3Info.APIC(id3Info.nbAPIC).sPicture_Data, lngueTrame + 1, 1))
                Next

                Dim M As New System.IO.MemoryStream(srTmp)
                ' Bytes that are not an image raise an error here; the slot made above stays
                ' uncounted and GetId3 keeps the frame raw in AUTRES.
                id3Info.APIC(id3Info.nbAPIC).Picture_Data = System.Drawing.Image.FromStream(M)
                id3Info.nbAPIC += 1

            Case Else
                ' Frames with no case here, such as PRIV or MCDI, are kept as read and written
                ' back with the same body.
                ReDim Preserve id3Info.AUTRES(id3Info.nbAUTRES)
                id3Info.AUTRES(id3Info.nbAUTRES).Tag = TagId
                id3Info.AUTRES(id3Info.nbAUTRES).donnees = frame
                id3Info.nbAUTRES += 1
        End Select
        Return iTrackNumber
    End Function
    ''' <summary>
    ''' Rebuilds the whole tag from id3Info as ID3v2.3 with no padding, writing the lists in a fixed
    ''' order: text, URL, TXXX, WXXX, COMM, USLT, APIC, then raw frames. Frame sizes are plain
    ''' 32-bit values from BitsToHighFrame; the tag size is in 7-bit groups from BitsToHigh. The
    ''' file is then read whole, the old tag dropped, and the new tag written in front of the rest.
    ''' </summary>
    Public Sub SaveId3() Implements ID3Parser.SaveId3
        If To_save = True Then

            To_save = False

            Dim lTailleFrame As Integer
            Dim iPos As Short
            Dim FrameHeader As ID3v2FrameHeader
            Dim sTabEntete As String
            Dim lTailleOld As Integer
            Dim TagHead As Id3v2Header
            Dim OldHead As Id3v2Header
            Dim srTmp() As Byte
            Dim frame As ID3v2Frame
            Dim sTmp As String

            ' Only the old header is read, to learn how many bytes the old tag takes.
            FileOpen(1, Filename, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)
            OldHead.Initialize()
            FileGet(1, OldHead.Identifier)
            FileGet(1, OldHead.version1)
            FileGet(1, OldHead.version2)
            FileGet(1, OldHead.Flags)
            FileGet(1, OldHead.Size)
            FileClose(1)

            lTailleOld = BitsToLow(OldHead.Size)

            For iPos = 1 To id3Info.nbTTAG
                FrameHeader.Initialize()

                ' Text frames are all written with encoding 1, UTF-16 little-endian behind an FF
                ' FE BOM, whatever encoding they had when read.
                frame.Encoding = 1
                frame.info = Me.ToUnicode(id3Info.TTAG(iPos - 1).donnees, Chr(255) & Chr(254))


                FrameHeader.id = id3Info.TTAG(iPos - 1).Tag


                FrameHeader.Flags = (Chr(0) & Chr(0))

                ' The + 1 counts the encoding byte written before info: "Hi" gives FF FE 48 00 69
                ' 00, 6 characters, a size of 7, and 11 + 6 = 17 bytes for the whole frame.
                srTmp = BitsToHighFrame(Len(frame.info) + 1)  'Ici, on rajoute un 0 suppl.
                FrameHeader.Size(0) = srTmp(0)
                FrameHeader.Size(1) = srTmp(1)
                FrameHeader.Size(2) = srTmp(2)
                FrameHeader.Size(3) = srTmp(3)

                ' Id, size bytes, flags, encoding byte and body are appended to the frames built
                ' so far; the tag header goes in front only after every frame is built.
                sTabEntete = sTabEntete & FrameHeader.id & Chr(FrameHeader.Size(0)) & Chr(FrameHeader.Size(1)) & Chr(FrameHeader.Size(2)) & Chr(FrameHeader.Size(3)) & FrameHeader.Flags & Chr(frame.Encoding) & frame.info

                lTailleFrame += (11 + Len(frame.info))
            Next

            For iPos = 1 To id3Info.nbWTAG
                ' An empty URL has no first character to split off: no frame is written for it.
                If id3Info.WTAG(iPos - 1).donnees = "" Then Continue For
                FrameHeader.Initialize()
                FrameHeader.id = id3Info.WTAG(iPos - 1).Tag
                FrameHeader.Flags = (Chr(0) & Chr(0))
                ' The stored URL string already holds the first body byte, so its length is the
                ' body size and the frame takes 10 + that length.
                srTmp = BitsToHighFrame(Len(id3Info.WTAG(iPos - 1).donnees))
                FrameHeader.Size(0) = srTmp(0)
                FrameHeader.Size(1) = srTmp(1)
                FrameHeader.Size(2) = srTmp(2)
                FrameHeader.Size(3) = srTmp(3)

                frame.Encoding = Asc(Left(id3Info.WTAG(iPos - 1).donnees, 1))
                frame.info = Mid(id3Info.WTAG(iPos - 1).donnees, 2)
                sTabEntete = sTabEntete & FrameHeader.id & Chr(FrameHeader.Size(0)) & Chr(FrameHeader.Size(1)) & Chr(FrameHeader.Size(2)) & Chr(FrameHeader.Size(3)) & FrameHeader.Flags & Chr(frame.Encoding) & frame.info

                lTailleFrame += (10 + Len(id3Info.WTAG(iPos - 1).donnees))
            Next

            For iPos = 1 To id3Info.nbTXXX
                FrameHeader.Initialize()
                frame.Encoding = 0
                ' TXXX is always written with encoding 0: the description, one null, then the
                ' value as stored.
                frame.info = id3Info.TXXX(iPos - 1).Descr & Chr(0) & id3Info.TXXX(iPos - 1).donnees
                FrameHeader.id = "TXXX"
                FrameHeader.Flags = (Chr(0) & Chr(0))
                srTmp = BitsToHighFrame(Len(frame.info) + 1)
                FrameHeader.Size(0) = srTmp(0)
                FrameHeader.Size(1) = srTmp(1)
                FrameHeader.Size(2) = srTmp(2)
                FrameHeader.Size(3) = srTmp(3)
                sTabEntete = sTabEntete & FrameHeader.id & Chr(FrameHeader.Size(0)) & Chr(FrameHeader.Size(1)) & Chr(FrameHeader.Size(2)) & Chr(FrameHeader.Size(3)) & FrameHeader.Flags & Chr(frame.Encoding) & frame.info

                lTailleFrame += (11 + Len(frame.info))
            Next

            For iPos = 1 To id3Info.nbWXXX
                FrameHeader.Initialize()
                frame.Encoding = 1
                ' The description is written as UTF-16 behind a BOM and ended by a double null;
                ' the URL follows as stored.
                frame.info = Me.ToUnicode(id3Info.WXXX(iPos - 1).Descr, Chr(255) & Chr(254)) & Chr(0) & Chr(0) & id3Info.WXXX(iPos - 1).donnees
                FrameHeader.id = "WXXX"
                FrameHeader.Flags = (Chr(0) & Chr(0))
                srTmp = BitsToHighFrame(Len(frame.info) + 1)
                FrameHeader.Size(0) = srTmp(0)
                FrameHeader.Size(1) = srTmp(1)
                FrameHeader.Size(2) = srTmp(2)
                FrameHeader.Size(3) = srTmp(3)
                sTabEntete = sTabEntete & FrameHeader.id & Chr(FrameHeader.Size(0)) & Chr(FrameHeader.Size(1)) & Chr(FrameHeader.Size(2)) & Chr(FrameHeader.Size(3)) & FrameHeader.Flags & Chr(frame.Encoding) & frame.info

                lTailleFrame += (11 + Len(frame.info))
            Next

            For iPos = 1 To id3Info.nbCOMM
                FrameHeader.Initialize()
                ' Entries with an empty language or text are left out of the tag.
                If id3Info.COMM(iPos - 1).lng <> "" And id3Info.COMM(iPos - 1).comments <> "" Then
                    frame.Encoding = 1
                    ' Language, UTF-16 description behind a BOM, double null, then UTF-16 text
                    ' behind a BOM; an empty description becomes FF FE alone, since ToUnicode
                    ' returns only the BOM for empty input.
                    frame.info = id3Info.COMM(iPos - 1).lng & Me.ToUnicode(id3Info.COMM(iPos - 1).shortDesc, Chr(255) & Chr(254)) & Chr(0) & Chr(0) & Me.ToUnicode(id3Info.COMM(iPos - 1).comments, Chr(255) & Chr(254))
                    FrameHeader.id = "COMM"
                    FrameHeader.Flags = (Chr(0) & Chr(0))

                    srTmp = BitsToHighFrame(Len(frame.info) + 1)
                    FrameHeader.Size(0) = srTmp(0)
                    FrameHeader.Size(1) = srTmp(1)
                    FrameHeader.Size(2) = srTmp(2)
                    FrameHeader.Size(3) = srTmp(3)
                    sTabEntete = sTabEntete & FrameHeader.id & Chr(FrameHeader.Size(0)) & Chr(FrameHeader.Size(1)) & Chr(FrameHeader.Size(2)) & Chr(FrameHeader.Size(3)) & FrameHeader.Flags & Chr(frame.Encoding) & frame.info
                    lTailleFrame += (11 + Len(frame.info))
                End If

            Next

            For iPos = 1 To id3Info.nbUSLT
                FrameHeader.Initialize()
                ' Lyrics follow the same rule and layout as comments.
                If id3Info.USLT(iPos - 1).lng <> "" And id3Info.USLT(iPos - 1).comments <> "" Then
                    frame.Encoding = 1
                    frame.info = id3Info.USLT(iPos - 1).lng & Me.ToUnicode(id3Info.USLT(iPos - 1).shortDesc, Chr(255) & Chr(254)) & Chr(0) & Chr(0) & Me.ToUnicode(id3Info.USLT(iPos - 1).comments, Chr(255) & Chr(254))
                    FrameHeader.id = "USLT"
                    FrameHeader.Flags = (Chr(0) & Chr(0))

                    srTmp = BitsToHighFrame(Len(frame.info) + 1)
                    FrameHeader.Size(0) = srTmp(0)
                    FrameHeader.Size(1) = srTmp(1)
                    FrameHeader.Size(2) = srTmp(2)
                    FrameHeader.Size(3) = srTmp(3)
                    sTabEntete = sTabEntete & FrameHeader.id & Chr(FrameHeader.Size(0)) & Chr(FrameHeader.Size(1)) & Chr(FrameHeader.Size(2)) & Chr(FrameHeader.Size(3)) & FrameHeader.Flags & Chr(frame.Encoding) & frame.info
                    lTailleFrame += (11 + Len(frame.info))
                End If

            Next
            For iPos = 1 To id3Info.nbAPIC
                FrameHeader.Initialize()
                frame.Encoding = 1
                ' MIME type, null, type byte, UTF-16 description behind a BOM with a double null,
                ' then sPicture_Data; the Image in Picture_Data is not written.
                frame.info = id3Info.APIC(iPos - 1).Type_Mime & Chr(0) & Chr(id3Info.APIC(iPos - 1).Picture_Type) & Me.ToUnicode(id3Info.APIC(iPos - 1).Picture_Descr, Chr(255) & Chr(254)) & Chr(0) & Chr(0) & id3Info.APIC(iPos - 1).sPicture_Data
                FrameHeader.id = "APIC"
                FrameHeader.Flags = (Chr(0) & Chr(0))
                srTmp = BitsToHighFrame(Len(frame.info) + 1)
                FrameHeader.Size(0) = srTmp(0)
                FrameHeader.Size(1) = srTmp(1)
                FrameHeader.Size(2) = srTmp(2)
                FrameHeader.Size(3) = srTmp(3)
                sTabEntete = sTabEntete & FrameHeader.id & Chr(FrameHeader.Size(0)) & Chr(FrameHeader.Size(1)) & Chr(FrameHeader.Size(2)) & Chr(FrameHeader.Size(3)) & FrameHeader.Flags & Chr(frame.Encoding) & frame.info
                lTailleFrame += (11 + Len(frame.info))
            Next

            For iPos = 1 To id3Info.nbAUTRES
                FrameHeader.Initialize()
                ' Raw frames get their first byte and body back as stored; only their flags are
                ' written as zeros.
                frame = id3Info.AUTRES(iPos - 1).donnees
                FrameHeader.id = id3Info.AUTRES(iPos - 1).Tag
                FrameHeader.Flags = (Chr(0) & Chr(0))
                srTmp = BitsToHighFrame(Len(frame.info) + 1)
                FrameHeader.Size(0) = srTmp(0)
                FrameHeader.Size(1) = srTmp(1)
                FrameHeader.Size(2) = srTmp(2)
                FrameHeader.Size(3) = srTmp(3)
                sTabEntete = sTabEntete & FrameHeader.id & Chr(FrameHeader.Size(0)) & Chr(FrameHeader.Size(1)) & Chr(FrameHeader.Size(2)) & Chr(FrameHeader.Size(3)) & FrameHeader.Flags & Chr(frame.Encoding) & frame.info
                lTailleFrame += (11 + Len(frame.info))
            Next
            TagHead.Initialize()
            TagHead.Identifier = "ID3"
            ' Always version 3.0 with no flags, whichever version was read, which matches the
            ' plain 32-bit frame sizes written above.
            TagHead.version1 = 3
            TagHead.version2 = 0
            TagHead.Flags = 0

            ' Sync-safe tag size: 300 = 2 * 128 + 44 gives bytes 00 00 02 2C.
            srTmp = BitsToHigh(lTailleFrame)
            TagHead.Size(0) = srTmp(0)
            TagHead.Size(1) = srTmp(1)
            TagHead.Size(2) = srTmp(2)
            TagHead.Size(3) = srTmp(3)

            sTabEntete = TagHead.Identifier & Chr(TagHead.version1) & Chr(TagHead.version2) & Chr(TagHead.Flags) & Chr(TagHead.Size(0)) & Chr(TagHead.Size(1)) & Chr(TagHead.Size(2)) & Chr(TagHead.Size(3)) & sTabEntete

            ' The whole file is read into one string, one character per byte, preset to the file
            ' length.
            sTmp = Space(FileLen(Filename))
            FileOpen(1, Filename, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)

            FileGet(1, sTmp)
            FileClose(1)

            ' An old tag takes its size plus 10 header bytes, so the audio starts at size + 11:
            ' for size 1000 the kept part starts at byte 1011. The old file is deleted and the new
            ' content written in its place.
            If OldHead.Identifier = "ID3" Then
                lTailleOld = lTailleOld + 11
                sTmp = Mid(sTmp, lTailleOld)
                Kill(Filename)
                FileOpen(1, Filename, OpenMode.Binary, OpenAccess.Write, OpenShare.Shared)
                FilePut(1, sTabEntete & sTmp)
                FileClose(1)
            Else
                ' With no old tag the whole original file follows the new tag, so the content
                ' written is longer than the old file and covers every old byte.
                FileOpen(1, Filename, OpenMode.Binary, OpenAccess.Write, OpenShare.Shared)
                FilePut(1, sTabEntete & sTmp)
                FileClose(1)
            End If
        End If
    End Sub

#Region "Propriétés"
    ''' <summary>
    ''' Number of pictures in use; valid indexes run from 0 to this count - 1.
    ''' </summary>
    Public Function Get_nbAPIC() As Short
        Return (id3Info.nbAPIC)
    End Function

    'Proprietes pour le tag APIC
    Public Function get_PictureType(ByVal index As Short) As Short
        ' Indexes are 0-based and not checked; an index past the array raises an error.
        Return (id3Info.APIC(index).Picture_Type)
    End Function
    Public Function get_PictureDescr(ByVal index As Short) As String
        Return (id3Info.APIC(index).Picture_Descr)
    End Function
    Public Function get_PictureMIME(ByVal index As Short) As String
        Return (id3Info.APIC(index).Type_Mime)
    End Function
    Public Function get_Picture(ByVal index As Short) As System.Drawing.Image
        Return (id3Info.APIC(index).Picture_Data)
    End Function
    Public Function get_PictureData(ByVal index As Short) As String
        Return (id3Info.APIC(index).sPicture_Data)
    End Function
    ''' <summary>
    ''' Appends an empty picture at index nbAPIC, the old count, and counts it; the set_ methods
    ''' then fill it. Right after ResetID3 the first add reuses the single existing slot.
    ''' </summary>
    Public Sub add_APIC()
        ReDim Preserve id3Info.APIC(id3Info.nbAPIC)
        id3Info.nbAPIC += 1
    End Sub
    Public Sub set_PictureType(ByVal index As Short, ByVal Value As Short)
        id3Info.APIC(index).Picture_Type = Value
    End Sub
    Public Sub set_PictureDescr(ByVal index As Short, ByVal Value As String)
        id3Info.APIC(index).Picture_Descr = Value
    End Sub
    Public Sub set_PictureMIME(ByVal index As Short, ByVal Value As String)
        id3Info.APIC(index).Type_Mime = Value
    End Sub
    Public Sub set_Picture(ByVal index As Short, ByVal Value As System.Drawing.Image)
        id3Info.APIC(index).Picture_Data = Value
    End Sub
    Public Sub set_PictureData(ByVal index As Short, ByVal Value As String)
        id3Info.APIC(index).sPicture_Data = Value
    End Sub
    ''' <summary>
    ''' Shifts the later entries down by one, then shrinks the array to the new count: removing
    ''' index 1 of 3 copies entry 2 into slot 1 and leaves a count of 2 with two slots.
    ''' </summary>
    Public Sub remove_APIC(ByVal index As Short)
        Dim iPos As Integer
        For iPos = index + 1 To id3Info.nbAPIC - 1
            id3Info.APIC(iPos - 1) = id3Info.APIC(iPos)
        Next
        id3Info.nbAPIC -= 1
        ' max keeps the upper bound at 0 when the last picture is removed, so the array never
        ' becomes empty.
        ReDim Preserve id3Info.APIC(max((id3Info.nbAPIC - 1), 0))
    End Sub

    'Proprietes pour le tag COMM
    Public Function get_nbCOMM() As Short
        Return (id3Info.nbCOMM)
    End Function
    Public Function get_COMMlanguage(ByVal index As Short) As String
        Return (id3Info.COMM(index).lng)
    End Function
    Public Function get_COMMDesc(ByVal index As Short) As String
        Return (id3Info.COMM(index).shortDesc)
    End Function
    Public Function get_COMM(ByVal index As Short) As String
        Return (id3Info.COMM(index).comments)
    End Function
    ''' <summary>
    ''' Same append rule as add_APIC.
    ''' </summary>
    Public Sub add_COMM()
        ReDim Preserve id3Info.COMM(id3Info.nbCOMM)
        id3Info.nbCOMM += 1
    End Sub
    Public Sub set_COMMLanguage(ByVal index As Short, ByVal Value As String)
        id3Info.COMM(index).lng = Value
    End Sub
    Public Sub set_COMMDesc(ByVal index As Short, ByVal Value As String)
        id3Info.COMM(index).shortDesc = Value
    End Sub
    Public Sub set_COMM(ByVal index As Short, ByVal Value As String)
        id3Info.COMM(index).comments = Value
    End Sub
    ''' <summary>
    ''' Same shifting and shrinking as remove_APIC.
    ''' </summary>
    Public Sub remove_COMM(ByVal index As Short)
        Dim iPos As Integer
        For iPos = index + 1 To id3Info.nbCOMM - 1
            id3Info.COMM(iPos - 1) = id3Info.COMM(iPos)
        Next
        id3Info.nbCOMM -= 1
        ReDim Preserve id3Info.COMM(max((id3Info.nbCOMM - 1), 0))
    End Sub

    'Proprietes pour le tag USLT
    Public Function get_nbUSLT() As Short
        Return (id3Info.nbUSLT)
    End Function
    Public Function get_USLTDesc(ByVal index As Short) As String
        Return (id3Info.USLT(index).shortDesc)
    End Function
    Public Function get_USLTlanguage(ByVal index As Short) As String
        Return (id3Info.USLT(index).lng)
    End Function
    Public Function get_USLT(ByVal index As Short) As String
        Return (id3Info.USLT(index).comments)
    End Function
    Public Sub add_USLT()
        ReDim Preserve id3Info.USLT(id3Info.nbUSLT)
        id3Info.nbUSLT += 1
    End Sub
    Public Sub set_USLTLanguage(ByVal index As Short, ByVal Value As String)
        id3Info.USLT(index).lng = Value
    End Sub
    Public Sub set_USLTDesc(ByVal index As Short, ByVal Value As String)
        id3Info.USLT(index).shortDesc = Value
    End Sub
    Public Sub set_USLT(ByVal index As Short, ByVal Value As String)
        id3Info.USLT(index).comments = Value
    End Sub
    Public Sub remove_USLT(ByVal index As Short)
        Dim iPos As Integer
        For iPos = index + 1 To id3Info.nbUSLT - 1
            id3Info.USLT(iPos - 1) = id3Info.USLT(iPos)
        Next
        id3Info.nbUSLT -= 1
        ReDim Preserve id3Info.USLT(max((id3Info.nbUSLT - 1), 0))
    End Sub

    'Proprietes pour le tag TXXX
    Public Function get_nbTXXX() As Short
        Return (id3Info.nbTXXX)
    End Function
    Public Function get_TXXXDesc(ByVal index As Short) As String
        Return (id3Info.TXXX(index).Descr)
    End Function

    Public Function get_TXXX(ByVal index As Short) As String
        Return (id3Info.TXXX(index).donnees)
    End Function

    'Proprietes pour le tag WXXX
    Public Function get_nbWXXX() As Short
        Return (id3Info.nbWXXX)
    End Function
    Public Function get_WXXXDesc(ByVal index As Short) As String
        Return (id3Info.WXXX(index).Descr)
    End Function
    Public Function get_WXXX(ByVal index As Short) As String
        Return (id3Info.WXXX(index).donnees)
    End Function

    Public Sub add_TXXX()
        ReDim Preserve id3Info.TXXX(id3Info.nbTXXX)
        id3Info.nbTXXX += 1
    End Sub

    Public Sub set_TXXXDesc(ByVal index As Short, ByVal Value As String)
        id3Info.TXXX(index).Descr = Value
    End Sub
    Public Sub set_TXXX(ByVal index As Short, ByVal Value As String)
        id3Info.TXXX(index).donnees = Value
    End Sub

    Public Sub remove_TXXX(ByVal index As Short)
        Dim iPos As Integer
        For iPos = index + 1 To id3Info.nbTXXX - 1
            id3Info.TXXX(iPos - 1) = id3Info.TXXX(iPos)
        Next
        id3Info.nbTXXX -= 1
        ReDim Preserve id3Info.TXXX(max((id3Info.nbTXXX - 1), 0))
    End Sub

    'Sub-routine et fonction pour le tag WXXX
    Public Sub add_WXXX()
        ReDim Preserve id3Info.WXXX(id3Info.nbWXXX)
        id3Info.nbWXXX += 1
    End Sub

    Public Sub set_WXXXDesc(ByVal index As Short, ByVal Value As String)
        id3Info.WXXX(index).Descr = Value
    End Sub
    Public Sub set_WXXX(ByVal index As Short, ByVal Value As String)
        id3Info.WXXX(index).donnees = Value
    End Sub

    Public Sub remove_WXXX(ByVal index As Short)
        Dim iPos As Integer
        For iPos = index + 1 To id3Info.nbWXXX - 1
            id3Info.WXXX(iPos - 1) = id3Info.WXXX(iPos)
        Next
        id3Info.nbWXXX -= 1
        ReDim Preserve id3Info.WXXX(max((id3Info.nbWXXX - 1), 0))
    End Sub

    'Proprietes pour les tags differents
    Public Function get_nbAUTRES() As Short
        Return (id3Info.nbAUTRES)
    End Function

    Public Function get_AUTRESTag(ByVal index As Short) As String
        Return (id3Info.AUTRES(index).Tag)
    End Function

    ''' <summary>
    ''' The first byte is put back in front of the body, so the string is the whole frame body as
    ''' read; set_AUTRES splits it the same way.
    ''' </summary>
    Public Function get_AUTRES(ByVal index As Short) As String
        Return (Chr(id3Info.AUTRES(index).donnees.Encoding) & id3Info.AUTRES(index).donnees.info)
    End Function

    Public Sub add_AUTRES()
        ReDim Preserve id3Info.AUTRES(id3Info.nbAUTRES)
        id3Info.nbAUTRES += 1
    End Sub

    Public Sub set_AUTRESTag(ByVal index As Short, ByVal Value As String)
        id3Info.AUTRES(index).Tag = Value
    End Sub
    Public Sub set_AUTRES(ByVal index As Short, ByVal Value As String)
        ' The first character becomes the byte before the body; an empty Value makes Asc raise an
        ' error.
        id3Info.AUTRES(index).donnees.Encoding = Asc(Left(Value, 1))
        id3Info.AUTRES(index).donnees.info = Mid(Value, 2)
    End Sub

    Public Sub remove_AUTRES(ByVal index As Short)
        Dim iPos As Integer
        For iPos = index + 1 To id3Info.nbAUTRES - 1
            id3Info.AUTRES(iPos - 1) = id3Info.AUTRES(iPos)
        Next
        id3Info.nbAUTRES -= 1
        ReDim Preserve id3Info.AUTRES(max((id3Info.nbAUTRES - 1), 0))
    End Sub

    'Sub-Routines et fonctions privees pour le tag TTAG
    Private Sub add_TTAG(ByVal sTag As String, ByVal data As String)
        ' Only four-character ids starting with T, in either case, are stored; others are dropped
        ' without error. Like gives a Boolean, and False equals 0 in this test.
        If Len(sTag) <> 4 Or (UCase(sTag) Like "T*") = 0 Then Exit Sub

        ReDim Preserve id3Info.TTAG(id3Info.nbTTAG)
        id3Info.TTAG(id3Info.nbTTAG).Tag = UCase(sTag)
        id3Info.TTAG(id3Info.nbTTAG).donnees = data
        id3Info.nbTTAG += 1
    End Sub

    ''' <summary>
    ''' Case-insensitive search of the counted entries, first match wins; an absent id and an empty
    ''' value both give "".
    ''' </summary>
    Public Function get_TTAG(ByVal sTag As String) As String
        Dim iPos As Integer

        For iPos = 1 To id3Info.nbTTAG
            If UCase(sTag) = id3Info.TTAG(iPos - 1).Tag Then
                Return id3Info.TTAG(iPos - 1).donnees
            End If
        Next
        Return ("")
    End Function

    ''' <summary>
    ''' Replaces the value of an id already held, otherwise adds it through add_TTAG, which drops
    ''' ids that are not four characters starting with T.
    ''' </summary>
    Public Sub set_TTAG(ByVal sTag As String, ByVal data As String)
        ' A tag already held with an empty value is updated too, so that it is never held twice.
        If id3Info.nbTTAG > 0 AndAlso Array.FindIndex(id3Info.TTAG, 0, id3Info.nbTTAG, Function(T) T.Tag = UCase(sTag)) >= 0 Then
            Dim iPos As Integer

            For iPos = 1 To id3Info.nbTTAG
                If UCase(sTag) = id3Info.TTAG(iPos - 1).Tag Then
                    id3Info.TTAG(iPos - 1).donnees = data
                    Exit Sub
                End If
            Next
        Else
            add_TTAG(sTag, data)
        End If
    End Sub

    'Sub-Routines et fonctions privees pour le tag WTAG
    Private Sub add_WTAG(ByVal sTag As String, ByVal data As String)
        ' Unlike add_TTAG, no check is made on the id.
        ReDim Preserve id3Info.WTAG(id3Info.nbWTAG)
        id3Info.WTAG(id3Info.nbWTAG).Tag = UCase(sTag)
        id3Info.WTAG(id3Info.nbWTAG).donnees = data
        id3Info.nbWTAG += 1
    End Sub

    Public Function get_WTAG(ByVal sTag As String) As String
        Dim iPos As Integer
        For iPos = 1 To id3Info.nbWTAG
            If UCase(sTag) = id3Info.WTAG(iPos - 1).Tag Then
                Return id3Info.WTAG(iPos - 1).donnees
            End If
        Next
        Return ("")
    End Function

    Private Sub remove_WTAG(ByVal sTag As String)

        ' get_WTAG returns "" for an entry with an empty value, so such an entry is not removed.
        If Me.get_WTAG(sTag) = "" Then Exit Sub
        Dim iLp As Integer
        For iLp = 0 To id3Info.nbWTAG - 1
            If UCase(sTag) = id3Info.WTAG(iLp).Tag Then
                Dim iPos As Integer
                For iPos = iLp + 1 To id3Info.nbWTAG - 1
                    id3Info.WTAG(iPos - 1) = id3Info.WTAG(iPos)
                Next
                id3Info.nbWTAG -= 1
                ReDim Preserve id3Info.WTAG(max((id3Info.nbWTAG - 1), 0))

                Exit Sub
            End If
        Next

    End Sub

    ''' <summary>
    ''' Replaces the value of a URL id already held, otherwise appends it.
    ''' </summary>
    Public Sub set_WTAG(ByVal sTag As String, ByVal data As String)
        ' A tag already held with an empty value is updated too, so that it is never held twice.
        If id3Info.nbWTAG > 0 AndAlso Array.FindIndex(id3Info.WTAG, 0, id3Info.nbWTAG, Function(T) T.Tag = UCase(sTag)) >= 0 Then
            Dim iPos As Integer
            For iPos = 1 To id3Info.nbWTAG
                If UCase(sTag) = id3Info.WTAG(iPos - 1).Tag Then
                    id3Info.WTAG(iPos - 1).donnees = data
                    Exit Sub
                End If
            Next
        Else
            add_WTAG(sTag, data)
        End If
    End Sub
#End Region

    Public Sub ShowDialog() Implements ID3Parser.ShowDialog
        ' Hands this instance to the modal form and disposes the form once it closes.
        Dim F As New FrmId3(Me)
        F.ShowDialog()
        F.Dispose()
    End Sub

    ''' <summary>
    ''' Empty until GetId3, GetId3v1 or set_TTAG has filled TIT2.
    ''' </summary>
    Public Function GetTitle() As String Implements ID3Parser.GetTitle
        Return Me.get_TTAG("TIT2")
    End Function

    Public Function GetArtist() As String Implements ID3Parser.GetArtist

        Return Me.get_TTAG("TPE1")
    End Function

    Public Function Version() As String Implements ID3Parser.Version
        'RETURN VERSION
        Return PLUGIN_Version
    End Function

    Public Function Nom() As String Implements ID3Parser.Nom
        Return PLUGIN_Fullname
    End Function

    Public Function NomCourt() As String Implements ID3Parser.NomCourt
        Return PLUGIN_Shortname
    End Function

    Public Function Description() As String Implements ID3Parser.Description
        'RETURN DESCRIPTION
        Return ""
    End Function

    ''' <summary>
    ''' Used by the remove_ methods to keep an array upper bound from going below 0.
    ''' </summary>
    Public Function max(ByVal a As Integer, ByVal b As Integer) As Integer
        Return Math.Max(a, b)
    End Function

    ''' <summary>
    ''' Turns a string into UTF-16 bytes held one per character behind the given BOM: FF FE gives
    ''' little-endian, "Hi" becoming FF FE 48 00 69 00, while FE FF swaps each byte pair to
    ''' big-endian. Empty or Nothing input gives the BOM alone, since VB compares Nothing equal to
    ''' an empty string.
    ''' </summary>
    Private Function ToUnicode(ByVal Value As String, ByVal BOM As String) As String
        Dim i As Integer
        Dim sTmp1 As String
        Dim sTmp2 As String
        Dim srTmp() As Byte

        If Value = vbNullString Then
            Return BOM
        End If

        ' Any BOM other than these two matches no case, and the function returns Nothing.
        Select Case BOM
            Case (Chr(255) & Chr(254))
                srTmp = (New System.Text.UnicodeEncoding).GetBytes(Value)
                For i = 0 To UBound(srTmp)
                    sTmp1 = sTmp1 & Chr(srTmp(i))
                Next
                ToUnicode = BOM & sTmp1

            Case (Chr(254) & Chr(255))
                srTmp = (New System.Text.UnicodeEncoding).GetBytes(Value)
                For i = 0 To UBound(srTmp)
                    sTmp1 = sTmp1 & Chr(srTmp(i))
                Next
                ' Each two-character pair is reversed, so 48 00 becomes 00 48.
                For i = 1 To Len(sTmp1) Step 2
                    sTmp2 = sTmp2 & Right(Mid(sTmp1, i, 2), 1) & Left(Mid(sTmp1, i, 2), 1)
                Next
                ToUnicode = BOM & sTmp2
        End Select
    End Function


    ''' <summary>
    ''' Reverses ToUnicode: the first two characters pick the byte order, the rest are taken as one
    ''' byte each and decoded as UTF-16. FF FE 48 00 69 00 gives "Hi"; the BOM alone gives "", and
    ''' any other first two characters give Nothing.
    ''' </summary>
    Private Function FromUnicode(ByVal Value As String) As String
        Dim i As Integer
        Dim BOM As String
        Dim sTmp As String
        Dim srTmp() As Byte

        sTmp = Mid(Value, 3)
        BOM = Left(Value, 2)
        Select Case BOM
            Case (Chr(255) & Chr(254))
                ReDim srTmp(Len(sTmp) - 1)
                For i = 0 To Len(sTmp) - 1
                    srTmp(i) = Asc(Mid(sTmp, i + 1, 1))
                Next
                FromUnicode = (New System.Text.UnicodeEncoding).GetString(srTmp)

            Case (Chr(254) & Chr(255))
                Dim sTmp2 As String
                ' Swaps each pair so the bytes can be decoded as little-endian.
                For i = 1 To Len(sTmp) Step 2
                    sTmp2 = sTmp2 & Right(Mid(sTmp, i, 2), 1) & Left(Mid(sTmp, i, 2), 1)
                Next
                ReDim srTmp(Len(sTmp2) - 1)
                For i = 0 To Len(sTmp2) - 1
                    srTmp(i) = Asc(Mid(sTmp2, i + 1, 1))
                Next
                FromUnicode = (New System.Text.UnicodeEncoding).GetString(srTmp)
        End Select
    End Function

    Private Function Exists(ByVal strFilename As String) As Boolean
        Return (System.IO.File.Exists(strFilename))
    End Function

    ''' <summary>
    ''' "TIT2" gives "TEXT", "WOAR" gives "WEBL", "TXXX" gives "TXXX" and "apic" gives "APIC";
    ''' Dispatch selects its case on this.
    ''' </summary>
    Private Function GetTypeTag(ByVal sTag As String) As String
        If Left(UCase(sTag), 1) = "T" And UCase(sTag) <> "TXXX" Then
            'Lecture d'un text sans l'info de la langue
            Return "TEXT"
        ElseIf Left(UCase(sTag), 1) = "W" And UCase(sTag) <> "WXXX" Then
            Return "WEBL"
        Else
            Return UCase(sTag)
        End If
    End Function

    ''' <summary>
    ''' Decodes a sync-safe size: Size(0) to Size(2) give 7 bits each, their top bit ignored, and
    ''' Size(3) is added as it is. 00 00 02 01 gives 2 * 128 + 1 = 257; four 7-bit bytes reach at
    ''' most 268435455.
    ''' </summary>
    Private Function BitsToLow(ByVal Size() As Byte) As Integer
        Dim Value As Integer

        Value = Size(3)
        If Size(2) <> 0 Then
            If Size(2) And 1 Then Value += 128
            If Size(2) And 2 Then Value += 256
            If Size(2) And 4 Then Value += 512
            If Size(2) And 8 Then Value += 1024
            If Size(2) And 16 Then Value += 2048
            If Size(2) And 32 Then Value += 4096
            If Size(2) And 64 Then Value += 8192
        End If
        If Size(1) <> 0 Then
            If Size(1) And 1 Then Value += 16384
            If Size(1) And 2 Then Value += 32768
            If Size(1) And 4 Then Value += 65536
            If Size(1) And 8 Then Value += 131072
            If Size(1) And 16 Then Value += 262144
            If Size(1) And 32 Then Value += 524288
            If Size(1) And 64 Then Value += 1048576
        End If
        If Size(0) <> 0 Then
            If Size(0) And 1 Then Value += 2097152
            If Size(0) And 2 Then Value += 4194304
            If Size(0) And 4 Then Value += 8388608
            If Size(0) And 8 Then Value += 16777216
            If Size(0) And 16 Then Value += 33554432
            If Size(0) And 32 Then Value += 67108864
            If Size(0) And 64 Then Value += 134217728
        End If

        BitsToLow = Value

    End Function

    ''' <summary>
    ''' Inverse of BitsToLow: bits 0-6 go to Size(3), 7-13 to Size(2), 14-20 to Size(1) and 21-27 to
    ''' Size(0), each byte staying below 128; higher bits are dropped. 257 gives 00 00 02 01.
    ''' </summary>
    Private Function BitsToHigh(ByVal Size As Integer) As Byte()
        Dim Value(3) As Byte
        If Size And 1 Then Value(3) = 1
        If Size And 2 Then Value(3) += 2
        If Size And 4 Then Value(3) += 4
        If Size And 8 Then Value(3) += 8
        If Size And 16 Then Value(3) += 16
        If Size And 32 Then Value(3) += 32
        If Size And 64 Then Value(3) += 64
        If Size And 128 Then Value(2) = 1
        If Size And 256 Then Value(2) += 2
        If Size And 512 Then Value(2) += 4
        If Size And 1024 Then Value(2) += 8
        If Size And 2048 Then Value(2) += 16
        If Size And 4096 Then Value(2) += 32
        If Size And 8192 Then Value(2) += 64
        If Size And 16384 Then Value(1) = 1
        If Size And 32768 Then Value(1) += 2
        If Size And 65536 Then Value(1) += 4
        If Size And 131072 Then Value(1) += 8
        If Size And 262144 Then Value(1) += 16
        If Size And 524288 Then Value(1) += 32
        If Size And 1048576 Then Value(1) += 64
        If Size And 2097152 Then Value(0) = 1
        If Size And 4194304 Then Value(0) += 2
        If Size And 8388608 Then Value(0) += 4
        If Size And 16777216 Then Value(0) += 8
        If Size And 33554432 Then Value(0) += 16
        If Size And 67108864 Then Value(0) += 32
        If Size And 134217728 Then Value(0) += 64

        BitsToHigh = Value
    End Function

    ''' <summary>
    ''' Plain big-endian size with 8 bits per byte, the top bit of Size(0) ignored: 00 00 01 02
    ''' gives 256 + 2 = 258. GetId3 uses it for tags below version 4.
    ''' </summary>
    Private Function BitsToLowFrame(ByVal Size() As Byte) As Integer
        Dim Value As Integer

        Value = Size(3)
        If Size(2) <> 0 Then
            If Size(2) And 1 Then Value += 256
            If Size(2) And 2 Then Value += 512
            If Size(2) And 4 Then Value += 1024
            If Size(2) And 8 Then Value += 2048
            If Size(2) And 16 Then Value += 4096
            If Size(2) And 32 Then Value += 8192
            If Size(2) And 64 Then Value += 16384
            If Size(2) And 128 Then Value += 32768
        End If
        If Size(1) <> 0 Then
            If Size(1) And 1 Then Value += 65536
            If Size(1) And 2 Then Value += 131072
            If Size(1) And 4 Then Value += 262144
            If Size(1) And 8 Then Value += 524288
            If Size(1) And 16 Then Value += 1048576
            If Size(1) And 32 Then Value += 2097152
            If Size(1) And 64 Then Value += 4194304
            If Size(1) And 128 Then Value += 8388608
        End If
        If Size(0) <> 0 Then
            If Size(0) And 1 Then Value += 16777216
            If Size(0) And 2 Then Value += 33554432
            If Size(0) And 4 Then Value += 67108864
            If Size(0) And 8 Then Value += 134217728
            If Size(0) And 16 Then Value += 268435456
            If Size(0) And 32 Then Value += 536870912
            If Size(0) And 64 Then Value += 1073741824
        End If

        BitsToLowFrame = Value

    End Function

    ''' <summary>
    ''' Inverse of BitsToLowFrame over bits 0-30: 258 gives 00 00 01 02; bit 31 is dropped.
    ''' </summary>
    Private Function BitsToHighFrame(ByVal Size As Integer) As Byte()
        Dim Value(3) As Byte
        If Size And 1 Then Value(3) = 1
        If Size And 2 Then Value(3) += 2
        If Size And 4 Then Value(3) += 4
        If Size And 8 Then Value(3) += 8
        If Size And 16 Then Value(3) += 16
        If Size And 32 Then Value(3) += 32
        If Size And 64 Then Value(3) += 64
        If Size And 128 Then Value(3) += 128
        If Size And 256 Then Value(2) = 1
        If Size And 512 Then Value(2) += 2
        If Size And 1024 Then Value(2) += 4
        If Size And 2048 Then Value(2) += 8
        If Size And 4096 Then Value(2) += 16
        If Size And 8192 Then Value(2) += 32
        If Size And 16384 Then Value(2) += 64
        If Size And 32768 Then Value(2) += 128
        If Size And 65536 Then Value(1) = 1
        If Size And 131072 Then Value(1) += 2
        If Size And 262144 Then Value(1) += 4
        If Size And 524288 Then Value(1) += 8
        If Size And 1048576 Then Value(1) += 16
        If Size And 2097152 Then Value(1) += 32
        If Size And 4194304 Then Value(1) += 64
        If Size And 8388608 Then Value(1) += 128
        If Size And 16777216 Then Value(0) = 1
        If Size And 33554432 Then Value(0) += 2
        If Size And 67108864 Then Value(0) += 4
        If Size And 134217728 Then Value(0) += 8
        If Size And 268435456 Then Value(0) += 16
        If Size And 536870912 Then Value(0) += 32
        If Size And 1073741824 Then Value(0) += 64

        BitsToHighFrame = Value
    End Function

    ''' <summary>
    ''' Decides whether four characters read as a frame id start a frame: any id starting with T or
    ''' W in either case, any id in the list, or anything matching the pattern below. Every listed
    ''' id but "Keys" also fits that pattern. Any other length gives False, and the result is
    ''' mirrored in IsID3v2.
    ''' </summary>
    Public Function isID3v2Tag(ByVal sTag As String) As Boolean
        If Len(sTag) <> 4 Then
            Return (False)
        End If

        If Left(UCase(sTag), 1) = "T" Then
            isID3v2Tag = True
        ElseIf Left(UCase(sTag), 1) = "W" Then
            isID3v2Tag = True
        Else
            Select Case sTag
                Case "IPLS" : isID3v2Tag = True
                Case "MCDI" : isID3v2Tag = True
                Case "PCNT" : isID3v2Tag = True
                Case "AENC" : isID3v2Tag = True
                Case "APIC" : isID3v2Tag = True
                Case "COMM" : isID3v2Tag = True
                Case "Keys" : isID3v2Tag = True
                Case "COMR" : isID3v2Tag = True
                Case "ENCR" : isID3v2Tag = True
                Case "GEOB" : isID3v2Tag = True
                Case "GRID" : isID3v2Tag = True
                Case "LINK" : isID3v2Tag = True
                Case "OWNE" : isID3v2Tag = True
                Case "POPM" : isID3v2Tag = True
                Case "PRIV" : isID3v2Tag = True
                Case "RBUF" : isID3v2Tag = True
                Case "RVRB" : isID3v2Tag = True
                Case "SYTC" : isID3v2Tag = True
                Case "TXXX" : isID3v2Tag = True
                Case "UFID" : isID3v2Tag = True
                Case "USER" : isID3v2Tag = True
                Case "USLT" : isID3v2Tag = True
                Case "WXXX" : isID3v2Tag = True
                Case "EQUA" : isID3v2Tag = True
                Case "ETCO" : isID3v2Tag = True
                Case "MLLT" : isID3v2Tag = True
                Case "POSS" : isID3v2Tag = True
                Case "RVAD" : isID3v2Tag = True
                Case "SYLT" : isID3v2Tag = True
                ' Another frame id, of capitals and digits, is kept as it is; padding ends the tag.
                Case Else : isID3v2Tag = sTag Like "[A-Z][A-Z0-9][A-Z0-9][A-Z0-9]"
            End Select
        End If
        If isID3v2Tag = True Then
            IsID3v2 = 0
        Else
            IsID3v2 = 1
        End If
    End Function


    ''' <summary>
    ''' Maps an ID3v1 genre number to its name by position in the list; being Shared, it needs no
    ''' instance. A negative number raises an error.
    ''' </summary>
    Friend Shared Function int_to_genre(ByVal iGenre As Short) As String
        Dim Genre() = {"Blues", "Classic Rock", "Country", "Dance", "Disco", _
                    "Funk", "Grunge", "Hip -Hop", "Jazz", "Metal", "New Age", "Oldies", _
                    "Other", "Pop", "R&B", "Rap", "Reggae", "Rock", "Techno", _
                    "Industrial", "Alternative", "Ska", "Death Metal", "Pranks", _
                    "Soundtrack", "Euro -Techno", "Ambient", "Trip -Hop", "Vocal", _
                    "Jazz Funk", "Fusion", "Trance", "Classical", "Instrumental", _
                    "Acid", "House", "Game", "Sound Clip", "Gospel", "Noise", _
                    "AlternRock", "Bass", "Soul", "Punk", "Space", "Meditative", _
                    "Instrumental Pop", "Instrumental Rock", "Ethnic", "Gothic", _
                    "Darkwave", "Techno -Industrial", "Electronic", "Pop -Folk", _
                    "Eurodance", "Dream", "Southern Rock", "Comedy", "Cult", "Gangsta Rap", _
                    "Top 40", "Christian Rap", "Pop/Funk", "Jungle", "Native American", _
                    "Cabaret", "New Wave", "Psychadelic", "Rave", "Showtunes", "Trailer", _
                    "Lo -Fi", "Tribal", "Acid Punk", "Acid Jazz", "Polka", "Retro", _
                    "Musical", "Rock & Roll", "Hard Rock", "Folk", "Folk/Rock", _
                    "National Folk", "Swing", "Fast Fusion", "Bebob", "Latin", "Revival", _
                    "Celtic", "Bluegrass", "Avantgarde", "Gothic Rock", "Progressive Rock", _
                    "Psychedelic Rock", "Symphonic Rock", "Slow Rock", "Big Band", "Chorus", _
                    "Easy Listening", "Acoustic", "Humour", "Speech", "Chanson", "Opera", _
                    "Chamber Music", "Sonata", "Symphony", "Booty Bass", "Primus", "Porn Groove", _
                    "Satire", "Slow Jam", "Club", "Tango", "Samba", "Folklore", "Ballad", _
                    "Power Ballad", "Rhythmic Soul", "Freestyle", "Duet", "Punk Rock", _
                    "Drum Solo", "Acapella", "Euro-House", "Dance Hall", "Goa"}
        ' UBound is the last index, so the last name is still returned and only larger numbers
        ' give "".
        If iGenre > UBound(Genre) Then
            Return ("")
        Else
            Return Genre(iGenre)
        End If

    End Function

End Class

Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports System.IO

Public Class ID3

    Implements ID3Parser

    ''' <summary>
    ''' Folder the application started from, with a trailing backslash so a file name can be
    ''' appended directly.
    ''' </summary>
    Private App_path = System.Windows.Forms.Application.StartupPath & "\"
    ''' <summary>
    ''' Path of the audio file. GetId3, GetId3v1, SaveId3 and ShowDialog all read it, so set it
    ''' before calling any of them.
    ''' </summary>
    Public Filename As String
    ''' <summary>
    ''' SaveId3 returns at once unless this is True. It clears the flag before writing, so one
    ''' request produces one write. Callers set it after changing tags.
    ''' </summary>
    Public To_save As Boolean = False

    '### Info du Plugin lu par BD/CD
    Const PLUGIN_Shortname As String = "ID3v2forBDCD"
    ''' <summary>
    ''' Version, Nom, NomCourt and Description return these constants unchanged.
    ''' </summary>
    Const PLUGIN_Version As String = "1.0"
    Const PLUGIN_Fullname As String = "ID3v2 Tag Editor for BDCD"
    Const PLUGIN_Description As String = ""

    '### Declarations de structure
    '--- Entete ID3v2
    Private Structure Id3v2Header
        ''' <summary>
        ''' The ten-byte tag header, filled by consecutive FileGet calls in declaration order: three
        ''' identifier characters, two version bytes, one flag byte and four size bytes.
        ''' </summary>
        Dim Identifier As String
        Dim version1 As Byte
        Dim version2 As Byte
        Dim Flags As Byte
        Dim Size() As Byte
        ''' <summary>
        ''' The string and array lengths set here decide how many bytes each FileGet reads.
        ''' Binary-mode FileGet reads as many characters as the string already holds, so Identifier
        ''' must be three spaces and Size must have four elements before reading.
        ''' </summary>
        Sub Initialize()
            Identifier = Space(3)
            version1 = 0
            version2 = 0
            Flags = 0
            ReDim Size(3)
        End Sub
    End Structure
    '--- Entete ID3v2 Frame
    Private Structure ID3v2FrameHeader
        ''' <summary>
        ''' A frame header: four id characters, four size bytes and two flag characters, ten bytes
        ''' in all. GetId3 adds 10 to its position counter for each one it reads.
        ''' </summary>
        Dim id As String
        Dim Size() As Byte
        Dim Flags As String
        Sub Initialize()
            id = Space(4)
            Flags = Space(2)
            ReDim Size(3)
        End Sub
    End Structure
    '--- Tag ID3v1
    Private Structure Id3v1
        ''' <summary>
        ''' The fixed 128-byte ID3v1 block at the end of a file. "TAG" comes first, then
        ''' 30+30+30+4+28 text bytes, a zero byte, the track byte and the genre byte. The widths
        ''' come from Initialize.
        ''' </summary>
        Dim Title As String
        Dim Artist As String
        Dim Album As String
        Dim sYear As String
        Dim comments As String
        Dim Temp As Byte
        Dim Track As Byte
        Dim Genre As String
        Sub Initialize()
            ' The widths here decide how many bytes each FileGet in GetId3v1 reads. They add up,
            ' with the three "TAG" bytes, to exactly the 128-byte block.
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
    '--- Frame ID3V2
    Private Structure ID3v2Frame
        ''' <summary>
        ''' Encoding holds the first body byte of any frame, and info holds the rest. Unknown frames
        ''' keep both as read, so SaveId3 and get_AUTRES can rebuild the body byte for byte.
        ''' </summary>
        Dim Encoding As Byte
        Dim info As String
    End Structure
    '--- Texte simple ID3v2
    Private Structure TEXTTAG
        ''' <summary>
        ''' Tag is the upper-case four-character id. For URL frames, donnees also contains the first
        ''' body byte as a character, because Dispatch puts it back in front of the text.
        ''' </summary>
        Dim Tag As String
        Dim donnees As String
    End Structure
    '--- Texte Full ID3v2
    Private Structure XXXTAG
        ''' <summary>
        ''' Description and value of a user-defined TXXX or WXXX frame, already split at the
        ''' separator found by Dispatch.
        ''' </summary>
        Dim Descr As String
        Dim donnees As String
    End Structure
    '--- Image ID3v2
    Private Structure APIC_Id3
        ''' <summary>
        ''' Picture_Data is the decoded Image, used only for display. sPicture_Data holds the raw
        ''' image bytes one character per byte, and only it is written by SaveId3. Changing the
        ''' picture therefore means calling set_PictureData as well as set_Picture.
        ''' </summary>
        Dim Picture_Type As Short
        Dim Picture_Descr As String
        Dim Type_Mime As String
        Dim Picture_Data As System.Drawing.Image
        Dim sPicture_Data As String
    End Structure
    '--- Commentaire ID3v2
    Private Structure COMM_Id3
        ''' <summary>
        ''' Shared by COMM and USLT. lng is the three-character language code that begins those
        ''' frame bodies. shortDesc and comments are decoded strings.
        ''' </summary>
        Dim lng As String
        Dim shortDesc As String
        Dim comments As String
    End Structure
    '--- Autres Tag Id3V2
    Private Structure AUTRE_id3
        ''' <summary>
        ''' A frame this class does not interpret, kept with its id and raw body so SaveId3 can
        ''' write it back.
        ''' </summary>
        Dim Tag As String
        Dim donnees As ID3v2Frame
    End Structure
    '--- ID3 Tag
    Private Structure Id3Tag
        ''' <summary>
        ''' Each array pairs with the nb count below it. Only indexes 0 to nb-1 are live, and the
        ''' array may hold one spare slot. After ResetID3 every array has one empty slot and a count
        ''' of 0, which lets GetId3v1 write COMM(0) without growing the array first.
        ''' </summary>
        Dim APIC() As APIC_Id3
        Dim COMM() As COMM_Id3
        Dim USLT() As COMM_Id3
        Dim AUTRES() As AUTRE_id3
        Dim TTAG() As TEXTTAG
        Dim WTAG() As TEXTTAG
        Dim TXXX() As XXXTAG
        Dim WXXX() As XXXTAG
        Dim nbAPIC As Short
        Dim nbCOMM As Short
        Dim nbUSLT As Short
        Dim nbAUTRES As Short
        Dim nbTTAG As Short
        Dim nbWTAG As Short
        Dim nbTXXX As Short
        Dim nbWXXX As Short
    End Structure

    '### Declarations de variables
    Private id3Info As Id3Tag

    ''' <summary>
    ''' Nothing is loaded here. The lists stay empty until GetId3 calls ResetID3 and reads Filename.
    ''' </summary>
    Sub New()
        MyBase.New()
    End Sub

    '*** Recuperation du tag id3v1
    Private Sub GetId3v1()
        ' Reads the ID3v1 block, if present, and fills title, album, artist, year, track and genre
        ' into the text frames. Album, artist and year fall back to placeholders when the block
        ' lacks them; the title falls back to the file name. GetId3 calls this when there is no
        ' ID3v2 header, when the file is missing, or when no title frame was found. In all three
        ' cases TIT2 is empty on entry, so overwriting it below loses nothing.
        Dim info As String
        Dim sTitle As String, sArtist As String, sAlbum As String, iGenre As String, sYear As String, sPiste As String
        Dim mp3_info As Id3v1
        info = Space(3)
        If Exists(Filename) Then
            FileOpen(1, Filename, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)
            ' Binary positions are 1-based, so position FileLen-127 is the first of the last 128
            ' bytes. For a 1000-byte file, the read starts at byte 873 and the block covers bytes
            ' 873 to 1000.
            FileGet(1, info, FileLen(Filename) - 127)
            If info = "TAG" Then
                mp3_info.Initialize()
                ' Each field is read at the fixed width set by Initialize, continuing from where
                ' the previous read stopped. The fields therefore line up with the block layout
                ' only if they are read in this order.
                FileGet(1, mp3_info.Title, , True)
                FileGet(1, mp3_info.Artist, , True)
                FileGet(1, mp3_info.Album, , True)
                FileGet(1, mp3_info.sYear, , True)
                FileGet(1, mp3_info.comments, , True)
                FileGet(1, mp3_info.Temp)
                FileGet(1, mp3_info.Track)
                FileGet(1, mp3_info.Genre, , True)
                ' Fields are padded with nulls or spaces, so both are removed before use. A field
                ' made only of padding becomes "" and gets its fallback below.
                sTitle = Trim(Replace(mp3_info.Title, Chr(0), ""))
                sAlbum = Trim(Replace(mp3_info.Album, Chr(0), ""))
                sArtist = Trim(Replace(mp3_info.Artist, Chr(0), ""))
                sYear = Trim(Replace(mp3_info.sYear, Chr(0), ""))
                ' The ID3v1 comment is taken only where the ID3v2 tag has none.
                If Trim(Replace(mp3_info.comments, Chr(0), "")) <> "" And id3Info.nbCOMM = 0 Then
                    ' The language is set to the fixed code "fre" rather than read from the block,
                    ' since ID3v1 has none. SaveId3 writes a comment only when both language and
                    ' text are non-empty, so this comment is written.
                    id3Info.COMM(0).lng = "fre"
                    id3Info.COMM(0).comments = Trim(Replace(mp3_info.comments, Chr(0), ""))
                    id3Info.nbCOMM = id3Info.nbCOMM + 1
                End If
                ' A zero byte before the track byte marks it as a track number. The Byte converts
                ' to text, so 7 becomes "7". A track of 0 becomes "0" and is then cleared, so no
                ' TRCK is set.
                If mp3_info.Temp = 0 Then
                    sPiste = mp3_info.Track
                Else
                    sPiste = ""
                End If
                If sPiste = "0" Then sPiste = ""
                ' The genre number is stored in the ID3v2 style of a number in brackets, so byte
                ' 17 gives "(17)". When no block was found iGenre stays Nothing, which compares
                ' equal to "", so no TCON frame is written.
                iGenre = "(" & Asc(mp3_info.Genre) & ")"
            Else
                sTitle = ""
                sAlbum = ""
                sArtist = ""
                sYear = ""
                sPiste = ""
            End If
            FileClose(1)
        End If
        ' Fallbacks: the file name without extension for the title, "Unknown" for album and
        ' artist, and "xxxx" for the year.
        If Trim(sTitle) = "" Then sTitle = System.IO.Path.GetFileNameWithoutExtension(Filename)
        If Trim(sAlbum) = "" Then sAlbum = "Unknown"
        If Trim(sArtist) = "" Then sArtist = "Unknown"
        If Trim(sYear) = "" Then sYear = "xxxx"
        set_TTAG("TIT2", sTitle)
        ' Album, artist and year of the ID3v2 tag, where it has them, are kept.
        If get_TTAG("TALB") = "" Then set_TTAG("TALB", sAlbum)
        If get_TTAG("TPE1") = "" Then set_TTAG("TPE1", sArtist)
        If get_TTAG("TYER") = "" Then set_TTAG("TYER", sYear)
        ' Guarded because set_TTAG with "" would remove an existing TRCK or TCON taken from the
        ' ID3v2 tag.
        If sPiste <> "" Then
            set_TTAG("TRCK", sPiste)
        End If
        If iGenre <> "" Then
            set_TTAG("TCON", iGenre)
        End If
    End Sub

    '*** Remise a zero des tags ID3
    Private Sub ResetID3()
        ' Every list is replaced by a single empty slot with its count at 0. This drops what a
        ' previous read loaded and keeps index 0 writable. GetId3 must call it before reading
        ' frames, or frames from an earlier file would mix with the new ones.
        id3Info.APIC = New APIC_Id3(0) {}
        id3Info.nbAPIC = 0
        id3Info.COMM = New COMM_Id3(0) {}
        id3Info.nbCOMM = 0
        id3Info.USLT = New COMM_Id3(0) {}
        id3Info.nbUSLT = 0
        id3Info.AUTRES = New AUTRE_id3(0) {}
        id3Info.nbAUTRES = 0
        id3Info.TTAG = New TEXTTAG(0) {}
        id3Info.nbTTAG = 0
        id3Info.WTAG = New TEXTTAG(0) {}
        id3Info.nbWTAG = 0
        id3Info.WXXX = New XXXTAG(0) {}
        id3Info.nbWXXX = 0
        id3Info.TXXX = New XXXTAG(0) {}
        id3Info.nbTXXX = 0
    End Sub

    '*** Recuperation du tag id3v2
    Public Sub GetId3() Implements ID3Parser.GetId3
        ' Any failing statement is skipped and execution continues at the next one. This includes
        ' exceptions raised inside Dispatch, which are then seen through Err after the call. A
        ' malformed frame therefore stops or degrades the read without raising to the caller.
        On Error Resume Next
        Dim frame As ID3v2Frame
        Dim Header_frame As ID3v2FrameHeader
        Dim i As Integer, i1 As Integer, i2 As Integer

        Dim Id3Header As Id3v2Header
        ' Runs even when the file is missing, so GetTitle and the other getters see only what this
        ' read produces.
        ResetID3()

        If Exists(Filename) Then
            FileOpen(1, Filename, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)
            Id3Header.Initialize()
            FileGet(1, Id3Header.Identifier)
            FileGet(1, Id3Header.version1)
            FileGet(1, Id3Header.version2)
            FileGet(1, Id3Header.Flags)
            FileGet(1, Id3Header.Size)
            ' The tag size uses seven bits per byte. Bytes 00 00 02 01 give 2*128+1 = 257 bytes of
            ' frames and padding after the ten-byte header.
            i2 = BitsToLow(Id3Header.Size)

            ' i1 follows the 1-based file position. The header fills bytes 1 to 10, so frames
            ' start at 11. The loop runs while i1 < i2 + 10, so with a size of 257 it reads frames
            ' starting at positions up to 266.
            i1 = 11
            If Id3Header.Identifier = "ID3" Then
                While i1 < i2 + 10
                    Header_frame.Initialize()
                    FileGet(1, Header_frame.id)
                    FileGet(1, Header_frame.Size)
                    FileGet(1, Header_frame.Flags)
                    ' Counts the ten header bytes just read, so i1 points at the first body byte
                    ' before the body is read.
                    i1 = i1 + 10
                    ' The first id that fails isID3v2Tag ends the walk, and no further frames are
                    ' read.
                    If isID3v2Tag(Header_frame.id) = False Then Exit While
                    ' ID3v2.4 frame sizes are sync-safe, like the tag's size.
                    If Id3Header.version1 = 4 Then i = BitsToLow(Header_frame.Size) Else i = BitsToLowFrame(Header_frame.Size)
                    ' LOF - Seek + 1 is the number of bytes left from the current position. With
                    ' LOF 5000 and Seek 4990, 11 bytes remain, so a frame claiming 20 bytes stops
                    ' the walk instead of reading past the end.
                    If i > LOF(1) - Seek(1) + 1 Then Exit While
                    ' A zero-size frame has no body to read. Only its header has been counted in
                    ' i1.
                    If i <> 0 Then
                        ' The body is i bytes: one goes into Encoding, so info is sized i-1. A
                        ' 12-byte frame gives one encoding byte and 11 characters.
                        frame.info = Space(i - 1)
                        FileGet(1, frame.Encoding)
                        FileGet(1, frame.info)
                        ' Any earlier error is cleared, so the test below reacts only to a failure
                        ' inside Dispatch for this frame.
                        Err.Clear()
                        Dispatch(Header_frame.id, frame)
                        ' A frame that cannot be read is kept as it is, so that saving writes it back.
                        If Err.Number <> 0 Then
                            ReDim Preserve id3Info.AUTRES(id3Info.nbAUTRES)
                            id3Info.AUTRES(id3Info.nbAUTRES).Tag = Header_frame.id
                            id3Info.AUTRES(id3Info.nbAUTRES).donnees = frame
                            id3Info.nbAUTRES = id3Info.nbAUTRES + 1
                        End If
                        ' Moves i1 past the body. The reads consumed exactly i bytes, so the next
                        ' header read starts at the right place.
                        i1 = i1 + i
                    End If
                End While
            Else
                FileClose(1)
                ' No "ID3" identifier, so only the ID3v1 block is used. The file is closed first
                ' because GetId3v1 opens file number 1 itself.
                GetId3v1()
            End If
        Else
            GetId3v1()
            Exit Sub
        End If
        FileClose(1)
        ' get_TTAG uppercases its argument, so "tit2" finds the TIT2 frame. A tag without a title
        ' is completed from ID3v1 or from the file name.
        If get_TTAG("tit2") = "" Then GetId3v1()
    End Sub

    Private Function Dispatch(ByVal TagId As String, ByVal frame As ID3v2Frame)
        ' Decodes one frame body into the right list, chosen by GetTypeTag. Text-based frames are
        ' decoded only for encoding 0 (kept as read) and encoding 1 (UTF-16 with a byte order mark
        ' at the start of info). Any other encoding leaves the value empty. The function result is
        ' always Nothing; GetId3 detects failure through Err instead.
        Dim sDescr As String, i As Integer, i1 As Integer
        Dim vTemp As String, sEncode As Byte
        Dim vData As String

        Dim RET As Object, img_stream As System.IO.MemoryStream

        sEncode = frame.Encoding

        Select Case GetTypeTag(TagId)
            Case "TEXT"
                ' With encoding 1, info begins with its byte order mark, which FromUnicode
                ' requires. Any other encoding byte leaves vData empty, and the frame is then not
                ' stored.
                If sEncode = 1 Then
                    vData = FromUnicode(frame.info)
                ElseIf sEncode = 0 Then
                    vData = frame.info
                End If
                If vData <> "" Then set_TTAG(UCase(TagId), vData)
            Case "WEBL"
                ' URL frames have no encoding byte, so the byte read as Encoding is the first URL
                ' character. It is put back in front. SaveId3 splits it off again when writing.
                vData = Chr(frame.Encoding) & frame.info
                If vData <> "" Then set_WTAG(UCase(TagId), vData)
            Case "TXXX"
                ' Grows the array so index nbTXXX exists. The count is raised only after both
                ' fields are set.
                ReDim Preserve id3Info.TXXX(id3Info.nbTXXX)
                If sEncode = 1 Then
                    ' The description ends at the first double null on a character boundary.
                    i = -1
                    ' sDescr takes the first i+1 characters, growing two at a time (one UTF-16
                    ' unit). For info = mark, "A",0, 0,0, value: i=1 takes the mark, i=3 ends in
                    ' "A",0, i=5 ends in 0,0 and stops. The terminator is then dropped, and the
                    ' value begins at i+2 = 7.
                    While Right(sDescr, 2) <> Chr(0) & Chr(0) And i < Len(frame.info)
                        i = i + 2
                        sDescr = Mid(frame.info, 1, i + 1)
                    End While
                    sDescr = Mid(sDescr, 1, Len(sDescr) - 2)
                    sDescr = FromUnicode(sDescr)
                    vData = Mid(frame.info, i + 2)
                    ' The value part begins with its own byte order mark, which FromUnicode reads
                    ' as the first two characters. Nulls left in the decoded text, such as a
                    ' trailing terminator, are removed.
                    vData = Replace(FromUnicode(vData), Chr(0), "")
                ElseIf sEncode = 0 Then
                    ' Single-byte encoding: sDescr grows one character at a time until it ends in
                    ' a null, leaving i one past that null. For "ab",0,"xyz": the loop stops with
                    ' sDescr = "ab",0 and i = 4, so the description is "ab" and the value is
                    ' Mid(info, 4) = "xyz".
                    i = 1
                    While Right(sDescr, 1) <> Chr(0) And i <= Len(frame.info)
                        sDescr = Mid(frame.info, 1, i)
                        i = i + 1
                    End While
                    sDescr = Mid(sDescr, 1, Len(sDescr) - 1)
                    vData = Mid(frame.info, i)
                End If
                id3Info.TXXX(id3Info.nbTXXX).Descr = sDescr
                id3Info.TXXX(id3Info.nbTXXX).donnees = vData
                id3Info.nbTXXX = id3Info.nbTXXX + 1
            Case "WXXX"
                ReDim Preserve id3Info.WXXX(id3Info.nbWXXX)
                If sEncode = 1 Then
                    ' Here the scan runs backwards. sDescr shrinks from the whole body until it
                    ' ends in two nulls, so the description ends at the last double null. With a
                    ' 10-character body whose only 0,0 sits at 5 and 6, the loop stops with i = 5,
                    ' and i + 2 = 7 is the first URL character.
                    i = Len(frame.info)
                    While Right(sDescr, 2) <> Chr(0) & Chr(0)
                        sDescr = Mid(frame.info, 1, i)
                        i = i - 1
                    End While
                    sDescr = Mid(sDescr, 1, Len(sDescr) - 2)
                    sDescr = FromUnicode(sDescr)
                    i = i + 2
                ElseIf sEncode = 0 Then
                    i = 1
                    While Right(sDescr, 1) <> Chr(0) And i <= Len(frame.info)
                        sDescr = Mid(frame.info, 1, i)
                        i = i + 1
                    End While
                    sDescr = Mid(sDescr, 1, Len(sDescr) - 1)
                End If
                ' The URL part is kept as read, without decoding. SaveId3 likewise writes it raw
                ' after the description.
                vData = Mid(frame.info, i)
                id3Info.WXXX(id3Info.nbWXXX).Descr = sDescr
                id3Info.WXXX(id3Info.nbWXXX).donnees = vData
                id3Info.nbWXXX = id3Info.nbWXXX + 1
            Case "USLT"
                ReDim Preserve id3Info.USLT(id3Info.nbUSLT)
                ' COMM and USLT bodies start with a three-character language code, so the
                ' description is scanned from position 4.
                vTemp = Mid(frame.info, 1, 3)
                id3Info.USLT(id3Info.nbUSLT).lng = vTemp
                If sEncode = 1 Then
                    ' The description ends at the first double null on a character boundary.
                    i = -1
                    ' The same two-at-a-time scan as TXXX, shifted past the language. With "eng",
                    ' then the mark at 4 and 5, then 0,0 at 6 and 7, the loop stops at i = 3. The
                    ' description is the bare mark, which decodes to "", and the text starts at i
                    ' + 5 = 8.
                    While Right(sDescr, 2) <> Chr(0) & Chr(0) And i < Len(frame.info) - 3
                        i = i + 2
                        sDescr = Mid(frame.info, 4, i + 1)
                    End While
                    sDescr = Mid(sDescr, 1, Len(sDescr) - 2)
                    sDescr = FromUnicode(sDescr)
                    vData = Mid(frame.info, i + 5)
                    vData = Replace(FromUnicode(vData), Chr(0), "")
                ElseIf sEncode = 0 Then
                    ' i counts from position 4, and Mid(info, 4, i - 3) grows one character at a
                    ' time. For "eng","d",0,"text": the loop stops with i = 6, giving description
                    ' "d" and text Mid(info, 6) = "text".
                    i = 4
                    While Right(sDescr, 1) <> Chr(0) And i <= Len(frame.info)
                        sDescr = Mid(frame.info, 4, i - 3)
                        i = i + 1
                    End While
                    sDescr = Mid(sDescr, 1, Len(sDescr) - 1)
                    vData = Mid(frame.info, i)
                End If
                id3Info.USLT(id3Info.nbUSLT).shortDesc = sDescr
                id3Info.USLT(id3Info.nbUSLT).comments = vData
                id3Info.nbUSLT = id3Info.nbUSLT + 1
            Case "COMM"
                ' Same layout and scanning as USLT above; only the target list differs.
                ReDim Preserve id3Info.COMM(id3Info.nbCOMM)
                vTemp = Mid(frame.info, 1, 3)
                id3Info.COMM(id3Info.nbCOMM).lng = vTemp
                If sEncode = 1 Then
                    ' The description ends at the first double null on a character boundary.
                    i = -1
                    While Right(sDescr, 2) <> Chr(0) & Chr(0) And i < Len(frame.info) - 3
                        i = i + 2
                        sDescr = Mid(frame.info, 4, i + 1)
                    End While
                    sDescr = Mid(sDescr, 1, Len(sDescr) - 2)
                    sDescr = FromUnicode(sDescr)
                    vData = Mid(frame.info, i + 5)
                    vData = Replace(FromUnicode(vData), Chr(0), "")
                ElseIf sEncode = 0 Then
                    i = 4
                    While Right(sDescr, 1) <> Chr(0) And i <= Len(frame.info)
                        sDescr = Mid(frame.info, 4, i - 3)
                        i = i + 1
                    End While
                    sDescr = Mid(sDescr, 1, Len(sDescr) - 1)
                    vData = Mid(frame.info, i)
                End If
                id3Info.COMM(id3Info.nbCOMM).shortDesc = sDescr
                id3Info.COMM(id3Info.nbCOMM).comments = vData
                id3Info.nbCOMM = id3Info.nbCOMM + 1
            Case "APIC"
                ReDim Preserve id3Info.APIC(id3Info.nbAPIC)
                i = 1
                vTemp = ""
                ' Scans for the null ending the MIME type. After the loop, vTemp is the type plus
                ' its null and i is its length. For "image/png" and a null, i = 10, the picture
                ' type byte is at 11, and the description starts at i1 = 12.
                While Right(vTemp, 1) <> Chr(0) And i < Len(frame.info)
                    i = i + 1
                    vTemp = Mid(frame.info, 1, i)
                End While
                id3Info.APIC(id3Info.nbAPIC).Type_Mime = Mid(vTemp, 1, Len(vTemp) - 1)
                id3Info.APIC(id3Info.nbAPIC).Picture_Type = Asc(Mid(frame.info, i + 1, 1))
                i1 = i + 2
                If sEncode = 0 Then
                    ' From 0, so that the first test takes one character and an empty description ends there.
                    i = 0
                    vTemp = ""
                    ' After the loop, i is the description length including its null. An empty
                    ' description gives i = 1, and the image data begins at i1 + i.
                    While Right(vTemp, 1) <> Chr(0) And i < Len(frame.info)
                        i = i + 1
                        vTemp = Mid(frame.info, i1, i)
                    End While
                    id3Info.APIC(id3Info.nbAPIC).Picture_Descr = Mid(vTemp, 1, Len(vTemp) - 1)
                ElseIf sEncode = 1 Then
                    i = 1
                    vTemp = ""
                    ' The scan grows one character at a time, so it can stop on a character ending
                    ' in 0 followed by the terminator's first 0. For mark, "A",0, 0,0 it stops at
                    ' i = 5. The next character is also 0, so i becomes 6, and the image starts
                    ' after the full terminator rather than one byte early.
                    While Right(vTemp, 2) <> Chr(0) & Chr(0) And i < Len(frame.info)
                        i = i + 1
                        vTemp = Mid(frame.info, i1, i)
                    End While
                    If Right(Mid(frame.info, i1, i + 1), 2) = Chr(0) & Chr(0) Then
                        i = i + 1
                        vTemp = Mid(frame.info, i1, i)
                    End If
                    ' The two terminator characters are dropped before decoding. The mark stays at
                    ' the front, as FromUnicode needs.
                    id3Info.APIC(id3Info.nbAPIC).Picture_Descr = FromUnicode(Left(vTemp, Len(vTemp) - 2))
                End If
                ' Everything after the description is the image, stored raw so SaveId3 can write
                ' it back unchanged.
                id3Info.APIC(id3Info.nbAPIC).sPicture_Data = Mid(frame.info, i1 + i)
                Dim Data(Len(id3Info.APIC(id3Info.nbAPIC).sPicture_Data)) As Byte

                ' Each character is turned back into a byte with Asc, rebuilding the byte array
                ' that Image.FromStream reads.
                For i = 0 To Len(id3Info.APIC(id3Info.nbAPIC).sPicture_Data) - 1
                    Data(i) = Asc(Mid(id3Info.APIC(id3Info.nbAPIC).sPicture_Data, (i + 1), 1))
                Next

                img_stream = New System.IO.MemoryStream(Data)
                ' If the bytes are not a readable image, this throws. The error reaches GetId3,
                ' which stores the frame among the unknown frames. nbAPIC is then never raised, so
                ' the slot grown above is reused by the next picture.
                id3Info.APIC(id3Info.nbAPIC).Picture_Data = System.Drawing.Image.FromStream(img_stream)
                id3Info.nbAPIC = id3Info.nbAPIC + 1
            Case Else
                ' Any id not handled above is kept with its raw encoding byte and body.
                ReDim Preserve id3Info.AUTRES(id3Info.nbAUTRES)
                id3Info.AUTRES(id3Info.nbAUTRES).Tag = TagId
                id3Info.AUTRES(id3Info.nbAUTRES).donnees = frame
                id3Info.nbAUTRES = id3Info.nbAUTRES + 1
        End Select
        Return RET
    End Function

    '*** Enregistrement du Tag id3v2
    Public Sub SaveId3() Implements ID3Parser.SaveId3
        ' Rebuilds the whole tag as a string, one character per byte, then puts it in front of the
        ' file's audio. Frames go out grouped in a fixed order: text, URL, TXXX, WXXX, COMM, USLT,
        ' APIC, then unknown frames. The header always says version 2.3.0. Every frame's flags are
        ' written as two zero bytes, whatever they were.
        Dim iTag As Short
        Dim frame As ID3v2Frame
        Dim Id3_AllFrames As String, Id3_size As Integer, Id3_Sizetagbegin As Integer
        Dim NewHeader As Id3v2Header
        Dim Fichier_sans_tag As String
        Dim IdentifierBD As Id3v2Header
        Dim Header_frame As ID3v2FrameHeader
        Dim res() As Byte

        If To_save = False Then Exit Sub
        To_save = False

        ' Only the old header is needed here: its size tells how many leading bytes to cut when
        ' the file is rewritten.
        FileOpen(1, Filename, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)
        IdentifierBD.Initialize()
        FileGet(1, IdentifierBD.Identifier)
        FileGet(1, IdentifierBD.version1)
        FileGet(1, IdentifierBD.version2)
        FileGet(1, IdentifierBD.Flags)
        FileGet(1, IdentifierBD.Size)
        FileClose(1)
        Id3_Sizetagbegin = BitsToLow(IdentifierBD.Size)

        For iTag = 1 To id3Info.nbTTAG
            Header_frame.Initialize()
            ' Text values are written as encoding 1 with the FF FE byte order mark. The size adds
            ' 1 for the encoding byte. "Abc" becomes a mark plus 6 bytes, or 8 characters, so the
            ' size is 9 and the tag grows by 10 + 1 + 8 = 19.
            frame.Encoding = 1
            frame.info = ToUnicode(id3Info.TTAG(iTag - 1).donnees, Chr(255) & Chr(254))
            Header_frame.id = id3Info.TTAG(iTag - 1).Tag
            Header_frame.Flags = Chr(0) & Chr(0)
            ' Frame sizes use all eight bits of each byte (BitsToHighFrame), as a version 2.3 tag
            ' requires. The tag size in the header uses seven bits per byte.
            res = BitsToHighFrame(Len(frame.info) + 1)
            Header_frame.Size(0) = res(0)
            Header_frame.Size(1) = res(1)
            Header_frame.Size(2) = res(2)
            Header_frame.Size(3) = res(3)
            Id3_AllFrames = Id3_AllFrames & Header_frame.id
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(0))
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(1))
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(2))
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(3))
            Id3_AllFrames = Id3_AllFrames & Header_frame.Flags
            Id3_AllFrames = Id3_AllFrames & Chr(frame.Encoding)
            Id3_AllFrames = Id3_AllFrames & frame.info
            ' 11 counts the ten-byte frame header plus the encoding byte; the body follows.
            Id3_size = Id3_size + 11 + Len(frame.info)
        Next

        ' ### WTAG ####
        For iTag = 1 To id3Info.nbWTAG
            Header_frame.Initialize()
            Header_frame.id = id3Info.WTAG(iTag - 1).Tag
            Header_frame.Flags = Chr(0) & Chr(0)
            ' donnees already holds the byte read as Encoding in front of the URL. Its full length
            ' is therefore the frame size, and the first character is split off again as the
            ' encoding byte.
            res = BitsToHighFrame(Len(id3Info.WTAG(iTag - 1).donnees))
            Header_frame.Size(0) = res(0)
            Header_frame.Size(1) = res(1)
            Header_frame.Size(2) = res(2)
            Header_frame.Size(3) = res(3)
            frame.Encoding = Asc(Left(id3Info.WTAG(iTag - 1).donnees, 1))
            frame.info = Mid(id3Info.WTAG(iTag - 1).donnees, 2)
            Id3_AllFrames = Id3_AllFrames & Header_frame.id
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(0))
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(1))
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(2))
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(3))
            Id3_AllFrames = Id3_AllFrames & Header_frame.Flags
            Id3_AllFrames = Id3_AllFrames & Chr(frame.Encoding)
            Id3_AllFrames = Id3_AllFrames & frame.info
            Id3_size = Id3_size + 10 + Len(id3Info.WTAG(iTag - 1).donnees)
        Next

        For iTag = 1 To id3Info.nbTXXX
            Header_frame.Initialize()
            frame.Encoding = 0
            ' Description and value are written with encoding 0, joined by one null, and without
            ' conversion. This matches the single-byte branch Dispatch uses to read them back.
            frame.info = id3Info.TXXX(iTag - 1).Descr & Chr(0) & id3Info.TXXX(iTag - 1).donnees
            Header_frame.id = "TXXX"
            Header_frame.Flags = Chr(0) & Chr(0)
            res = BitsToHighFrame(Len(frame.info) + 1)
            Header_frame.Size(0) = res(0)
            Header_frame.Size(1) = res(1)
            Header_frame.Size(2) = res(2)
            Header_frame.Size(3) = res(3)
            Id3_AllFrames = Id3_AllFrames & Header_frame.id
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(0))
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(1))
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(2))
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(3))
            Id3_AllFrames = Id3_AllFrames & Header_frame.Flags
            Id3_AllFrames = Id3_AllFrames & Chr(frame.Encoding)
            Id3_AllFrames = Id3_AllFrames & frame.info
            Id3_size = Id3_size + 11 + Len(frame.info)
        Next

        For iTag = 1 To id3Info.nbWXXX
            Header_frame.Initialize()
            frame.Encoding = 1
            ' The description is written UTF-16 with its mark and a double-null terminator. The
            ' URL follows raw, as Dispatch kept it.
            frame.info = ToUnicode(id3Info.WXXX(iTag - 1).Descr, Chr(255) & Chr(254)) & Chr(0) & Chr(0) & id3Info.WXXX(iTag - 1).donnees
            Header_frame.id = "WXXX"
            Header_frame.Flags = Chr(0) & Chr(0)
            res = BitsToHighFrame(Len(frame.info) + 1)
            Header_frame.Size(0) = res(0)
            Header_frame.Size(1) = res(1)
            Header_frame.Size(2) = res(2)
            Header_frame.Size(3) = res(3)
            Id3_AllFrames = Id3_AllFrames & Header_frame.id
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(0))
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(1))
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(2))
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(3))
            Id3_AllFrames = Id3_AllFrames & Header_frame.Flags
            Id3_AllFrames = Id3_AllFrames & Chr(frame.Encoding)
            Id3_AllFrames = Id3_AllFrames & frame.info
            Id3_size = Id3_size + 11 + Len(frame.info)
        Next

        For iTag = 1 To id3Info.nbCOMM
            Header_frame.Initialize()
            ' A comment with no language or no text is skipped entirely. It still counts in nbCOMM
            ' but never reaches the file.
            If id3Info.COMM(iTag - 1).lng <> "" And id3Info.COMM(iTag - 1).comments <> "" Then
                frame.Encoding = 1
                ' Layout: language, marked description, double null, then marked text. Dispatch's
                ' COMM reader decodes the text part with FromUnicode, which needs that second
                ' mark.
                frame.info = id3Info.COMM(iTag - 1).lng & ToUnicode(id3Info.COMM(iTag - 1).shortDesc, Chr(255) & Chr(254)) & Chr(0) & Chr(0) & ToUnicode(id3Info.COMM(iTag - 1).comments, Chr(255) & Chr(254))
                Header_frame.id = "COMM"
                Header_frame.Flags = Chr(0) & Chr(0)
                res = BitsToHighFrame(Len(frame.info) + 1)
                Header_frame.Size(0) = res(0)
                Header_frame.Size(1) = res(1)
                Header_frame.Size(2) = res(2)
                Header_frame.Size(3) = res(3)
                Id3_AllFrames = Id3_AllFrames & Header_frame.id
                Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(0))
                Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(1))
                Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(2))
                Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(3))
                Id3_AllFrames = Id3_AllFrames & Header_frame.Flags
                Id3_AllFrames = Id3_AllFrames & Chr(frame.Encoding)
                Id3_AllFrames = Id3_AllFrames & frame.info
                Id3_size = Id3_size + 11 + Len(frame.info)
            End If
        Next
        For iTag = 1 To id3Info.nbUSLT
            Header_frame.Initialize()
            ' Same rule and layout as COMM: an entry without language or text is left out of the
            ' file.
            If id3Info.USLT(iTag - 1).lng <> "" And id3Info.USLT(iTag - 1).comments <> "" Then
                frame.Encoding = 1
                frame.info = id3Info.USLT(iTag - 1).lng & ToUnicode(id3Info.USLT(iTag - 1).shortDesc, Chr(255) & Chr(254)) & Chr(0) & Chr(0) & ToUnicode(id3Info.USLT(iTag - 1).comments, Chr(255) & Chr(254))
                Header_frame.id = "USLT"
                Header_frame.Flags = Chr(0) & Chr(0)
                res = BitsToHighFrame(Len(frame.info) + 1)
                Header_frame.Size(0) = res(0)
                Header_frame.Size(1) = res(1)
                Header_frame.Size(2) = res(2)
                Header_frame.Size(3) = res(3)
                Id3_AllFrames = Id3_AllFrames & Header_frame.id
                Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(0))
                Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(1))
                Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(2))
                Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(3))
                Id3_AllFrames = Id3_AllFrames & Header_frame.Flags
                Id3_AllFrames = Id3_AllFrames & Chr(frame.Encoding)
                Id3_AllFrames = Id3_AllFrames & frame.info
                Id3_size = Id3_size + 11 + Len(frame.info)
            End If
        Next

        For iTag = 1 To id3Info.nbAPIC
            Header_frame.Initialize()
            frame.Encoding = 1
            ' Layout: MIME type, null, picture type as one byte, marked description, double null,
            ' then the raw image from sPicture_Data. The Image in Picture_Data is not written.
            frame.info = id3Info.APIC(iTag - 1).Type_Mime & Chr(0) & Chr(id3Info.APIC(iTag - 1).Picture_Type) & ToUnicode(id3Info.APIC(iTag - 1).Picture_Descr, Chr(255) & Chr(254)) & Chr(0) & Chr(0) & id3Info.APIC(iTag - 1).sPicture_Data

            Header_frame.id = "APIC"
            Header_frame.Flags = Chr(0) & Chr(0)
            res = BitsToHighFrame(Len(frame.info) + 1)
            Header_frame.Size(0) = res(0)
            Header_frame.Size(1) = res(1)
            Header_frame.Size(2) = res(2)
            Header_frame.Size(3) = res(3)
            Id3_AllFrames = Id3_AllFrames & Header_frame.id
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(0))
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(1))
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(2))
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(3))
            Id3_AllFrames = Id3_AllFrames & Header_frame.Flags
            Id3_AllFrames = Id3_AllFrames & Chr(frame.Encoding)
            Id3_AllFrames = Id3_AllFrames & frame.info
            Id3_size = Id3_size + 11 + Len(frame.info)
        Next

        ' ### Sauvegarde des autres Tag ####
        For iTag = 1 To id3Info.nbAUTRES
            Header_frame.Initialize()
            ' Unknown frames are written back with their original encoding byte and body. Only the
            ' size is recomputed, from the body length plus 1.
            frame = id3Info.AUTRES(iTag - 1).donnees
            Header_frame.id = id3Info.AUTRES(iTag - 1).Tag
            Header_frame.Flags = Chr(0) & Chr(0)
            res = BitsToHighFrame(Len(frame.info) + 1)
            Header_frame.Size(0) = res(0)
            Header_frame.Size(1) = res(1)
            Header_frame.Size(2) = res(2)
            Header_frame.Size(3) = res(3)
            Id3_AllFrames = Id3_AllFrames & Header_frame.id
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(0))
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(1))
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(2))
            Id3_AllFrames = Id3_AllFrames & Chr(Header_frame.Size(3))
            Id3_AllFrames = Id3_AllFrames & Header_frame.Flags
            Id3_AllFrames = Id3_AllFrames & Chr(frame.Encoding)
            Id3_AllFrames = Id3_AllFrames & frame.info
            Id3_size = Id3_size + 11 + Len(frame.info)
        Next

        NewHeader.Initialize()
        NewHeader.Identifier = "ID3"
        ' The new header is always version 3.0 with no flags.
        NewHeader.version1 = 3
        NewHeader.version2 = 0
        NewHeader.Flags = 0
        ' Id3_size counts frames only, not the ten-byte header. BitsToHigh keeps 28 bits, so 257
        ' is written as 00 00 02 01.
        res = BitsToHigh(Id3_size)
        NewHeader.Size(0) = res(0)
        NewHeader.Size(1) = res(1)
        NewHeader.Size(2) = res(2)
        NewHeader.Size(3) = res(3)
        Id3_AllFrames = NewHeader.Identifier & Chr(NewHeader.version1) & Chr(NewHeader.version2) & Chr(NewHeader.Flags) & Chr(NewHeader.Size(0)) & Chr(NewHeader.Size(1)) & Chr(NewHeader.Size(2)) & Chr(NewHeader.Size(3)) & Id3_AllFrames
        ' The whole current file is loaded as a string of FileLen characters, including any old
        ' tag.
        Fichier_sans_tag = Space(FileLen(Filename))
        FileOpen(1, Filename, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)
        FileGet(1, Fichier_sans_tag)
        FileClose(1)
        If IdentifierBD.Identifier = "ID3" Then
            ' Cuts the old header and the old tag body it declared, padding included. An old size
            ' of 1000 means the audio starts at character 1011.
            Fichier_sans_tag = Mid(Fichier_sans_tag, Id3_Sizetagbegin + 11)
            ' The file is deleted before writing. A binary write does not shorten an existing
            ' file, so this makes sure nothing of the old content is left past the new end.
            Kill(Filename)
            FileOpen(1, Filename, OpenMode.Binary, OpenAccess.Write, OpenShare.Shared)
            FilePut(1, Id3_AllFrames & Fichier_sans_tag)
            FileClose(1)
        Else
            ' With no old tag, the whole old content follows the new tag. The result is never
            ' shorter than before, so overwriting in place covers every old byte.
            FileOpen(1, Filename, OpenMode.Binary, OpenAccess.Write, OpenShare.Shared)
            FilePut(1, Id3_AllFrames & Fichier_sans_tag)
            FileClose(1)
        End If
    End Sub

    '*** Plugin Generique ID3v2
    ' 1. gestion des APIC
    Public Function Get_nbAPIC() As Short
        ' Picture accessors use 0-based indexes from 0 to Get_nbAPIC() - 1. Indexes are not
        ' checked against the count, only against the array bounds.
        Get_nbAPIC = id3Info.nbAPIC
    End Function
    Public Function get_PictureType(ByVal index As Short) As Short
        get_PictureType = id3Info.APIC(index).Picture_Type
    End Function
    Public Function get_PictureDescr(ByVal index As Short) As String
        get_PictureDescr = id3Info.APIC(index).Picture_Descr
    End Function
    Public Function get_PictureMIME(ByVal index As Short) As String
        get_PictureMIME = id3Info.APIC(index).Type_Mime
    End Function
    Public Function get_Picture(ByVal index As Short) As System.Drawing.Image
        get_Picture = id3Info.APIC(index).Picture_Data
    End Function
    Public Function get_PictureData(ByVal index As Short) As String
        get_PictureData = id3Info.APIC(index).sPicture_Data
    End Function
    Public Sub add_APIC()
        ' Grows the array to nbAPIC + 1 slots and raises the count. The new slot's fields are
        ' empty until filled through the set_Picture* methods.
        ReDim Preserve id3Info.APIC(id3Info.nbAPIC)
        id3Info.nbAPIC = id3Info.nbAPIC + 1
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
    Public Sub remove_APIC(ByVal index As Short)
        Dim i As Integer
        ' Moves each later entry down one place over the removed index, then shrinks the array to
        ' the new count. At least one slot is kept, because max never lets the upper bound fall
        ' below 0. With 3 pictures, removing index 0 leaves two.
        For i = index + 1 To id3Info.nbAPIC - 1
            id3Info.APIC(i - 1) = id3Info.APIC(i)
        Next
        id3Info.nbAPIC = id3Info.nbAPIC - 1
        ReDim Preserve id3Info.APIC(max(id3Info.nbAPIC - 1, 0))
    End Sub
    ' 2. gestion des COMM
    Public Function get_nbCOMM() As Short
        ' The comment accessors follow the same 0-based, unchecked indexing as the picture ones.
        ' An entry added here reaches the file only once both language and text are set.
        get_nbCOMM = id3Info.nbCOMM
    End Function
    Public Function get_COMMlanguage(ByVal index As Short) As String
        get_COMMlanguage = id3Info.COMM(index).lng
    End Function
    Public Function get_COMMDesc(ByVal index As Short) As String
        get_COMMDesc = id3Info.COMM(index).shortDesc
    End Function
    Public Function get_COMM(ByVal index As Short) As String
        get_COMM = id3Info.COMM(index).comments
    End Function
    Public Sub add_COMM()
        ReDim Preserve id3Info.COMM(id3Info.nbCOMM)
        id3Info.nbCOMM = id3Info.nbCOMM + 1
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
    Public Sub remove_COMM(ByVal index As Short)
        Dim i As Integer
        ' Same shift-down and shrink as remove_APIC. One slot always remains.
        For i = index + 1 To id3Info.nbCOMM - 1
            id3Info.COMM(i - 1) = id3Info.COMM(i)
        Next
        id3Info.nbCOMM = id3Info.nbCOMM - 1
        ReDim Preserve id3Info.COMM(max(id3Info.nbCOMM - 1, 0))
    End Sub
    ' 3. gestion des USLT
    Public Function get_nbUSLT() As Short
        ' Lyrics accessors mirror the comment ones, and SaveId3 applies the same language-and-text
        ' rule to them.
        get_nbUSLT = id3Info.nbUSLT
    End Function
    Public Function get_USLTDesc(ByVal index As Short) As String
        get_USLTDesc = id3Info.USLT(index).shortDesc
    End Function
    Public Function get_USLTlanguage(ByVal index As Short) As String
        get_USLTlanguage = id3Info.USLT(index).lng
    End Function
    Public Function get_USLT(ByVal index As Short) As String
        get_USLT = id3Info.USLT(index).comments
    End Function
    Public Sub add_USLT()
        ReDim Preserve id3Info.USLT(id3Info.nbUSLT)
        id3Info.nbUSLT = id3Info.nbUSLT + 1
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
        Dim i As Integer
        ' Same shift-down and shrink as remove_APIC.
        For i = index + 1 To id3Info.nbUSLT - 1
            id3Info.USLT(i - 1) = id3Info.USLT(i)
        Next
        id3Info.nbUSLT = id3Info.nbUSLT - 1
        ReDim Preserve id3Info.USLT(max(id3Info.nbUSLT - 1, 0))
    End Sub
    ' 4. gestion des TXXX
    Public Function get_nbTXXX() As Short
        ' Counts only the user-defined text entries, not the ordinary T frames reached through
        ' get_TTAG.
        get_nbTXXX = id3Info.nbTXXX
    End Function
    Public Function get_TXXXDesc(ByVal index As Short) As String
        get_TXXXDesc = id3Info.TXXX(index).Descr
    End Function
    Public Function get_TXXX(ByVal index As Short) As String
        get_TXXX = id3Info.TXXX(index).donnees
    End Function
    ' 5. gestion des WXXX
    Public Function get_nbWXXX() As Short
        get_nbWXXX = id3Info.nbWXXX
    End Function
    Public Function get_WXXXDesc(ByVal index As Short) As String
        get_WXXXDesc = id3Info.WXXX(index).Descr
    End Function
    Public Function get_WXXX(ByVal index As Short) As String
        get_WXXX = id3Info.WXXX(index).donnees
    End Function
    Public Sub add_TXXX()
        ' Adds an empty entry. SaveId3 writes it even if its description and value are still
        ' empty.
        ReDim Preserve id3Info.TXXX(id3Info.nbTXXX)
        id3Info.nbTXXX = id3Info.nbTXXX + 1
    End Sub
    Public Sub set_TXXXDesc(ByVal index As Short, ByVal Value As String)
        id3Info.TXXX(index).Descr = Value
    End Sub
    Public Sub set_TXXX(ByVal index As Short, ByVal Value As String)
        id3Info.TXXX(index).donnees = Value
    End Sub
    Public Sub remove_TXXX(ByVal index As Short)
        Dim i As Integer
        ' Same shift-down and shrink as remove_APIC.
        For i = index + 1 To id3Info.nbTXXX - 1
            id3Info.TXXX(i - 1) = id3Info.TXXX(i)
        Next
        id3Info.nbTXXX = id3Info.nbTXXX - 1
        ReDim Preserve id3Info.TXXX(max(id3Info.nbTXXX - 1, 0))
    End Sub
    Public Sub add_WXXX()
        ' Adds an empty entry. SaveId3 still writes a marked, empty description for it.
        ReDim Preserve id3Info.WXXX(id3Info.nbWXXX)
        id3Info.nbWXXX = id3Info.nbWXXX + 1
    End Sub
    Public Sub set_WXXXDesc(ByVal index As Short, ByVal Value As String)
        id3Info.WXXX(index).Descr = Value
    End Sub
    Public Sub set_WXXX(ByVal index As Short, ByVal Value As String)
        id3Info.WXXX(index).donnees = Value
    End Sub
    Public Sub remove_WXXX(ByVal index As Short)
        Dim i As Integer
        ' Same shift-down and shrink as remove_APIC.
        For i = index + 1 To id3Info.nbWXXX - 1
            id3Info.WXXX(i - 1) = id3Info.WXXX(i)
        Next
        id3Info.nbWXXX = id3Info.nbWXXX - 1
        ReDim Preserve id3Info.WXXX(max(id3Info.nbWXXX - 1, 0))
    End Sub
    ' 6. Gestion des autres tags
    Public Function get_nbAUTRES() As Short
        get_nbAUTRES = id3Info.nbAUTRES
    End Function
    Public Function get_AUTRESTag(ByVal index As Short) As String
        get_AUTRESTag = id3Info.AUTRES(index).Tag
    End Function
    Public Function get_AUTRES(ByVal index As Short) As String
        ' Returns the encoding byte as a character in front of the body, the same form set_AUTRES
        ' accepts.
        get_AUTRES = Chr(id3Info.AUTRES(index).donnees.Encoding) & id3Info.AUTRES(index).donnees.info
    End Function
    Public Sub add_AUTRES()
        ReDim Preserve id3Info.AUTRES(id3Info.nbAUTRES)
        id3Info.nbAUTRES = id3Info.nbAUTRES + 1
    End Sub
    Public Sub set_AUTRESTag(ByVal index As Short, ByVal Value As String)
        id3Info.AUTRES(index).Tag = Value
    End Sub
    Public Sub set_AUTRES(ByVal index As Short, ByVal Value As String)
        ' The first character becomes the encoding byte and the rest the body, reversing
        ' get_AUTRES.
        id3Info.AUTRES(index).donnees.Encoding = Asc(Left(Value, 1))
        id3Info.AUTRES(index).donnees.info = Mid(Value, 2)
    End Sub
    Public Sub remove_AUTRES(ByVal index As Short)
        Dim i As Integer
        For i = index + 1 To id3Info.nbAUTRES - 1
            ' Same shift-down and shrink as remove_APIC.
            id3Info.AUTRES(i - 1) = id3Info.AUTRES(i)
        Next
        id3Info.nbAUTRES = id3Info.nbAUTRES - 1
        ReDim Preserve id3Info.AUTRES(max(id3Info.nbAUTRES - 1, 0))
    End Sub
    ' 7. gestion Generique des Tags
    ' ########## TAG t* ##########
    '*** Ajouter un TAG
    Private Sub add_TTAG(ByVal sTag As String, ByVal data As String)
        ' Ignores empty values, ids not four characters long, and ids not starting with T; ids are
        ' stored upper-case. Duplicates are not checked here, because set_TTAG only calls this
        ' after get_TTAG finds no entry.
        If data = "" Or Not (Len(sTag) = 4) Or Not (UCase(sTag) Like "T*") Then Exit Sub
        ReDim Preserve id3Info.TTAG(id3Info.nbTTAG)
        id3Info.TTAG(id3Info.nbTTAG).Tag = UCase(sTag)
        id3Info.TTAG(id3Info.nbTTAG).donnees = data
        id3Info.nbTTAG = id3Info.nbTTAG + 1
    End Sub

    '*** Retourner la valeur d'un TAG
    Public Function get_TTAG(ByVal sTag As String) As String
        Dim i As Integer
        ' The lookup ignores case because the argument is uppercased and stored ids are
        ' upper-case. The first match wins. A missing tag returns "", the same as an empty one,
        ' and set_TTAG never stores "" anyway.
        For i = 1 To id3Info.nbTTAG
            If UCase(sTag) = id3Info.TTAG(i - 1).Tag Then
                get_TTAG = id3Info.TTAG(i - 1).donnees
                Exit Function
            End If
        Next
        get_TTAG = ""
    End Function

    '*** Supprimer un TAG
    Private Sub remove_TTAG(ByVal sTag As String)
        Dim i As Integer, tagIndex As Integer
        ' Only the first matching entry is removed, shifted out like remove_APIC, and at least one
        ' slot is kept.
        If get_TTAG(sTag) = "" Then Exit Sub
        For i = 0 To id3Info.nbTTAG - 1
            If UCase(sTag) = id3Info.TTAG(i).Tag Then
                For tagIndex = i + 1 To id3Info.nbTTAG - 1
                    id3Info.TTAG(tagIndex - 1) = id3Info.TTAG(tagIndex)
                Next
                id3Info.nbTTAG = id3Info.nbTTAG - 1
                ReDim Preserve id3Info.TTAG(max(id3Info.nbTTAG - 1, 0))
                Exit Sub
            End If
        Next
    End Sub

    '*** Ajouter / Mettre a jour un TAG
    Public Sub set_TTAG(ByVal sTag As String, ByVal data As String)
        Dim i As Integer
        ' "" removes the tag. An existing tag has its value replaced in place. Anything else is
        ' added through add_TTAG's checks. So set_TTAG("tcon", "(17)") stores the value under
        ' TCON.
        If data = "" Then
            remove_TTAG(sTag)
        Else
            If get_TTAG(sTag) <> "" Then
                For i = 1 To id3Info.nbTTAG
                    If UCase(sTag) = id3Info.TTAG(i - 1).Tag Then
                        id3Info.TTAG(i - 1).donnees = data
                        Exit Sub
                    End If
                Next
            Else
                add_TTAG(sTag, data)
            End If
        End If
    End Sub
    ' ########## TAG w* ##########
    '*** Ajouter un TAG
    Private Sub add_WTAG(ByVal sTag As String, ByVal data As String)
        ' Same rules as add_TTAG, but for ids starting with W.
        If data = "" Or Not (Len(sTag) = 4) Or Not (UCase(sTag) Like "W*") Then Exit Sub
        ReDim Preserve id3Info.WTAG(id3Info.nbWTAG)
        id3Info.WTAG(id3Info.nbWTAG).Tag = UCase(sTag)
        id3Info.WTAG(id3Info.nbWTAG).donnees = data
        id3Info.nbWTAG = id3Info.nbWTAG + 1
    End Sub
    '*** Retourner la valeur d'un TAG
    Public Function get_WTAG(ByVal sTag As String) As String
        Dim i As Integer
        ' Lookup ignoring case, first match wins, "" when missing; returns the stored value
        ' including its leading encoding-byte character.
        For i = 1 To id3Info.nbWTAG
            If UCase(sTag) = id3Info.WTAG(i - 1).Tag Then
                get_WTAG = id3Info.WTAG(i - 1).donnees
                Exit Function
            End If
        Next
        get_WTAG = ""
    End Function
    '*** Supprimer un TAG
    Private Sub remove_WTAG(ByVal sTag As String)
        Dim i As Integer, tagIndex As Integer
        ' Removes only the first match, keeping one slot.
        If get_WTAG(sTag) = "" Then Exit Sub
        For i = 0 To id3Info.nbWTAG - 1
            If UCase(sTag) = id3Info.WTAG(i).Tag Then
                For tagIndex = i + 1 To id3Info.nbWTAG - 1
                    id3Info.WTAG(tagIndex - 1) = id3Info.WTAG(tagIndex)
                Next
                id3Info.nbWTAG = id3Info.nbWTAG - 1
                ReDim Preserve id3Info.WTAG(max(id3Info.nbWTAG - 1, 0))
                Exit Sub
            End If
        Next
    End Sub
    '*** Ajouter / Mettre a jour un TAG
    Public Sub set_WTAG(ByVal sTag As String, ByVal data As String)
        Dim i As Integer
        ' Same replace, add or remove logic as set_TTAG, for URL frames.
        If data = "" Then
            remove_WTAG(sTag)
        Else
            If get_WTAG(sTag) <> "" Then
                For i = 1 To id3Info.nbWTAG
                    If UCase(sTag) = id3Info.WTAG(i - 1).Tag Then
                        id3Info.WTAG(i - 1).donnees = data
                        Exit Sub
                    End If
                Next
            Else
                add_WTAG(sTag, data)
            End If
        End If
    End Sub
    '*** Dialogue ID3
    Public Sub ShowDialog() Implements ID3Parser.ShowDialog
        Dim ret As FrmId3
        ' FrmId3 edits an ID3v2: it is read from the same file, so the dialog edits this file.
        Dim Tag As New ID3v2
        Tag.Filename = Filename
        Tag.GetId3()
        ' The dialog is built from a separate ID3v2 object, not from this instance's lists. This
        ' instance is not reloaded afterwards, so GetId3 must be called again to reflect the file
        ' as it now is.
        ret = New FrmId3(Tag)
        ret.ShowDialog()
        ret.Dispose()
    End Sub
    '*** Titre : NECESSAIRE
    Public Function GetTitle() As String Implements ID3Parser.GetTitle
        ' After GetId3 this holds the tag's title or, when neither tag gives one, the file name
        ' without its extension.
        GetTitle = get_TTAG("TIT2")

    End Function
    '*** Interpreter/Auteur : Facultatif
    Public Function GetArtist() As String Implements ID3Parser.GetArtist
        GetArtist = get_TTAG("TPE1")
    End Function
    '*** Version
    Public Function Version() As String Implements ID3Parser.Version
        Version = PLUGIN_Version
    End Function
    '*** Nom du Plugin
    Public Function Nom() As String Implements ID3Parser.Nom
        Nom = PLUGIN_Fullname
    End Function
    '*** Nom Court pour le Menu
    Public Function NomCourt() As String Implements ID3Parser.NomCourt
        NomCourt = PLUGIN_Shortname
    End Function
    '*** Description
    Public Function Description() As String Implements ID3Parser.Description
        Description = PLUGIN_Description
    End Function
    '*** Prendre le maximum de deux valeurs
    Public Function max(ByVal a As Integer, ByVal b As Integer) As Integer
        ' Used by the remove methods to keep array upper bounds at 0 or above.
        Return Math.Max(a, b)
    End Function
    '*** Encoder une chaine en UNICODE
    Private Function ToUnicode(ByVal Value As String, ByVal BOM As String) As String
        Dim i As Integer
        Dim tmp1 As String, tmp2 As String
        Dim tmpByte() As Byte, result As String
        ' An empty or Nothing value returns the byte order mark alone, so the frame still has a
        ' valid marked empty string.
        If Value = Nothing Then
            Return BOM
        End If
        Select Case BOM
            'BOM=FF FE
            Case Chr(255) & Chr(254)
                'Transfomration du code ASCII NON UNICODE en Unicode
                tmpByte = New System.Text.UnicodeEncoding().GetBytes(Value)
                For i = 0 To UBound(tmpByte)
                    tmp1 = tmp1 & Chr(tmpByte(i))
                Next
                Return BOM & tmp1
                'BOM=FE FF
            Case Chr(254) & Chr(255)
                'Transformation du code ASCII NON UNICODE en Unicode
                tmpByte = New System.Text.UnicodeEncoding().GetBytes(Value)
                For i = 0 To UBound(tmpByte)
                    tmp1 = tmp1 & Chr(tmpByte(i))
                Next            'Inverser les 2 octets
                ' For the FE FF mark, each byte pair is swapped to big-endian, so "A" becomes the
                ' mark, Chr(0), then "A". Any other mark returns Nothing, which reads as "".
                For i = 1 To Len(tmp1) Step 2
                    tmp2 = tmp2 & Right(Mid(tmp1, i, 2), 1) & Left(Mid(tmp1, i, 2), 1)
                Next
                Return BOM & tmp2
        End Select
        Return result
    End Function
    '*** Decoder une chaine UNICODE
    Private Function FromUnicode(ByVal Value As String) As String
        Dim data As String
        Dim i As Integer, FromUNICODE_tmp As String
        ' The first two characters are taken as the byte order mark, and the rest are the encoded
        ' bytes, one per character.
        data = Mid(Value, 3)
        Dim bom As String

        Dim DecodedString As String, ByteDecoded() As Byte

        bom = Left(Value, 2)
        Select Case bom
            'BOM=FF FE
            Case Chr(255) & Chr(254)
                ' Each character is turned back into a byte with Asc, then decoded as
                ' little-endian UTF-16. The mark FF FE followed by "A",0 gives "A".
                ReDim ByteDecoded(Len(data) - 1)
                For i = 0 To Len(data) - 1
                    ByteDecoded(i) = Asc(VB.Mid(data, i + 1, 1))
                Next
                DecodedString = New System.Text.UnicodeEncoding().GetString(ByteDecoded)
                'BOM=FE FF
            Case Chr(254) & Chr(255)
                'Inverser les 2 octets
                For i = 1 To Len(data) Step 2
                    ' Big-endian input is swapped pair by pair into little-endian before the same
                    ' decoding. Input without either mark returns Nothing.
                    FromUNICODE_tmp = FromUNICODE_tmp & Right(Mid(data, i, 2), 1) & Left(Mid(data, i, 2), 1)
                Next
                ReDim ByteDecoded(Len(FromUNICODE_tmp) - 1)
                For i = 0 To Len(FromUNICODE_tmp) - 1
                    ByteDecoded(i) = Asc(VB.Mid(FromUNICODE_tmp, i + 1, 1))
                Next
                DecodedString = New System.Text.UnicodeEncoding().GetString(ByteDecoded)
        End Select
        Return DecodedString
    End Function
    '*** Verifier l'existence du fichier
    Private Function Exists(ByVal strFilename As String) As Boolean
        ' Used so that a missing file skips the reads and falls back on GetId3v1's defaults.
        Exists = System.IO.File.Exists(strFilename)
    End Function
    '*** Determiner le type d'un tag
    Private Function GetTypeTag(ByVal sTag As String) As String
        ' Groups frame ids for Dispatch, ignoring case. TALB gives "TEXT", WOAR gives "WEBL", and
        ' TXXX, WXXX and every other id come back upper-cased, so "comm" gives "COMM".
        If Left(UCase(sTag), 1) = "T" And UCase(sTag) <> "TXXX" Then
            GetTypeTag = "TEXT"
        ElseIf Left(UCase(sTag), 1) = "W" And UCase(sTag) <> "WXXX" Then
            GetTypeTag = "WEBL"
        Else
            GetTypeTag = UCase(sTag)
        End If
    End Function
    '===================================================================
    '===================================================================
    Private Function BitsToLow(ByVal Size() As Byte) As Integer
        Dim i As Integer
        ' Seven bits per byte: Size(3) is added whole, and bits 0 to 6 of bytes 2, 1 and 0 count
        ' from 128, 16384 and 2097152. Bytes 00 00 02 01 give 1 + 256 = 257.
        i = Size(3)
        If Size(2) <> 0 Then
            If (Size(2) And 1) <> 0 Then
                i = i + 128
            End If
            If (Size(2) And 2) <> 0 Then
                i = i + 256
            End If
            If (Size(2) And 4) <> 0 Then
                i = i + 512
            End If
            If (Size(2) And 8) <> 0 Then
                i = i + 1024
            End If
            If (Size(2) And 16) <> 0 Then
                i = i + 2048
            End If
            If (Size(2) And 32) <> 0 Then
                i = i + 4096
            End If
            If (Size(2) And 64) <> 0 Then
                i = i + 8192
            End If
        End If
        If Size(1) <> 0 Then
            If (Size(1) And 1) <> 0 Then
                i = i + 16384
            End If
            If (Size(1) And 2) <> 0 Then
                i = i + 32768
            End If
            If (Size(1) And 4) <> 0 Then
                i = i + 65536
            End If
            If (Size(1) And 8) <> 0 Then
                i = i + 131072
            End If
            If (Size(1) And 16) <> 0 Then
                i = i + 262144
            End If
            If (Size(1) And 32) <> 0 Then
                i = i + 524288
            End If
            If (Size(1) And 64) <> 0 Then
                i = i + 1048576
            End If
        End If
        If Size(0) <> 0 Then
            If (Size(0) And 1) <> 0 Then
                i = i + 2097152
            End If
            If (Size(0) And 2) <> 0 Then
                i = i + 4194304
            End If
            If (Size(0) And 4) <> 0 Then
                i = i + 8388608
            End If
            If (Size(0) And 8) <> 0 Then
                i = i + 16777216
            End If
            If (Size(0) And 16) <> 0 Then
                i = i + 33554432
            End If
            If (Size(0) And 32) <> 0 Then
                i = i + 67108864
            End If
            If (Size(0) And 64) <> 0 Then
                i = i + 134217728
            End If
        End If
        BitsToLow = i
    End Function


    Private Function BitsToHigh(ByVal Size As Integer) As Byte()
        Dim i() As Byte


        Erase i
        ' The inverse of BitsToLow. It spreads the low 28 bits of Size over four bytes of seven
        ' bits each, so no byte gets its top bit. 257 gives 00 00 02 01.
        ReDim i(0 To 3)

        If (Size And 1) <> 0 Then
            i(3) = 1
        End If
        If (Size And 2) <> 0 Then
            i(3) = i(3) + 2
        End If
        If (Size And 4) <> 0 Then
            i(3) = i(3) + 4
        End If
        If (Size And 8) <> 0 Then
            i(3) = i(3) + 8
        End If
        If (Size And 16) <> 0 Then
            i(3) = i(3) + 16
        End If
        If (Size And 32) <> 0 Then
            i(3) = i(3) + 32
        End If
        If (Size And 64) <> 0 Then
            i(3) = i(3) + 64
        End If
        If (Size And 128) <> 0 Then
            i(2) = 1
        End If
        If (Size And 256) <> 0 Then
            i(2) = i(2) + 2
        End If
        If (Size And 512) <> 0 Then
            i(2) = i(2) + 4
        End If
        If (Size And 1024) <> 0 Then
            i(2) = i(2) + 8
        End If
        If (Size And 2048) <> 0 Then
            i(2) = i(2) + 16
        End If
        If (Size And 4096) <> 0 Then
            i(2) = i(2) + 32
        End If
        If (Size And 8192) <> 0 Then
            i(2) = i(2) + 64
        End If
        If (Size And 16384) <> 0 Then
            i(1) = 1
        End If
        If (Size And 32768) <> 0 Then
            i(1) = i(1) + 2
        End If
        If (Size And 65536) <> 0 Then
            i(1) = i(1) + 4
        End If
        If (Size And 131072) <> 0 Then
            i(1) = i(1) + 8
        End If
        If (Size And 262144) <> 0 Then
            i(1) = i(1) + 16
        End If
        If (Size And 524288) <> 0 Then
            i(1) = i(1) + 32
        End If
        If (Size And 1048576) <> 0 Then
            i(1) = i(1) + 64
        End If
        If (Size And 2097152) <> 0 Then
            i(0) = 1
        End If
        If (Size And 4194304) <> 0 Then
            i(0) = i(0) + 2
        End If
        If (Size And 8388608) <> 0 Then
            i(0) = i(0) + 4
        End If
        If (Size And 16777216) <> 0 Then
            i(0) = i(0) + 8
        End If
        If (Size And 33554432) <> 0 Then
            i(0) = i(0) + 16
        End If
        If (Size And 67108864) <> 0 Then
            i(0) = i(0) + 32
        End If
        If (Size And 134217728) <> 0 Then
            i(0) = i(0) + 64
        End If
        BitsToHigh = i
    End Function
    Private Function BitsToLowFrame(ByVal Size() As Byte) As Integer
        Dim i As Integer
        ' Plain big-endian reading with eight bits per byte. Only bit 7 of Size(0) is ignored,
        ' which keeps the result a positive Integer. Bytes 00 00 01 2C give 256 + 44 = 300.
        i = Size(3)
        If Size(2) <> 0 Then
            If (Size(2) And 1) <> 0 Then
                i = i + 256
            End If
            If (Size(2) And 2) <> 0 Then
                i = i + 512
            End If
            If (Size(2) And 4) <> 0 Then
                i = i + 1024
            End If
            If (Size(2) And 8) <> 0 Then
                i = i + 2048
            End If
            If (Size(2) And 16) <> 0 Then
                i = i + 4096
            End If
            If (Size(2) And 32) <> 0 Then
                i = i + 8192
            End If
            If (Size(2) And 64) <> 0 Then
                i = i + 16384
            End If
            If (Size(2) And 128) <> 0 Then
                i = i + 32768
            End If
        End If
        If Size(1) <> 0 Then
            If (Size(1) And 1) <> 0 Then
                i = i + 65536
            End If
            If (Size(1) And 2) <> 0 Then
                i = i + 131072
            End If
            If (Size(1) And 4) <> 0 Then
                i = i + 262144
            End If
            If (Size(1) And 8) <> 0 Then
                i = i + 524288
            End If
            If (Size(1) And 16) <> 0 Then
                i = i + 1048576
            End If
            If (Size(1) And 32) <> 0 Then
                i = i + 2097152
            End If
            If (Size(1) And 64) <> 0 Then
                i = i + 4194304
            End If
            If (Size(1) And 128) <> 0 Then
                i = i + 8388608
            End If
        End If
        If Size(0) <> 0 Then
            If (Size(0) And 1) <> 0 Then
                i = i + 16777216
            End If
            If (Size(0) And 2) <> 0 Then
                i = i + 33554432
            End If
            If (Size(0) And 4) <> 0 Then
                i = i + 67108864
            End If
            If (Size(0) And 8) <> 0 Then
                i = i + 134217728
            End If
            If (Size(0) And 16) <> 0 Then
                i = i + 268435456
            End If
            If (Size(0) And 32) <> 0 Then
                i = i + 536870912
            End If
            If (Size(0) And 64) <> 0 Then
                i = i + 1073741824
            End If
        End If
        BitsToLowFrame = i
    End Function
    Private Function BitsToHighFrame(ByVal Size As Integer) As Byte()
        Dim i() As Byte
        Erase i
        ' The inverse of BitsToLowFrame. It writes 31 bits big-endian, eight per byte, with bit 7
        ' of the first byte left clear. 300 gives 00 00 01 2C.
        ReDim i(0 To 3)

        If (Size And 1) <> 0 Then
            i(3) = 1
        End If
        If (Size And 2) <> 0 Then
            i(3) = i(3) + 2
        End If
        If (Size And 4) <> 0 Then
            i(3) = i(3) + 4
        End If
        If (Size And 8) <> 0 Then
            i(3) = i(3) + 8
        End If
        If (Size And 16) <> 0 Then
            i(3) = i(3) + 16
        End If
        If (Size And 32) <> 0 Then
            i(3) = i(3) + 32
        End If
        If (Size And 64) <> 0 Then
            i(3) = i(3) + 64
        End If
        If (Size And 128) <> 0 Then
            i(3) = i(3) + 128
        End If
        If (Size And 256) <> 0 Then
            i(2) = 1
        End If
        If (Size And 512) <> 0 Then
            i(2) = i(2) + 2
        End If
        If (Size And 1024) <> 0 Then
            i(2) = i(2) + 4
        End If
        If (Size And 2048) <> 0 Then
            i(2) = i(2) + 8
        End If
        If (Size And 4096) <> 0 Then
            i(2) = i(2) + 16
        End If
        If (Size And 8192) <> 0 Then
            i(2) = i(2) + 32
        End If
        If (Size And 16384) <> 0 Then
            i(2) = i(2) + 64
        End If
        If (Size And 32768) <> 0 Then
            i(2) = i(2) + 128
        End If
        If (Size And 65536) <> 0 Then
            i(1) = 1
        End If
        If (Size And 131072) <> 0 Then
            i(1) = i(1) + 2
        End If
        If (Size And 262144) <> 0 Then
            i(1) = i(1) + 4
        End If
        If (Size And 524288) <> 0 Then
            i(1) = i(1) + 8
        End If
        If (Size And 1048576) <> 0 Then
            i(1) = i(1) + 16
        End If
        If (Size And 2097152) <> 0 Then
            i(1) = i(1) + 32
        End If
        If (Size And 4194304) <> 0 Then
            i(1) = i(1) + 64
        End If
        If (Size And 8388608) <> 0 Then
            i(1) = i(1) + 128
        End If
        If (Size And 16777216) <> 0 Then
            i(0) = 1
        End If
        If (Size And 33554432) <> 0 Then
            i(0) = i(0) + 2
        End If
        If (Size And 67108864) <> 0 Then
            i(0) = i(0) + 4
        End If
        If (Size And 134217728) <> 0 Then
            i(0) = i(0) + 8
        End If
        If (Size And 268435456) <> 0 Then
            i(0) = i(0) + 16
        End If
        If (Size And 536870912) <> 0 Then
            i(0) = i(0) + 32
        End If
        If (Size And 1073741824) <> 0 Then
            i(0) = i(0) + 64
        End If
        BitsToHighFrame = i
    End Function
    '===================================================================
    '===================================================================
    Private Function isID3v2Tag(ByVal sTag As String) As Boolean
        ' Any four-character id starting with T or W is accepted, in either case. Other ids must
        ' match one of the listed names exactly, case included, or else the pattern below.
        If Len(sTag) <> 4 Then
            isID3v2Tag = False
        ElseIf Left(UCase(sTag), 1) = "T" Then
            isID3v2Tag = True
        ElseIf Left(UCase(sTag), 1) = "W" Then
            isID3v2Tag = True
        Else
            ' This comparison is case-sensitive, unlike the T and W tests above.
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
    End Function
    '===================================================================
    '===================================================================
    Private Function int_to_genre(ByVal iGenre As Short) As String
        ' Maps an ID3v1 genre number to its name, counting from 0 in the order of the list below.
        Dim sTableGenres
        sTableGenres = New Object() {"Blues", "Classic Rock", "Country", "Dance", "Disco", "Funk", "Grunge", _
        "Hip -Hop", "Jazz", "Metal", "New Age", "Oldies", "Other", "Pop", "R&B", "Rap", "Reggae", _
        "Rock", "Techno", "Industrial", "Alternative", "Ska", "Death Metal", "Pranks", _
        "Soundtrack", "Euro -Techno", "Ambient", "Trip -Hop", "Vocal", "Jazz Funk", "Fusion", "Trance", _
        "Classical", "Instrumental", "Acid", "House", "Game", "Sound Clip", "Gospel", "Noise", _
        "AlternRock", "Bass", "Soul", "Punk", "Space", "Meditative", "Instrumental Pop", _
        "Instrumental Rock", "Ethnic", "Gothic", "Darkwave", "Techno -Industrial", "Electronic", _
        "Pop -Folk", "Eurodance", "Dream", "Southern Rock", "Comedy", "Cult", "Gangsta Rap", _
        "Top 40", "Christian Rap", "Pop/Funk", "Jungle", "Native American", "Cabaret", "New Wave", _
        "Psychadelic", "Rave", "Showtunes", "Trailer", "Lo -Fi", "Tribal", "Acid Punk", "Acid Jazz", _
        "Polka", "Retro", "Musical", "Rock & Roll", "Hard Rock", "Folk", "Folk/Rock", "National Folk", _
        "Swing", "Fast Fusion", "Bebob", "Latin", "Revival", "Celtic", "Bluegrass", _
        "Avantgarde", "Gothic Rock", "Progressive Rock", "Psychedelic Rock", "Symphonic Rock", _
        "Slow Rock", "Big Band", "Chorus", "Easy Listening", "Acoustic", "Humour", "Speech", _
        "Chanson", "Opera", "Chamber Music", "Sonata", "Symphony", "Booty Bass", "Primus", _
        "Porn Groove", "Satire", "Slow Jam", "Club", "Tango", "Samba", "Folklore", _
        "Ballad", "Power Ballad", "Rhythmic Soul", "Freestyle", "Duet", "Punk Rock", "Drum Solo", _
        "Acapella", "Euro-House", "Dance Hall", _
        "Goa"}
        ' A number past the last entry gives "" instead of an index error.
        If iGenre > UBound(sTableGenres) Then Return ""
        int_to_genre = sTableGenres(iGenre)
    End Function
End Class

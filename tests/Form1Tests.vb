''' <summary>
''' The main window, driven through its own controls.
''' </summary>
Public Class Form1Tests
    ''' <summary>
    ''' Show runs the form's Load handler, and DoEvents lets pending messages finish before the
    ''' controls are read.
    ''' </summary>
    Private Shared Function Shown() As Form1
        Dim Window As New Form1
        Window.Show()
        Application.DoEvents()
        Return Window
    End Function

    <Fact>
    Public Sub OpensAndPreviewsTheMask()
        Using Window As Form1 = Shown()
            Assert.True(Window.Visible)
            Assert.Equal("Start Sorting", Find(Of Button)(Window, "start_button").Text)
            Find(Of TextBox)(Window, "box_path").Text = "/music"
            Find(Of ComboBox)(Window, "box_renamemask").SelectedIndex = 0
            ' Index 0 is a mask whose preview joins box_path and the placeholders with a
            ' backslash, even though the path typed here uses a forward slash.
            Assert.Equal("/music\<artist>\<album>\<title>.mp3", Find(Of TextBox)(Window, "box_renamepreview").Text)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsWrittenOnCloseAreReadOnTheNextLoad()
        Dim Source As String = NewFolder(), Destination As String = NewFolder()
        Using Window As Form1 = Shown()
            Find(Of TextBox)(Window, "box_source").Text = Source
            Find(Of TextBox)(Window, "box_path").Text = Destination
            Find(Of ComboBox)(Window, "box_renamemask").Text = "%4\%1 - %2"
            Find(Of RadioButton)(Window, "radio_copy").Checked = True
            ' Close runs the window's closing code before Using disposes it; the next Shown()
            ' window loads whatever that code wrote.
            Window.Close()
        End Using
        Using Window As Form1 = Shown()
            Assert.Equal(Source, Find(Of TextBox)(Window, "box_source").Text)
            Assert.Equal(Destination, Find(Of TextBox)(Window, "box_path").Text)
            Assert.Equal("%4\%1 - %2", Find(Of ComboBox)(Window, "box_renamemask").Text)
            Assert.True(Find(Of RadioButton)(Window, "radio_copy").Checked)
            ' Switching to move and closing again checks that a later save replaces the earlier
            ' copy choice instead of keeping it.
            Find(Of RadioButton)(Window, "radio_move").Checked = True
            Window.Close()
        End Using
        Using Window As Form1 = Shown()
            Assert.True(Find(Of RadioButton)(Window, "radio_move").Checked)
        End Using
    End Sub
End Class

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's windows as a user does: controls found by name, modal windows answered
''' from a timer while they are open.
''' </summary>
Public Module UI
    Public Function Find(Of T As Control)(ByVal Form As Form, ByVal Name As String) As T
        Return CType(Form.Controls.Find(Name, True)(0), T)
    End Function

    ''' <summary>
    ''' Runs Action; every 100 ms while it runs, Answer is called with each open window whose type
    ''' name holds Kind and that was not open before, once each.
    ''' </summary>
    Public Sub WhileOpen(ByVal Kind As String, ByVal Answer As Action(Of Form), ByVal Action As Action)
        Dim Seen As New List(Of Form)(Application.OpenForms.Cast(Of Form)())
        Using Driver As New Timer With {.Interval = 100}
            AddHandler Driver.Tick, Sub()
                                        For Each Open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                            If Open.GetType().Name.Contains(Kind) AndAlso Not Seen.Contains(Open) Then
                                                Seen.Add(Open)
                                                Answer(Open)
                                            End If
                                        Next
                                    End Sub
            Driver.Start()
            Action()
        End Using
    End Sub

    ''' <summary>
    ''' Runs Action and answers the file dialog that it opens: FilePath is typed as the file name and
    ''' Open or Save clicked, and replacing a file is agreed to; where FilePath is Nothing, Cancel.
    ''' </summary>
    Public Sub ChooseFile(ByVal FilePath As String, ByVal Action As Action)
        WhileOpen("MessageBox", Sub(Box) Click(Box, "OK"),
                  Sub() WhileOpen("DialogForm", Sub(Dialog)
                                                    If FilePath Is Nothing Then
                                                        Click(Dialog, "Cancel")
                                                    Else
                                                        Dialog.Controls.OfType(Of ComboBox)().First(Function(Box) Box.DropDownStyle = ComboBoxStyle.DropDown).Text = FilePath
                                                        Click(Dialog, "Open", "Save")
                                                    End If
                                                End Sub, Action))
    End Sub

    ''' <summary>Clicks the button of Window whose text is one of Texts.</summary>
    Private Sub Click(ByVal Window As Form, ByVal ParamArray Texts As String())
        Window.Controls.OfType(Of Button)().First(Function(Button) Texts.Contains(Button.Text)).PerformClick()
    End Sub

    ''' <summary>Runs Action, closes each message box it opens and returns their captions.</summary>
    Public Function MessageBoxes(ByVal Action As Action) As List(Of String)
        Dim Captions As New List(Of String)
        WhileOpen("MessageBox", Sub(Box)
                                    Captions.Add(Box.Text)
                                    Box.Close()
                                End Sub, Action)
        Return Captions
    End Function
End Module

''' <summary>
''' Same members as ID3Parser, but a separate type: implementing one doesn't implement the other.
''' </summary>
Public Interface ID3Parser1
    Sub GetId3()
    Sub SaveId3()
    Sub ShowDialog()

    Function Nom() As String
    Function NomCourt() As String
    Function Version() As String

    Function Description() As String

    Function GetTitle() As String
    Function GetArtist() As String

End Interface

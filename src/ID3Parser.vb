''' <summary>
''' Interface definissant les caracteristiques ID3
''' a défninir
''' </summary>
''' <history>22 Janv 2006; 12H18; Creation ; </history>
Public Interface ID3Parser
    ''' <summary>
    ''' Méthode obligatoire pour la lecture des
    ''' tags d'un fichier audio mp3
    ''' </summary>
    Sub GetId3()
    ''' <summary>
    ''' Méthode obligatoire pour l'écriture des
    ''' tags d'un fichier audio mp3
    ''' </summary>
    Sub SaveId3()
    ''' <summary>
    ''' Méthode obligatoire pour l'affichage(ouverture)
    ''' de l'interface graphique permttant d'afficher et
    ''' traiter les tags d'un mp3
    ''' </summary>
    Sub ShowDialog()

    ''' <summary>
    ''' Retourne le Nom (exemple: MaximuId3) de l'interface ID3>
    ''' </summary>
    ''' <remarks>àMot maxi de 15 caracteres</remarks>
    Function Nom() As String
    ''' <summary>
    ''' Retourne le Nom (exemple: Mid3) de l'interface ID3>
    ''' </summary>
    ''' <remarks>àMot maxi de 4 caracteres, sans espaces</remarks>
    Function NomCourt() As String
    ''' <summary>
    ''' Retourne le num de version (exemple: 2.1), generalement correspondant
    ''' à la version du nomCourt de l'interface ID3>
    ''' </summary>
    ''' <remarks>Mot maxi de 5 caracteres, sans espaces</remarks>
    Function Version() As String

    ''' <summary>
    ''' Retourne une description du module, citant son auteur,
    ''' sa version, sa date, et autre...
    ''' Penser à specifier toutes les valeurs des tags, offrant
    ''' plus de 30 caracteres (exemple: TrackNumber offre une pleine
    ''' largeur doit etre assez large pour preciser le format utilisé).
    ''' </summary>
    Function Description() As String

    ''' <summary>
    ''' Retourne le titre contenu dans le mp3, par l'interface ID3
    ''' lors de l'action de lecture de l'interface ID3
    ''' </summary>
    Function GetTitle() As String
    ''' <summary>
    ''' Retourne l'artist mp3, par l'interface ID3  
    ''' lors de l'action de lecture de l'interface ID3
    ''' </summary>
    Function GetArtist() As String

End Interface

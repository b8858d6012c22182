''' <summary>
''' One piglet inside a litter block. GetInstance gathers its fields from parallel arrays rather
''' than from one contiguous record.
''' </summary>
Public Class TypPetit
    Private _numPetit As Integer
    Private _numPuce As Integer
    Private _sexe As Char
    Private _poids As Short
    Private _etat_1 As Char
    Private _etat_2 As Char
    Private _mereAdoptive As Integer

    Public Sub New()
        _numPetit = 0
        _numPuce = 0
        _sexe = ""
        _poids = 0
        _etat_1 = ""
        _etat_2 = ""
        _mereAdoptive = 0
    End Sub

    Public Sub New(ByVal numPetit As Integer, _
        ByVal numPuce As Integer, _
        ByVal sexe As Char, _
        ByVal poids As Short, _
        ByVal etat_1 As Char, _
        ByVal etat_2 As Char, _
        ByVal mereAdoptive As Integer)
        _numPetit = numPetit
        _numPuce = numPuce
        _sexe = sexe
        _poids = poids
        _etat_1 = etat_1
        _etat_2 = etat_2
        _mereAdoptive = mereAdoptive
    End Sub

    Public Property NumPetit() As Integer
        Get
            Return _numPetit
        End Get
        Set(ByVal Value As Integer)
            _numPetit = Value
        End Set
    End Property

    Public Property NumPuce() As Integer
        Get
            Return _numPuce
        End Get
        Set(ByVal Value As Integer)
            _numPuce = Value
        End Set
    End Property

    Public Property Sexe() As Char
        Get
            Return _sexe
        End Get
        Set(ByVal Value As Char)
            _sexe = Value
        End Set
    End Property

    Public Property Poids() As Short
        Get
            Return _poids
        End Get
        Set(ByVal Value As Short)
            _poids = Value
        End Set
    End Property

    Public Property Etat1() As Char
        Get
            Return _etat_1
        End Get
        Set(ByVal Value As Char)
            _etat_1 = Value
        End Set
    End Property

    Public Property Etat2() As Char
        Get
            Return _etat_2
        End Get
        Set(ByVal Value As Char)
            _etat_2 = Value
        End Set
    End Property

    Public Property MereAdoptive() As Integer
        Get
            Return _mereAdoptive
        End Get
        Set(ByVal Value As Integer)
            _mereAdoptive = Value
        End Set
    End Property

    ' Ecrit une instance de la classe TypPetit dans le fichier de portées (Fichier.PorS00xxx).
    '   bw : Objet BinaryWriter positionné dans le fichier de portées.
    '   Cette méthode est typiquement appelée pour organiser les typ dans portées.
    '   Les données sont écrites précisément à l'endroit où le fichier est actuellement positionné ; ce positionnement est donc à faire par l'objet appelant avant de faire
    '   appel à cette méthode (ou directement via PorS00xxx.BaseStream.Seek(...)).
    ' NOTE IMPORTANTE : CES DONNEES DOIVENT ETRE ECRITE SOUS FORME DE TABLEAU AU SEIN DE LA CLASSE TypPortee.
    Public Sub PutInstance(ByVal bw As System.IO.BinaryWriter)
        ' Ecrit les données
        bw.Write(_numPetit)
        ' The fields are written back to back from the current position with no seek: 4 + 4 + 1 +
        ' 2 + 1 + 1 + 4 = 17 bytes when the chars are ASCII.
        bw.Write(_numPuce)
        bw.Write(_sexe)
        bw.Write(_poids)
        bw.Write(_etat_1)
        bw.Write(_etat_2)
        bw.Write(_mereAdoptive)
    End Sub

    ' Lit une instance de la classe typPetit à partir le fichier de portées (Fichier.PorS00xxx).
    '   br : Objet BinaryReader positionné dans le fichier de portées.
    '   j  : Présente la position du Typ PETIT dans le fichier de portées et doit être spécifiée de façon détournée via le mécanisme de cette méthode.
    '   Cette méthode est typiquement appelée pour extraire les typ PETIT d'une portée (Typ PPC 0 à 25).
    '   La lecture s'effectue de façon SPECIALE. Elle débute à la position où est situé le fichier via la valeur de j ; généralements 0.
    '   Une fois la lecture du premier Typ PETIT réalisé (lecture typique), lecture est arrêtée et le fichier repositionné à l'endroit initial.
    '   Néanmoins, si le paramètre j est égal à 25, contrairement à la lecture typique, le fichier de portées restera positionné à la fin de la lecture du typ 25.
    '   ATTENTION :
    '       Cette sous-rutine possède un CONTEXTE dû à la nature même des données qu'elle traite : Ces données sous forme de tableau doivent être interprétées au sein d'une portée
    '       (Voir la norme de stockage des données).
    '       Ainsi, pour récupérer toutes les données relatives à un typ PETIT, cette sous-rutine doit être répétée 25 fois avec en paramètre la position voulue.
    '       Entre chaque lecture, il y a une remise à la position initiale donc LES DONNEES SERAIENT NON COHERENTES SI ON NE LISAIT PAS DE MANIÈRE SÉQUENTIELLE TOUTES
    '       LES VALEURS JUSQU'A LA 25ème !!!!! IL NE PEUT DONC PAS Y AVOIR DE TROU DANS LES PORTEES.
    '   NOTE :
    '       Il s'agit en réalité de lire 7 tableaux de 25 éléments.
    Public Shared Function GetInstance(ByVal br As System.IO.BinaryReader, ByVal j As Short) As TypPetit
        ' On sauvegarde la position
        Dim l As Long
        l = br.BaseStream.Position

        'Lecture
        Dim numPetit As Integer ' tableau 1
        ' Offsets are counted from the saved start l. There are six arrays of 26 entries each
        ' (indices 0 to 25): numPetit at 0, numPuce at 104, sexe at 208, poids at 234, the etat
        ' pairs at 286 and mereAdoptive at 338, for 442 bytes in all. Each step skips the rest of
        ' the current array plus j entries of the next. For j = 3 the reads land at l + 12, 116,
        ' 211, 240, 292 and 350. The chars are assumed to take one byte each.
        br.BaseStream.Position += j * 4
        numPetit = br.ReadInt32()

        Dim numPuce As Integer ' tableau 2
        br.BaseStream.Position += (25 - j) * 4 + j * 4
        numPuce = br.ReadInt32()

        Dim sexe As Char ' tableau 3
        br.BaseStream.Position += (25 - j) * 4 + j
        sexe = br.ReadChar()

        Dim poids As Short ' tableau 4
        br.BaseStream.Position += (25 - j) + j * 2
        poids = br.ReadInt16()

        Dim etat_1 As Char ' tableau 5     
        Dim etat_2 As Char
        br.BaseStream.Position += (25 - j) * 2 + j * 2
        etat_1 = br.ReadChar()
        etat_2 = br.ReadChar()

        Dim mereAdoptive As Integer ' tableau 6
        br.BaseStream.Position += (25 - j) * 2 + j * 4
        mereAdoptive = br.ReadInt32()

        'On créé le résultat
        Dim res As New TypPetit(numPetit, numPuce, sexe, poids, etat_1, etat_2, mereAdoptive)

        'On repositionne le fichier sauf si on est à la fin de la boucle
        If j <> 25 Then
            ' For j = 25 the last read ends at l + 442, so the stream is left just past the block.
            ' Any other j returns to l for the next call.
            br.BaseStream.Position = l
        End If

        Return res
    End Function

End Class

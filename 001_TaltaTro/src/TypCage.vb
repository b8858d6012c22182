''' <summary>
''' Cage record stored as fixed 10-byte records: Integer (4) followed by three Shorts (2 each).
''' </summary>
Public Class TypCage

    ' Structure TEnr_Cage (Folio + Cage)

    '############################### Attributs #######################
    'Note : On injecte ici les attributs de la table Cage de la base Taltevel

    Private _numFemelle As Integer
    Private _numBatiment As Short
    Private _numSalle As Short
    Private _numCage As Short

    ' Constructeurs
    Public Sub New()
        ' attributs affectés à leur valeur par défaut
        _numFemelle = 0
        _numBatiment = 0
        _numSalle = 0
        _numCage = 0
    End Sub

    Public Sub New(ByVal numFemelle As Integer, ByVal numBatiment As Short, _
                    ByVal numSalle As Short, ByVal numCage As Short)

        _numFemelle = numFemelle
        _numBatiment = numBatiment
        _numSalle = numSalle
        _numCage = numCage
    End Sub

    ' propriétés

    Public Property NumFemelle() As Integer
        Get
            NumFemelle = _numFemelle
        End Get
        Set(ByVal Value As Integer)
            _numFemelle = Value
        End Set
    End Property

    Public Property NumBatiment() As Short
        Get
            NumBatiment = _numBatiment
        End Get
        Set(ByVal Value As Short)
            _numBatiment = Value
        End Set
    End Property

    Public Property NumSalle() As Short
        Get
            NumSalle = _numSalle
        End Get
        Set(ByVal Value As Short)
            _numSalle = Value
        End Set
    End Property

    Public Property NumCage() As Short
        Get
            NumCage = _numCage
        End Get
        Set(ByVal Value As Short)
            _numCage = Value
        End Set
    End Property

    '########################### Methodes ###########################

    ' recupérer l'instance
    Public Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypCage
        ' FileMode.Open: the file must exist, and a missing file throws.
        Dim enr As TypCage   ' retour du fonction
        Dim br As System.IO.BinaryReader

        ' open file

        Dim fs As System.IO.FileStream = _
            System.IO.File.Open(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        br = New System.IO.BinaryReader(fs)

        Try
            'read from file
            enr = GetInstance(br, i)
        Finally
            'close file
            br.Close()
        End Try

        Return enr

    End Function

    ' recupérer l'instance
    Public Shared Function GetInstance(ByRef br As System.IO.BinaryReader, ByVal i As Integer) As TypCage
        Dim enr As TypCage   ' retour du fonction

        '  Récupérer une struct dans un fichier
        br.BaseStream.Position = (i - 1) * 10

        'lire NumFemelle (Integer) - 4 bytes
        Dim m_NumFemelle As Integer = br.ReadInt32()

        'lire PRODATO.IdBat (Short) - 2 bytes
        Dim m_NumBatiment As Short = br.ReadInt16()

        'lire PRODATO.IdSalle (Short) - 2 bytes
        Dim m_NumSalle As Short = br.ReadInt16()

        'lire PRODATO.IdCage (Short) - 2 bytes
        Dim m_NumCage As Short = br.ReadInt16()

        ' construire l'instance

        enr = New TypCage(m_NumFemelle, m_NumBatiment, m_NumSalle, m_NumCage)

        Return enr

    End Function

    ' sauvegarder l'instance
    Public Sub PutInstance(ByVal fileName As String, ByVal i As Integer)

        Dim bw As System.IO.BinaryWriter

        ' open file

        Dim fs As System.IO.FileStream = _
            System.IO.File.Open(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Write)
        bw = New System.IO.BinaryWriter(fs)

        Try
            'write to file
            PutInstance(bw, i)
        Finally
            ' close files
            bw.Close()
        End Try

    End Sub
    ' sauvegarder l'instance
    Public Sub PutInstance(ByRef bw As System.IO.BinaryWriter, ByVal i As Integer)
        ' Voir _Documentation
        ' la longueur d'enregistrement fixe = 10 bytes

        bw.BaseStream.Position = (i - 1) * 10

        'écrire PRODATO.NumFemelle (Integer) - 4 bytes
        bw.Write(_numFemelle)

        'écrire PRODATO.IdBat (Short) - 2 bytes
        bw.Write(_numBatiment)

        'écrire PRODATO.IdSalle (Short) - 2 bytes
        bw.Write(_numSalle)

        'écrire PRODATO.IdCage (Short) - 2 bytes
        bw.Write(_numCage)

    End Sub

End Class

Option Explicit On
''' <summary>
''' One palpation record, kept in a fixed 22-byte slot of its data file. Slots are numbered from 1.
''' </summary>
Public Class TypPalpation
    Private _numBatiment, _numSalle, _numCage As Short
    Private _numFemelle, _numMale As Integer
    Private _causeNonPalpation, _codeFamille, _maj As Short
    Dim _codeOp As Short

    Public Sub New()
        _numBatiment = 0
        _numSalle = 0
        _numCage = 0
        _numFemelle = 0
        _numMale = 0
        _causeNonPalpation = 0
        _codeFamille = 0
        _maj = 0
        _codeOp = 0
    End Sub

    Public Sub New( _
        ByVal numBatiment As Short, _
        ByVal numSalle As Short, _
        ByVal numCage As Short, _
        ByVal numFemelle As Integer, _
        ByVal numMale As Integer, _
        ByVal causeNonPalpation As Short, _
        ByVal codeFamille As Short, _
        ByVal maj As Short)
        ' Stamps the record with Thinit.CODE_OPERATEUR. The parameterless constructor leaves the
        ' operator code at 0 instead.
        Me.New(numBatiment, numSalle, numCage, numFemelle, numMale, causeNonPalpation, codeFamille, maj, Thinit.CODE_OPERATEUR)
    End Sub

    Public Sub New( _
        ByVal numBatiment As Short, _
        ByVal numSalle As Short, _
        ByVal numCage As Short, _
        ByVal numFemelle As Integer, _
        ByVal numMale As Integer, _
        ByVal causeNonPalpation As Short, _
        ByVal codeFamille As Short, _
        ByVal maj As Short, _
        ByVal codeOp As Short)
        'Typ
        _numBatiment = numBatiment
        _numSalle = numSalle
        _numCage = numCage
        _numFemelle = numFemelle
        _numMale = numMale
        _causeNonPalpation = causeNonPalpation
        _codeFamille = codeFamille
        _maj = maj
        _codeOp = codeOp
    End Sub

    Public Property NumBatiment() As Short
        Get
            Return _numBatiment
        End Get
        Set(ByVal Value As Short)
            _numBatiment = Value
        End Set
    End Property


    Public Property NumSalle() As Short
        Get
            Return _numSalle
        End Get
        Set(ByVal Value As Short)
            _numSalle = Value
        End Set
    End Property

    Public Property NumCage() As Short
        Get
            Return _numCage
        End Get
        Set(ByVal Value As Short)
            _numCage = Value
        End Set
    End Property

    Public Property NumFemelle() As Integer
        Get
            Return _numFemelle
        End Get
        Set(ByVal Value As Integer)
            _numFemelle = Value
        End Set
    End Property

    Public Property NumMale() As Integer
        Get
            Return _numMale
        End Get
        Set(ByVal Value As Integer)
            _numMale = Value
        End Set
    End Property

    Public Property CauseNonPalpation() As Short
        Get
            Return _causeNonPalpation
        End Get
        Set(ByVal Value As Short)
            _causeNonPalpation = Value
        End Set
    End Property

    Public Property CodeFamille() As Short
        Get
            Return _codeFamille
        End Get
        Set(ByVal Value As Short)
            _codeFamille = Value
        End Set
    End Property

    Public Property Maj() As Short
        Get
            Return _maj
        End Get
        Set(ByVal Value As Short)
            _maj = Value
        End Set
    End Property

    Public Property CodeOperateur() As Short
        Get
            Return _codeOp
        End Get
        Set(ByVal Value As Short)
            _codeOp = Value
        End Set
    End Property
    ''' <summary>
    ''' Ecrit l'instance du type <c>TypPalpation</c> dans le fichier Fichier.typFichier
    ''' </summary>
    ''' <param name="bw">Ecrivain binaire</param>
    ''' <param name="i">Position d'écriture de l'instance</param>
    ''' <remarks>Cette méthode est surtout utilisée par les autres méthodes pour écrire une instance de TypPalpation</remarks>
    Public Sub PutInstance(ByRef bw As System.IO.BinaryWriter, ByVal i As Integer)
        'Ecriture
        bw.BaseStream.Position = (i - 1) * 22
        ' Field order and widths define the slot and must match GetInstance: three Int16, two
        ' Int32, then four Int16, so 6 + 8 + 8 = 22 bytes. Changing a type or the order would
        ' misread every record already on file. Slot i starts at (i - 1) * 22, so i = 1 is byte 0
        ' and i = 3 is byte 44. An i below 1 gives a negative position, which the stream rejects.
        bw.Write(_numBatiment)
        bw.Write(_numSalle)
        bw.Write(_numCage)
        bw.Write(_numFemelle)
        bw.Write(_numMale)
        bw.Write(_causeNonPalpation)
        bw.Write(_codeFamille)
        bw.Write(_maj)
        bw.Write(_codeOp)
    End Sub
    ''' <summary>
    ''' Ecrit l'instance du type TypPalpation dans le fichier spécifié
    ''' </summary>
    ''' <param name="fileName">Fichier dans lequel écrire</param>
    ''' <param name="i">Position d'écriture de l'instance</param>
    ''' <remarks>Cette méthode est surtout utilisée par le logiciel pour écrire une instance de TypPalpation</remarks>
    Public Sub PutInstance(ByVal fileName As String, ByVal i As Integer)
        'Ouverture du fichier
        Dim f As System.IO.FileStream
        ' OpenOrCreate with no truncation: the first write creates the file, bytes outside slot i
        ' stay as they were, and a slot past the current end grows the file.
        f = System.IO.File.Open(fileName, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Write)
        Dim bw As New System.IO.BinaryWriter(f)
        'Ecriture
        PutInstance(bw, i)
        'Fermeture
        bw.Close()
    End Sub

    ''' <summary>
    ''' Lit une instance de TypPalpation dans le fichier Fichier.typFichier
    ''' </summary>
    ''' <param name="br">Lecteur binaire</param>
    ''' <param name="i">Position de lecture de l'instance</param>
    ''' <remarks>Cette méthode est surtout utilisée par les autres méthodes pour lire une instance de TypPalpation</remarks>
    Public Shared Function GetInstance(ByRef br As System.IO.BinaryReader, ByVal i As Integer) As TypPalpation
        Dim numBatiment As Short
        Dim numSalle As Short
        Dim numCage As Short
        Dim numFemelle As Integer
        Dim numMale As Integer
        Dim causeNonPalpation As Short
        Dim codeFamille As Short
        Dim maj As Short
        Dim codeOp As Short

        'Lecture
        br.BaseStream.Position = (i - 1) * 22
        ' Reads must follow the write order exactly. A file shorter than i * 22 bytes makes the
        ' reader throw EndOfStreamException.
        numBatiment = br.ReadInt16()
        numSalle = br.ReadInt16()
        numCage = br.ReadInt16()
        numFemelle = br.ReadInt32()
        numMale = br.ReadInt32()
        causeNonPalpation = br.ReadInt16()
        codeFamille = br.ReadInt16()
        maj = br.ReadInt16()
        codeOp = br.ReadInt16()

        Dim res As New TypPalpation(numBatiment, numSalle, numCage, numFemelle, numMale, causeNonPalpation, codeFamille, maj, codeOp)
        Return res
    End Function
    ''' <summary>
    ''' Lit une instance de TypPalpation dans le fichier spécifié
    ''' </summary>
    ''' <param name="fileName">Fichier dans lequel lire</param>
    ''' <param name="i">Position de lecture de l'instance</param>
    ''' <remarks>Cette méthode est surtout utilisée par le logiciel pour lire une instance de TypPalpation</remarks>
    Public Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypPalpation
        'Ouvre le fichier
        Dim f As System.IO.FileStream
        ' FileMode.Open throws when the file does not exist, rather than returning an empty
        ' record.
        f = System.IO.File.Open(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Dim br As New System.IO.BinaryReader(f)

        'Récupère la valeur
        Dim res As TypPalpation
        Try
            res = GetInstance(br, i)
        Finally
            'Ferme le fichier
            br.Close()
        End Try

        'Renvoie le résultat
        Return res
    End Function

End Class

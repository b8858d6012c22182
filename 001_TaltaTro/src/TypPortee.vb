''' <summary>
''' Holds one portée record (female and male numbers, band, saillie number, conf and six counters)
''' and stores it as a fixed 26-byte record in a binary file. The stream overloads seek to record i,
''' counted from 1, and write or read the fields in one fixed order. The fileName overloads open the
''' file, call them and close it. No record carries its own length, so the write order, the read
''' order and the 26 in both offset formulas must change together.
''' </summary>
Public Class TypPortee
    'déclaration des variables propres de la classe
    Private _numFemelle As Integer
    ''' <summary>
    ''' Each Short takes 2 bytes and each Integer 4 on disk, so changing the type of any field
    ''' changes the 26-byte record size used by both PutInstance and GetInstance.
    ''' </summary>
    Private _numBande As Short
    Private _numSaillie As Short
    Private _numMale As Integer
    Private _conf As Short
    Private _nbNesVifs As Short
    Private _nbNesMorts As Short
    Private _nbAdoptes As Short
    Private _nbPasses As Short
    Private _nbElimines As Short
    Private _nbSevres As Short

    'constructeur par défaut
    Public Sub New()
        ' All fields start at zero, so writing a default instance fills its record with 26 zero
        ' bytes.
        _numFemelle = 0
        _numBande = 0
        _numSaillie = 0
        _numMale = 0
        _conf = 0
        _nbNesVifs = 0
        _nbNesMorts = 0
        _nbAdoptes = 0
        _nbPasses = 0
        _nbElimines = 0
        _nbSevres = 0
    End Sub

    'constructeur de la classe TypPortee avec paramètres
    Public Sub New(ByVal numFemelle As Integer, _
        ByVal numBande As Short, _
        ByVal numSaillie As Short, _
        ByVal numMale As Integer, _
        ByVal conf As Short, _
        ByVal nbNesVifs As Short, _
        ByVal nbNesMorts As Short, _
        ByVal nbElimines As Short, _
        ByVal nbAdoptes As Short, _
        ByVal nbPasses As Short, _
        ByVal nbSevres As Short)
        'Typ
        _numFemelle = numFemelle
        ' The parameter list puts nbElimines before nbAdoptes and nbPasses, unlike the field and
        ' file order; callers that pass arguments by position, as GetInstance does, must follow
        ' the parameter list.
        _numBande = numBande
        _numSaillie = numSaillie
        _numMale = numMale
        _conf = conf
        _nbNesVifs = nbNesVifs
        _nbNesMorts = nbNesMorts
        _nbAdoptes = nbAdoptes
        _nbPasses = nbPasses
        _nbElimines = nbElimines
        _nbSevres = nbSevres
    End Sub

    'Propriétés en lecture/écriture.
    Public Property NumFemelle() As Integer
        Get
            Return _numFemelle
        End Get
        Set(ByVal Value As Integer)
            _numFemelle = Value
        End Set
    End Property

    Public Property NumBande() As Short
        Get
            Return _numBande
        End Get
        Set(ByVal Value As Short)
            _numBande = Value
        End Set
    End Property

    Public Property NumSaillie() As Short
        Get
            Return _numSaillie
        End Get
        Set(ByVal Value As Short)
            _numSaillie = Value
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

    Public Property Conf() As Short
        Get
            Return _conf
        End Get
        Set(ByVal Value As Short)
            _conf = Value
        End Set
    End Property

    Public Property NbNesVifs() As Short
        Get
            Return _nbNesVifs
        End Get
        Set(ByVal Value As Short)
            _nbNesVifs = Value
        End Set
    End Property

    Public Property NbNesMorts() As Short
        Get
            Return _nbNesMorts
        End Get
        Set(ByVal Value As Short)
            _nbNesMorts = Value
        End Set
    End Property

    Public Property NbAdoptes() As Short
        Get
            Return _nbAdoptes
        End Get
        Set(ByVal Value As Short)
            _nbAdoptes = Value
        End Set
    End Property

    Public Property NbPasses() As Short
        Get
            Return _nbPasses
        End Get
        Set(ByVal Value As Short)
            _nbPasses = Value
        End Set
    End Property

    Public Property NbElimines() As Short
        Get
            Return _nbElimines
        End Get
        Set(ByVal Value As Short)
            _nbElimines = Value
        End Set
    End Property

    Public Property NbSevres() As Short
        Get
            Return _nbSevres
        End Get
        Set(ByVal Value As Short)
            _nbSevres = Value
        End Set
    End Property

    ' Ecrit l'instance de la classe TypPortee dans le fichier de portées, i.e. le fichier FichierPors.
    Public Sub PutInstance(ByRef bw As System.IO.BinaryWriter, ByVal i As Integer)
        ' Ecriture dans le fichier FichierPs.
        bw.BaseStream.Position = (i - 1) * 26
        ' Byte layout of a record: 0-3 female, 4-5 band, 6-7 saillie, 8-11 male, 12-13 conf, then
        ' six 2-byte counters up to byte 25, each little-endian as BinaryWriter writes them.
        bw.Write(_numFemelle)
        bw.Write(_numBande)
        bw.Write(_numSaillie)
        bw.Write(_numMale)
        bw.Write(_conf)
        bw.Write(_nbNesVifs)
        bw.Write(_nbNesMorts)
        ' nbAdoptes is written before nbPasses and nbElimines, the same order GetInstance reads
        ' them in.
        bw.Write(_nbAdoptes)
        bw.Write(_nbPasses)
        bw.Write(_nbElimines)
        bw.Write(_nbSevres)
    End Sub
    ' Ecrit l'instance de la classe TypPortee dans le fichier indiqué
    Public Sub PutInstance(ByVal fileName As String, ByVal i As Integer)
        'Ouverture du fichier
        Dim f As System.IO.FileStream
        ' OpenOrCreate makes the file if it is missing; with 1-based positions, i = 1 writes at
        ' offset 0 and i = 3 at offset 52.
        f = System.IO.File.Open(fileName, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Write)
        ' Closing this writer also closes f, so each call opens and releases the file on its own,
        ' and writing many records this way reopens the file every time.
        Dim bw As New System.IO.BinaryWriter(f)
        'Ecriture
        PutInstance(bw, i)
        'Fermeture
        bw.Close()
    End Sub

    ' Lit l'instance de la classe TypPortee depuis le fichier de portées, i.e. le fichier FichierPors.
    Public Shared Function GetInstance(ByRef br As System.IO.BinaryReader, ByVal i As Integer) As TypPortee
        ' i is 1-based: i = 0 gives a negative position, which the stream rejects, and an i past
        ' the last record makes the first read throw EndOfStreamException.
        br.BaseStream.Position = (i - 1) * 26
        'Lecture

        Dim numFemelle As Integer = br.ReadInt32
        Dim numBande As Short = br.ReadInt16
        Dim numSaillie As Short = br.ReadInt16
        Dim numMale As Integer = br.ReadInt32
        Dim conf As Short = br.ReadInt16
        Dim nbNesVifs As Short = br.ReadInt16
        Dim nbNesMorts As Short = br.ReadInt16
        Dim nbAdoptes As Short = br.ReadInt16
        Dim nbPasses As Short = br.ReadInt16
        Dim nbElimines As Short = br.ReadInt16
        Dim nbSevres As Short = br.ReadInt16

        ' Arguments follow the constructor's order, so nbElimines, read after nbPasses, is passed
        ' before nbAdoptes, and each value still reaches its own field.
        Dim res As New TypPortee(numFemelle, numBande, numSaillie, numMale, conf, _
        nbNesVifs, nbNesMorts, nbElimines, nbAdoptes, nbPasses, nbSevres)

        'Renvoie le résultat
        Return res
    End Function
    ' Lit l'instance de la classe TypPortee depuis le fichier précisé
    Public Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypPortee
        'Ouvre le fichier
        Dim f As System.IO.FileStream
        ' Open mode requires the file to exist, while the write path creates it.
        f = System.IO.File.Open(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Dim br As New System.IO.BinaryReader(f)

        'Récupère la valeur
        Dim res As TypPortee
        ' The Finally closes the reader and the file even when the read throws; the exception
        ' still reaches the caller.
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

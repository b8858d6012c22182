' Converts between one 30-byte fixed-length record and an object with one property per stored
' field. Records are numbered from 1, and both stream overloads seek to (i - 1) * 30 before
' reading or writing, so record 4 starts at byte 90. The stream overloads define the byte layout,
' and the file-name overloads only open the file, delegate and close it. The full constructor
' takes its parameters in the same order as the fields on disk, which is how GetInstance rebuilds
' a record.
Imports Microsoft.VisualBasic
Imports System.IO

Public Class TypFichPortee
    ''' <summary>
    ''' Description des variables utilisees pendant le programme
    ''' </summary>
    ''' 
    Private _enrSuivant As Integer
    ''' <summary>
    ''' _numFemelle sits at offset 4, after _enrSuivant at offset 0. This class only stores and
    ''' returns _enrSuivant; no method here follows it to another record.
    ''' </summary>
    Private _numFemelle As Integer
    Private _numBande As Int16
    Private _numSaillie As Int16
    ''' <summary>
    ''' The only Int32 among the later fields, at offsets 12 to 15. The six counters after _conf run
    ''' from offset 18 to 29.
    ''' </summary>
    Private _numMale As Integer
    Private _conf As Int16
    Private _nbVifs As Int16
    Private _nbMortsNes As Int16
    Private _nbAdoptes As Int16
    Private _nbPasses As Int16
    Private _nbElimines As Int16
    Private _nbSevres As Int16

    ''' <summary>
    ''' The parameter order is the on-disk order, so GetInstance can pass its locals straight
    ''' through. Values are copied without any check.
    ''' </summary>
    Public Sub New(ByVal enrSuivant As Integer, ByVal numFemelle As Integer, _
    ByVal numBande As Int16, ByVal numSaillie As Int16, ByVal numMale As Integer, _
    ByVal conf As Int16, ByVal nbVifs As Int16, ByVal nbMortsNes As Int16, _
    ByVal nbAdoptes As Int16, ByVal nbPasses As Int16, ByVal nbElimines As Int16, _
    ByVal nbSevres As Int16)

        _enrSuivant = enrSuivant
        _numFemelle = numFemelle
        _numBande = numBande
        _numSaillie = numSaillie
        _numMale = numMale
        _conf = conf
        _nbVifs = nbVifs
        _nbMortsNes = nbMortsNes
        _nbAdoptes = nbAdoptes
        _nbPasses = nbPasses
        _nbElimines = nbElimines
        _nbSevres = nbSevres

    End Sub

    ''' <summary>
    ''' Every field starts at zero, which is also what a zero-filled record reads back as.
    ''' </summary>
    Public Sub New()
        ' Constructeur par defaut
        _enrSuivant = 0
        _numFemelle = 0
        _numBande = 0
        _numSaillie = 0
        _numMale = 0
        _conf = 0
        _nbVifs = 0
        _nbMortsNes = 0
        _nbAdoptes = 0
        _nbPasses = 0
        _nbElimines = 0
        _nbSevres = 0
    End Sub


    Public Property EnrSuivant() As Integer
        Get
            Return _enrSuivant
        End Get
        Set(ByVal Value As Integer)
            _enrSuivant = Value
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

    Public Property NumBande() As Int16
        Get
            Return _numBande
        End Get
        Set(ByVal Value As Int16)
            _numBande = Value
        End Set
    End Property

    Public Property NumSaillie() As Int16
        Get
            Return _numSaillie
        End Get
        Set(ByVal Value As Int16)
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

    Public Property Conf() As Int16
        Get
            Return _conf
        End Get
        Set(ByVal Value As Int16)
            _conf = Value
        End Set
    End Property

    Public Property NbVifs() As Int16
        Get
            Return _nbVifs
        End Get

        Set(ByVal Value As Int16)
            _nbVifs = Value
        End Set
    End Property

    Public Property NbMortsNes() As Int16
        Get
            Return _nbMortsNes
        End Get

        Set(ByVal Value As Int16)
            _nbMortsNes = Value
        End Set
    End Property

    Public Property NbAdoptes() As Int16
        Get
            Return _nbAdoptes
        End Get

        Set(ByVal Value As Int16)
            _nbAdoptes = Value
        End Set
    End Property

    Public Property NbPasses() As Int16
        Get
            Return _nbPasses
        End Get

        Set(ByVal Value As Int16)
            _nbPasses = Value
        End Set
    End Property

    Public Property NbElimines() As Int16
        Get
            Return _nbElimines
        End Get

        Set(ByVal Value As Int16)
            _nbElimines = Value
        End Set
    End Property

    Public Property NbSevres() As Int16
        Get
            Return _nbSevres
        End Get

        Set(ByVal Value As Int16)
            _nbSevres = Value
        End Set
    End Property

    ''' <summary>
    ''' Writes record i at byte (i - 1) * 30. The record holds 4 + 4 + 2 + 2 + 4 + 2 + 6×2 = 30
    ''' bytes, so each record ends exactly where the next begins. i must be at least 1, since a
    ''' negative position makes the stream throw.
    ''' </summary>
    Public Overloads Sub PutInstance(ByVal bw As BinaryWriter, ByVal i As Integer)
        ' Calculate the position in the file, then perform write operation
        bw.BaseStream.Position = (i - 1) * 30
        bw.Write(_enrSuivant)
        bw.Write(_numFemelle)
        bw.Write(_numBande)
        bw.Write(_numSaillie)
        bw.Write(_numMale)
        bw.Write(_conf)
        bw.Write(_nbVifs)
        bw.Write(_nbMortsNes)
        bw.Write(_nbAdoptes)
        bw.Write(_nbPasses)
        bw.Write(_nbElimines)
        bw.Write(_nbSevres)
    End Sub

    ' Insertion du tableau des fiches portee dans tportee
    Public Overloads Sub PutInstance(ByVal fileName As String, ByVal i As Integer)
        ' Open the input stream and construct a Binary writer
        Dim bw As BinaryWriter
        ' OpenOrCreate creates the file when it is missing and leaves the other records intact.
        ' Closing bw below also closes fs.
        Dim fs As FileStream = File.Open(fileName, FileMode.OpenOrCreate, FileAccess.Write)
        bw = New BinaryWriter(fs)

        ' Write the values
        PutInstance(bw, i)

        ' Finished, so close the output stream
        bw.Close()

    End Sub

    ' Lecture du fichier tportee  
    Public Overloads Shared Function GetInstance(ByVal br As BinaryReader, ByVal i As Integer) As TypFichPortee

        ' Calculate position in file, then perform read operation

        br.BaseStream.Position = (i - 1) * 30
        ' Reads back in the order PutInstance writes. Short data at the end of the file throws
        ' EndOfStreamException instead of returning a partial record.
        Dim class_enr_suivant As Integer = br.ReadInt32
        Dim class_num_femel As Integer = br.ReadInt32
        Dim class_num_bande As Int16 = br.ReadInt16
        Dim class_num_saillie As Int16 = br.ReadInt16
        Dim class_num_male As Integer = br.ReadInt32
        Dim class_conf As Int16 = br.ReadInt16
        Dim class_nb_vifs As Int16 = br.ReadInt16
        ' class_nb_morts is passed as the nbMortsNes argument, the same position _nbMortsNes has
        ' in PutInstance.
        Dim class_nb_morts As Int16 = br.ReadInt16
        Dim class_nb_adoptes As Int16 = br.ReadInt16
        Dim class_nb_passes As Int16 = br.ReadInt16
        Dim class_nb_elimines As Int16 = br.ReadInt16
        Dim class_nb_sevres As Int16 = br.ReadInt16

        ' Construct and fill a variable of Portee type
        Dim enreg As New TypFichPortee(class_enr_suivant, class_num_femel, _
        class_num_bande, class_num_saillie, class_num_male, class_conf, _
        class_nb_vifs, class_nb_morts, class_nb_adoptes, class_nb_passes, _
        class_nb_elimines, class_nb_sevres)
        Return enreg
    End Function

    ' Lecture du tableau des fiches portee dans tportee
    Public Overloads Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypFichPortee
        Dim text As TypFichPortee, br As BinaryReader
        ' FileMode.Open fails with FileNotFoundException when the file is absent. The Try/Finally
        ' closes br and fs even when the read throws.
        Dim fs As FileStream = File.Open(fileName, FileMode.Open, FileAccess.Read)
        br = New BinaryReader(fs)
        Try
            ' Read & Return the required instance
            text = GetInstance(br, i)
        Finally
            ' Finished, so close the input stream
            br.Close()
        End Try

        ' text is set whenever this line is reached, because a failed read exits through the
        ' Finally block.
        Return text
    End Function

End Class

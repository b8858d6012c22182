Imports Microsoft.VisualBasic
Imports System.IO

''' <summary>
''' Module de description du tableau de structures
''' tEntreeFIC du Fichier des Entrees des Femelles
''' </summary>
''' 

Public Class TypEntree
    ''' <summary>
    ''' Description des variables utilisees pendant le programme
    ''' </summary>
    ''' 

    'private variables

    Private _codeAnimal As Integer
    ''' <summary>
    ''' The fields are laid out in the same order as the 26-byte record that PutInstance writes and
    ''' GetInstance reads.
    ''' </summary>
    Private _dateNaissance As Date
    Private _numBatiment As Int16
    Private _numSalle As Int16
    Private _numCage As Int16
    Private _poidsFemelle As Integer
    Private _noyau_GP As Int16
    Private _codeOp As Int16

    'constructors

    Public Sub New()
        _codeAnimal = 0
        _dateNaissance = fromOldDate(0.0)
        _numBatiment = 0
        _numSalle = 0
        _numCage = 0
        _poidsFemelle = 0
        _noyau_GP = 0
        _codeOp = 0
    End Sub

    ''' <summary>
    ''' Noyau_GP comes in as an Integer but is stored in an Int16 field, so a value outside -32768
    ''' to 32767 raises OverflowException. The operator code is not a parameter: every record built
    ''' here takes CODE_OPERATEUR, including one rebuilt from the file.
    ''' </summary>
    Public Sub New(ByVal codeAnimal As Integer, ByVal dateNaissance As Date, ByVal numBatiment As Int16, ByVal numSalle As Int16, _
                    ByVal numCage As Int16, ByVal poidsFemelle As Integer, ByVal Noyau_GP As Integer)

        _codeAnimal = codeAnimal
        _dateNaissance = dateNaissance
        _numBatiment = numBatiment
        _numSalle = numSalle
        _numCage = numCage
        _poidsFemelle = poidsFemelle
        _noyau_GP = Noyau_GP
        _codeOp = CODE_OPERATEUR

    End Sub

    ' properties

    Property CodeAnimal() As Integer
        Get
            Return _codeAnimal
        End Get
        Set(ByVal Value As Integer)
            _codeAnimal = Value
        End Set
    End Property

    Property DateNaissance() As Date
        Get
            Return _dateNaissance
        End Get
        Set(ByVal Value As Date)
            _dateNaissance = Value
        End Set
    End Property

    Property NumBatiment() As Int16
        Get
            Return _numBatiment
        End Get
        Set(ByVal Value As Int16)
            _numBatiment = Value
        End Set
    End Property

    Property NumSalle() As Int16
        Get
            Return _numSalle
        End Get
        Set(ByVal Value As Int16)
            _numSalle = Value
        End Set
    End Property

    Property NumCage() As Int16
        Get
            Return _numCage
        End Get
        Set(ByVal Value As Int16)
            _numCage = Value
        End Set
    End Property

    ''' <summary>
    ''' The backing field is an Integer and is written as four bytes (grams, for pigs).
    ''' </summary>
    Property PoidsFemelle() As Integer
        Get
            Return _poidsFemelle
        End Get
        Set(ByVal Value As Integer)
            _poidsFemelle = Value
        End Set
    End Property

    Property Noyau_GP() As Int16
        Get
            Return _noyau_GP
        End Get
        Set(ByVal Value As Int16)
            _noyau_GP = Value
        End Set
    End Property

    Property CodeOp() As Integer
        Get
            Return _codeOp
        End Get

        Set(ByVal Value As Integer)
            _codeOp = Value
        End Set
    End Property

    ''' <summary>
    ''' Records are 26 bytes and numbered from 1: i = 1 starts at byte 0 and i = 3 at byte 52. An i
    ''' below 1 gives a negative position, which the stream rejects. A caller writing many records
    ''' can keep one writer open and call this overload directly.
    ''' </summary>
    Public Overloads Sub PutInstance(ByVal bw As BinaryWriter, ByVal i As Integer)
        ' Calculate the position in the file, then perform write operation
        bw.BaseStream.Position = (i - 1) * 26
        bw.Write(_codeAnimal)
        ' GetInstance reads this field back with ReadDouble, so it must take 8 bytes for the
        ' 26-byte layout to hold.
        bw.Write(toOldDate(_dateNaissance))
        bw.Write(_numBatiment)
        bw.Write(_numSalle)
        bw.Write(_numCage)
        bw.Write(_poidsFemelle)
        bw.Write(_noyau_GP)
        bw.Write(_codeOp)
    End Sub

'Insertion du tableau d’entree des femelles dans tentreeFIC

    Public Overloads Sub PutInstance(ByVal fileName As String, ByVal i As Integer)
        ' Open the input stream and construct a Binary writer
        Dim bw As BinaryWriter
        ' OpenOrCreate does not truncate the file, so the other records stay as they are, and
        ' writing past the end extends the file. Closing the writer also closes fs.
        Dim fs As FileStream = File.Open(fileName, FileMode.OpenOrCreate, FileAccess.Write)
        bw = New BinaryWriter(fs)

        ' Write the values
        PutInstance(bw, i)

        ' Finished, so close the output stream
        bw.Close()
    End Sub

'Lecture du fichier tentreeFIC

    Public Overloads Shared Function GetInstance(ByVal br As BinaryReader, ByVal i As Integer) As TypEntree

        ' Calculate position in file, then perform read operation
        br.BaseStream.Position = (i - 1) * 26
        ' Reads must match PutInstance in order and width. Nothing marks field boundaries, so one
        ' mismatch misreads every later field.
        Dim tent_cod_animal As Integer = br.ReadInt32
        ' .Date drops any time of day, so a time set before writing does not come back.
        Dim tent_date_naiss As Date = fromOldDate(br.ReadDouble).Date
        Dim tent_num_batim As Int16 = br.ReadInt16
        Dim tent_num_salle As Int16 = br.ReadInt16
        Dim tent_num_cage As Int16 = br.ReadInt16
        ' The weight is stored as four bytes.
        Dim tent_poids_femel As Integer = br.ReadInt32
        Dim tent_noyau_gp As Int16 = br.ReadInt16
        ' The constructor does not take the operator and sets CODE_OPERATEUR: the stored one is
        ' set back after it.
        Dim tent_code_op As Int16 = br.ReadInt16
        ' Construct and fill a variable of TypEntree type
        Dim enreg As New TypEntree(tent_cod_animal, _
        tent_date_naiss, tent_num_batim, tent_num_salle, _
        tent_num_cage, tent_poids_femel, tent_noyau_gp)
        enreg.CodeOp = tent_code_op

        Return enreg
    End Function

'Lecture du tableau d’entree des femelles dans tentreeFIC
    Public Overloads Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypEntree
        Dim text As TypEntree, br As BinaryReader
        ' FileMode.Open throws if the file is missing. An i beyond the last full record makes the
        ' reader throw EndOfStreamException.
        Dim fs As FileStream = File.Open(fileName, FileMode.Open, FileAccess.Read)
        br = New BinaryReader(fs)

        ' Read & Return the required instance
        text = GetInstance(br, i)

        ' Finished, so close the input stream
        br.Close()

        Return text
    End Function


End Class

''' <summary>
''' Holds one record of sixteen fields (cage location, a female number, a date, _insem, three male
''' numbers, a weight, several codes, _maj and an operator code) and stores it as a fixed 50-byte
''' record in a binary file at byte (i - 1) * 50 for a 1-based index i. PutInstance and GetInstance
''' share the same field order and widths. The date travels as an eight-byte Double through
''' Fichier.toOldDate and fromOldDate. The two full constructors take maj at different positions, so
''' argument order matters when calling them.
''' </summary>
Public Class TypSaillie
    Private _numBatiment, _numSalle, _numCage As Short
    Private _numFemelle As Integer
    Private _dateSaillie As DateTime
    Private _insem As Short
    Private _numMale1, _numMale2, _numMale3, _poidsFemelle As Integer
    Private _concentrationSpz, _codeFamille As Short
    Private _codePere As Integer
    Private _codeFamillePere, _maj, _codeOp As Short

    ''' <summary>
    ''' Blank instance: every number is zero, and the date is whatever Fichier.fromOldDate returns
    ''' for 0.0.
    ''' </summary>
    Public Sub New()
        _numFemelle = 0
        _numBatiment = 0
        _numSalle = 0
        _numCage = 0
        _dateSaillie = Fichier.fromOldDate(0.0)
        _insem = 0
        _numMale1 = 0
        _numMale2 = 0
        _numMale3 = 0
        _poidsFemelle = 0
        _concentrationSpz = 0
        _codeFamille = 0
        _codePere = 0
        _codeFamillePere = 0
        _maj = 0
        _codeOp = 0
    End Sub

    ''' <summary>
    ''' Here maj is the last parameter, and the operator code comes from Thinit.CODE_OPERATEUR.
    ''' </summary>
    Public Sub New(ByVal numBatiment As Short, ByVal numSalle As Short, ByVal numCage As Short, ByVal numFemelle As Integer, _
    ByVal dateSaillie As DateTime, ByVal insem As Short, ByVal numMale1 As Integer, ByVal numMale2 As Integer, _
    ByVal numMale3 As Integer, ByVal poidsFemelle As Integer, ByVal concentrationSpz As Short, ByVal codeFamille As Short, _
    ByVal codePere As Integer, ByVal codeFamillePere As Short, ByVal maj As Short)

        _numFemelle = numFemelle
        _numBatiment = numBatiment
        _numSalle = numSalle
        _numCage = numCage
        _dateSaillie = dateSaillie
        _insem = insem
        _numMale1 = numMale1
        _numMale2 = numMale2
        _numMale3 = numMale3
        _poidsFemelle = poidsFemelle
        _concentrationSpz = concentrationSpz
        _codeFamille = codeFamille
        _codePere = codePere
        _codeFamillePere = codeFamillePere
        _maj = maj
        _codeOp = Thinit.CODE_OPERATEUR
    End Sub

    ''' <summary>
    ''' The parameter order differs from the previous constructor: maj comes right after
    ''' concentrationSpz and before codeFamille, and codeOp is last. GetInstance relies on this
    ''' order. Swapping maj and codeFamille still compiles, because both are Short.
    ''' </summary>
    Public Sub New(ByVal numBatiment As Short, ByVal numSalle As Short, ByVal numCage As Short, ByVal numFemelle As Integer, _
    ByVal dateSaillie As DateTime, ByVal insem As Short, ByVal numMale1 As Integer, ByVal numMale2 As Integer, _
    ByVal numMale3 As Integer, ByVal poidsFemelle As Integer, ByVal concentrationSpz As Short, ByVal maj As Short, ByVal codeFamille As Short, _
    ByVal codePere As Integer, ByVal codeFamillePere As Short, ByVal codeOp As Short)

        _numFemelle = numFemelle
        _numBatiment = numBatiment
        _numSalle = numSalle
        _numCage = numCage
        _dateSaillie = dateSaillie
        _insem = insem
        _numMale1 = numMale1
        _numMale2 = numMale2
        _numMale3 = numMale3
        _poidsFemelle = poidsFemelle
        _concentrationSpz = concentrationSpz
        _codeFamille = codeFamille
        _codePere = codePere
        _codeFamillePere = codeFamillePere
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

    Public Property DateSaillie() As DateTime
        Get
            Return _dateSaillie
        End Get
        Set(ByVal Value As DateTime)
            _dateSaillie = Value
        End Set
    End Property

    ''' <summary>
    ''' The property is Integer but the field is Short. CShort in the setter throws
    ''' OverflowException for values outside -32768 to 32767.
    ''' </summary>
    Public Property Insem() As Integer
        Get
            Return _insem
        End Get
        Set(ByVal Value As Integer)
            _insem = CShort(Value)
        End Set
    End Property

    Public Property NumMale1() As Integer
        Get
            Return _numMale1
        End Get
        Set(ByVal Value As Integer)
            _numMale1 = Value
        End Set
    End Property

    Public Property NumMale2() As Integer
        Get
            Return _numMale2
        End Get
        Set(ByVal Value As Integer)
            _numMale2 = Value
        End Set
    End Property

    Public Property NumMale3() As Integer
        Get
            Return _numMale3
        End Get
        Set(ByVal Value As Integer)
            _numMale3 = Value
        End Set
    End Property

    Public Property PoidsFemelle() As Integer
        Get
            Return _poidsFemelle
        End Get
        Set(ByVal Value As Integer)
            _poidsFemelle = Value
        End Set
    End Property

    Public Property ConcentrationSPZ() As Short
        Get
            Return _concentrationSpz
        End Get
        Set(ByVal Value As Short)
            _concentrationSpz = Value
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

    ''' <summary>
    ''' The field is Integer (four bytes on disk) but the property is Short. The getter narrows with
    ''' CShort, so a stored value above 32767 throws when read through this property.
    ''' </summary>
    Public Property CodePere() As Short
        Get
            Return CShort(_codePere)
        End Get
        Set(ByVal Value As Short)
            _codePere = Value
        End Set
    End Property

    Public Property CodeFamillePere() As Short
        Get
            Return _codeFamillePere
        End Get
        Set(ByVal Value As Short)
            _codeFamillePere = Value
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
    ''' The 50 bytes are: three Int16 (6), Int32 _numFemelle (4), the date as a Double (8), Int16
    ''' _insem (2), four Int32 for the three males and the weight (16), two Int16 (4), Int32
    ''' _codePere (4) and three Int16 (6). Record 3 starts at byte 100.
    ''' </summary>
    Public Sub PutInstance(ByRef bw As IO.BinaryWriter, ByVal i As Integer)
        bw.BaseStream.Position = (i - 1) * 50

        bw.Write(_numBatiment)
        bw.Write(_numSalle)
        bw.Write(_numCage)
        bw.Write(_numFemelle)
        bw.Write(Fichier.toOldDate(_dateSaillie))
        bw.Write(_insem)
        bw.Write(_numMale1)
        bw.Write(_numMale2)
        bw.Write(_numMale3)
        bw.Write(_poidsFemelle)
        bw.Write(_concentrationSpz)
        bw.Write(_codeFamille)
        ' _codePere is Integer, so four bytes are written even though the property exposes a
        ' Short.
        bw.Write(_codePere)
        bw.Write(_codeFamillePere)
        bw.Write(_maj)
        bw.Write(_codeOp)
    End Sub

    Public Sub PutInstance(ByVal fileName As String, ByVal i As Integer)
        ' OpenOrCreate without truncation keeps the surrounding records intact and creates a
        ' missing file.
        Dim fs As IO.FileStream = IO.File.Open(fileName, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
        Dim BW As New IO.BinaryWriter(fs)

        PutInstance(BW, i)
        BW.Close()
    End Sub

    ''' <summary>
    ''' Mirrors PutInstance field by field. Past the end of the file, BinaryReader throws
    ''' EndOfStreamException.
    ''' </summary>
    Public Shared Function GetInstance(ByRef br As IO.BinaryReader, ByVal i As Integer) As TypSaillie
        Dim numBat, numSalle, numCage As Short
        Dim numfemelle, numMale1, numMale2, numMale3, poidsFem As Integer
        Dim insem, ConcSPZ, codeFam, codePere, codeFamPere, maj, codeOp As Short
        Dim dateSaillie As DateTime

        br.BaseStream.Position = (i - 1) * 50

        numBat = br.ReadInt16
        numSalle = br.ReadInt16
        numCage = br.ReadInt16
        numfemelle = br.ReadInt32
        ' .Date keeps only the day of the converted value.
        dateSaillie = Fichier.fromOldDate(br.ReadDouble).Date
        insem = br.ReadInt16
        numMale1 = br.ReadInt32
        numMale2 = br.ReadInt32
        numMale3 = br.ReadInt32
        ' The weight takes four bytes on disk: reading two bytes would misalign every following
        ' field.
        poidsFem = br.ReadInt32
        ConcSPZ = br.ReadInt16
        codeFam = br.ReadInt16
        ' Consumes all four bytes of _codePere to stay aligned, then narrows the value to Short.
        ' CShort throws OverflowException if the stored value does not fit.
        codePere = CShort(br.ReadInt32)
        codeFamPere = br.ReadInt16
        maj = br.ReadInt16
        codeOp = br.ReadInt16

        ' Calls the constructor that takes maj before codeFam and keeps the stored codeOp instead
        ' of the current operator code.
        Dim saillie As New TypSaillie(numBat, numSalle, numCage, numfemelle, dateSaillie, insem, numMale1, numMale2, numMale3, poidsFem, ConcSPZ, maj, codeFam, codePere, codeFamPere, codeOp)
        Return saillie
    End Function

    Public Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypSaillie
        ' The file must already exist, or FileMode.Open throws.
        Dim fs As IO.FileStream = IO.File.Open(fileName, IO.FileMode.Open, IO.FileAccess.Read)
        Dim br As New IO.BinaryReader(fs)
        Dim saillie = GetInstance(br, i)
        br.Close()
        Return saillie
    End Function

End Class

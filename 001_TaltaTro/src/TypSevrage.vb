''' <summary>
''' Holds one record of fourteen fields (cage location, female and male numbers, three counts plus
''' _nbSousMere, a date, two weights, _maj and an operator code) and maps it to a fixed 42-byte
''' record in a binary file, with record i starting at byte (i - 1) * 42. PutInstance and
''' GetInstance write and read the same field sequence. The date passes through Fichier.toOldDate
''' and fromOldDate as an eight-byte Double, and the read keeps only its day. The 13-argument
''' constructor stamps the current operator code, while the 14-argument one, used when reading,
''' keeps the stored code.
''' </summary>
Public Class TypSevrage
    Private _numBatiment, _numSalle, _numCage As Short
    Private _numFemelle, _numMale As Integer
    Private _nbSousMere As Short
    Private _dateSevrage As DateTime
    Private _nbSevres, _nbTatoues, _nbEliminesSevrage, _maj, _codeOp As Short
    Private _poidsFemelle, _poidsPortee As Integer

    ''' <summary>
    ''' All numbers are zero, and the date is what Fichier.fromOldDate returns for 0.0.
    ''' </summary>
    Public Sub New()
        _numBatiment = 0
        _numSalle = 0
        _numCage = 0
        _numFemelle = 0
        _numMale = 0
        _nbSousMere = 0
        _dateSevrage = Fichier.fromOldDate(0.0)
        _nbSevres = 0
        _nbTatoues = 0
        _nbEliminesSevrage = 0
        _poidsFemelle = 0
        _poidsPortee = 0
        _maj = 0
        _codeOp = 0
    End Sub

    ''' <summary>
    ''' For new entries: the operator code comes from Thinit.CODE_OPERATEUR rather than from a
    ''' parameter.
    ''' </summary>
    Public Sub New(ByVal numBatiment As Short, ByVal numSalle As Short, ByVal numCage As Short, ByVal numFemelle As Integer, ByVal numMale As Integer, _
    ByVal nbSousMere As Short, ByVal dateSevrage As DateTime, ByVal nbSevres As Short, ByVal nbTatoues As Short, ByVal nbEliminesSevrage As Short, _
    ByVal poidsFemelle As Integer, ByVal poidsPortee As Integer, ByVal maj As Short)
        _numBatiment = numBatiment
        _numSalle = numSalle
        _numCage = numCage
        _numFemelle = numFemelle
        _numMale = numMale
        _nbSousMere = nbSousMere
        _dateSevrage = dateSevrage
        _nbSevres = nbSevres
        _nbTatoues = nbTatoues
        _nbEliminesSevrage = nbEliminesSevrage
        _poidsFemelle = poidsFemelle
        _poidsPortee = poidsPortee
        _maj = maj
        _codeOp = Thinit.CODE_OPERATEUR
    End Sub

    ''' <summary>
    ''' Full form used by GetInstance. Its parameters follow the same order as the previous
    ''' constructor, with codeOp appended.
    ''' </summary>
    Public Sub New(ByVal numBatiment As Short, ByVal numSalle As Short, ByVal numCage As Short, ByVal numFemelle As Integer, ByVal numMale As Integer, _
    ByVal nbSousMere As Short, ByVal dateSevrage As DateTime, ByVal nbSevres As Short, ByVal nbTatoues As Short, ByVal nbEliminesSevrage As Short, _
    ByVal poidsFemelle As Integer, ByVal poidsPortee As Integer, ByVal maj As Short, ByVal codeOp As Short)


        _numBatiment = numBatiment
        _numSalle = numSalle
        _numCage = numCage
        _numFemelle = numFemelle
        _numMale = numMale
        _nbSousMere = nbSousMere
        _dateSevrage = dateSevrage
        _nbSevres = nbSevres
        _nbTatoues = nbTatoues
        _nbEliminesSevrage = nbEliminesSevrage
        _poidsFemelle = poidsFemelle
        _poidsPortee = poidsPortee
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

    ''' <summary>
    ''' GetInstance keeps only the .Date part, so a time of day set here does not come back from a
    ''' read.
    ''' </summary>
    Public Property DateSevrage() As DateTime
        Get
            Return _dateSevrage
        End Get
        Set(ByVal Value As DateTime)
            _dateSevrage = Value
        End Set
    End Property

    Public Property NbSousMere() As Short
        Get
            Return _nbSousMere
        End Get
        Set(ByVal Value As Short)
            _nbSousMere = Value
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

    Public Property NbTatoues() As Short
        Get
            Return _nbTatoues
        End Get
        Set(ByVal Value As Short)
            _nbTatoues = Value
        End Set
    End Property

    Public Property NbEliminesSevrage() As Short
        Get
            Return _nbEliminesSevrage
        End Get
        Set(ByVal Value As Short)
            _nbEliminesSevrage = Value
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

    Public Property PoidsPortee() As Integer
        Get
            Return _poidsPortee
        End Get
        Set(ByVal Value As Integer)
            _poidsPortee = Value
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
    ''' Little-endian layout: three Int16 (6 bytes), two Int32 (8), Int16 _nbSousMere (2), the date
    ''' as a Double (8), three Int16 (6), two Int32 (8) and two Int16 (4), for 42 bytes. With i = 4
    ''' the write starts at byte 126. With i below 1 the position is negative and the stream throws.
    ''' </summary>
    Public Sub PutInstance(ByRef bw As IO.BinaryWriter, ByVal i As Integer)
        bw.BaseStream.Position = (i - 1) * 42
        bw.Write(_numBatiment)
        bw.Write(_numSalle)
        bw.Write(_numCage)
        bw.Write(_numFemelle)
        bw.Write(_numMale)
        ' _nbSousMere sits between the male number and the date. Moving it in only one of the two
        ' methods would shift every later field.
        bw.Write(_nbSousMere)
        ' The date must stay eight bytes to match ReadDouble in GetInstance.
        bw.Write(Fichier.toOldDate(_dateSevrage))
        bw.Write(_nbSevres)
        bw.Write(_nbTatoues)
        bw.Write(_nbEliminesSevrage)
        bw.Write(_poidsFemelle)
        bw.Write(_poidsPortee)
        bw.Write(_maj)
        bw.Write(_codeOp)
    End Sub

    Public Sub PutInstance(ByVal fileName As String, ByVal i As Integer)
        ' OpenOrCreate without truncation keeps the other records and creates the file if it is
        ' missing.
        Dim fs As IO.FileStream = IO.File.Open(fileName, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
        Dim BW As New IO.BinaryWriter(fs)
        PutInstance(BW, i)
        ' Closing the writer flushes the 42 bytes and closes the file.
        BW.Close()
    End Sub

    ''' <summary>
    ''' Reads the fields back in exactly the write order. A file too short for record i makes
    ''' BinaryReader throw EndOfStreamException.
    ''' </summary>
    Public Shared Function GetInstance(ByRef br As IO.BinaryReader, ByVal i As Integer) As TypSevrage
        Dim numBat, numSalle, numCage, maj, nbSevres, nbTatoues, nbEliminesSevrage, codeOp As Short
        Dim numFemelle As Integer
        Dim nbSousMere As Short
        Dim numMale, poidsPortee, poidsFemelle As Integer
        Dim dateSevrage As DateTime

        br.BaseStream.Position = (i - 1) * 42
        numBat = br.ReadInt16
        numSalle = br.ReadInt16
        numCage = br.ReadInt16
        numFemelle = br.ReadInt32
        numMale = br.ReadInt32
        nbSousMere = br.ReadInt16
        ' .Date strips any time of day from the converted value.
        dateSevrage = Fichier.fromOldDate(br.ReadDouble).Date
        nbSevres = br.ReadInt16
        nbTatoues = br.ReadInt16
        nbEliminesSevrage = br.ReadInt16
        poidsFemelle = br.ReadInt32
        poidsPortee = br.ReadInt32
        maj = br.ReadInt16
        codeOp = br.ReadInt16


        ' The argument order matches the 14-parameter constructor, so the stored codeOp is
        ' preserved.
        Dim sevrage As New TypSevrage(numBat, numSalle, numCage, numFemelle, _
        numMale, nbSousMere, dateSevrage, nbSevres, nbTatoues, nbEliminesSevrage, poidsFemelle, _
        poidsPortee, maj, codeOp)

        Return sevrage
    End Function

    Public Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypSevrage
        Dim fs As IO.FileStream = IO.File.Open(fileName, IO.FileMode.Open, IO.FileAccess.Read)
        Dim br As New IO.BinaryReader(fs)
        ' The Finally block closes the reader and the stream whether GetInstance returns or
        ' throws.
        Try
            Dim sevrage = GetInstance(br, i)
            Return sevrage
        Finally
            br.Close()
        End Try
    End Function

End Class

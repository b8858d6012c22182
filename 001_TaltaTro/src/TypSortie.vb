''' <summary>
''' Holds one record of thirteen fields (an animal code, a date, two codes, cage location, a weight,
''' four more Short fields and an operator code) and maps it to a fixed 36-byte record in a binary
''' file, with record i at byte (i - 1) * 36. Unlike the other record types here, the layout starts
''' with the Int32 _codeAnimal, followed at once by the date. The date travels as an eight-byte
''' Double through Fichier.toOldDate and fromOldDate, and a read keeps only its day. The file-name
''' overloads wrap the stream versions and close the file in a Finally block.
''' </summary>
Public Class TypSortie
    Private _codeAnimal As Integer
    Private _numBatiment, _numSalle, _numCage As Short
    Private _dateSortie As DateTime
    Private _codeTypeSortie, _causeSortie, _refus, _nbJNonConso, _diarrhee, _malade, _codeOp As Short
    Private _poids As Integer

    ''' <summary>
    ''' Blank instance with all numbers zero and the date Fichier.fromOldDate gives for 0.0.
    ''' </summary>
    Public Sub New()
        _codeAnimal = 0
        _dateSortie = Fichier.fromOldDate(0.0)
        _codeTypeSortie = 0
        _causeSortie = 0
        _numBatiment = 0
        _numSalle = 0
        _numCage = 0
        _poids = 0
        _refus = 0
        _nbJNonConso = 0
        _diarrhee = 0
        _malade = 0
        _codeOp = 0
    End Sub

    ''' <summary>
    ''' Takes the location after the two codes, matching the file layout. The operator code is read
    ''' from Thinit.CODE_OPERATEUR.
    ''' </summary>
    Public Sub New(ByVal codeAnimal As Integer, ByVal dateSortie As DateTime, ByVal codeTypeSortie As Short, ByVal causeSortie As Short, _
    ByVal numBatiment As Short, ByVal numSalle As Short, ByVal numCage As Short, ByVal poids As Integer, ByVal refus As Short, _
    ByVal nbJNonConso As Short, ByVal diarrhee As Short, ByVal malade As Short)

        _codeAnimal = codeAnimal
        _dateSortie = dateSortie
        _codeTypeSortie = codeTypeSortie
        _causeSortie = causeSortie
        _numBatiment = numBatiment
        _numSalle = numSalle
        _numCage = numCage
        _poids = poids
        _refus = refus
        _nbJNonConso = nbJNonConso
        _diarrhee = diarrhee
        _malade = malade
        _codeOp = Thinit.CODE_OPERATEUR
    End Sub

    ''' <summary>
    ''' Same parameter order with codeOp added. GetInstance uses this constructor so the stored code
    ''' is kept.
    ''' </summary>
    Public Sub New(ByVal codeAnimal As Integer, ByVal dateSortie As DateTime, ByVal codeTypeSortie As Short, ByVal causeSortie As Short, _
    ByVal numBatiment As Short, ByVal numSalle As Short, ByVal numCage As Short, ByVal poids As Integer, ByVal refus As Short, _
    ByVal nbJNonConso As Short, ByVal diarrhee As Short, ByVal malade As Short, ByVal codeOp As Short)

        _codeAnimal = codeAnimal
        _dateSortie = dateSortie
        _codeTypeSortie = codeTypeSortie
        _causeSortie = causeSortie
        _numBatiment = numBatiment
        _numSalle = numSalle
        _numCage = numCage
        _poids = poids
        _refus = refus
        _nbJNonConso = nbJNonConso
        _diarrhee = diarrhee
        _malade = malade
        _codeOp = codeOp
    End Sub

    Public Property CodeAnimal() As Integer
        Get
            Return _codeAnimal
        End Get
        Set(ByVal Value As Integer)
            _codeAnimal = Value
        End Set
    End Property

    Public Property DateSortie() As DateTime
        Get
            Return _dateSortie
        End Get
        Set(ByVal Value As DateTime)
            _dateSortie = Value
        End Set
    End Property

    Public Property CodeTypeSortie() As Short
        Get
            Return _codeTypeSortie
        End Get
        Set(ByVal Value As Short)
            _codeTypeSortie = Value
        End Set
    End Property

    Public Property CauseSortie() As Short
        Get
            Return _causeSortie
        End Get
        Set(ByVal Value As Short)
            _causeSortie = Value
        End Set
    End Property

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

    Public Property Poids() As Integer
        Get
            Return _poids
        End Get
        Set(ByVal Value As Integer)
            _poids = Value
        End Set
    End Property

    Public Property Refus() As Short
        Get
            Return _refus
        End Get
        Set(ByVal Value As Short)
            _refus = Value
        End Set
    End Property

    Public Property NbJNonConso() As Short
        Get
            Return _nbJNonConso
        End Get
        Set(ByVal Value As Short)
            _nbJNonConso = Value
        End Set
    End Property

    Public Property Diarrhee() As Short
        Get
            Return _diarrhee
        End Get
        Set(ByVal Value As Short)
            _diarrhee = Value
        End Set
    End Property

    Public Property Malade() As Short
        Get
            Return _malade
        End Get
        Set(ByVal Value As Short)
            _malade = Value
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
    ''' Layout: Int32 _codeAnimal (4), the date as a Double (8), five Int16 (10), Int32 _poids (4)
    ''' and five Int16 (10), for 36 bytes. Record 2 starts at byte 36 and record 10 at byte 324.
    ''' </summary>
    Public Sub PutInstance(ByVal bw As IO.BinaryWriter, ByVal i As Integer)
        bw.BaseStream.Position = (i - 1) * 36

        bw.Write(_codeAnimal)
        ' Written at byte 4 of the record. ReadDouble in GetInstance expects exactly these eight
        ' bytes at this place.
        bw.Write(Fichier.toOldDate(_dateSortie))
        bw.Write(_codeTypeSortie)
        bw.Write(_causeSortie)
        bw.Write(_numBatiment)
        bw.Write(_numSalle)
        bw.Write(_numCage)
        ' _poids is an Integer of four bytes, placed between the cage number and _refus.
        bw.Write(_poids)
        bw.Write(_refus)
        bw.Write(_nbJNonConso)
        bw.Write(_diarrhee)
        bw.Write(_malade)
        bw.Write(_codeOp)
    End Sub

    Public Sub PutInstance(ByVal fileName As String, ByVal i As Integer)
        ' OpenOrCreate without truncation: a missing file is created and the other records are
        ' left untouched.
        Dim fs As IO.FileStream = IO.File.Open(fileName, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
        Dim bw As New IO.BinaryWriter(fs)
        ' The Finally block closes the writer, and with it the file, even if the seek or a write
        ' throws.
        Try
            PutInstance(bw, i)
        Finally
            bw.Close()
        End Try
    End Sub

    Public Shared Function GetInstance(ByVal br As IO.BinaryReader, ByVal i As Integer) As TypSortie
        Dim codeAnimal As Integer
        Dim dateSortie As DateTime
        Dim codeTypeSortie, causeSortie, numBatiment, numSalle, numCage, refus, nbJNonConso, diarrhee, malade, codeOp As Short
        Dim poids As Integer

        ' Uses the same 1-based index as PutInstance. With i = 0 the position is negative, which
        ' the stream rejects. A record past the end ends in EndOfStreamException.
        br.BaseStream.Position = (i - 1) * 36
        codeAnimal = br.ReadInt32
        ' .Date drops any time of day.
        dateSortie = Fichier.fromOldDate(br.ReadDouble).Date
        codeTypeSortie = br.ReadInt16
        causeSortie = br.ReadInt16
        numBatiment = br.ReadInt16
        numSalle = br.ReadInt16
        numCage = br.ReadInt16
        poids = br.ReadInt32
        refus = br.ReadInt16
        nbJNonConso = br.ReadInt16
        diarrhee = br.ReadInt16
        malade = br.ReadInt16
        codeOp = br.ReadInt16

        ' Uses the 13-parameter constructor so the stored operator code survives the read.
        Dim sortie As New TypSortie(codeAnimal, dateSortie, _
        codeTypeSortie, causeSortie, numBatiment, numSalle, numCage, _
        poids, refus, nbJNonConso, diarrhee, malade, codeOp)

        Return sortie
    End Function

    Public Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypSortie
        ' FileMode.Open means the file must already exist.
        Dim fs As IO.FileStream = IO.File.Open(fileName, IO.FileMode.Open, IO.FileAccess.Read)
        Dim br As New IO.BinaryReader(fs)
        Dim sortie As TypSortie
        Try
            sortie = GetInstance(br, i)
        Finally
            br.Close()
        End Try
        Return sortie
    End Function
End Class

''' <summary>
''' Holds a record of cage numbers, _cageHaute, a count (_nbPetits), two weights, a date and an
''' operator code, and stores it as a fixed 28-byte record in a binary file at byte (i - 1) * 28 for
''' a 1-based index i. Dates go through Fichier.toOldDate and Fichier.fromOldDate as an eight-byte
''' Double on disk, and only the calendar day comes back on a read. The two weights are Integer
''' fields exposed as Double properties. Unlike the other record readers here, GetInstance catches
''' any read error and returns a blank instance.
''' </summary>
Public Class TypPeseeEng
    Private _numBatiment, _numSalle, _numCage, _cageHaute, _nbPetits, _codeOp As Short
    Private _poidsPrec, _poidsCage As Integer
    Private _datePrec As DateTime

    ''' <summary>
    ''' _datePrec defaults to the current date and time, not to a converted zero date as in the
    ''' other record types.
    ''' </summary>
    Public Sub New()
        _numBatiment = 0
        _numSalle = 0
        _numCage = 0
        _cageHaute = 0
        _nbPetits = 0
        _poidsPrec = 0
        _datePrec = DateTime.Now
        _poidsCage = 0
        _codeOp = 0
    End Sub

    ''' <summary>
    ''' Stamps the operator code from Thinit.CODE_OPERATEUR; the nine-argument form below keeps a
    ''' code given by the caller.
    ''' </summary>
    Public Sub New(ByVal numBatiment As Short, ByVal numSalle As Short, ByVal numCage As Short, ByVal cageHaute As Short, _
    ByVal nbPetits As Short, ByVal poidsPrec As Integer, ByVal datePrec As DateTime, ByVal poidsCage As Integer)
        _numBatiment = numBatiment
        _numSalle = numSalle
        _numCage = numCage
        _cageHaute = cageHaute
        _nbPetits = nbPetits
        _poidsPrec = poidsPrec
        _datePrec = datePrec
        _poidsCage = poidsCage
        _codeOp = Thinit.CODE_OPERATEUR
    End Sub

    Public Sub New(ByVal numBatiment As Short, ByVal numSalle As Short, ByVal numCage As Short, ByVal cageHaute As Short, _
    ByVal nbPetits As Short, ByVal poidsPrec As Integer, ByVal datePrec As DateTime, ByVal poidsCage As Integer, _
    ByVal codeOp As Short)
        _numBatiment = numBatiment
        _numSalle = numSalle
        _numCage = numCage
        _cageHaute = cageHaute
        _nbPetits = nbPetits
        _poidsPrec = poidsPrec
        _datePrec = datePrec
        _poidsCage = poidsCage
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

    Public Property CageHaute() As Short
        Get
            Return _cageHaute
        End Get
        Set(ByVal Value As Short)
            _cageHaute = Value
        End Set
    End Property

    Public Property NbPetits() As Short
        Get
            Return _nbPetits
        End Get
        Set(ByVal Value As Short)
            _nbPetits = Value
        End Set
    End Property

    ''' <summary>
    ''' The value is stored as Integer. The setter rounds with CInt, which uses banker's rounding,
    ''' so 12.6 becomes 13 and 12.5 becomes 12. A value outside the Integer range throws
    ''' OverflowException.
    ''' </summary>
    Public Property PoidsPrec() As Double
        Get
            Return _poidsPrec
        End Get
        Set(ByVal Value As Double)
            _poidsPrec = CInt(Value)
        End Set
    End Property

    Public Property DatePrec() As DateTime
        Get
            Return _datePrec
        End Get
        Set(ByVal Value As DateTime)
            _datePrec = Value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same Integer storage and CInt rounding as PoidsPrec.
    ''' </summary>
    Public Property PoidsCage() As Double
        Get
            Return _poidsCage
        End Get
        Set(ByVal Value As Double)
            _poidsCage = CInt(Value)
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
    ''' Layout: five Int16 (10 bytes), Int32 _poidsPrec (4), the date as a Double (8), Int32
    ''' _poidsCage (4) and Int16 _codeOp (2), for 28 bytes. For i = 2 the record starts at byte 28.
    ''' </summary>
    Public Sub PutInstance(ByVal bw As IO.BinaryWriter, ByVal i As Integer)

        bw.BaseStream.Position = (i - 1) * 28
        bw.Write(_numBatiment)
        bw.Write(_numSalle)
        bw.Write(_numCage)
        bw.Write(_cageHaute)
        bw.Write(_nbPetits)
        bw.Write(_poidsPrec)
        ' GetInstance reads this value back with ReadDouble, so it must stay eight bytes to keep
        ' _poidsCage and _codeOp aligned.
        bw.Write(Fichier.toOldDate(_datePrec))
        bw.Write(_poidsCage)
        bw.Write(_codeOp)
    End Sub

    Public Sub PutInstance(ByVal fileName As String, ByVal i As Integer)
        ' OpenOrCreate without truncation leaves the other records in place and creates the file
        ' if it is missing.
        Dim fs As IO.FileStream = IO.File.Open(fileName, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
        Dim BW As New IO.BinaryWriter(fs)

        PutInstance(BW, i)
        BW.Close()
    End Sub

    Public Shared Function GetInstance(ByVal br As IO.BinaryReader, ByVal i As Integer) As TypPeseeEng

        Dim numBat, numSalle, numCage, cageHaute, nbPetits As Short
        Dim poidsPrec As Integer
        Dim datePrec As DateTime
        Dim poidsCage As Integer
        Dim codeOp As Short
        ' Any exception, for example EndOfStreamException past the last record or a negative
        ' position for i < 1, returns a blank instance instead of propagating. Callers that need
        ' to detect a failed read must inspect the returned fields.
        Try
            br.BaseStream.Position = (i - 1) * 28

            numBat = br.ReadInt16
            numSalle = br.ReadInt16
            numCage = br.ReadInt16
            cageHaute = br.ReadInt16
            nbPetits = br.ReadInt16
            poidsPrec = br.ReadInt32
            ' .Date drops any time of day from the converted value.
            datePrec = Fichier.fromOldDate(br.ReadDouble).Date
            poidsCage = br.ReadInt32
            codeOp = br.ReadInt16
            Return New TypPeseeEng(numBat, numSalle, numCage, cageHaute, nbPetits, poidsPrec, datePrec, poidsCage, codeOp)
        Catch ex As Exception
            Return New TypPeseeEng()
        End Try

    End Function

    Public Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypPeseeEng
        ' Read errors are caught inside GetInstance(br, i), so the exceptions that reach the
        ' caller come from opening the file, which must already exist.
        Dim fs As IO.FileStream = IO.File.Open(fileName, IO.FileMode.Open, IO.FileAccess.Read)
        Dim br As New IO.BinaryReader(fs)
        Dim pesee = GetInstance(br, i)
        br.Close()
        Return pesee
    End Function
End Class

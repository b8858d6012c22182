''' <summary>
''' Holds one record of seven numeric fields (building, room and cage numbers, a female number,
''' _nbMorts, _Maj and an operator code) and maps it to a fixed 16-byte record in a binary file.
''' Records use a 1-based index, so record i starts at byte (i - 1) * 16. PutInstance and
''' GetInstance must write and read the fields in the same order and widths, or every later field
''' shifts. The file-name overloads open the file, delegate to the stream versions and close it
''' again.
''' </summary>
Public Class TypMortCage
    Private _numBatiment, _numSalle, _numCage As Short
    Private _numFemelle As Integer
    Private _nbMorts, _Maj, _codeOp As Short

    ''' <summary>
    ''' All fields are zero, including the operator code, so a blank instance written out is 16 zero
    ''' bytes.
    ''' </summary>
    Public Sub New()
        _numFemelle = 0
        _numBatiment = 0
        _numSalle = 0
        _numCage = 0
        _nbMorts = 0
        _Maj = 0
        _codeOp = 0
    End Sub

    ''' <summary>
    ''' For new entries: _Maj starts at 0, and the operator code is taken from Thinit.CODE_OPERATEUR
    ''' when the object is built rather than passed in.
    ''' </summary>
    Public Sub New(ByVal numBatiment As Short, ByVal numSalle As Short, ByVal numCage As Short, ByVal numFemelle As Integer, ByVal nbMorts As Short)
        _numFemelle = numFemelle
        _numBatiment = numBatiment
        _numSalle = numSalle
        _numCage = numCage
        _nbMorts = nbMorts
        _Maj = 0
        _codeOp = Thinit.CODE_OPERATEUR
    End Sub

    ''' <summary>
    ''' Full constructor used by GetInstance, so the values read from disk, including the stored
    ''' operator code, are kept as they are.
    ''' </summary>
    Public Sub New(ByVal numBatiment As Short, ByVal numSalle As Short, ByVal numCage As Short, ByVal numFemelle As Integer, ByVal nbMorts As Short, ByVal Maj As Short, ByVal codeOp As Short)
        _numFemelle = numFemelle
        _numBatiment = numBatiment
        _numSalle = numSalle
        _numCage = numCage
        _nbMorts = nbMorts
        _Maj = Maj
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

    Public Property NbMorts() As Short
        Get
            Return _nbMorts
        End Get
        Set(ByVal Value As Short)
            _nbMorts = Value
        End Set
    End Property

    Public Property Maj() As Short
        Get
            Return _Maj
        End Get
        Set(ByVal Value As Short)
            _Maj = Value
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
    ''' Little-endian layout: three Int16 (6 bytes), one Int32 (4), then three Int16 (6), for 16
    ''' bytes. With i = 3 the write starts at byte 32. With i = 0 the position is negative and the
    ''' stream rejects it. Writing past the current end extends the file.
    ''' </summary>
    Public Sub PutInstance(ByRef bw As IO.BinaryWriter, ByVal i As Integer)
        bw.BaseStream.Position = (i - 1) * 16
        bw.Write(_numBatiment)
        bw.Write(_numSalle)
        bw.Write(_numCage)
        bw.Write(_numFemelle)
        bw.Write(_nbMorts)
        bw.Write(_Maj)
        bw.Write(_codeOp)
    End Sub

    Public Sub PutInstance(ByVal fileName As String, ByVal i As Integer)
        ' OpenOrCreate without truncation keeps the other records, so only the 16 bytes of record
        ' i are overwritten; a missing file is created.
        Dim fs As IO.FileStream = IO.File.Open(fileName, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
        Dim BW As New IO.BinaryWriter(fs)

        PutInstance(BW, i)
        ' Closing the writer also closes the file stream and flushes the written bytes.
        BW.Close()
    End Sub

    ''' <summary>
    ''' Reads the fields in exactly the order PutInstance writes them. An index past the last full
    ''' record makes BinaryReader throw EndOfStreamException.
    ''' </summary>
    Public Shared Function GetInstance(ByRef br As IO.BinaryReader, ByVal i As Integer) As TypMortCage
        Dim numBat, numSalle, numCage, nbMorts, Maj, codeOp As Short
        Dim numFemelle As Integer

        br.BaseStream.Position = (i - 1) * 16

        numBat = br.ReadInt16
        numSalle = br.ReadInt16
        numCage = br.ReadInt16
        numFemelle = br.ReadInt32
        nbMorts = br.ReadInt16
        Maj = br.ReadInt16
        codeOp = br.ReadInt16

        Dim mortCage As New TypMortCage(numBat, numSalle, numCage, numFemelle, nbMorts, Maj, codeOp)
        Return mortCage
    End Function

    Public Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypMortCage
        ' The file must already exist (FileMode.Open). The Using blocks close the reader and the
        ' stream even when the read throws.
        Using fs As IO.FileStream = IO.File.Open(fileName, IO.FileMode.Open, IO.FileAccess.Read)
            Using br As New IO.BinaryReader(fs)
                Return GetInstance(br, i)
            End Using
        End Using
    End Function
End Class

''' <summary>
''' Holds one cage change of an animal, made of the building, room, cage, date and operator code. It
''' reads and writes the change as a fixed 20-byte record in a binary file, with record i starting
''' at byte (i - 1) * 20. The field order and sizes in PutInstance and GetInstance must match: a
''' 4-byte integer, an 8-byte double from toOldDate, then four 2-byte shorts. The file-name
''' overloads open the file, call the stream overload and close it.
''' </summary>
Public Class TypChangeCage

    Private _codeAnimal As Integer
    Private _dateChangement As Date
    Private _numBatiment As Short
    Private _numSalle As Short
    Private _numCage As Short
    Private _codeOp As Short

    Public Sub New()
        _codeAnimal = 0
        ' The default date is whatever fromOldDate returns for 0, the same conversion used when a
        ' record is read.
        _dateChangement = fromOldDate(0)
        _numBatiment = 0
        _numSalle = 0
        _numCage = 0
        _codeOp = 0
    End Sub
    'a utiliser dans le cas des femelles
    'ou le code operateur du logiciel est donné
    Public Sub New(ByVal codeAnimal As Integer, ByVal dateChangement As Date, _
    ByVal numBatiment As Short, ByVal numSalle As Short, ByVal numCage As Short)
        ' This constructor takes the operator code from the global CODE_OPERATEUR instead of a
        ' parameter.
        _codeAnimal = codeAnimal
        _dateChangement = dateChangement
        _numBatiment = numBatiment
        _numSalle = numSalle
        _numCage = numCage
        _codeOp = CODE_OPERATEUR
    End Sub
    'constructeur general
    Public Sub New(ByVal codeAnimal As Integer, ByVal dateChangement As Date, _
ByVal numBatiment As Short, ByVal numSalle As Short, ByVal numCage As Short, _
ByVal codeOp As Short)
        _codeAnimal = codeAnimal
        _dateChangement = dateChangement
        _numBatiment = numBatiment
        _numSalle = numSalle
        _numCage = numCage
        _codeOp = codeOp
    End Sub

    Public Property CodeAnimal() As Integer
        Get
            CodeAnimal = _codeAnimal
        End Get
        Set(ByVal Value As Integer)
            _codeAnimal = Value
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

    Public Property DateChangement() As Date
        Get
            DateChangement = _dateChangement
        End Get
        Set(ByVal Value As Date)
            _dateChangement = Value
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

    Public Property CodeOperateur() As Short
        Get
            CodeOperateur = _codeOp
        End Get
        Set(ByVal Value As Short)
            _codeOp = Value
        End Set
    End Property


    Public Sub PutInstance(ByRef bw As System.IO.BinaryWriter, ByVal i As Integer)
        ' Record 3 starts at byte 40, and 4 + 8 + 2 + 2 + 2 + 2 = 20, so records never overlap.
        ' Setting the position past the end and writing extends the file.
        bw.BaseStream.Position = (i - 1) * 20
        bw.Write(_codeAnimal)
        bw.Write(toOldDate(_dateChangement))
        bw.Write(_numBatiment)
        bw.Write(_numSalle)
        bw.Write(_numCage)
        bw.Write(_codeOp)

    End Sub

    ''' <summary>
    ''' Opens the file with OpenOrCreate, so a missing file is created and record i is written at
    ''' its offset. Closing the BinaryWriter also closes the FileStream and flushes the record.
    ''' </summary>
    Public Sub PutInstance(ByVal fileName As String, ByVal i As Integer)
        Dim bw As System.IO.BinaryWriter

        ' open file
        Dim fs As System.IO.FileStream = System.IO.File.Open(fileName, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Write)
        bw = New System.IO.BinaryWriter(fs)
        'write to file
        PutInstance(bw, i)
        ' close files
        bw.Close()

    End Sub


    Public Shared Function GetInstance(ByRef br As System.IO.BinaryReader, ByVal i As Integer) As TypChangeCage
        Dim enr As TypChangeCage
        br.BaseStream.Position = (i - 1) * 20
        Dim codeAnimal As Integer = br.ReadInt32
        ' Only the date part is kept, because .Date drops any time of day carried by the stored
        ' double.
        Dim dateChangement As Date = fromOldDate(br.ReadDouble()).Date
        Dim numBatiment As Short = br.ReadInt16
        Dim numSalle As Short = br.ReadInt16
        Dim numCage As Short = br.ReadInt16
        Dim codeOp As Short = br.ReadInt16
        ' The six-argument constructor keeps the operator code stored in the file rather than
        ' replacing it with CODE_OPERATEUR.
        enr = New TypChangeCage(codeAnimal, dateChangement, numBatiment, numSalle, numCage, codeOp)
        Return enr
    End Function

    Public Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypChangeCage
        Dim enr As TypChangeCage   ' retour 
        Dim br As System.IO.BinaryReader

        ' open file
        Dim fs As _
        System.IO.FileStream = System.IO.File.Open(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        ' The file is opened read-only with FileMode.Open, so a missing file throws. The Finally
        ' closes the reader and its stream even when the read fails, for example past the end of
        ' the file.
        br = New System.IO.BinaryReader(fs)

        'read from file
        Try
            enr = GetInstance(br, i)
        Finally
            'close file
            br.Close()
        End Try

        Return enr

    End Function

End Class

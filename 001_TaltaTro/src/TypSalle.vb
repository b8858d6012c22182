''' <summary>
''' Pairs a building number with a room number and stores them as a 4-byte record of two Int16
''' values in a binary file. Record i uses a 1-based index and starts at byte (i - 1) * 4; for
''' example, i = 5 starts at byte 16.
''' </summary>
Public Class TypSalle
    Private _numBatiment, _numSalle As Short

    Public Sub New(ByVal numBatiment As Short, ByVal numSalle As Short)
        _numBatiment = numBatiment
        _numSalle = numSalle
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

    ''' <summary>
    ''' Uses FileMode.Open, not OpenOrCreate, so the file must exist before a room can be written.
    ''' Bytes outside the record are kept.
    ''' </summary>
    Public Sub PutInstance(ByVal fileName As String, ByVal i As Short)
        Dim fs As IO.FileStream = IO.File.Open(fileName, IO.FileMode.Open, IO.FileAccess.Write)
        Dim BW As New IO.BinaryWriter(fs)

        PutInstance(BW, i)
        BW.Close()
    End Sub

    Public Sub PutInstance(ByVal bw As IO.BinaryWriter, ByVal i As Short)
        bw.BaseStream.Position = (i - 1) * 4
        bw.Write(_numBatiment)
        bw.Write(_numSalle)
    End Sub

    Public Shared Function GetInstance(ByVal br As IO.BinaryReader, ByVal i As Short) As TypSalle
        Dim numBat, numSalle As Short
        br.BaseStream.Position = (i - 1) * 4
        numBat = br.ReadInt16
        numSalle = br.ReadInt16

        Dim salle As New TypSalle(numBat, numSalle)
        Return salle
    End Function

    ''' <summary>
    ''' The Finally block closes the reader and its stream even when the read throws, for example
    ''' EndOfStreamException past the last record.
    ''' </summary>
    Public Shared Function GetInstance(ByVal fileName As String, ByVal i As Short) As TypSalle
        Dim fs As IO.FileStream = IO.File.Open(fileName, IO.FileMode.Open, IO.FileAccess.Read)
        Dim br As New IO.BinaryReader(fs)
        Dim salle As TypSalle
        Try
            salle = GetInstance(br, i)
        Finally
            br.Close()
        End Try
        Return salle
    End Function
End Class

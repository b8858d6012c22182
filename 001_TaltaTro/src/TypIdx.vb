Imports Microsoft.VisualBasic
Imports System.IO

''' <summary>
''' Each index entry is 12 bytes: _numFemelle (4 bytes), then _rang, _codeBatiment, _codeSalle and
''' _codeCage (2 bytes each).
''' </summary>
Public Class TypIdx
    ''' <summary>
    ''' Description des variables utilisees pendant le programme
    ''' </summary>
    ''' 

    ' private local variables
    Private _numFemelle As Integer
    Private _rang As Int16
    Private _codeBatiment As Int16
    Private _codeSalle As Int16
    Private _codeCage As Int16

    ' constructors
    Public Sub New()
        ' Each field is assigned from its own property, which returns the field's current default.
        ' So every field ends up as 0.
        _numFemelle = NumFemelle
        _rang = Rang
        _codeBatiment = Code_batiment
        _codeSalle = Code_salle
        _codeCage = Code_cage
    End Sub

    Public Sub New(ByVal numFemelle As Integer, ByVal rang As Int16)
        _numFemelle = numFemelle
        _rang = rang
        ' The property reads return the fields' defaults here, so the building, room and cage
        ' codes stay 0.
        _codeBatiment = Code_batiment
        _codeSalle = Code_salle
        _codeCage = Code_cage
    End Sub

    Public Sub New(ByVal numFemelle As Integer, ByVal rang As Int16, _
       ByVal codeBatiment As Int16, ByVal codeSalle As Int16, ByVal codeCage As Int16)

        _numFemelle = numFemelle
        _rang = rang
        _codeBatiment = codeBatiment
        _codeSalle = codeSalle
        _codeCage = codeCage
    End Sub

    ' properties
    Public Property NumFemelle() As Integer
        Get
            Return _numFemelle
        End Get
        Set(ByVal Value As Integer)
            _numFemelle = Value
        End Set
    End Property

    Public Property Rang() As Int16
        Get
            Return _rang
        End Get
        Set(ByVal Value As Int16)
            _rang = Value
        End Set
    End Property

    Public Property Code_batiment() As Int16
        Get
            Return _codeBatiment
        End Get

        Set(ByVal Value As Int16)
            _codeBatiment = Value
        End Set
    End Property

    Public Property Code_salle() As Int16
        Get
            Return _codeSalle
        End Get

        Set(ByVal Value As Int16)
            _codeSalle = Value
        End Set
    End Property

    Public Property Code_cage() As Int16
        Get
            Return _codeCage
        End Get

        Set(ByVal Value As Int16)
            _codeCage = Value
        End Set
    End Property

    ''' <summary>
    ''' Entries are numbered from 1: i = 1 starts at byte 0 and i = 10 at byte 108. The write order
    ''' must match the read order in GetInstance.
    ''' </summary>
    Public Overloads Sub PutInstance(ByRef bw As BinaryWriter, ByVal i As Integer)
        ' Calculate the position in the file, then perform write operation
        bw.BaseStream.Position = (i - 1) * 12
        bw.Write(_numFemelle)
        bw.Write(_rang)
        bw.Write(_codeBatiment)
        bw.Write(_codeSalle)
        bw.Write(_codeCage)

    End Sub

    ' Insertion du tableau d'index dans tidxFIC
    Public Overloads Sub PutInstance(ByVal fileName As String, ByVal i As Integer)
        ' Open the input stream and construct a Binary writer
        Dim bw As BinaryWriter
        ' OpenOrCreate keeps the other entries, and a write past the end extends the file. Closing
        ' the writer also closes fs.
        Dim fs As FileStream = File.Open(fileName, FileMode.OpenOrCreate, FileAccess.Write)
        bw = New BinaryWriter(fs)

        ' Write the values
        PutInstance(bw, i)

        ' Finished, so close the output stream
        bw.Close()
    End Sub

    ' Lecture du fichier tidxFIC

    Public Overloads Shared Function GetInstance(ByRef br As BinaryReader, ByVal i As Integer) As TypIdx

        ' Calculate position in file, then perform read operation
        br.BaseStream.Position = (i - 1) * 12
        ' Reads must match PutInstance in order and width.
        Dim Index_num_femel As Integer = br.ReadInt32
        Dim Index_rang As Int16 = br.ReadInt16
        Dim Index_num_batim As Int16 = br.ReadInt16
        Dim Index_num_salle As Int16 = br.ReadInt16
        Dim Index_num_cage As Int16 = br.ReadInt16

        ' Construct and fill a variable of TypIdx type
        Dim enreg As New TypIdx(Index_num_femel, Index_rang, _
        Index_num_batim, Index_num_salle, Index_num_cage)
        Return enreg
    End Function

    ' Lecture du tableau d'index dans tidxFIC
    Public Overloads Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypIdx
        Dim text As TypIdx, br As BinaryReader
        ' FileMode.Open throws if the file is missing. An i past the last full entry throws
        ' EndOfStreamException.
        Dim fs As FileStream = File.Open(fileName, FileMode.Open, FileAccess.Read)
        br = New BinaryReader(fs)

        ' Read & Return the required instance
        Try
            text = GetInstance(br, i)
        Finally
            ' Finished, so close the input stream
            br.Close()
        End Try

        Return text
    End Function

End Class

''' <summary>
''' Adoption record stored as fixed 38-byte records: 4 + 8 + 4 + 20 + 2.
''' </summary>
Public Class TypAdoption

    ' fichier d'adoptions des femelles

    '############################### Attributs #######################
    'Note : On injecte ici les attributs de la table ADOPTION de la base Taltevel

    Private _numFemelle As Integer
    Private _dateAdoption As Date
    Private _codeAnimal As Integer
    Private _numPuce As String
    Private _poids As Short

    ' Constructeurs
    Public Sub New()
        ' attributs affectés à leur valeur par défaut
        _numFemelle = 0
        ' The default date is whatever fromOldDate returns for 0.
        _dateAdoption = fromOldDate(0)
        _codeAnimal = 0
        NumPuce = ""
        _poids = 0
    End Sub

    Public Sub New(ByVal numFemelle As Integer, ByVal dateAdoption As Date, _
                ByVal codeAnimal As Integer, ByVal numPuce As String, ByVal poids As Short)

        _numFemelle = numFemelle
        _dateAdoption = dateAdoption
        _codeAnimal = codeAnimal
        _numPuce = numPuce
        _poids = poids
    End Sub

    ' propriétés

    Public Property NumFemelle() As Integer
        Get
            NumFemelle = _numFemelle
        End Get
        Set(ByVal Value As Integer)
            _numFemelle = Value
        End Set
    End Property

    Public Property DateAdoption() As Date
        Get
            DateAdoption = _dateAdoption
        End Get
        Set(ByVal Value As Date)
            _dateAdoption = Value
        End Set
    End Property

    Public Property CodeAnimal() As Integer
        Get
            CodeAnimal = _codeAnimal
        End Get
        Set(ByVal Value As Integer)
            _codeAnimal = Value
        End Set
    End Property

    Public Property NumPuce() As String
        Get
            NumPuce = _numPuce
        End Get
        Set(ByVal Value As String)
            _numPuce = Value
        End Set
    End Property

    Public Property Poids() As Short
        Get
            Poids = _poids
        End Get
        Set(ByVal Value As Short)
            _poids = Value
        End Set
    End Property

    '########################### Methodes ###########################

    Public Sub PutInstance(ByRef bw As System.IO.BinaryWriter, ByVal pos As Integer)
        ' Voir _Documentation
        ' la longueur d'enregistrement fixe = 38

        Dim c As Char

        ' Positions are 1-based: pos 1 starts at byte 0 and pos 3 at byte 76. pos 0 gives a
        ' negative offset.
        bw.BaseStream.Position = (pos - 1) * 38

        'écrire NumFemelle (Integer) - 4 bytes
        bw.Write(_numFemelle)

        'écrire DateAdoption (Double) - 8 bytes
        bw.Write(toOldDate(_dateAdoption))

        'écrire CodeAnimal (Integer) - 4 bytes
        bw.Write(_codeAnimal)

        'écrire NumPuce (String * 20) - 20 bytes
        For cpti As Integer = 1 To 20    ' i = 1 à 20
            ' NumPuce is padded with spaces to 20 characters, and longer values are cut. Only
            ' single-byte characters keep the record at 38 bytes.
            If cpti <= Len(_numPuce) Then
                c = Mid(_numPuce, cpti, 1)
            Else
                c = " "
            End If
            bw.Write(c) ' 1 byte
        Next cpti

        ' écrire Poids (Short) - 2 bytes
        bw.Write(_poids)

    End Sub

    Public Sub PutInstance(ByVal fileName As String, ByVal i As Integer)
        Dim bw As System.IO.BinaryWriter

        ' open file
        Dim fs As System.IO.FileStream = System.IO.File.Open(fileName, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Write)
        bw = New System.IO.BinaryWriter(fs)

        'write to file
        Try
            PutInstance(bw, i)
        Finally
            ' close files
            bw.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Reads must follow the write order exactly. A position beyond the end of the file throws
    ''' EndOfStreamException.
    ''' </summary>
    Public Shared Function GetInstance(ByRef br As System.IO.BinaryReader, ByVal pos As Integer) As TypAdoption
        Dim adoption As TypAdoption   ' retour de fonction

        ' Récupérer une struct dans un fichier
        br.BaseStream.Position = (pos - 1) * 38

        'lire NumFemelle (Integer) - 4 bytes
        Dim lNumFemelle As Integer = br.ReadInt32()

        'lire DateAdoption (Double) - 8 bytes
        Dim lDateAdoption As Date = fromOldDate(br.ReadDouble).Date

        'lire CodeAnimal (Integer) - 4 bytes
        Dim lCodeAnimal As Integer = br.ReadInt32()

        'lire PRODATO.NUMPUCE (20) - 20 bytes
        Dim buffer As String = ""
        For j As Integer = 1 To 20
            buffer = buffer & br.ReadChar
        Next j

        ' Trim removes the space padding, along with any leading spaces.
        Dim lNumPuce As String = Trim(buffer)

        'lire Poids (Short) - 2 bytes
        Dim lPoids As Short = br.ReadInt16()

        ' construire l'instance
        adoption = New TypAdoption(lNumFemelle, lDateAdoption, lCodeAnimal, lNumPuce, lPoids)
        Return adoption

    End Function

    Public Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypAdoption
        Dim enr As TypAdoption   ' retour
        Dim br As System.IO.BinaryReader

        ' open file
        Dim fs As System.IO.FileStream = System.IO.File.Open(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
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

' Holds one detailed portée record and stores it as a fixed 884-byte record in a binary file
' addressed by a 1-based position. The record has a female number, a date, location fields and
' counters, plus up to 26 slots per young kept in seven parallel arrays. PutInstance and
' GetInstance walk the same layout: the header fields, then each array whole for indexes 0 to 25,
' then the operator code last. The fileName overloads only open the file, call the stream
' overloads and close it. Any change to a field, an array length or the write order must be made
' on both sides, or every later field and record is misread.
Option Explicit On
Public Class TypPorteeDetail2
    Private _numFemelle As Integer
    Private _dateDetail As Date
    ''' <summary>
    ''' These six Shorts follow numFemelle and the 8-byte date in the file, filling bytes 12 to 23
    ''' of a record.
    ''' </summary>
    Private _numBatiment, _numSalle, _numCage, _maj, _nbPetitsEleves, _nbPetitsId As Short
    ''' <summary>
    ''' Each per-young array is declared with upper bound 25, so it holds 26 slots, 0 to 25, and
    ''' every slot is written to and read from the file.
    ''' </summary>
    Private _numPetit(25) As Integer
    Private _numPuce(25) As String
    Private _sexePetit(25) As Char
    Private _poidsPetit(25) As Short
    Private _etatPetit1(25) As Char
    Private _etatPetit2(25) As Char
    Private _mereAdoptive(25) As Integer
    Private _codeOp As Short

    Public Sub New()
        _numFemelle = 0
        ' Applies the same fromOldDate conversion that GetInstance uses on the stored double, fed
        ' 0.0 here.
        _dateDetail = Fichier.fromOldDate(0.0)
        _numBatiment = 0
        _numSalle = 0
        _numCage = 0
        _maj = 0
        _nbPetitsEleves = 0
        _nbPetitsId = 0
        ' The loop starts at 1, so slot 0 of every array keeps its default value, which is still
        ' written to the file. For _numPuce(0) that is Nothing, which Len counts as length 0, so
        ' PutInstance writes 20 spaces for it.
        For u As Short = 1 To 25
            _numPetit(u) = 0
            _numPuce(u) = ""
            _sexePetit(u) = ""
            _poidsPetit(u) = 0
            _etatPetit1(u) = ""
            _etatPetit2(u) = ""
            _mereAdoptive(u) = 0
        Next u
        ' A default instance carries Thinit.CODE_OPERATEUR as its operator code, not 0.
        _codeOp = Thinit.CODE_OPERATEUR
    End Sub

    Public Sub New(ByVal numFemelle As Integer, ByVal dateDetail As Date, ByVal numBatiment As Short, ByVal numSalle As Short, ByVal numCage As Short, ByVal maj As Short, ByVal nbPetitsEleves As Short, ByVal nbPetitsId As Short, ByVal numPetit() As Integer, ByVal numPuce() As String, ByVal sexePetit() As Char, ByVal poidsPetit() As Short, ByVal etatPetit1() As Char, ByVal etatPetit2() As Char, ByVal mereAdoptive() As Integer)
        _numFemelle = numFemelle
        _dateDetail = dateDetail
        _numBatiment = numBatiment
        _numSalle = numSalle
        _numCage = numCage
        _maj = maj
        _nbPetitsEleves = nbPetitsEleves
        _nbPetitsId = nbPetitsId
        ' The caller's arrays are stored by reference, not copied, so later changes to them show
        ' up here; each must have at least 26 elements or PutInstance fails with an index error.
        _numPetit = numPetit
        _numPuce = numPuce
        _sexePetit = sexePetit
        _poidsPetit = poidsPetit
        _etatPetit1 = etatPetit1
        _etatPetit2 = etatPetit2
        _mereAdoptive = mereAdoptive
        ' This overload always stamps Thinit.CODE_OPERATEUR; GetInstance uses the next overload so
        ' that the code read from the file is kept.
        _codeOp = Thinit.CODE_OPERATEUR
    End Sub

    Public Sub New(ByVal numFemelle As Integer, ByVal dateDetail As Date, ByVal numBatiment As Short, ByVal numSalle As Short, ByVal numCage As Short, ByVal maj As Short, ByVal nbPetitsEleves As Short, ByVal nbPetitsId As Short, ByVal numPetit() As Integer, ByVal numPuce() As String, ByVal sexePetit() As Char, ByVal poidsPetit() As Short, ByVal etatPetit1() As Char, ByVal etatPetit2() As Char, ByVal mereAdoptive() As Integer, ByVal codeOp As Short)
        _numFemelle = numFemelle
        _dateDetail = dateDetail
        _numBatiment = numBatiment
        _numSalle = numSalle
        _numCage = numCage
        _maj = maj
        _nbPetitsEleves = nbPetitsEleves
        _nbPetitsId = nbPetitsId
        _numPetit = numPetit
        _numPuce = numPuce
        _sexePetit = sexePetit
        _poidsPetit = poidsPetit
        _etatPetit1 = etatPetit1
        _etatPetit2 = etatPetit2
        _mereAdoptive = mereAdoptive
        _codeOp = codeOp
    End Sub

    Public Property NumFemelle() As Integer
        Get
            Return _numFemelle
        End Get
        Set(ByVal Value As Integer)
            _numFemelle = Value
        End Set
    End Property

    Public Property DateDetail() As Date
        Get
            Return _dateDetail
        End Get
        Set(ByVal Value As Date)
            _dateDetail = Value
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

    Public Property Maj() As Short
        Get
            Return _maj
        End Get
        Set(ByVal Value As Short)
            _maj = Value
        End Set
    End Property

    Public Property NbPetitsEleves() As Short
        Get
            Return _nbPetitsEleves
        End Get
        Set(ByVal Value As Short)
            _nbPetitsEleves = Value
        End Set
    End Property

    Public Property NbPetitsId() As Short
        Get
            Return _nbPetitsId
        End Get
        Set(ByVal Value As Short)
            _nbPetitsId = Value
        End Set
    End Property

    ''' <summary>
    ''' Default property: indexing an instance directly, such as d(3), returns NumPetit(3). Like the
    ''' other indexed properties it accepts indexes 0 to 25 and throws outside them.
    ''' </summary>
    Default Public Property NumPetit(ByVal i As Integer) As Integer
        Get
            Return _numPetit(i)
        End Get
        Set(ByVal Value As Integer)
            _numPetit(i) = Value
        End Set
    End Property

    Public Property NumPuce(ByVal i As Integer) As String
        Get
            Return _numPuce(i)
        End Get
        Set(ByVal Value As String)
            _numPuce(i) = Value
        End Set
    End Property

    Public Property SexePetit(ByVal i As Integer) As Char
        Get
            Return _sexePetit(i)
        End Get
        Set(ByVal Value As Char)
            _sexePetit(i) = Value
        End Set
    End Property

    Public Property PoidsPetit(ByVal i As Integer) As Short
        Get
            Return _poidsPetit(i)
        End Get
        Set(ByVal Value As Short)
            _poidsPetit(i) = Value
        End Set
    End Property

    Public Property EtatPetit1(ByVal i As Integer) As Char
        Get
            Return _etatPetit1(i)
        End Get
        Set(ByVal Value As Char)
            _etatPetit1(i) = Value
        End Set
    End Property

    Public Property EtatPetit2(ByVal i As Integer) As Char
        Get
            Return _etatPetit2(i)
        End Get
        Set(ByVal Value As Char)
            _etatPetit2(i) = Value
        End Set
    End Property

    Public Property MereAdoptive(ByVal i As Integer) As Integer
        Get
            Return _mereAdoptive(i)
        End Get
        Set(ByVal Value As Integer)
            _mereAdoptive(i) = Value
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
    ''' Ecrit une instance de TypPorteeDetail2 dans le fichier des portées détaillées.
    ''' </summary>
    ''' <param name="bw">Ecrivain binaire devant écrire</param>
    ''' <param name="pos">Position dans laquelle écrire l'instance</param>
    Public Sub PutInstance(ByVal bw As System.IO.BinaryWriter, ByVal pos As Integer)
        'Ecriture
        bw.BaseStream.Position = 884 * (pos - 1)
        ' Layout of the 884 bytes: 4 female, 8 date, 12 of Shorts, 104 numPetit, 520 chip chars,
        ' 26 sex chars, 52 weights, 52 state chars, 104 mereAdoptive and 2 operator code. The char
        ' parts count one byte per char, as BinaryWriter's default UTF-8 encoding gives for ASCII.
        bw.Write(_numFemelle)
        bw.Write(Fichier.toOldDate(_dateDetail)) ' réadaptation de la date à l'ancien système de date VB6
        bw.Write(_numBatiment)
        bw.Write(_numSalle)
        bw.Write(_numCage)
        bw.Write(_maj)
        bw.Write(_nbPetitsEleves)
        bw.Write(_nbPetitsId)
        ' Each array is written whole before the next starts, so the file holds parallel columns
        ' rather than one block per young.
        For u As Short = 0 To 25
            bw.Write(_numPetit(u))
        Next u
        'écrire les num en réservant 20 chars
        Dim c As Char
        ' Each chip string becomes exactly 20 chars: longer ones are cut to their first 20 and
        ' shorter ones padded with spaces, e.g. "AB12" is written as AB12 followed by 16 spaces.
        For u As Short = 0 To 25
            For v As Short = 1 To 20
                '/ On écrit le caractère de v à l'intérieur de _numPuce(u)
                If v <= Len(_numPuce(u)) Then
                    '/ On écrit le caractère v de la chaîne
                    c = CChar(Mid(_numPuce(u), v, 1))
                Else : c = " "
                End If
                bw.Write(c)
            Next v
        Next u
        ' A char outside ASCII would take more than one byte under the default encoding and push
        ' every later field past its expected offset.
        For u As Short = 0 To 25
            bw.Write(_sexePetit(u))
        Next u
        For u As Short = 0 To 25
            bw.Write(_poidsPetit(u))
        Next u
        ' The two state chars of each young are interleaved here, etat1 then etat2 per slot,
        ' unlike the other arrays.
        For u As Short = 0 To 25
            bw.Write(_etatPetit1(u))
            bw.Write(_etatPetit2(u))
        Next u
        For u As Short = 0 To 25
            bw.Write(_mereAdoptive(u))
        Next u
        ' The operator code closes the record at bytes 882-883.
        bw.Write(_codeOp)
    End Sub
    ''' <summary>
    ''' Ecrit une instance de TypPorteeDetail2 dans le fichier spécifié
    ''' </summary>
    ''' <param name="fileName">Fichier dans lequel écrire l'instance</param>
    ''' <param name="i">Position de l'écriture</param>
    Public Sub PutInstance(ByVal fileName As String, ByVal i As Integer)
        'Ouverture du fichier
        Dim f As System.IO.FileStream
        ' OpenOrCreate makes the file if needed; pos = 2 writes at offset 884.
        f = System.IO.File.Open(fileName, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Write)
        Dim bw As New System.IO.BinaryWriter(f)
        'Ecriture
        PutInstance(bw, i)
        'Fermeture
        bw.Close()
    End Sub

    ''' <summary>
    ''' Lit une instance de TypPorteeDetail2 depuis le fichier des portées détaillées
    ''' </summary>
    ''' <param name="br">Lecteur binaire devant servir à lire le fichier</param>
    ''' <param name="pos">Position dans le fichier devant être lu</param>
    Public Shared Function GetInstance(ByVal br As System.IO.BinaryReader, ByVal pos As Integer) As TypPorteeDetail2
        'Positionnement dans le fichier
        br.BaseStream.Position = (pos - 1) * 884
        'Lecture
        Dim numFemelle As Integer = br.ReadInt32()
        ' .Date drops the time of day, so a DateDetail that has a time does not survive a write
        ' and read unchanged.
        Dim dateDetail As Date = Fichier.fromOldDate(br.ReadDouble()).Date
        Dim numBatiment As Short = br.ReadInt16()
        Dim numSalle As Short = br.ReadInt16()
        Dim numCage As Short = br.ReadInt16()
        Dim maj As Short = br.ReadInt16()
        Dim nbPetitsEleves As Short = br.ReadInt16()
        Dim nbPetitsId As Short = br.ReadInt16()
        Dim numPetit(25) As Integer
        For u As Short = 0 To 25
            numPetit(u) = br.ReadInt32()
        Next u
        Dim numPuce(25) As String
        Dim c As Char
        For u As Short = 0 To 25
            numPuce(u) = ""
            ' All 20 chars are read even when they are padding, which keeps the stream on the next
            ' slot's boundary.
            For v As Integer = 1 To 20
                'On récupère numPuce en lisant 20 Chars
                c = br.ReadChar()
                numPuce(u) &= c
            Next
        Next u
        For u As Short = 0 To 25
            ' Trim removes the padding added by PutInstance, but also any leading or trailing
            ' spaces the chip string itself had.
            numPuce(u) = Trim(numPuce(u))
        Next u
        Dim sexePetit(25) As Char
        For u As Short = 0 To 25
            sexePetit(u) = br.ReadChar()
        Next u
        Dim poidsPetit(25) As Short
        For u As Short = 0 To 25
            poidsPetit(u) = br.ReadInt16()
        Next u
        Dim etatPetit1(25), etatPetit2(25) As Char
        For u As Short = 0 To 25
            etatPetit1(u) = br.ReadChar()
            etatPetit2(u) = br.ReadChar()
        Next u
        Dim mereAdoptive(25) As Integer
        For u As Short = 0 To 25
            mereAdoptive(u) = br.ReadInt32()
        Next u
        ' Read last, matching its place at the end of the record, and passed on so that the stored
        ' operator code is kept rather than replaced.
        Dim codeOp As Short = br.ReadInt16
        'Renvoie
        Dim res As New TypPorteeDetail2(numFemelle, dateDetail, numBatiment, numSalle, numCage, maj, nbPetitsEleves, nbPetitsId, _
            numPetit, numPuce, sexePetit, poidsPetit, etatPetit1, etatPetit2, mereAdoptive, codeOp)
        Return res
    End Function
    ''' <summary>
    ''' Lit une instance de portée détaillée dans le fichier spécifié
    ''' </summary>
    ''' <param name="fileName">Fichier à lire</param>
    ''' <param name="i">Position de lecture</param>
    Public Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypPorteeDetail2
        'Ouverture du fichier
        Dim f As System.IO.FileStream
        ' Open mode fails if the file is missing; a pos past the last record makes the first read
        ' throw EndOfStreamException.
        f = System.IO.File.Open(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Dim br As New System.IO.BinaryReader(f)
        Dim res As TypPorteeDetail2 = Nothing
        ' The Finally closes the reader and the file even if a read throws; the exception then
        ' reaches the caller, so Nothing is never returned.
        Try
            'Lecture
            res = GetInstance(br, i)
        Finally
            'Fermeture
            br.Close()
        End Try
        Return res
    End Function

End Class

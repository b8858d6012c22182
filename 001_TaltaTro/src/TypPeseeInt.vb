''' <summary>
''' One piglet weighing in a 28-byte slot: an Int32 number, a 20-character chip field, an Int16
''' weight and an Int16 operator code.
''' </summary>
Public Class TypPeseeInt
    Private _numPetit As Integer
    Private _numPuce As String
    Private _poidsPetit As Short
    Private _codeOp As Short

    Public Sub New()
        _numPetit = 0
        _numPuce = ""
        _poidsPetit = 0
        _codeOp = 0
    End Sub

    Public Sub New(ByVal numPetit As Integer, _
    ByVal numPuce As String, _
    ByVal poidsPetit As Short, _
    ByVal codeOp As Short)
        _numPetit = numPetit
        _numPuce = numPuce
        _poidsPetit = poidsPetit
        _codeOp = codeOp
    End Sub

    Public Sub New(ByVal numPetit As Integer, _
    ByVal numPuce As String, _
    ByVal poidsPetit As Short)
        Me.New(numPetit, numPuce, poidsPetit, Thinit.CODE_OPERATEUR)
    End Sub

    Public Property NumPetit() As Integer
        Get
            Return _numPetit
        End Get
        Set(ByVal Value As Integer)
            _numPetit = Value
        End Set
    End Property

    Public Property NumPuce() As String
        Get
            Return _numPuce
        End Get
        Set(ByVal Value As String)
            _numPuce = Value
        End Set
    End Property

    Public Property PoidsPetit() As Short
        Get
            Return _poidsPetit
        End Get
        Set(ByVal Value As Short)
            _poidsPetit = Value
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
    ''' Ecrit une instance de TypPeseeInt dans le fichier Fichier.typPesee
    ''' </summary>
    ''' <param name="bw">Ecrivain binaire</param>
    ''' <param name="pos">Position dans laquelle écrire l'instance</param>
    ''' <remarks>Cette méthode est surtout utilisé par les autres méthode pour écrire dans le fichier Fichier.typPesee. Le programme utilisera plutôt
    ''' la méthode PutInstance(ByVal fileName As String, ByVal i As Integer) qui écrit dans un fichier spécifié.
    ''' </remarks>
    Public Sub PutInstance(ByRef bw As System.IO.BinaryWriter, ByVal pos As Integer)
        'Ecriture
        bw.BaseStream.Position = (pos - 1) * 28
        ' Slot pos starts at (pos - 1) * 28, so pos = 2 begins at byte 28. The 28 bytes hold only
        ' if every chip character encodes to one byte under the writer's default UTF-8, i.e.
        ' ASCII. A wider character pushes the weight and operator code out of place.
        bw.Write(_numPetit)
        Dim c As Char
        ' The chip number is cut to its first 20 characters and right-padded with spaces. An empty
        ' or Nothing string becomes 20 spaces, because Len returns 0 for both. For example, "AB12"
        ' is written as AB12 followed by 16 spaces.
        For u As Integer = 1 To 20
            If u <= Len(_numPuce) Then
                'on écrit le caractère u de la chaîne
                c = CChar(Mid(_numPuce, u, 1))
            Else : c = " "
            End If
            bw.Write(c)
        Next u
        bw.Write(_poidsPetit)
        bw.Write(_codeOp)
    End Sub
    ''' <summary>
    ''' Ecrit une instance de TypPeseeInt dans le fichier spécifié
    ''' </summary>
    ''' <param name="fileName">Fichier dans lequel écrire l'instance</param>
    ''' <param name="i">Position de l'écriture</param>
    ''' <remarks>Cette méthode est surtout utilisé par le logiciel.</remarks>
    Public Sub PutInstance(ByVal fileName As String, ByVal i As Integer)
        'Ouverture du fichier
        Dim f As System.IO.FileStream
        ' OpenOrCreate creates the file on first use and leaves every other slot untouched.
        f = System.IO.File.Open(fileName, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Write)
        Dim bw As New System.IO.BinaryWriter(f)
        'Ecriture
        PutInstance(bw, i)
        'Fermeture
        bw.Close()
    End Sub

    ''' <summary>
    ''' Lit une instance de TypPeseeInt dans le fichier Fichier.typPesee
    ''' </summary>
    ''' <param name="br">Lecteur binaire</param>
    ''' <param name="pos">Position de la lecture</param>
    ''' <remarks>Cette méthode est surtout utilisé par les autres méthode pour lire dans le fichier Fichier.typPesee. Le logiciel utilisera plutôt la méthode GetInstance(ByVal fileName As String, ByVal i As Integer) qui lit dans le fichier spécifié.
    ''' </remarks>
    Public Shared Function GetInstance(ByRef br As System.IO.BinaryReader, ByVal pos As Integer) As TypPeseeInt
        br.BaseStream.Position = (pos - 1) * 28
        Dim numPetit As Integer
        numPetit = br.ReadInt32()
        Dim c As Char
        Dim numPuce As String = ""
        For u As Integer = 1 To 20
            'On récupère numPuce en lisant 20 Chars
            c = br.ReadChar()
            numPuce &= c
        Next
        ' Trim removes the padding, but it also drops any leading or trailing spaces the chip
        ' number had, so those do not survive a round trip.
        numPuce = Trim(numPuce)
        Dim poidsPetit As Short = br.ReadInt16
        Dim codeOp As Short = br.ReadInt16
        Return New TypPeseeInt(numPetit, numPuce, poidsPetit, codeOp)
    End Function
    ''' <summary>
    ''' Lit une instance de TypPeseeInt dans le fichier spécifié
    ''' </summary>
    ''' <param name="fileName">Fichier dans lequel lire l'instance</param>
    ''' <param name="i">Position de la lecture</param>
    ''' <remarks>Cette méthode est surtout utilisé par le logiciel.</remarks>
    Public Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypPeseeInt
        'Ouvre le fichier
        Dim f As System.IO.FileStream
        ' FileMode.Open throws when the file does not exist.
        f = System.IO.File.Open(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Dim br As New System.IO.BinaryReader(f)

        'Récupère la valeur
        Dim res As TypPeseeInt = Nothing
        Try
            res = GetInstance(br, i)
        Finally
            'Ferme le fichier
            br.Close()
        End Try

        'Renvoie le résultat
        Return res
    End Function
End Class

' Converts between one 136-byte fixed-length record of the central female file and an object that
' holds, besides its scalar fields, two ten-slot arrays of incident dates and incident numbers.
' Records are numbered from 1, and both stream overloads seek to (i - 1) * 136, so record 2 starts
' at byte 136. On disk the ten dates come first as one block, followed by the ten numbers, rather
' than in pairs. The stream overloads own the layout; the file-name overloads open the file,
' delegate and close it.
Imports Microsoft.VisualBasic
Imports System.IO

''' <summary>
''' Module de description du tableau de structures
''' Tmere du Fichier Central des femelles
''' </summary>
''' 
'
' private local variables 

Public Class TypFicheMere
    ''' <summary>
    ''' Description des variables utilisees pendant le programme
    ''' </summary>
    ''' 
    Private _numFemelle As Integer
    Private _dateNaissance As Date
    Private _numBatiment As Int16
    Private _numSalle As Int16
    Private _numCage As Int16
    ''' <summary>
    ''' An Integer field, although the PoidsIntro property exposes it as Double. It is stored as
    ''' four bytes at offset 18.
    ''' </summary>
    Private _poidsIntro As Integer
    Private _dateSortie As Date
    Private _causeSortie As Int16
    Private _causeSortiePrincipale As Int16
    ''' <summary>
    ''' Both arrays are declared with upper bound 9, which gives ten slots each, the count every
    ''' loop in this class relies on.
    ''' </summary>
    Private _dateIncident(9) As Date
    Private _numeroIncident(9) As Int16
    Private _codeSouche As Int16
    ' constructors 

    Public Sub New()
        _numFemelle = 0
        _dateNaissance = fromOldDate(0.0)
        _numBatiment = 0
        _numSalle = 0
        _numCage = 0
        _poidsIntro = 0
        _dateSortie = fromOldDate(0.0)
        _causeSortie = 0
        _causeSortiePrincipale = 0
        ' Each slot gets zero or the converted date for 0.0, so both indexers return defined
        ' values on a new object.
        For i = 0 To 9
            _dateIncident(i) = fromOldDate(0.0)
            _numeroIncident(i) = 0
        Next
        _codeSouche = 0
    End Sub

    ''' <summary>
    ''' dateIncident and numeroIncident must have at least ten elements, or the copy loop throws
    ''' IndexOutOfRangeException. Only elements 0 to 9 are used, and they are copied one by one, so
    ''' the object does not share the caller's arrays.
    ''' </summary>
    Public Sub New(ByVal numFemelle As Integer, ByVal dateNaissance As Date, _
                         ByVal numBatiment As Int16, ByVal numSalle As Int16, ByVal numCage As Int16, _
                         ByVal poidsIntro As Integer, ByVal dateSortie As Date, ByVal causeSortie As Int16, _
                         ByVal causeSortiePrincipale As Int16, ByVal dateIncident() As Date, _
                         ByVal numeroIncident() As Int16, ByVal codeSouche As Int16)

        _numFemelle = numFemelle
        _dateNaissance = dateNaissance
        _numBatiment = numBatiment
        _numSalle = numSalle
        _numCage = numCage
        _poidsIntro = poidsIntro
        _dateSortie = dateSortie
        _causeSortie = causeSortie
        _causeSortiePrincipale = causeSortiePrincipale

        For i = 0 To 9
            _dateIncident(i) = dateIncident(i)
            _numeroIncident(i) = numeroIncident(i)
        Next

        _codeSouche = codeSouche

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

    Public Property dateNaissance() As Date
        Get
            Return _dateNaissance
        End Get

        Set(ByVal Value As Date)
            _dateNaissance = Value
        End Set
    End Property

    Public Property NumBatiment() As Int16
        Get
            Return _numBatiment
        End Get

        Set(ByVal Value As Int16)
            _numBatiment = Value
        End Set
    End Property

    Public Property NumSalle() As Int16
        Get
            Return _numSalle
        End Get

        Set(ByVal Value As Int16)
            _numSalle = Value
        End Set
    End Property

    Public Property NumCage() As Int16
        Get
            Return _numCage
        End Get

        Set(ByVal Value As Int16)
            _numCage = Value
        End Set
    End Property

    Public Property DateSortie() As Date
        Get
            Return _dateSortie
        End Get

        Set(ByVal Value As Date)
            _dateSortie = Value
        End Set
    End Property

    Public Property CauseSortie() As Int16
        Get
            Return _causeSortie
        End Get

        Set(ByVal Value As Int16)
            _causeSortie = Value
        End Set
    End Property

    Public Property CauseSortiePrincipale() As Int16
        Get
            Return _causeSortiePrincipale
        End Get

        Set(ByVal Value As Int16)
            _causeSortiePrincipale = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter converts the Double to the Integer field with Visual Basic rounding to the
    ''' nearest even value, so 52.5 stores 52 and 53.5 stores 54. The getter then returns a whole
    ''' number.
    ''' </summary>
    Public Property PoidsIntro() As Double
        Get
            Return _poidsIntro
        End Get

        Set(ByVal Value As Double)
            _poidsIntro = Value
        End Set
    End Property

    ''' <summary>
    ''' Default indexer: obj(3) reads or sets the fourth incident date. An i outside 0 to 9 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Default Public Property DateIncident(ByVal i As Int16) As Date
        Get
            Return _dateIncident(i)
        End Get
        Set(ByVal Value As Date)
            _dateIncident(i) = Value
        End Set
    End Property


    Public Property NumeroIncident(ByVal i As Int16) As Int16
        Get
            Return _numeroIncident(i)
        End Get

        Set(ByVal Value As Int16)
            _numeroIncident(i) = Value
        End Set
    End Property

    Public Property CodeSouche() As Int16
        Get
            Return _codeSouche
        End Get

        Set(ByVal Value As Int16)
            _codeSouche = Value
        End Set
    End Property

    ''' <summary>
    ''' Writes record i at byte (i - 1) * 136. Offsets are _dateNaissance 4, the location fields 12
    ''' to 17, _poidsIntro 18, _dateSortie 22, the two causes 30 and 32, the incident dates 34 to
    ''' 113, the incident numbers 114 to 133 and _codeSouche 134.
    ''' </summary>
    Public Overloads Sub PutInstance(ByRef bw As BinaryWriter, ByVal i As Integer)
        ' Calculate the position in the file, then perform write operation

        bw.BaseStream.Position = (i - 1) * 136
        bw.Write(_numFemelle)
        bw.Write(toOldDate(_dateNaissance))
        bw.Write(_numBatiment)
        bw.Write(_numSalle)
        bw.Write(_numCage)
        bw.Write(_poidsIntro)
        bw.Write(toOldDate(_dateSortie))
        bw.Write(_causeSortie)
        bw.Write(_causeSortiePrincipale)
        ' The loops reuse the parameter i as their counter. The seek above has already used its
        ' value, so the record position is unaffected.
        For i = 0 To 9
            bw.Write(toOldDate(_dateIncident(i)))
        Next
        For i = 0 To 9
            bw.Write(_numeroIncident(i))
        Next
        bw.Write(_codeSouche)
    End Sub

    ' Insertion du tableau des fiches meres dans tferefFIC
    Public Overloads Sub PutInstance(ByVal fileName As String, ByVal i As Integer)
        ' Open the input stream and construct a Binary writer
        Dim bw As BinaryWriter
        ' OpenOrCreate keeps the existing records, so only the 136 bytes of record i are
        ' overwritten. Closing bw also closes fs.
        Dim fs As FileStream = File.Open(fileName, FileMode.OpenOrCreate, FileAccess.Write)
        bw = New BinaryWriter(fs)

        ' Write the values
        PutInstance(bw, i)

        ' Finished, so close the output stream
        bw.Close()

    End Sub

    ' Lecture du fichier tfemellereFIC
    Public Overloads Shared Function GetInstance(ByRef br As BinaryReader, ByVal i As Integer) As TypFicheMere

        ' Calculate position in file, then perform read operation

        br.BaseStream.Position = (i - 1) * 136
        ' Reads in the same order PutInstance writes: 4 + 8 + 3×2 + 4 + 8 + 2×2 + 10×8 + 10×2 + 2
        ' = 136 bytes.
        Dim class_numero As Integer = br.ReadInt32
        ' .Date keeps only the day part of each converted date, including the ten incident dates
        ' below.
        Dim class_datenaiss As Date = fromOldDate(br.ReadDouble).Date
        Dim class_num_batim As Int16 = br.ReadInt16
        Dim class_num_salle As Int16 = br.ReadInt16
        Dim class_num_cage As Int16 = br.ReadInt16
        Dim class_poids As Integer = br.ReadInt32
        Dim class_datesortie As Date = fromOldDate(br.ReadDouble).Date
        Dim class_cause_sortie As Int16 = br.ReadInt16
        Dim class_cause_prinpale As Int16 = br.ReadInt16
        Dim class_dateincid(9) As Date
        Dim class_numincid(9) As Int16
        Dim j As Integer
        ' All ten dates are read before any incident number, matching the two separate write
        ' loops.
        For j = 0 To 9
            class_dateincid(j) = fromOldDate(br.ReadDouble).Date
        Next
        For j = 0 To 9
            class_numincid(j) = br.ReadInt16
        Next

        Dim class_code_souche As Int16 = br.ReadInt16
        ' Construct and fill a variable of FicheMere type
        Dim enreg As New TypFicheMere(class_numero, class_datenaiss, _
        class_num_batim, class_num_salle, class_num_cage, _
        class_poids, class_datesortie, class_cause_sortie, class_cause_prinpale, _
        class_dateincid, class_numincid, class_code_souche)
        Return enreg
    End Function
    ' Lecture du tableau des fiches meres dans tferefFIC

    Public Overloads Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypFicheMere
        Dim text As TypFicheMere, br As BinaryReader
        ' FileMode.Open throws FileNotFoundException for a missing file. The Finally block closes
        ' br and fs even when the read fails.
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

' Defines fixed-length binary records for several data files. Each class holds one record's fields
' as properties and can write itself to, or read itself from, a numbered slot. Slots are 1-based:
' slot i starts at byte (i - 1) times the record size, and fields are written and read in the same
' fixed order. Dates pass through toOldDate and fromOldDate and take 8 bytes. Each class has an
' overload that works on an open BinaryWriter or BinaryReader, for handling many slots on one
' stream, and an overload taking a file name that opens the file, handles one slot and closes it.
' Constructors without an operator code stamp Thinit.CODE_OPERATEUR, while the readers use the
' overloads that keep the stored code.
Option Explicit On

Imports System.IO

#Region " Incidents_Ind "

''' <summary>
''' One 20-byte record: a 4-byte animal code, an 8-byte date, then four 2-byte values
''' (_causeIncident, _quantite, _planSanitaire and _codeOp), in that order on disk.
''' </summary>
Public Class TypIncident
    Private _codeAnimal As Integer = 0
    ''' <summary>
    ''' Unset dates start at the date that fromOldDate gives for a stored 0, not at Date's own
    ''' minimum.
    ''' </summary>
    Private _dateIncident As Date = Fichier.fromOldDate(0)
    Private _causeIncident As Short = 0
    Private _quantite As Short = 0
    Private _planSanitaire As Short = 0
    ''' <summary>
    ''' Operator code, the last field on disk; it stays 0 until a constructor or the property sets
    ''' it.
    ''' </summary>
    Private _codeOp As Short = 0

    ''' <summary>
    ''' Leaves every field at its initializer, for callers that fill the record through the
    ''' properties.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Builds a new record and stamps it with Thinit.CODE_OPERATEUR as read when the constructor
    ''' runs, so a later change to that value does not alter this record.
    ''' </summary>
    Public Sub New(ByVal codeAnimal As Integer, ByVal dateIncident As Date, ByVal causeIncident As Short, ByVal quantite As Short, ByVal planSanitaire As Short)
        Me._codeAnimal = codeAnimal
        Me._dateIncident = dateIncident
        Me._causeIncident = causeIncident
        Me._quantite = quantite
        Me._planSanitaire = planSanitaire
        Me._codeOp = Thinit.CODE_OPERATEUR
    End Sub

    ''' <summary>
    ''' Takes the operator code explicitly; GetInstance uses this overload, so a record read from
    ''' disk keeps the code it was written with.
    ''' </summary>
    Public Sub New(ByVal codeAnimal As Integer, ByVal dateIncident As Date, ByVal causeIncident As Short, ByVal quantite As Short, ByVal planSanitaire As Short, ByVal codeOp As Short)
        Me._codeAnimal = codeAnimal
        Me._dateIncident = dateIncident
        Me._causeIncident = causeIncident
        Me._quantite = quantite
        Me._planSanitaire = planSanitaire
        Me._codeOp = codeOp
    End Sub

    Public Property CodeAnimal() As Integer
        Get
            Return _codeAnimal
        End Get
        Set(ByVal Value As Integer)
            _codeAnimal = Value
        End Set
    End Property

    Public Property DateIncident() As Date
        Get
            Return _dateIncident
        End Get
        Set(ByVal Value As Date)
            _dateIncident = Value
        End Set
    End Property

    Public Property CauseIncident() As Short
        Get
            Return _causeIncident
        End Get
        Set(ByVal Value As Short)
            _causeIncident = Value
        End Set
    End Property
    Public Property Quantite() As Short
        Get
            Return _quantite
        End Get
        Set(ByVal Value As Short)
            _quantite = Value
        End Set
    End Property
    Public Property PlanSanitaire() As Short
        Get
            Return _planSanitaire
        End Get
        Set(ByVal Value As Short)
            _planSanitaire = Value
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
    ''' Writes this record into slot i of an already open stream without closing or flushing it, so
    ''' the caller controls the stream's lifetime and can write many slots in turn. Slot 1 is
    ''' written at byte 0 and slot 3 at byte 40. i = 0 gives a negative position, which the stream
    ''' rejects with ArgumentOutOfRangeException. Writing past the current end extends the file.
    ''' </summary>
    Public Sub PutInstance(ByVal bw As System.IO.BinaryWriter, ByVal i As Integer)
        ' VB checks Integer overflow, so (i - 1) * 20 throws OverflowException for slot numbers
        ' above about 107 million rather than wrapping.
        bw.BaseStream.Position = (i - 1) * 20
        bw.Write(_codeAnimal)
        ' The converted date fills 8 bytes, the width GetInstance reads back with ReadDouble; the
        ' 20-byte stride depends on it.
        bw.Write(toOldDate(_dateIncident))
        bw.Write(_causeIncident)
        bw.Write(_quantite)
        bw.Write(_planSanitaire)
        bw.Write(_codeOp)
    End Sub

    ''' <summary>
    ''' Opens the file for writing, creating it if absent but never truncating it, so other slots
    ''' keep their bytes; one slot is written and the file closed again.
    ''' </summary>
    Public Sub PutInstance(ByVal fileName As String, ByVal i As Integer)
        Dim fs As System.IO.FileStream = System.IO.File.Open(fileName, FileMode.OpenOrCreate, FileAccess.Write)
        Dim bw As System.IO.BinaryWriter = New System.IO.BinaryWriter(fs)
        Try
            PutInstance(bw, i)
        Finally
            ' Closing the writer also closes the FileStream, even when the write throws.
            bw.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads slot i from an open reader in exactly the order PutInstance writes, leaving the stream
    ''' just after the record. A slot that runs past the end of the file makes the reads throw
    ''' EndOfStreamException, and i = 0 gives a negative position that the stream rejects.
    ''' </summary>
    Public Shared Function GetInstance(ByVal br As System.IO.BinaryReader, ByVal i As Integer) As TypIncident
        br.BaseStream.Position = (i - 1) * 20
        Dim codeA As Integer = br.ReadInt32
        ' The .Date call drops any time of day that fromOldDate returns, so a time written with
        ' the date does not survive a round trip.
        Dim dateI As Date = fromOldDate(br.ReadDouble).Date
        Dim causeI As Short = br.ReadInt16
        Dim qte As Short = br.ReadInt16
        Dim plans As Short = br.ReadInt16
        Dim codeO As Short = br.ReadInt16
        ' Six arguments pick the overload that keeps the operator code read from the file instead
        ' of Thinit.CODE_OPERATEUR.
        Dim uneInstance As New TypIncident(codeA, dateI, causeI, qte, plans, codeO)
        Return uneInstance
    End Function

    ''' <summary>
    ''' Opens the file read-only with FileMode.Open, so a missing file throws FileNotFoundException
    ''' rather than being created. The reader is closed on success and on failure, and an exception
    ''' from the read reaches the caller.
    ''' </summary>
    Public Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypIncident
        Dim fs As System.IO.FileStream = System.IO.File.Open(fileName, FileMode.Open, FileAccess.Read)
        Dim br As System.IO.BinaryReader = New System.IO.BinaryReader(fs)
        Dim uneInstance As TypIncident = Nothing
        Try
            uneInstance = GetInstance(br, i)
        Finally
            br.Close()
        End Try
        Return uneInstance
    End Function

End Class
#End Region

#Region " TypRenum_Ind "
''' <summary>
''' One 8-byte record pairing an animal code with a new code, both 4-byte integers; slot i starts at
''' (i - 1) * 8, so slot 2 is at byte 8.
''' </summary>
Public Class TypRenum
    Private _codeAnimal As Integer = 0
    Private _nouveauCode As Integer = 0

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Stores both codes as given; no check relates the new code to the old one.
    ''' </summary>
    Public Sub New(ByVal codeAnimal As Integer, ByVal nouveauCode As Integer)
        Me._codeAnimal = codeAnimal
        Me._nouveauCode = nouveauCode
    End Sub

    Public Property CodeAnimal() As Integer
        Get
            Return _codeAnimal
        End Get
        Set(ByVal Value As Integer)
            _codeAnimal = Value
        End Set
    End Property

    Public Property NouveauCode() As Integer
        Get
            Return _nouveauCode
        End Get
        Set(ByVal Value As Integer)
            _nouveauCode = Value
        End Set
    End Property

    ''' <summary>
    ''' Writes the two codes into slot i of an open stream and leaves it open; the 1-based slot rule
    ''' is the same as in TypIncident.
    ''' </summary>
    Public Sub PutInstance(ByVal bw As System.IO.BinaryWriter, ByVal i As Integer)
        bw.BaseStream.Position = (i - 1) * 8
        bw.Write(_codeAnimal)
        bw.Write(_nouveauCode)
    End Sub

    ''' <summary>
    ''' Opens without truncating, creating the file if missing, writes one slot and closes the
    ''' writer and its stream.
    ''' </summary>
    Public Sub PutInstance(ByVal fileName As String, ByVal i As Integer)
        Dim fs As System.IO.FileStream = System.IO.File.Open(fileName, FileMode.OpenOrCreate, FileAccess.Write)
        Dim bw As System.IO.BinaryWriter = New System.IO.BinaryWriter(fs)
        Try
            PutInstance(bw, i)
        Finally
            bw.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the pair back in write order; a slot past the end of the file throws
    ''' EndOfStreamException.
    ''' </summary>
    Public Shared Function GetInstance(ByVal br As System.IO.BinaryReader, ByVal i As Integer) As TypRenum
        br.BaseStream.Position = (i - 1) * 8
        Dim codeA As Integer = br.ReadInt32
        Dim nC As Integer = br.ReadInt32
        Dim uneInstance As New TypRenum(codeA, nC)
        Return uneInstance
    End Function

    ''' <summary>
    ''' Requires an existing file and closes it whether or not the read succeeds.
    ''' </summary>
    Public Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypRenum
        Dim fs As System.IO.FileStream = System.IO.File.Open(fileName, FileMode.Open, FileAccess.Read)
        Dim br As System.IO.BinaryReader = New System.IO.BinaryReader(fs)
        Dim uneInstance As TypRenum = Nothing
        Try
            uneInstance = GetInstance(br, i)
        Finally
            br.Close()
        End Try
        Return uneInstance
    End Function

End Class
#End Region

#Region " TypLecteur "
' **************************************************
' TypLecteur structure
' **************************************************
Public Class TypLecteur
    ''' <summary>
    ''' Holds six settings passed together to the only constructor. Unlike the other classes it has
    ''' no parameterless constructor and no PutInstance or GetInstance, so nothing here reads or
    ''' writes it to a file.
    ''' </summary>
    Private _modele As String
    Private _longueurMessage As Short
    Private _vitesse As Integer
    Private _nbBits As Short
    ''' <summary>
    ''' Kept as a single Char rather than a numeric code.
    ''' </summary>
    Private _parite As Char
    Private _nbStops As Short

    ''' <summary>
    ''' Stores the arguments unchanged; nothing is checked, so a Nothing _modele or a zero length is
    ''' accepted.
    ''' </summary>
    Public Sub New(ByVal modele As String, ByVal longueurMessage As Short, ByVal vitesse As Integer, ByVal nbBits As Short, ByVal parite As Char, ByVal nbstops As Short)
        Me._modele = modele
        Me._longueurMessage = longueurMessage
        Me._vitesse = vitesse
        Me._nbBits = nbBits
        Me._parite = parite
        Me._nbStops = nbstops
    End Sub

    Public Property Modele() As String
        Get
            Return _modele
        End Get
        Set(ByVal value As String)
            _modele = value
        End Set
    End Property
    Public Property LongueurMessage() As Short
        Get
            Return _longueurMessage
        End Get
        Set(ByVal value As Short)
            _longueurMessage = value
        End Set
    End Property
    Public Property Vitesse() As Integer
        Get
            Return _vitesse
        End Get
        Set(ByVal value As Integer)
            _vitesse = value
        End Set
    End Property
    Public Property NbBits() As Short
        Get
            Return _nbBits
        End Get
        Set(ByVal value As Short)
            _nbBits = value
        End Set
    End Property
    Public Property Parite() As Char
        Get
            Return _parite
        End Get
        Set(ByVal value As Char)
            _parite = value
        End Set
    End Property
    Public Property NbStops() As Short
        Get
            Return _nbStops
        End Get
        Set(ByVal value As Short)
            _nbStops = value
        End Set
    End Property
End Class
#End Region

#Region " Mesures Collectives "
' **************************************************
' TypMesure structure
' **************************************************
Public Class TypMesure
    ''' <summary>
    ''' One 22-byte record: _numBatiment, _numSalle and _numCage as 2-byte values, _numFemelle and
    ''' _poidsFemelle as 4-byte integers, _nbPetits (2 bytes), _poidsPortee (4 bytes) and _codeOp (2
    ''' bytes): 6 + 8 + 2 + 4 + 2 = 22.
    ''' </summary>
    Private _numBatiment As Short = 0
    Private _numSalle As Short = 0
    Private _numCage As Short = 0
    Private _numFemelle As Integer = 0

    Private _poidsFemelle As Integer = 0
    Private _nbPetits As Short = 0
    Private _poidsPortee As Integer = 0
    Private _codeOp As Short = 0

    Public Sub New()
    End Sub

    Public Sub New(ByVal numBatiment As Short, ByVal numSalle As Short, ByVal numCage As Short, ByVal numFemelle As Integer, ByVal poidsFemelle As Integer, ByVal nbPetits As Short, ByVal poidsPortee As Integer)
        Me._numBatiment = numBatiment
        Me._numSalle = numSalle
        Me._numCage = numCage
        Me._numFemelle = numFemelle
        Me._poidsFemelle = poidsFemelle
        Me._nbPetits = nbPetits
        Me._poidsPortee = poidsPortee
        ' Stamps Thinit.CODE_OPERATEUR as it stands at construction.
        Me._codeOp = Thinit.CODE_OPERATEUR
    End Sub

    ''' <summary>
    ''' Keeps a given operator code; this is the overload GetInstance calls.
    ''' </summary>
    Public Sub New(ByVal numBatiment As Short, ByVal numSalle As Short, ByVal numCage As Short, ByVal numFemelle As Integer, ByVal poidsFemelle As Integer, ByVal nbPetits As Short, ByVal poidsPortee As Integer, ByVal codeOp As Short)
        Me._numBatiment = numBatiment
        Me._numSalle = numSalle
        Me._numCage = numCage
        Me._numFemelle = numFemelle
        Me._poidsFemelle = poidsFemelle
        Me._nbPetits = nbPetits
        Me._poidsPortee = poidsPortee
        Me._codeOp = codeOp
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


    Public Property PoidsFemelle() As Integer
        Get
            Return _poidsFemelle
        End Get
        Set(ByVal Value As Integer)
            _poidsFemelle = Value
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

    Public Property PoidsPortee() As Integer
        Get
            Return _poidsPortee
        End Get
        Set(ByVal Value As Integer)
            _poidsPortee = Value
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
    ''' Writes at (i - 1) * 22, so slot 1 is at byte 0 and slot 4 at byte 66. The ByRef writer is
    ''' never reassigned, so the caller's variable is left unchanged.
    ''' </summary>
    Public Sub PutInstance(ByRef bw As System.IO.BinaryWriter, ByVal i As Integer)
        bw.BaseStream.Position = (i - 1) * 22
        bw.Write(_numBatiment)
        bw.Write(_numSalle)
        bw.Write(_numCage)
        ' _numFemelle, _poidsFemelle and later _poidsPortee take 4 bytes each and the rest 2.
        ' Changing any field's type changes the 22-byte stride and misaligns every later slot.
        bw.Write(_numFemelle)
        bw.Write(_poidsFemelle)
        bw.Write(_nbPetits)
        bw.Write(_poidsPortee)
        bw.Write(_codeOp)
    End Sub

    Public Sub PutInstance(ByVal fileName As String, ByVal i As Integer)
        Dim fs As System.IO.FileStream = System.IO.File.Open(fileName, FileMode.OpenOrCreate, FileAccess.Write)
        Dim bw As System.IO.BinaryWriter = New System.IO.BinaryWriter(fs)
        Try
            PutInstance(bw, i)
        Finally
            bw.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads one slot in the order PutInstance writes it; a slot past the end of the file throws
    ''' EndOfStreamException.
    ''' </summary>
    Public Shared Function GetInstance(ByRef br As System.IO.BinaryReader, ByVal i As Integer) As TypMesure
        br.BaseStream.Position = (i - 1) * 22
        Dim numB As Short = br.ReadInt16
        Dim numS As Short = br.ReadInt16
        Dim numC As Short = br.ReadInt16
        Dim numF As Integer = br.ReadInt32
        Dim poidsF As Integer = br.ReadInt32
        ' nbP and codeO are held as Integer and narrowed back to Short by the constructor call;
        ' they came from 16-bit reads, so they always fit.
        Dim nbP As Integer = br.ReadInt16
        Dim poidsP As Integer = br.ReadInt32
        Dim codeO As Integer = br.ReadInt16
        ' Eight arguments select the overload that keeps the stored operator code.
        Dim uneInstance As New TypMesure(numB, numS, numC, numF, poidsF, nbP, poidsP, codeO)
        Return uneInstance
    End Function

    ''' <summary>
    ''' Opens an existing file read-only, reads one slot and closes the reader even if the read
    ''' throws.
    ''' </summary>
    Public Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypMesure
        Dim fs As System.IO.FileStream = System.IO.File.Open(fileName, FileMode.Open, FileAccess.Read)
        Dim br As System.IO.BinaryReader = New System.IO.BinaryReader(fs)
        Dim uneInstance As TypMesure = Nothing
        Try
            uneInstance = GetInstance(br, i)
        Finally
            br.Close()
        End Try
        Return uneInstance
    End Function

End Class 'TypMesure
#End Region

#Region " TypMise_bas "
' **************************************************
' TypMise_bas structure
' **************************************************
Public Class TypMise_bas
    ''' <summary>
    ''' One 68-byte record. On disk the order is _numBatiment, _numSalle and _numCage (2 bytes
    ''' each), _numFemelle (4), then _rangBande, _rangIA and _maj (2 each), _dateMiseBas (8), and
    ''' the ten 2-byte counts from _nbNesMorts to _nbVendus. Next come _poidsFemelle and
    ''' _poidsPortee (4 each), _moment, _codeFamille and _codeOp (2 each), _dateSaillie (8) and
    ''' _planate (2): 6 + 4 + 6 + 8 + 20 + 8 + 6 + 8 + 2 = 68.
    ''' </summary>
    Private _numBatiment As Short = 0
    Private _numSalle As Short = 0
    Private _numCage As Short = 0
    Private _numFemelle As Integer = 0
    Private _rangBande As Short = 0
    Private _rangIA As Short = 0
    Private _maj As Short = 0
    ''' <summary>
    ''' Both dates default to what fromOldDate gives for a stored 0.
    ''' </summary>
    Private _dateMiseBas As Date = Fichier.fromOldDate(0)
    Private _dateSaillie As Date = Fichier.fromOldDate(0)
    Private _nbNesMorts As Short = 0
    Private _nbNesVifs As Short = 0
    Private _nbElimines As Short = 0
    Private _nbMorts1j As Short = 0
    Private _nbEcr1j As Short = 0
    Private _nbMo As Short = 0
    Private _nbW1j As Short = 0
    Private _nbAdoptes As Short = 0
    Private _nbPasses As Short = 0
    Private _nbVendus As Short = 0
    Private _poidsFemelle As Integer = 0
    Private _poidsPortee As Integer = 0
    Private _moment As Short = 0
    Private _codeFamille As Short = 0
    Private _codeOp As Short = 0
    Private _planate As Short = 0

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Builds a new record stamped with Thinit.CODE_OPERATEUR. The parameters put dateSaillie
    ''' before dateMiseBas, the reverse of their order on disk, so callers must follow this
    ''' signature and not the file layout. planate arrives as Integer, and CShort throws
    ''' OverflowException when it lies outside -32768 to 32767, for example 40000.
    ''' </summary>
    Public Sub New(ByVal numBatiment As Short, ByVal numSalle As Short, ByVal numCage As Short, ByVal numFemelle As Integer, _
                   ByVal rangBande As Short, ByVal rangIA As Short, ByVal maj As Short, ByVal dateSaillie As Date, ByVal dateMiseBas As Date, _
                   ByVal nbNesMorts As Short, ByVal nbNesVifs As Short, ByVal nbElimines As Short, ByVal nbMorts1j As Short, _
                   ByVal nbEcr1j As Short, ByVal nbMo As Short, ByVal nbW1j As Short, ByVal nbAdoptes As Short, ByVal nbPasses As Short, _
                   ByVal nbVendus As Short, ByVal poidsFemelle As Integer, ByVal poidsPortee As Integer, ByVal Moment As Short, _
                   ByVal codeFamille As Short, ByVal planate As Integer)
        Me._numBatiment = numBatiment
        Me._numSalle = numSalle
        Me._numCage = numCage
        Me._numFemelle = numFemelle
        Me._rangBande = rangBande
        Me._rangIA = rangIA
        Me._maj = maj
        Me._dateSaillie = dateSaillie
        Me._dateMiseBas = dateMiseBas
        Me._nbNesMorts = nbNesMorts
        Me._nbNesVifs = nbNesVifs
        Me._nbElimines = nbElimines
        Me._nbMorts1j = nbMorts1j
        Me._nbEcr1j = nbEcr1j
        Me._nbMo = nbMo
        Me._nbW1j = nbW1j
        Me._nbAdoptes = nbAdoptes
        Me._nbPasses = nbPasses
        Me._nbVendus = nbVendus
        Me._poidsFemelle = poidsFemelle
        Me._poidsPortee = poidsPortee
        Me._moment = Moment
        Me._codeFamille = codeFamille
        Me._codeOp = Thinit.CODE_OPERATEUR
        Me._planate = CShort(planate)
    End Sub

    ''' <summary>
    ''' Takes every field including the operator code, with planate already a Short; GetInstance
    ''' uses this 25-argument overload, so the stored operator code is kept.
    ''' </summary>
    Public Sub New(ByVal numBatiment As Short, ByVal numSalle As Short, ByVal numCage As Short, ByVal numFemelle As Integer, _
           ByVal rangBande As Short, ByVal rangIA As Short, ByVal maj As Short, ByVal dateSaillie As Date, ByVal dateMiseBas As Date, _
           ByVal nbNesMorts As Short, ByVal nbNesVifs As Short, ByVal nbElimines As Short, ByVal nbMorts1j As Short, _
           ByVal nbEcr1j As Short, ByVal nbMo As Short, ByVal nbW1j As Short, ByVal nbAdoptes As Short, ByVal nbPasses As Short, _
           ByVal nbVendus As Short, ByVal poidsFemelle As Integer, ByVal poidsPortee As Integer, ByVal Moment As Short, _
           ByVal codeFamille As Short, ByVal codeOp As Short, ByVal planate As Short)
        Me._numBatiment = numBatiment
        Me._numSalle = numSalle
        Me._numCage = numCage
        Me._numFemelle = numFemelle
        Me._rangBande = rangBande
        Me._rangIA = rangIA
        Me._maj = maj
        Me._dateSaillie = dateSaillie
        Me._dateMiseBas = dateMiseBas
        Me._nbNesMorts = nbNesMorts
        Me._nbNesVifs = nbNesVifs
        Me._nbElimines = nbElimines
        Me._nbMorts1j = nbMorts1j
        Me._nbEcr1j = nbEcr1j
        Me._nbMo = nbMo
        Me._nbW1j = nbW1j
        Me._nbAdoptes = nbAdoptes
        Me._nbPasses = nbPasses
        Me._nbVendus = nbVendus
        Me._poidsFemelle = poidsFemelle
        Me._poidsPortee = poidsPortee
        Me._moment = Moment
        Me._codeFamille = codeFamille
        Me._codeOp = codeOp
        Me._planate = planate
    End Sub

    Public Property NumFemelle() As Integer
        Get
            Return _numFemelle
        End Get
        Set(ByVal Value As Integer)
            _numFemelle = Value
        End Set
    End Property

    Public Property RangBande() As Short
        Get
            Return _rangBande
        End Get
        Set(ByVal Value As Short)
            _rangBande = Value
        End Set
    End Property

    Public Property RangIA() As Short
        Get
            Return _rangIA
        End Get
        Set(ByVal Value As Short)
            _rangIA = Value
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
    Public Property DateMiseBas() As Date
        Get
            Return _dateMiseBas
        End Get
        Set(ByVal Value As Date)
            _dateMiseBas = Value
        End Set
    End Property
    Public Property DateSaillie() As Date
        Get
            Return _dateSaillie
        End Get
        Set(ByVal Value As Date)
            _dateSaillie = Value
        End Set
    End Property

    Public Property NbNesMorts() As Short
        Get
            Return _nbNesMorts
        End Get
        Set(ByVal Value As Short)
            _nbNesMorts = Value
        End Set
    End Property

    Public Property NbNesVifs() As Short
        Get
            Return _nbNesVifs
        End Get
        Set(ByVal Value As Short)
            _nbNesVifs = Value
        End Set
    End Property

    Public Property NbElimines() As Short
        Get
            Return _nbElimines
        End Get
        Set(ByVal Value As Short)
            _nbElimines = Value
        End Set
    End Property

    Public Property NbMorts1j() As Short
        Get
            Return _nbMorts1j
        End Get
        Set(ByVal Value As Short)
            _nbMorts1j = Value
        End Set
    End Property

    Public Property NbEcr1j() As Short
        Get
            Return _nbEcr1j
        End Get
        Set(ByVal Value As Short)
            _nbEcr1j = Value
        End Set
    End Property

    Public Property NbMo() As Short
        Get
            Return _nbMo
        End Get
        Set(ByVal Value As Short)
            _nbMo = Value
        End Set
    End Property
    Public Property NbW1j() As Short
        Get
            Return _nbW1j
        End Get
        Set(ByVal Value As Short)
            _nbW1j = Value
        End Set
    End Property
    Public Property NbAdoptes() As Short
        Get
            Return _nbAdoptes
        End Get
        Set(ByVal Value As Short)
            _nbAdoptes = Value
        End Set
    End Property
    Public Property NbPasses() As Short
        Get
            Return _nbPasses
        End Get
        Set(ByVal Value As Short)
            _nbPasses = Value
        End Set
    End Property
    Public Property NbVendus() As Short
        Get
            Return _nbVendus
        End Get
        Set(ByVal Value As Short)
            _nbVendus = Value
        End Set
    End Property
    Public Property PoidsFemelle() As Integer
        Get
            Return _poidsFemelle
        End Get
        Set(ByVal Value As Integer)
            _poidsFemelle = Value
        End Set
    End Property
    Public Property PoidsPortee() As Integer
        Get
            Return _poidsPortee
        End Get
        Set(ByVal Value As Integer)
            _poidsPortee = Value
        End Set
    End Property
    Public Property Moment() As Short
        Get
            Return _moment
        End Get
        Set(ByVal Value As Short)
            _moment = Value
        End Set
    End Property
    Public Property Planate() As Short
        Get
            Return _planate
        End Get
        Set(ByVal Value As Short)
            _planate = Value
        End Set
    End Property
    Public Property CodeFamille() As Short
        Get
            Return _codeFamille
        End Get
        Set(ByVal Value As Short)
            _codeFamille = Value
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
    Public Sub PutInstance(ByRef bw As System.IO.BinaryWriter, ByVal i As Integer)
        ' Slot i starts at (i - 1) * 68, so slot 2 begins at byte 68 and slot 10 at byte 612;
        ' writing past the end of the file extends it.
        bw.BaseStream.Position = (i - 1) * 68
        bw.Write(_numBatiment)
        bw.Write(_numSalle)
        bw.Write(_numCage)
        bw.Write(_numFemelle)
        bw.Write(_rangBande)
        bw.Write(_rangIA)
        bw.Write(_maj)
        ' _dateMiseBas is written here, 16 bytes into the record, while _dateSaillie comes near
        ' the end; GetInstance reads each one from the same place.
        bw.Write(toOldDate(_dateMiseBas))
        bw.Write(_nbNesMorts)
        bw.Write(_nbNesVifs)
        bw.Write(_nbElimines)
        bw.Write(_nbMorts1j)
        bw.Write(_nbEcr1j)
        bw.Write(_nbMo)
        bw.Write(_nbW1j)
        bw.Write(_nbAdoptes)
        bw.Write(_nbPasses)
        bw.Write(_nbVendus)
        bw.Write(_poidsFemelle)
        bw.Write(_poidsPortee)
        bw.Write(_moment)
        bw.Write(_codeFamille)
        bw.Write(_codeOp)
        ' _dateSaillie sits after _codeOp, 58 bytes into the record, and only _planate follows it.
        bw.Write(toOldDate(_dateSaillie))
        bw.Write(_planate)
    End Sub

    ''' <summary>
    ''' Opens or creates the file without truncating, writes one slot and closes the writer and its
    ''' stream even on failure.
    ''' </summary>
    Public Sub PutInstance(ByVal fileName As String, ByVal i As Integer)
        Dim fs As System.IO.FileStream = System.IO.File.Open(fileName, FileMode.OpenOrCreate, FileAccess.Write)
        Dim bw As System.IO.BinaryWriter = New System.IO.BinaryWriter(fs)
        Try
            PutInstance(bw, i)
        Finally
            bw.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the 25 fields in disk order into locals, then passes them in the constructor's
    ''' parameter order, which differs for the two dates. A slot running past the end of the file
    ''' throws EndOfStreamException.
    ''' </summary>
    Public Shared Function GetInstance(ByRef br As System.IO.BinaryReader, ByVal i As Integer) As TypMise_bas
        br.BaseStream.Position = (i - 1) * 68
        Dim numB As Short = br.ReadInt16
        Dim numS As Short = br.ReadInt16
        Dim numC As Short = br.ReadInt16
        Dim numF As Integer = br.ReadInt32
        Dim rangB As Short = br.ReadInt16
        Dim rangI As Short = br.ReadInt16
        Dim maj As Short = br.ReadInt16
        ' The .Date call drops any time of day from both dates read in this method.
        Dim dateMB As Date = fromOldDate(br.ReadDouble).Date
        Dim nbNM As Short = br.ReadInt16
        Dim nbNV As Short = br.ReadInt16
        Dim nbElim As Short = br.ReadInt16
        Dim nbM1j As Short = br.ReadInt16
        Dim nbEc1j As Short = br.ReadInt16
        Dim nbMo As Short = br.ReadInt16
        Dim nbW1j As Short = br.ReadInt16
        Dim nbAd As Short = br.ReadInt16
        Dim nbPass As Short = br.ReadInt16
        Dim nbV As Short = br.ReadInt16
        Dim poidF As Integer = br.ReadInt32
        Dim poidP As Integer = br.ReadInt32
        Dim moment As Short = br.ReadInt16
        Dim codeF As Short = br.ReadInt16
        Dim codeO As Short = br.ReadInt16
        Dim dateS As Date = fromOldDate(br.ReadDouble).Date
        Dim planate As Short = br.ReadInt16

        ' dateS goes before dateMB because the constructor's dateSaillie parameter comes first;
        ' swapping them would exchange the two dates without any error. CInt has no effect on the
        ' weights, which are already Integer.
        Dim uneInstance As New TypMise_bas(numB, numS, numC, numF, rangB, rangI, maj, dateS, dateMB, nbNM, nbNV, nbElim, nbM1j, nbEc1j, _
                                           nbMo, nbW1j, nbAd, nbPass, nbV, CInt(poidF), CInt(poidP), moment, codeF, _
                                           codeO, planate)
        Return uneInstance
    End Function

    ''' <summary>
    ''' Requires an existing file, opened read-only, and closes it once one slot is read or the read
    ''' fails.
    ''' </summary>
    Public Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypMise_bas
        Dim fs As System.IO.FileStream = System.IO.File.Open(fileName, FileMode.Open, FileAccess.Read)
        Dim br As System.IO.BinaryReader = New System.IO.BinaryReader(fs)
        Dim uneInstance As TypMise_bas = Nothing
        Try
            uneInstance = GetInstance(br, i)
        Finally
            br.Close()
        End Try
        Return uneInstance
    End Function

End Class
#End Region

#Region " TypMort "
''' <summary>
''' One 54-byte record: _numBatiment and _numSalle (2 bytes each), _dateMesure (8), eight 2-byte
''' counts from _nbMorts to _nbEliminesReportes, _tMaxi, _tMini and _cptEau as 8-byte Doubles, and
''' _codeOp (2): 4 + 8 + 16 + 24 + 2 = 54.
''' </summary>
Public Class TypMort
    Private _numBatiment As Short = 0
    Private _numSalle As Short = 0
    ''' <summary>
    ''' Defaults to the date that fromOldDate gives for a stored 0.
    ''' </summary>
    Private _dateMesure As Date = Fichier.fromOldDate(0)
    Private _nbMorts As Short = 0
    Private _nbElimines As Short = 0
    Private _nbMortsTatoues As Short = 0
    Private _nbEliminesTatoues As Short = 0
    Private _nbMortsReformes As Short = 0
    Private _nbEliminesReformes As Short = 0
    Private _nbMortsReportes As Short = 0
    Private _nbEliminesReportes As Short = 0
    Private _tMaxi As Double = 0
    Private _tMini As Double = 0
    Private _cptEau As Double = 0
    Private _codeOp As Short = 0

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Builds a new record stamped with Thinit.CODE_OPERATEUR; the argument order follows the disk
    ''' order, including _tMaxi before _tMini.
    ''' </summary>
    Public Sub New(ByVal numBatiment As Short, ByVal numSalle As Short, ByVal dateMesure As Date, ByVal nbMorts As Short, ByVal nbElimines As Short, _
                            ByVal nbMortsTatoues As Short, ByVal nbEliminesTatoues As Short, _
                            ByVal nbMortsReformes As Short, ByVal nbEliminesReformes As Short, _
                            ByVal nbMortsReportes As Short, ByVal nbEliminesReportes As Short, _
                            ByVal tMaxi As Double, ByVal tMini As Double, ByVal cptEau As Double)
        Me._numBatiment = numBatiment
        Me._numSalle = numSalle
        Me._dateMesure = dateMesure
        Me._nbMorts = nbMorts
        Me._nbElimines = nbElimines
        Me._nbMortsTatoues = nbMortsTatoues
        Me._nbEliminesTatoues = nbEliminesTatoues
        Me._nbMortsReformes = nbMortsReformes
        Me._nbEliminesReformes = nbEliminesReformes
        Me._nbMortsReportes = nbMortsReportes
        Me._nbEliminesReportes = nbEliminesReportes
        Me._tMaxi = tMaxi
        Me._tMini = tMini
        Me._cptEau = cptEau
        Me._codeOp = Thinit.CODE_OPERATEUR
    End Sub

    ''' <summary>
    ''' Keeps an explicit operator code; GetInstance reaches this overload with its 15 arguments.
    ''' </summary>
    Public Sub New(ByVal numBatiment As Short, ByVal numSalle As Short, ByVal dateMesure As Date, ByVal nbMorts As Short, ByVal nbElimines As Short, _
                            ByVal nbMortsTatoues As Short, ByVal nbEliminesTatoues As Short, _
                            ByVal nbMortsReformes As Short, ByVal nbEliminesReformes As Short, _
                            ByVal nbMortsReportes As Short, ByVal nbEliminesReportes As Short, _
                            ByVal tMaxi As Double, ByVal tMini As Double, ByVal cptEau As Double, ByVal codeOp As Short)
        Me._numBatiment = numBatiment
        Me._numSalle = numSalle
        Me._dateMesure = dateMesure
        Me._nbMorts = nbMorts
        Me._nbElimines = nbElimines
        Me._nbMortsTatoues = nbMortsTatoues
        Me._nbEliminesTatoues = nbEliminesTatoues
        Me._nbMortsReformes = nbMortsReformes
        Me._nbEliminesReformes = nbEliminesReformes
        Me._nbMortsReportes = nbMortsReportes
        Me._nbEliminesReportes = nbEliminesReportes
        Me._tMaxi = tMaxi
        Me._tMini = tMini
        Me._cptEau = cptEau
        Me._codeOp = codeOp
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

    Public Property DateMesure() As Date
        Get
            Return _dateMesure
        End Get
        Set(ByVal Value As Date)
            _dateMesure = Value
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
    Public Property NbElimines() As Short
        Get
            Return _nbElimines
        End Get
        Set(ByVal Value As Short)
            _nbElimines = Value
        End Set
    End Property

    Public Property NbMortsTatoues() As Short
        Get
            Return _nbMortsTatoues
        End Get
        Set(ByVal Value As Short)
            _nbMortsTatoues = Value
        End Set
    End Property

    Public Property NbEliminesTatoues() As Short
        Get
            Return _nbEliminesTatoues
        End Get
        Set(ByVal Value As Short)
            _nbEliminesTatoues = Value
        End Set
    End Property

    Public Property NbMortsReformes() As Short
        Get
            Return _nbMortsReformes
        End Get
        Set(ByVal Value As Short)
            _nbMortsReformes = Value
        End Set
    End Property

    Public Property NbEliminesReformes() As Short
        Get
            Return _nbEliminesReformes
        End Get
        Set(ByVal Value As Short)
            _nbEliminesReformes = Value
        End Set
    End Property
    Public Property NbMortsReportes() As Short
        Get
            Return _nbMortsReportes
        End Get
        Set(ByVal Value As Short)
            _nbMortsReportes = Value
        End Set
    End Property

    Public Property NbEliminesReportes() As Short
        Get
            Return _nbEliminesReportes
        End Get
        Set(ByVal Value As Short)
            _nbEliminesReportes = Value
        End Set
    End Property

    Public Property TMini() As Double
        Get
            Return _tMini
        End Get
        Set(ByVal Value As Double)
            _tMini = Value
        End Set
    End Property

    Public Property TMaxi() As Double
        Get
            Return _tMaxi
        End Get
        Set(ByVal Value As Double)
            _tMaxi = Value
        End Set
    End Property

    Public Property CptEau() As Double
        Get
            Return _cptEau
        End Get
        Set(ByVal Value As Double)
            _cptEau = Value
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

    Public Sub PutInstance(ByRef bw As System.IO.BinaryWriter, ByVal i As Integer)
        ' Slot i starts at (i - 1) * 54, so slot 3 is at byte 108; i = 0 gives -54, which the
        ' stream rejects.
        bw.BaseStream.Position = (i - 1) * 54
        bw.Write(_numBatiment)
        bw.Write(_numSalle)
        ' The converted date fills 8 bytes, matching the ReadDouble in GetInstance.
        bw.Write(toOldDate(_dateMesure))
        bw.Write(_nbMorts)
        bw.Write(_nbElimines)
        bw.Write(_nbMortsTatoues)
        bw.Write(_nbEliminesTatoues)
        bw.Write(_nbMortsReformes)
        bw.Write(_nbEliminesReformes)
        bw.Write(_nbMortsReportes)
        bw.Write(_nbEliminesReportes)
        ' Maximum before minimum: GetInstance reads them in this order, so swapping these two
        ' writes would exchange the values on read.
        bw.Write(_tMaxi)
        bw.Write(_tMini)
        bw.Write(_cptEau)
        bw.Write(_codeOp)
    End Sub
    ''' <summary>
    ''' Creates the file if missing, does not truncate it, writes one slot and closes the writer and
    ''' its stream even when the write throws.
    ''' </summary>
    Public Sub PutInstance(ByVal fileName As String, ByVal i As Integer)
        Dim fs As System.IO.FileStream = System.IO.File.Open(fileName, FileMode.OpenOrCreate, FileAccess.Write)
        Dim bw As System.IO.BinaryWriter = New System.IO.BinaryWriter(fs)
        Try
            PutInstance(bw, i)
        Finally
            bw.Close()
        End Try
    End Sub

    Public Shared Function GetInstance(ByRef br As System.IO.BinaryReader, ByVal i As Integer) As TypMort
        ' Reads in write order; nbMR2 and nbER2 receive the two _Reportes counts, not a second
        ' copy of the _Reformes ones.
        br.BaseStream.Position = (i - 1) * 54
        Dim numB As Short = br.ReadInt16
        Dim numS As Short = br.ReadInt16
        Dim dateM As Date = fromOldDate(br.ReadDouble).Date
        Dim nbM As Short = br.ReadInt16
        Dim nbE As Short = br.ReadInt16
        Dim nbMT As Short = br.ReadInt16
        Dim nbET As Short = br.ReadInt16
        Dim nbMR As Short = br.ReadInt16
        Dim nbER As Short = br.ReadInt16
        Dim nbMR2 As Short = br.ReadInt16
        Dim nbER2 As Short = br.ReadInt16
        Dim tmaxi As Double = br.ReadDouble
        Dim tmini As Double = br.ReadDouble
        Dim cptEa As Double = br.ReadDouble
        ' codeO is read as a 16-bit value, held as a Double and converted back to Short by the
        ' constructor call; a whole number in Short range converts exactly.
        Dim codeO As Double = br.ReadInt16
        Dim uneInstance As New TypMort(numB, numS, dateM, nbM, nbE, nbMT, nbET, nbMR, nbER, nbMR2, nbER2, tmaxi, tmini, cptEa, codeO)
        Return uneInstance
    End Function
    ''' <summary>
    ''' Opens an existing file read-only, reads one slot and closes the reader whatever the outcome;
    ''' a missing file throws FileNotFoundException.
    ''' </summary>
    Public Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypMort
        Dim fs As System.IO.FileStream = System.IO.File.Open(fileName, FileMode.Open, FileAccess.Read)
        Dim br As System.IO.BinaryReader = New System.IO.BinaryReader(fs)
        Dim uneInstance As TypMort = Nothing
        Try
            uneInstance = GetInstance(br, i)
        Finally
            br.Close()
        End Try
        Return uneInstance
    End Function

End Class 'TypMort
#End Region

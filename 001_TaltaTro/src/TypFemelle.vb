' Converts between one 96-byte fixed-length record of the central female file and an object with
' one property per stored field. Records are numbered from 1, and both stream overloads seek to (i
' - 1) * 96 first, so record 3 starts at byte 192 and can be rewritten in place without touching
' its neighbours. The stream overloads own the byte layout, while the file-name overloads only
' open the file, delegate and close it. PutInstance, GetInstance and the full constructor's
' parameter list must keep the same field order, or every later field shifts.
Imports Microsoft.VisualBasic
Imports System.IO

''' <summary>
''' Module de description du tableau de structures
''' Tfiche du Fichier Central des Femelles
''' </summary>
''' 

Public Class TypFemelle


    ''' <summary>
    ''' Description des variables utilisees pendant le programme
    ''' </summary>
    ''' 
    'private variables

    Private _numFemelle As Integer
    ''' <summary>
    ''' The five fields from _rangBande to _numCage are two-byte Int16 values on disk, at offsets 4
    ''' to 13, right after the four-byte female number.
    ''' </summary>
    Private _rangBande As Int16
    Private _rangIA As Int16
    Private _numBatiment As Int16
    Private _numSalle As Int16
    Private _numCage As Int16
    ''' <summary>
    ''' Kept as a Date in memory but written through toOldDate and read back as an 8-byte Double
    ''' through fromOldDate. The reader keeps only the day, so any time of day set here is lost
    ''' after a round trip.
    ''' </summary>
    Private _dateSaillie As Date
    ''' <summary>
    ''' The three male numbers are consecutive Int32 values at offsets 22, 26 and 30.
    ''' </summary>
    Private _numMale1 As Integer
    Private _numMale2 As Integer
    Private _numMale3 As Integer
    ''' <summary>
    ''' Two bytes at offset 34, between _numMale3 and _dateMiseBas.
    ''' </summary>
    Private _conf As Int16
    Private _dateMiseBas As Date
    ''' <summary>
    ''' The fourteen Int16 counters from _nbVifs to _nbMortsAp1j form one 28-byte run at offsets 44
    ''' to 71, written and read in exactly this declaration order.
    ''' </summary>
    Private _nbVifs As Int16
    Private _nbMorts As Int16
    Private _nbAdoptes As Int16
    Private _nbPasses As Int16
    Private _nbVendus As Int16
    Private _nbElimines As Int16
    Private _nbMorts1j As Int16
    Private _nbEcr1j As Int16
    Private _nbMo As Int16
    Private _nbW1j As Int16
    Private _nbSevrables As Int16
    Private _nbAdoptesAp1j As Int16
    Private _nbEliminesAp1j As Int16
    Private _nbMortsAp1j As Int16
    ''' <summary>
    ''' Third stored date, at offsets 72 to 79, with the same conversion and the same loss of time
    ''' of day as _dateSaillie.
    ''' </summary>
    Private _dateSevrage As Date
    Private _nbSevres As Int16
    Private _nbTatoues As Int16
    ''' <summary>
    ''' _moment and _codeFamille follow _nbSevres and _nbTatoues as Int16 values at offsets 84 and
    ''' 86.
    ''' </summary>
    Private _moment As Int16
    Private _codeFamille As Int16
    ''' <summary>
    ''' The only Int32 after the counters, at offsets 88 to 91. GetInstance reads it into
    ''' class_num_geniteur and passes that straight to this field.
    ''' </summary>
    Private _codePere As Integer
    Private _codeFamillePere As Int16
    ''' <summary>
    ''' The last two bytes of the record (offsets 94 to 95); the next record starts immediately
    ''' after.
    ''' </summary>
    Private _planate As Int16


    ''' <summary>
    ''' Builds an empty record: every number is zero and every date is fromOldDate(0.0), the value a
    ''' stored Double of 0.0 converts to.
    ''' </summary>
    Public Sub New()
        ' constructor by default
        _numFemelle = 0
        _rangBande = 0
        _rangIA = 0
        _numBatiment = 0
        _numSalle = 0
        _numCage = 0
        _dateSaillie = fromOldDate(0.0)
        _numMale1 = 0
        _numMale2 = 0
        _numMale3 = 0
        _conf = 0
        _dateMiseBas = fromOldDate(0.0)
        _moment = 0
        _planate = 0
        _nbVifs = 0
        _nbMorts = 0
        _nbAdoptes = 0
        _nbPasses = 0
        _nbVendus = 0
        _nbElimines = 0
        _nbMorts1j = 0
        _nbEcr1j = 0
        _nbMo = 0
        _nbW1j = 0
        _nbSevrables = 0
        _nbAdoptesAp1j = 0
        _nbEliminesAp1j = 0
        _nbMortsAp1j = 0
        _dateSevrage = fromOldDate(0.0)
        _nbSevres = 0
        _nbTatoues = 0
        _codeFamille = 0
        _codePere = 0
        _codeFamillePere = 0
    End Sub

    ''' <summary>
    ''' Takes every stored field in on-disk order, which is the order GetInstance passes them. The
    ''' assignments below follow a different order, which does not matter because each one goes to
    ''' its own field.
    ''' </summary>
    Public Sub New(ByVal numFemelle As Integer, ByVal rangBande As Int16, _
                    ByVal rangIA As Int16, ByVal numBatiment As Int16, ByVal numSalle _
                    As Int16, ByVal numCage As Int16, ByVal dateSaillie As Date, _
                    ByVal numMale1 As Integer, ByVal numMale2 As Integer, ByVal numMale3 _
                    As Integer, ByVal conf As Int16, ByVal dateMiseBas As Date, ByVal nbVifs _
                    As Int16, ByVal nbMorts As Int16, ByVal nbAdoptes As Int16, ByVal nbPasses _
                    As Int16, ByVal nbVendus As Int16, ByVal nbElimines As Int16, _
                    ByVal nbMorts1j As Int16, ByVal nbEcr1j As Int16, ByVal nbMo As Int16, _
                    ByVal nbW1j As Int16, ByVal nbSevrables As Int16, ByVal nbAdoptesAp1j As Int16, _
                    ByVal nbEliminesAp1j As Int16, ByVal nbMortsAp1j As Int16, ByVal dateSevrage As Date, _
                    ByVal nbSevres As Int16, ByVal nbTatoues As Int16, ByVal moment As Int16, _
                    ByVal codeFamille As Int16, ByVal codePere As Integer, ByVal codeFamillePere As Int16, _
                    ByVal planate As Int16)

        ' Values are stored as given, with no range check and no consistency check between
        ' counters such as _nbVifs and _nbSevres.
        _numFemelle = numFemelle
        _rangBande = rangBande
        _rangIA = rangIA
        _numBatiment = numBatiment
        _numSalle = numSalle
        _numCage = numCage
        _dateSaillie = dateSaillie
        _numMale1 = numMale1
        _numMale2 = numMale2
        _numMale3 = numMale3
        _conf = conf
        _dateMiseBas = dateMiseBas
        _moment = moment
        _planate = planate
        _nbVifs = nbVifs
        _nbMorts = nbMorts
        _nbAdoptes = nbAdoptes
        _nbPasses = nbPasses
        _nbVendus = nbVendus
        _nbElimines = nbElimines
        _nbMorts1j = nbMorts1j
        _nbEcr1j = nbEcr1j
        _nbMo = nbMo
        _nbW1j = nbW1j
        _nbSevrables = nbSevrables
        _nbAdoptesAp1j = nbAdoptesAp1j
        _nbEliminesAp1j = nbEliminesAp1j
        _nbMortsAp1j = nbMortsAp1j
        _dateSevrage = dateSevrage
        _nbSevres = nbSevres
        _nbTatoues = nbTatoues
        _codeFamille = codeFamille
        _codePere = codePere
        _codeFamillePere = codeFamillePere

    End Sub

    ''' <summary>
    ''' Properties read and write their backing field directly, without validation. A change reaches
    ''' the file only when PutInstance is called.
    ''' </summary>
    Public Property NumFemelle() As Integer
        Get
            Return _numFemelle
        End Get
        Set(ByVal Value As Integer)
            _numFemelle = Value
        End Set
    End Property

    Public Property RangBande() As Int16
        Get
            Return _rangBande
        End Get

        Set(ByVal Value As Int16)
            _rangBande = Value
        End Set
    End Property

    Public Property RangIA() As Int16
        Get
            Return _rangIA
        End Get

        Set(ByVal Value As Int16)
            _rangIA = Value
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

    Public Property DateSaillie() As Date
        Get
            Return _dateSaillie
        End Get

        Set(ByVal Value As Date)
            _dateSaillie = Value
        End Set
    End Property

    Public Property NumMale1() As Integer
        Get
            Return _numMale1
        End Get

        Set(ByVal Value As Integer)
            _numMale1 = Value
        End Set
    End Property

    Public Property NumMale2() As Integer
        Get
            Return _numMale2
        End Get

        Set(ByVal Value As Integer)
            _numMale2 = Value
        End Set
    End Property

    Public Property NumMale3() As Integer
        Get
            Return _numMale3
        End Get

        Set(ByVal Value As Integer)
            _numMale3 = Value
        End Set
    End Property

    Public Property Conf() As Int16
        Get
            Return _conf
        End Get

        Set(ByVal Value As Int16)
            _conf = Value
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

    Public Property NbVifs() As Int16
        Get
            Return _nbVifs
        End Get

        Set(ByVal Value As Int16)
            _nbVifs = Value
        End Set
    End Property

    Public Property NbMorts() As Int16
        Get
            Return _nbMorts
        End Get

        Set(ByVal Value As Int16)
            _nbMorts = Value
        End Set
    End Property

    Public Property NbAdoptes() As Int16
        Get
            Return _nbAdoptes
        End Get

        Set(ByVal Value As Int16)
            _nbAdoptes = Value
        End Set
    End Property

    Public Property NbPasses() As Int16
        Get
            Return _nbPasses
        End Get

        Set(ByVal Value As Int16)
            _nbPasses = Value
        End Set
    End Property

    Public Property NbVendus() As Int16
        Get
            Return _nbVendus
        End Get

        Set(ByVal Value As Int16)
            _nbVendus = Value
        End Set
    End Property

    Public Property NbElimines() As Int16
        Get
            Return _nbElimines
        End Get

        Set(ByVal Value As Int16)
            _nbElimines = Value
        End Set
    End Property

    Public Property NbMorts1j() As Int16
        Get
            Return _nbMorts1j
        End Get

        Set(ByVal Value As Int16)
            _nbMorts1j = Value
        End Set
    End Property

    Public Property NbEcr1j() As Int16
        Get
            Return _nbEcr1j
        End Get

        Set(ByVal Value As Int16)
            _nbEcr1j = Value
        End Set
    End Property

    Public Property NbMo() As Int16
        Get
            Return _nbMo
        End Get

        Set(ByVal Value As Int16)
            _nbMo = Value
        End Set
    End Property

    Public Property NbW1j() As Int16
        Get
            Return _nbW1j
        End Get

        Set(ByVal Value As Int16)
            _nbW1j = Value
        End Set
    End Property

    Public Property NbSevrables() As Int16
        Get
            Return _nbSevrables
        End Get

        Set(ByVal Value As Int16)
            _nbSevrables = Value
        End Set
    End Property

    Public Property NbAdoptesAp1j() As Int16
        Get
            Return _nbAdoptesAp1j
        End Get

        Set(ByVal Value As Int16)
            _nbAdoptesAp1j = Value
        End Set
    End Property

    Public Property NbEliminesAp1j() As Int16
        Get
            Return _nbEliminesAp1j
        End Get

        Set(ByVal Value As Int16)
            _nbEliminesAp1j = Value
        End Set
    End Property

    Public Property NbMortsAp1j() As Int16
        Get
            Return _nbMortsAp1j
        End Get

        Set(ByVal Value As Int16)
            _nbMortsAp1j = Value
        End Set
    End Property

    Public Property DateSevrage() As Date
        Get
            Return _dateSevrage
        End Get

        Set(ByVal Value As Date)
            _dateSevrage = Value
        End Set
    End Property

    Public Property NbSevres() As Int16
        Get
            Return _nbSevres
        End Get

        Set(ByVal Value As Int16)
            _nbSevres = Value
        End Set
    End Property

    Public Property NbTatoues() As Int16
        Get
            Return _nbTatoues
        End Get

        Set(ByVal Value As Int16)
            _nbTatoues = Value
        End Set
    End Property

    Public Property Moment() As Int16
        Get
            Return _moment
        End Get

        Set(ByVal Value As Int16)
            _moment = Value
        End Set
    End Property

    Public Property CodeFamille() As Int16
        Get
            Return _codeFamille
        End Get

        Set(ByVal Value As Int16)
            _codeFamille = Value
        End Set
    End Property

    Public Property CodePere() As Integer
        Get
            Return _codePere
        End Get

        Set(ByVal Value As Integer)
            _codePere = Value
        End Set
    End Property

    Public Property CodeFamillePere() As Int16
        Get
            Return _codeFamillePere
        End Get

        Set(ByVal Value As Int16)
            _codeFamillePere = Value
        End Set
    End Property

    Public Property Planate() As Int16
        Get
            Return _planate
        End Get

        Set(ByVal Value As Int16)
            _planate = Value
        End Set
    End Property

    ''' <summary>
    ''' Writes this object as record i of the stream. Setting the position to (i - 1) * 96 puts i =
    ''' 1 at byte 0; an i of 0 or less gives a negative position, which the stream rejects with an
    ''' exception, so callers must pass 1 or more. The method never reassigns bw, so ByRef leaves
    ''' the caller's writer unchanged, and the stream stays open.
    ''' </summary>
    Public Overloads Sub PutInstance(ByRef bw As BinaryWriter, ByVal i As Integer)
        ' Calculate the position in the file, then perform write operation
        bw.BaseStream.Position = (i - 1) * 96
        ' BinaryWriter writes each value little-endian at its natural size: four bytes for Integer
        ' and two for Int16. GetInstance reads each date with ReadDouble, so toOldDate must yield
        ' a Double for the 96-byte layout to hold.
        bw.Write(_numFemelle)
        bw.Write(_rangBande)
        bw.Write(_rangIA)
        bw.Write(_numBatiment)
        bw.Write(_numSalle)
        bw.Write(_numCage)
        ' Each date is converted with toOldDate before it is written; _dateSaillie lands at
        ' offsets 14 to 21.
        bw.Write(toOldDate(_dateSaillie))
        bw.Write(_numMale1)
        bw.Write(_numMale2)
        bw.Write(_numMale3)
        bw.Write(_conf)
        bw.Write(toOldDate(_dateMiseBas))
        ' The fourteen counters start at offset 44, directly after the eight bytes of
        ' _dateMiseBas.
        bw.Write(_nbVifs)
        bw.Write(_nbMorts)
        bw.Write(_nbAdoptes)
        bw.Write(_nbPasses)
        bw.Write(_nbVendus)
        bw.Write(_nbElimines)
        bw.Write(_nbMorts1j)
        bw.Write(_nbEcr1j)
        bw.Write(_nbMo)
        bw.Write(_nbW1j)
        bw.Write(_nbSevrables)
        bw.Write(_nbAdoptesAp1j)
        bw.Write(_nbEliminesAp1j)
        bw.Write(_nbMortsAp1j)
        bw.Write(toOldDate(_dateSevrage))
        bw.Write(_nbSevres)
        bw.Write(_nbTatoues)
        bw.Write(_moment)
        bw.Write(_codeFamille)
        ' _codePere is the only four-byte value after the counters. Writing it as Int16 would
        ' shift _codeFamillePere and _planate and shorten the record to 94 bytes.
        bw.Write(_codePere)
        bw.Write(_codeFamillePere)
        bw.Write(_planate)
    End Sub

    ' Insertion du tableau des fiches femelles dans tfemellesFIC
    Public Overloads Sub PutInstance(ByVal fileName As String, ByVal i As Integer)
        ' Open the input stream and construct a Binary writer
        Dim bw As BinaryWriter
        ' OpenOrCreate creates the file if it is missing and keeps the bytes already there, so
        ' writing record i replaces only its own 96 bytes. Write access is enough because nothing
        ' is read.
        Dim fs As FileStream = File.Open(fileName, FileMode.OpenOrCreate, FileAccess.Write)
        ' Closing bw below also closes fs, because BinaryWriter closes the stream it wraps.
        bw = New BinaryWriter(fs)

        ' Write the values
        PutInstance(bw, i)

        ' Finished, so close the output stream
        bw.Close()
    End Sub

    ' Lecture du fichier tfemellesFIC

    Public Overloads Shared Function GetInstance(ByRef br As BinaryReader, ByVal i As Integer) As TypFemelle

        ' Calculate position in file, then perform read operation
        br.BaseStream.Position = (i - 1) * 96
        ' Seeks to (i - 1) * 96 like PutInstance, then reads the fields in the same order. The
        ' reads total 4 + 5×2 + 8 + 3×4 + 2 + 8 + 14×2 + 8 + 4×2 + 4 + 2×2 = 96 bytes. For a
        ' record past the end of the file, the first short read throws EndOfStreamException.
        Dim class_num_femell As Integer = br.ReadInt32
        Dim class_rang_bande As Int16 = br.ReadInt16
        Dim class_rang_ia As Int16 = br.ReadInt16
        Dim class_num_batim As Int16 = br.ReadInt16
        Dim class_num_salle As Int16 = br.ReadInt16
        Dim class_num_cage As Int16 = br.ReadInt16
        ' .Date drops any time of day that fromOldDate yields, so a Date written with a time comes
        ' back at midnight of the same day.
        Dim class_dt_saillie As Date = fromOldDate(br.ReadDouble).Date
        Dim class_num_male1 As Integer = br.ReadInt32
        Dim class_num_male2 As Integer = br.ReadInt32
        Dim class_num_male3 As Integer = br.ReadInt32
        Dim class_conf As Int16 = br.ReadInt16
        Dim class_dt_mise_bas As Date = fromOldDate(br.ReadDouble).Date
        Dim class_nb_vifs As Int16 = br.ReadInt16
        Dim class_nb_morts As Int16 = br.ReadInt16
        Dim class_nb_adoptes As Int16 = br.ReadInt16
        Dim class_nb_passes As Int16 = br.ReadInt16
        Dim class_nb_vendus As Int16 = br.ReadInt16
        Dim class_nb_elimines As Int16 = br.ReadInt16
        Dim class_nb_morts1j As Int16 = br.ReadInt16
        Dim class_nb_ecr1j As Int16 = br.ReadInt16
        Dim class_nb_mo As Int16 = br.ReadInt16
        Dim class_nb_w1j As Int16 = br.ReadInt16
        Dim class_nb_sevrables As Int16 = br.ReadInt16
        Dim class_nb_adoptesap1j As Int16 = br.ReadInt16
        Dim class_nb_eliminesap1j As Int16 = br.ReadInt16
        Dim class_nb_mortsap1j As Int16 = br.ReadInt16
        Dim class_dt_sevrage As Date = fromOldDate(br.ReadDouble).Date
        Dim class_nb_sevres As Int16 = br.ReadInt16
        Dim class_nb_tatoues As Int16 = br.ReadInt16
        Dim Class_moment As Int16 = br.ReadInt16
        Dim class_cod_famil As Int16 = br.ReadInt16
        ' Read as Int32, matching the four-byte _codePere written by PutInstance.
        Dim class_num_geniteur As Integer = br.ReadInt32
        Dim class_cod_famil_geniteur As Int16 = br.ReadInt16
        Dim class_planate As Int16 = br.ReadInt16

        ' Construct and fill a variable of TypFemelle type
        Dim enreg As New TypFemelle(class_num_femell, class_rang_bande, class_rang_ia, _
        class_num_batim, class_num_salle, class_num_cage, class_dt_saillie, class_num_male1, class_num_male2, _
        class_num_male3, class_conf, class_dt_mise_bas, class_nb_vifs, class_nb_morts, _
        class_nb_adoptes, class_nb_passes, class_nb_vendus, class_nb_elimines, class_nb_morts1j, _
        class_nb_ecr1j, class_nb_mo, class_nb_w1j, class_nb_sevrables, class_nb_adoptesap1j, _
        class_nb_eliminesap1j, class_nb_mortsap1j, class_dt_sevrage, class_nb_sevres, _
        class_nb_tatoues, Class_moment, class_cod_famil, class_num_geniteur, _
        class_cod_famil_geniteur, class_planate)
        ' The arguments follow the constructor's parameter order, which is the on-disk order, so
        ' each value reaches the field it was written from.
        Return enreg
    End Function

    ' Lecture du tableau des fiches femelles dans tfemellesFIC

    Public Overloads Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypFemelle
        ' FileMode.Open makes a missing file throw FileNotFoundException instead of creating an
        ' empty one.
        Dim text As TypFemelle, br As BinaryReader
        Dim fs As FileStream = File.Open(fileName, FileMode.Open, FileAccess.Read)
        br = New BinaryReader(fs)

        ' The Finally block closes br, and fs with it, whether the read succeeds or throws, so a
        ' bad record number does not leave the file open.
        Try
            ' Read & Return the required instance
            text = GetInstance(br, i)
        Finally
            ' Finished, so close the input stream
            br.Close()
        End Try

        ' text is always assigned when this line runs, because any failure in GetInstance leaves
        ' through the Finally block first.
        Return text
    End Function


End Class

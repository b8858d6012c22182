''' <summary>
''' Settings for one scale model. There is no file I/O and no default constructor, so every field
''' must be given when the object is built.
''' </summary>
Public Class TypBalance

    ' fichier des modèles de balances

    '############################### Attributs #######################
    Private _modele As String
    ''' <summary>
    ''' _longueurMessage and _longueurMessageInstable are separate Short values, and nothing in the
    ''' class relates one to the other or checks their relative size.
    ''' </summary>
    Private _longueurMessage As Short
    Private _longueurMessageInstable As Short
    ''' <summary>
    ''' _vitesse is the only numeric field typed Integer, so it alone can hold values above the
    ''' Short limit of 32767.
    ''' </summary>
    Private _vitesse As Integer
    Private _nbBits As Short
    ''' <summary>
    ''' Parite and PortComm hold a single Char each.
    ''' </summary>
    Private _parite As Char
    Private _nbStops As Short
    ''' <summary>
    ''' PeseeEnKg and RecupAuto are Short values, not Boolean. Callers must agree on what each
    ''' number means.
    ''' </summary>
    Private _peseeEnKg As Short
    Private _recupAuto As Short
    Private _portee As Short
    Private _portComm As Char

    '#################################################################
    ' Constructor
    '#################################################################

    Public Sub New(ByVal modele As String, _
    ByVal longueurMessage As Short, _
    ByVal longueurMessageInstable As Short, _
    ByVal vitesse As Integer, _
    ByVal nbBits As Short, _
    ByVal parite As Char, _
    ByVal nbstops As Short, _
    ByVal peseeEnKg As Short, _
    ByVal recupAuto As Short, _
    ByVal Portee As Short, _
    ByVal PortComm As Char)

        ' Values are stored exactly as given. Nothing here checks their ranges.
        _modele = modele
        ' Arguments are positional, and most of them are Short, so passing two Short values in the
        ' wrong order still compiles and is stored without complaint.
        _longueurMessage = longueurMessage
        _longueurMessageInstable = longueurMessageInstable
        _vitesse = vitesse
        _nbBits = nbBits
        _parite = parite
        ' The lower-case parameter nbstops goes to _nbStops; the differing case does not matter,
        ' because Visual Basic names are case-insensitive.
        _nbStops = nbstops
        _peseeEnKg = peseeEnKg
        _recupAuto = recupAuto
        ' The parameter Portee shadows the property of the same name inside this constructor, so
        ' the right-hand side reads the argument, not the property.
        _portee = Portee
        ' PortComm here is likewise the parameter, which shadows the property.
        _portComm = PortComm

    End Sub
    '#################################################################
    ' Properties
    '#################################################################
    Public Property Modele() As String
        Get
            ' Assigning to the property's own name sets the Get result; every getter in this class
            ' uses this idiom.
            Modele = _modele
        End Get
        Set(ByVal Value As String)
            ' Setters store the new value as is, so any field can change after construction with
            ' no more checks than the constructor makes.
            _modele = Value
        End Set
    End Property

    Public Property LongueurMessage() As Short
        Get
            LongueurMessage = _longueurMessage
        End Get
        Set(ByVal Value As Short)
            _longueurMessage = Value
        End Set
    End Property

    Public Property LongueurMessageInstable() As Short
        Get
            LongueurMessageInstable = _longueurMessageInstable
        End Get
        Set(ByVal Value As Short)
            _longueurMessageInstable = Value
        End Set
    End Property

    Public Property Vitesse() As Integer
        Get
            Vitesse = _vitesse
        End Get
        Set(ByVal Value As Integer)
            _vitesse = Value
        End Set
    End Property

    ''' <summary>
    ''' NbBits, like the other Short properties, accepts negative values, because the class sets no
    ''' range.
    ''' </summary>
    Public Property NbBits() As Short
        Get
            NbBits = _nbBits
        End Get
        Set(ByVal Value As Short)
            _nbBits = Value
        End Set
    End Property

    Public Property Parite() As Char
        Get
            Parite = _parite
        End Get
        Set(ByVal Value As Char)
            _parite = Value
        End Set
    End Property

    Public Property NbStops() As Short
        Get
            NbStops = _nbStops
        End Get
        Set(ByVal Value As Short)
            _nbStops = Value
        End Set
    End Property

    Public Property PeseeEnKg() As Short
        Get
            PeseeEnKg = _peseeEnKg
        End Get
        Set(ByVal Value As Short)
            _peseeEnKg = Value
        End Set
    End Property

    Public Property RecupAuto() As Short
        Get
            RecupAuto = _recupAuto
        End Get
        Set(ByVal Value As Short)
            _recupAuto = Value
        End Set
    End Property
    Public Property Portee() As Short
        Get
            Portee = _portee
        End Get
        Set(ByVal Value As Short)
            _portee = Value
        End Set
    End Property
    ''' <summary>
    ''' A Char holds exactly one character, so a port given as several characters cannot be stored
    ''' here.
    ''' </summary>
    Public Property PortComm() As Char
        Get
            PortComm = _portComm
        End Get
        Set(ByVal Value As Char)
            _portComm = Value
        End Set
    End Property

End Class

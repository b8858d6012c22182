' Holds one weighing record (headcount, value, weight, date, operator code) and reads or writes it
' as a fixed-size slot in a binary file addressed by a 1-based index. PutInstance writes the
' fields in a set order, and the shared GetInstance reads them back in that same order. The
' file-name overloads only open the file and hand the stream to the stream overloads.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic

Public Class TypPeseePrecheptel
	Private _effectif As Short 'Effectif mis au précheptel
	Private _valeur As Integer 'En ce, le précheptel
	Private _poidsPrec As Integer 'Poids du précheptel
	Private _datePrec As Date 'Date du précheptel
	Private _codeOp As Short 'opérateur
	Public Sub New()
		_effectif = 1
		_valeur = 0
		_poidsPrec = 0
		_datePrec = #12/30/1899#
		' Both constructors stamp the current operator code, and GetInstance then overwrites it
		' with the stored one.
		_codeOp = Thinit.CODE_OPERATEUR
	End Sub

	Public Sub New(ByVal effectif As Short, ByVal valeur As Integer, ByVal poidsPrec As Double, ByVal datePrec As Date)
		_effectif = effectif
		_valeur = valeur
		' poidsPrec arrives as a Double and is converted to Integer under Option Strict Off, so
		' 12.6 is stored as 13.
		_poidsPrec = poidsPrec
		_datePrec = datePrec
		_codeOp = Thinit.CODE_OPERATEUR
	End Sub

	Public Property Effectif() As Short
		Get
			Effectif = _effectif
		End Get
		Set(ByVal Value As Short)
			_effectif = Value
		End Set
	End Property

	''' <summary>
	''' Exposed as Double over an Integer field, so a value set here is rounded to whole units, as
	''' with PoidsPrec.
	''' </summary>
	Public Property Valeur() As Double
		Get
			Valeur = _valeur
		End Get
		Set(ByVal Value As Double)
			_valeur = Value
		End Set
	End Property


	Public Property PoidsPrec() As Double
		Get
			PoidsPrec = _poidsPrec
		End Get
		Set(ByVal Value As Double)
			_poidsPrec = Value
		End Set
	End Property


	Public Property DatePrec() As Date
		Get
			DatePrec = _datePrec
		End Get
		Set(ByVal Value As Date)
			_datePrec = Value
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

	Public Sub PutInstance(ByVal bw As System.IO.BinaryWriter, ByVal i As Integer)
		'positionnement sur i ! attention : 1ère position = 1 !!!
		bw.BaseStream.Position = (i - 1) * 20
		bw.Write(_effectif)
		bw.Write(_valeur)
		bw.Write(_poidsPrec)
		' The date goes through Fichier.toOldDate, and GetInstance reverses it with fromOldDate
		' after reading a Double.
		bw.Write(Fichier.toOldDate(_datePrec))
		bw.Write(_codeOp)
	End Sub


	Public Sub PutInstance(ByVal fileName As String, ByVal i As Integer)
		Dim fs As System.IO.FileStream = System.IO.File.Open(fileName, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
		Dim bw As New System.IO.BinaryWriter(fs)

		' Closing the writer also closes the underlying FileStream.
		PutInstance(bw, i)
		bw.Close()
	End Sub


	Public Shared Function GetInstance(ByVal br As System.IO.BinaryReader, ByVal i As Integer) As TypPeseePrecheptel
		Dim effectif As Short
		Dim valeur As Integer
		Dim poidsPrec As Integer
		Dim datePrec As Date
		Dim codeOp As Short
           Dim nouvelInstanceTypPeseePrecheptel As TypPeseePrecheptel

		'positionnement sur i
		br.BaseStream.Position = (i - 1) * 20
		effectif = br.ReadInt16
		valeur = br.ReadInt32
		poidsPrec = br.ReadInt32
		' The .Date call drops any time-of-day part from the stored value.
		datePrec = Fichier.fromOldDate(br.ReadDouble).Date
		codeOp = br.ReadInt16
		' The read order must mirror PutInstance field for field, or every later field is misread.
		nouvelInstanceTypPeseePrecheptel = New TypPeseePrecheptel(effectif, valeur, poidsPrec, datePrec)
		nouvelInstanceTypPeseePrecheptel.CodeOperateur = codeOp
		GetInstance = nouvelInstanceTypPeseePrecheptel
	End Function


	Public Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypPeseePrecheptel
		Dim fs As System.IO.FileStream = System.IO.File.Open(fileName, IO.FileMode.Open, IO.FileAccess.Read)
		Dim br As New System.IO.BinaryReader(fs)
		Dim nouvelleInstanceTypPeseePrecheptel As TypPeseePrecheptel

		Try
			nouvelleInstanceTypPeseePrecheptel = GetInstance(br, i)
		Finally
			br.Close()
		End Try
		Return nouvelleInstanceTypPeseePrecheptel
	End Function
End Class

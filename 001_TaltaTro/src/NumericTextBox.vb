''' <summary>
''' Accepts digits, control keys and the characters in TabChar. A MaxValue of 0 means no upper
''' limit.
''' </summary>
Public Class NumericTextBox
    Inherits TextBox

    Private _tabChar() As Char  'autre caractère que 0123456789 entrés 
    Private _maxValue As Long

    Public Sub New()

    End Sub

    ''' <summary>
    ''' The characters in tabChar are allowed besides digits. If it is Nothing, only digits and
    ''' control keys pass.
    ''' </summary>
    Public Sub New(ByVal tabChar() As Char)
        _tabChar = tabChar
    End Sub

    Public Property TabChar() As Char()
        Get
            Return _tabChar
        End Get
        Set(ByVal Value As Char())
            _tabChar = Value
        End Set
    End Property

    Public Property MaxValue() As Long
        Get
            Return _maxValue
        End Get
        Set(ByVal Value As Long)
            _maxValue = Value
        End Set
    End Property

    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
        MyBase.OnClick(e)
        ' Select all on click and focus, so the first key typed replaces the old value.
        SelectAll()
    End Sub


    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        MyBase.OnGotFocus(e)
        SelectAll()
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim prem, snd As String
        Dim icpt As Short
        Dim ok As Boolean = False 'ok si le caractere entré est un caractère "autorisé"
        Dim somme As Double
        'si il n'y a pas de tabChar , tant mieux on gagne une itération
        'et Interaction.Isnothing() marche aussi avec un tableau
        If Not IsNothing(_tabChar) Then
            For icpt = 0 To _tabChar.Length - 1
                If _tabChar(icpt) = e.KeyChar Then
                    ok = True
                End If
            Next icpt
        End If


        ' Control characters such as Back go to the base handler unchecked.
        If Char.IsControl(e.KeyChar) Then
            'laisser agir traitement de l'évènement de base
            ' delete, back.....
            MyBase.OnKeyPress(e)
        ElseIf (Char.IsDigit(e.KeyChar)) Or (ok = True) Then
            If SelectionStart <> 0 Then
                prem = Text.Substring(0, SelectionStart)
            Else : prem = ""
            End If
            ' Builds the text as it would read after the key replaces the selection: "12" plus "5"
            ' typed at the end gives 125, which is checked against MaxValue.
            snd = Text.Substring(SelectionStart + SelectionLength)
            somme = Val(prem & e.KeyChar & snd)
            If _maxValue <> 0 And somme > _maxValue Then
                ' si je pense avoir une valeur plus importante que le maxval
                Beep()
                e.Handled = True
            Else
                ' sinon on laisse ajouter le caractere suivant la methode simple
                MyBase.OnKeyPress(e)
            End If
        Else : e.Handled = True ' on annule tout car on a entre un caractere intrus
        End If
    End Sub

End Class

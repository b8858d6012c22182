''' <summary>
''' A date entry box that edits its own text in a day/month/year layout with "/" separators.
''' OnKeyPress swallows every character, so all editing happens in OnKeyDown. OnKeyDown inserts
''' digits, adds separators and leading zeros, and steps a fully selected valid date by one day with
''' Left and Right. Enter, Tab, Up, Down, Escape, F1 and F2 go to the base handler so the form can
''' react to them. On leaving focus, OnLostFocus normalizes the text through Fichier, adds the
''' current year when only day and month were typed, and otherwise clears the text with a beep.
''' </summary>
Public Class DateTextBox
    Inherits NumericTextBox
    Private myPosDate() As String    ' tableau dont les éléments sont les numéros de position du séparateur de date de la chaîne windows
    Private posDay, posMonth, posYear As Short
    Private _maxDate As Date
    ' Corps de la propriété
    'Propriété de la classe
    Public Property MaxDate() As Date
        Get
            MaxDate = _maxDate
        End Get
        Set(ByVal Value As Date)
            _maxDate = Value
        End Set
    End Property


    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Marking every KeyPress handled stops the TextBox from inserting the typed character. The
        ' base handler is not called, so the digit filter and the maximum-value check in
        ' NumericTextBox never run here.
        e.Handled = True
    End Sub


    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)

        Dim charatoi, courtAvant, courtApres As String
        Dim longAvant As Boolean
        Dim start, stop_, punt, cpt As Integer
        ' Internal marker for the separator key: the Divide key is mapped to it below, and the
        ' InStr test accepts it alongside the digits.
        Dim myType As String = "¿"
        ' Keypad digits give the same character as the top-row digits, and the keypad divide
        ' key counts as the separator key.
        Dim touche As String = Chr(e.KeyCode)
        If e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then touche = Chr(Asc("0") + (e.KeyCode - Keys.NumPad0))
        If e.KeyCode = Keys.Divide Then touche = myType
        ' Holds the positions of the first and second "/" in indexes 1 and 2; index 0 is unused.
        ' Zero means that separator is absent, and the branches below rely on this.
        Dim myPosDate(2) As Integer

        start = SelectionStart
        stop_ = start + SelectionLength
        ' Date particuliere a traiter  

        If Fichier.Est_une_date(Text) And SelectionLength = TextLength And (e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right) Then
            ' Left and Right step the date by a day only when the whole text is a valid date and
            ' is fully selected. DateAdd works on the Date value, so the last day of a month steps
            ' to the first day of the next month.
            Select Case e.KeyCode
                Case Keys.Right
                    Text = DateAdd("d", 1, Fichier.ChaineToDate(Text))
                    ' Selecting the whole text again keeps the condition above true, so repeated
                    ' presses keep stepping the date.
                    SelectionLength = TextLength
                    e.Handled = True
                Case Keys.Left
                    Text = DateAdd("d", -1, Fichier.ChaineToDate(Text))
                    SelectionLength = TextLength
                    e.Handled = True
            End Select
        ElseIf Not (InStr("0123456789" & myType, touche) = 0) And Not (e.KeyCode = Keys.Back) And Not (e.KeyCode = Keys.Delete) Then
            '
            '   Si j'ai un chiffre ou autre signe admis
            '
            If start <> stop_ Then
                ' Si la selection concerne une zone de n'importe quoi
                Text = Text.Substring(0, start) & Text.Substring(stop_)
                SelectionStart = start
            End If
            ' Each pass rescans the text and splits it around "/" into the day, month and year
            ' parts. A pass may insert a separator or a leading zero, and in that case longAvant
            ' becomes False so the scan repeats on the new text.
            Do
                longAvant = True
                cpt = 0
                courtApres = ""
                courtAvant = ""
                charatoi = ""
                'on compte les separateurs
                For punt = 0 To Me.TextLength - 1
                    If Text.Substring(punt, 1) = "/" Then
                        cpt += 1
                        myPosDate(cpt) = punt
                    Else
                        If cpt = 0 Then
                            courtAvant = courtAvant & Text.Substring(punt, 1)
                        ElseIf cpt = 1 Then
                            courtApres = courtApres & Text.Substring(punt, 1)
                        Else
                            charatoi = charatoi & Text.Substring(punt, 1)
                        End If
                    End If
                Next
                ' determination de la longueur de la chaine pour ajouter des separateurs si trop court.

                If Not touche = myType Then
                    ' When the part under the caret is already full, the key is left unhandled and
                    ' the sub returns. OnKeyPress then swallows the character, so nothing is
                    ' typed.
                    If start < 2 And courtAvant.Length = 2 Then
                        e.Handled = False
                        Exit Sub
                    ElseIf start > myPosDate(1) And courtApres.Length = 2 And start <= myPosDate(2) Then
                        e.Handled = False
                        Exit Sub
                    ElseIf start > myPosDate(2) And charatoi.Length = 4 Then
                        e.Handled = False
                        Exit Sub
                    End If
                End If
                ' With the caret after two day digits and no separator right there, a "/" is
                ' inserted at index 2: "12" with the caret at 2 becomes "12/" with the caret at 3.
                If start = 2 And (myPosDate(1) > 2 And myPosDate(2) = 0 Or myPosDate(1) = 0) Then
                    'le systeme europeen / avec date decimale
                    Text = Text.Substring(0, 2) & "/" & Text.Substring(2)
                    start += 1
                    SelectionStart = start
                    longAvant = False
                ElseIf start = 5 And myPosDate(2) = 0 Then
                    Text = Text.Substring(0, 5) & "/" & Text.Substring(5)
                    start += 1
                    SelectionStart = start
                    longAvant = False
                ElseIf start > 1 And myPosDate(1) = 1 Then
                    Text = "0" & Text
                    start += 1
                    SelectionStart = start
                    longAvant = False
                ElseIf start > 4 And myPosDate(2) = 4 Then
                    Text = Text.Substring(0, 3) & "0" & Text.Substring(3)
                    start += 1
                    SelectionStart = start
                    longAvant = False
                ElseIf start = 2 And myPosDate(1) = 2 Then
                    start += 1
                    SelectionStart = start
                ElseIf start = 5 And myPosDate(2) = 5 Then
                    start += 1
                    SelectionStart = start
                End If
            Loop While longAvant = False
            If Not touche = myType Then
                If start <= myPosDate(1) Or myPosDate(1) = 0 Then
                    '
                    '   si je suis avant le 1er séparateur 
                    '   
                    If courtAvant.Length < 2 Or (myPosDate(1) > 2 And start > 1) Then
                        Text = Text.Substring(0, start) & touche & Text.Substring(start)
                        ' A first day digit above 3 cannot start a valid day, so a "0" goes in
                        ' front of it. Typing 7 into an empty box gives "07" with the caret at 2.
                        If Val(touche) > 3 And courtAvant.Length = 0 Then
                            ' sauf si en courtAvant.Length = 0 => permet la saisie d'une date decimale 
                            Text = Text.Substring(0, start) & "0" & Text.Substring(start)
                            start += 1
                        End If
                        SelectionStart = start + 1

                    End If
                    e.Handled = True
                ElseIf start <= myPosDate(2) Or myPosDate(2) = 0 Then
                    '
                    '   Si je suis avant le 2ème séparateur
                    '
                    If courtApres.Length < 2 Or (courtApres.Length < 5 And myPosDate(2) = 0) Then
                        ' Month digits are inserted while the month has fewer than two, or fewer
                        ' than five while no second "/" exists yet.
                        Text = Text.Substring(0, start) & touche & Text.Substring(start)
                        ' A first month digit above 1 gets a leading zero: typing 4 after "12/"
                        ' gives "12/04" with the caret at 5.
                        If Val(touche) > 1 And courtApres.Length = 0 Then
                            Text = Text.Substring(0, start) & "0" & Text.Substring(start)
                            start += 1
                        End If
                        SelectionStart = start + 1
                    End If
                    e.Handled = True
                Else
                    ' Year digits are accepted until the year holds four.
                    If charatoi.Length < 4 Then
                        Text = Text.Substring(0, start) & touche & Text.Substring(start)
                        SelectionStart = start + 1
                    End If
                    e.Handled = True
                End If
                e.Handled = True
            Else
                ' Si la touche enfoncee est le separateur
                '
                If cpt < 2 AndAlso start > 0 AndAlso Not Text.Substring(start - 1, 1) = "/" Then
                    ' The separator key adds a "/" only when fewer than two exist, the caret is
                    ' not at the start and the previous character is not "/". After "12" the loop
                    ' has already inserted "/" and moved past it, so this check then adds nothing.
                    Text = Text.Substring(0, start) & "/" & Text.Substring(start)
                    SelectionStart = start + 1
                End If
                e.Handled = True
            End If

        ElseIf e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Tab Or _
                    e.KeyCode = Keys.Escape Or e.KeyCode = Keys.F1 Or e.KeyCode = Keys.F2 Then
            ' Navigation and help keys keep their default handling so KeyDown subscribers receive
            ' them.
            MyBase.OnKeyDown(e)
            Exit Sub
        Else
            '---------------------------------------------------------------------------------------
            ' Si je suis dans le cas de valeur autre que numeriques + separateur de decimale (*)
            '---------------------------------------------------------------------------------------
            If e.KeyCode = Keys.End Then
                SelectionStart = TextLength
                SelectionLength = 0
            ElseIf e.KeyCode = Keys.Home Then
                SelectionStart = 0
                SelectionLength = 0
            ElseIf e.KeyCode = Keys.Left Then
                If SelectionStart > 0 Then SelectionStart = SelectionStart - 1
            ElseIf e.KeyCode = Keys.Right Then
                If SelectionStart < TextLength Then
                    SelectionStart = SelectionStart + 1
                End If
            ElseIf e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
                If start <> stop_ Then
                    ' With a selection, Delete and Backspace both remove only the selected span.
                    Text = Text.Substring(0, start) & Text.Substring(stop_)
                    SelectionStart = start
                Else
                    '
                    '   Si le texte n'est pas selectionne
                    ' Je supprime un caractere
                    '
                    If e.KeyCode = Keys.Back Then
                        ' Backspace at the start and Delete at the end leave the text unchanged.
                        If start > 0 Then
                            Text = Text.Substring(0, start - 1) & Text.Substring(start)
                            SelectionStart = start - 1
                        End If
                    Else
                        If stop_ < Me.TextLength Then
                            Text = Text.Substring(0, start) & Text.Substring(start + 1)
                            SelectionStart = start
                        End If
                    End If
                End If
            End If
            ' Marking these keys handled stops the TextBox from also moving the caret or deleting,
            ' so each key acts once.
            e.Handled = True
        End If
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        ' A full date is rewritten in the form Fichier.ToDate gives. Otherwise the text is tried
        ' with the year appended directly (an entry ending in "/") and then with "/" plus the
        ' year, so "12/05" gains the current year.
        If Fichier.Est_une_date(Text) Then
            Text = Fichier.ToDate(Fichier.ChaineToDate(Text))
        ElseIf Fichier.Est_une_date(Text & Now.Year.ToString) Then
            Text = Fichier.ChaineToDate(Text & Now.Year.ToString)
        ElseIf Fichier.Est_une_date(Text & "/" & Now.Year.ToString) Then
            Text = Text & "/" & Now.Year.ToString
        Else
            ' Any other text is cleared, so the field ends up holding either a date or nothing.
            Beep()

            Text = ""
        End If
        ' The base handler runs after the text is replaced, so LostFocus subscribers see the
        ' normalized or cleared text.
        MyBase.OnLostFocus(e)
    End Sub
End Class

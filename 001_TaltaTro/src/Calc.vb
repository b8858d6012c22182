' Implements a small four-operation calculator form that keeps both operands as typed text and
' converts them to Double only when an operation is evaluated. Digit, decimal and backspace input,
' from buttons or keys, edits Ch1 until an operator is chosen and Ch2 after that. Operation holds
' the pending operator. Affiche_resultat evaluates Ch1 Operation Ch2 and stores the result back in
' Ch1 so the next operator can chain on it. It also sets Result, so that the next digit starts a
' fresh entry. Met_en_forme trims the decimals of each shown number, and activating the form
' resets all state.
Partial Public Class Calc

    Public Sub New()
        MyBase.New()
        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Ch1 and Ch2 are the first and second operands as typed text, and a typed decimal separator
    ''' is always a comma. Operation is "", "+", "-", "*" or "/".
    ''' </summary>
    Dim Ch1, Ch2, Operation As String
    ''' <summary>
    ''' True right after a successful evaluation, while the shown number is in Ch1; the next digit
    ''' or Back then clears everything instead of extending it.
    ''' </summary>
    Dim Result As Boolean

    ''' <summary>
    ''' Appends one digit to Ch1 while no operator is pending, and to Ch2 afterwards. Callers pass
    ''' an Integer that VB converts implicitly to its one-character string.
    ''' </summary>
    Private Sub Saisie_chiffre(ByVal Chiffre As String)
        ' After a result, typing a digit starts a new calculation instead of appending to the
        ' result text.
        If Result Then
            Ch1 = ""
            Ch2 = ""
            Operation = ""
            Result = False
        End If
        If Operation = "" Then
            ' Entry stops at 8 characters, separator included, but the display is still refreshed.
            ' A lone "0" is replaced, so 0 then 7 gives "7" rather than "07".
            If Len(Ch1) < 8 Then
                If Ch1 = "0" Then
                    Ch1 = Chiffre
                Else
                    Ch1 += Chiffre
                End If
            End If
            LBL_result.Text = Ch1
        Else
            If Len(Ch2) < 8 Then
                If Ch2 = "0" Then
                    Ch2 = Chiffre
                Else
                    Ch2 += Chiffre
                End If
            End If
            LBL_result.Text = Ch2
        End If
    End Sub

    ''' <summary>
    ''' Adds a comma only if the current operand has no comma or dot yet, so a second point after
    ''' 1,5 changes nothing; it beeps either way.
    ''' </summary>
    Private Sub Saisie_point()
        If Operation = "" Then
            If InStr(Ch1, ".") = 0 And InStr(Ch1, ",") = 0 Then
                Ch1 += ","
                LBL_result.Text = Ch1
            End If
        Else
            If InStr(Ch2, ".") = 0 And InStr(Ch2, ",") = 0 Then
                Ch2 += ","
                LBL_result.Text = Ch2
            End If
        End If
        Beep()
    End Sub

    ''' <summary>
    ''' Builds a Format pattern from CStr(Nombre). Lg_dec counts the characters before the
    ''' separator, sign included, and Lg_ent counts the digits after it; the decimals are cut so
    ''' that both fit in 8. For example, 1234567.891 gives Lg_dec 7 and Lg_ent 3, trimmed to 1, so
    ''' the pattern is "0.0" and the output is 1234567.9.
    ''' </summary>
    Private Function Met_en_forme(ByVal Nombre As Double) As String
        Dim Lg, Lg_dec, Lg_ent, Po As Integer, Ch_forma As String

        ' CStr uses the current culture's separator, so both dot and comma are searched.
        Lg = InStr(CStr(Nombre), ".")
        If Lg = 0 Then Lg = InStr(CStr(Nombre), ",")
        ' With no separator the number is whole, so the pattern stays "0" with no decimals.
        If Lg = 0 Then
            Lg_ent = 0
            Lg_dec = Len(CStr(Nombre))
            Po = 0
        Else
            Lg_ent = Len(CStr(Nombre)) - Lg
            Lg_dec = Lg - 1
            Po = 1
        End If

        If Lg_ent + Lg_dec > 8 Then Lg_ent = 8 - Lg_dec

        Ch_forma = "0"
        If CBool(Po) And CBool(Lg_ent) Then Ch_forma += "."
        ' A nonzero Integer counts as True; one "0" is added per decimal kept.
        If Lg_ent Then
            For Lg = 1 To Lg_ent
                Ch_forma += "0"
            Next Lg
        End If
        Met_en_forme = Format(Nombre, Ch_forma)
    End Function

    ''' <summary>
    ''' Shows the result and keeps it in Ch1 so that a following operator chains on it. Does nothing
    ''' while no operator is pending.
    ''' </summary>
    Private Sub Affiche_resultat()
        Dim Num1 As Double
        Dim Num2 As Double
        Dim Res As Double

        If Operation <> "" Then
            ' Implicit String-to-Double conversion that uses the current culture's decimal
            ' separator.
            Num1 = Ch1
            ' A missing second operand or a lone comma counts as 0, so Enter right after 5 + gives
            ' 5.
            If Ch2 = "" OrElse Ch2 = "," Then
                Num2 = 0
            Else
                Num2 = Ch2
            End If
            Select Case Operation
                Case "+"
                    Res = Num1 + Num2
                    ' A sum above 99999999 shows ERREUR and empties Ch1, so the operator buttons
                    ' ignore clicks until a new number is typed.
                    If Res > 99999999 Then
                        LBL_result.Text = "ERREUR"
                        LBL_result.Text = "ERREUR"
                        Ch1 = ""
                        Result = False
                    Else
                        LBL_result.Text = Met_en_forme(Res)
                        Ch1 = CStr(Res)
                        Result = True
                    End If
                    Ch2 = ""
                    Operation = ""
                ' Subtraction is shown without the range test used for + and *.
                Case "-"
                    Res = Num1 - Num2
                    LBL_result.Text = Met_en_forme(Res)
                    Ch1 = CStr(Res)
                    Ch2 = ""
                    Operation = ""
                    Result = True
                Case "*"
                    Res = Num1 * Num2
                    ' Abs catches results out of range on either sign, for example -20000 * 10000
                    ' = -200000000.
                    If Math.Abs(Res) > 99999999 Then
                        LBL_result.Text = "ERREUR"
                        Ch1 = ""
                        Result = False
                    Else
                        LBL_result.Text = Met_en_forme(Res)
                        Ch1 = CStr(Res)
                        Result = True
                    End If
                    Ch2 = ""
                    Operation = ""
                Case "/"
                    ' Division by zero shows ERREUR and clears Ch1, as an overflow does.
                    If Num2 = 0 Then
                        LBL_result.Text = "ERREUR"
                        Ch1 = ""
                        Result = False
                    Else
                        Res = Num1 / Num2
                        LBL_result.Text = Met_en_forme(Res)
                        Ch1 = CStr(Res)
                        Result = True
                    End If
                    Ch2 = ""
                    Operation = ""
            End Select
        End If
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each activation of the form starts a fresh calculation and discards any pending operand or
    ''' operator.
    ''' </summary>
    Private Sub Calc_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        LBL_result.Text = "0"
        Ch1 = ""
        Ch2 = ""
        Operation = ""
        Result = False
    End Sub

    ''' <summary>
    ''' Shared by the form and every button, so a key typed while a button has focus still reaches
    ''' the calculator. Digits, Enter and Escape mirror the buttons and the menu.
    ''' </summary>
    Private Sub Calc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, BUT_8.KeyDown, BUT_9.KeyDown, BUT_7.KeyDown, BUT_6.KeyDown, BUT_5.KeyDown, BUT_4.KeyDown, BUT_3.KeyDown, BUT_2.KeyDown, BUT_1.KeyDown, BUT_clear.KeyDown, BUT_divise.KeyDown, BUT_0.KeyDown, BUT_moins.KeyDown, BUT_fois.KeyDown, BUT_egal.KeyDown, BUT_plus.KeyDown, BUT_point.KeyDown
        Select Case CType(e.KeyCode, Integer)
            Case Keys.Escape
                Me.Close()
            Case Keys.Enter
                Affiche_resultat()
            Case Keys.D0
                Saisie_chiffre(0)
            Case Keys.D1
                Saisie_chiffre(1)
            Case Keys.D2
                Saisie_chiffre(2)
            Case Keys.D3
                Saisie_chiffre(3)
            Case Keys.D4
                Saisie_chiffre(4)
            Case Keys.D5
                Saisie_chiffre(5)
            Case Keys.D6
                Saisie_chiffre(6)
            Case Keys.D7
                Saisie_chiffre(7)
            Case Keys.D8
                Saisie_chiffre(8)
            Case Keys.D9
                Saisie_chiffre(9)
            ' After a result, Back clears everything. Otherwise it removes the last character of
            ' Ch2 if one was typed, or else of Ch1 when no operator is pending. An emptied operand
            ' or a lone comma becomes "0", so "5," shows 5 after Back and 0 after a second Back.
            Case Keys.Back
                If Result Then
                    Ch1 = ""
                    Ch2 = ""
                    LBL_result.Text = "0"
                    Result = False
                    Operation = ""
                Else
                    If Ch2 <> "" Then
                        Ch2 = Ch2.Substring(0, Ch2.Length - 1)
                        If Ch2 = "" OrElse Ch2 = "," Then Ch2 = "0"
                        LBL_result.Text = Met_en_forme(CType(Ch2, Double))
                    ElseIf Operation = "" AndAlso Ch1 <> "" Then
                        Ch1 = Ch1.Substring(0, Ch1.Length - 1)
                        If Ch1 = "" OrElse Ch1 = "," Then Ch1 = "0"
                        LBL_result.Text = Met_en_forme(CType(Ch1, Double))
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Ch1, Ch2 and Operation are not set here; VB compares an unset String equal to "", so the
    ''' checks elsewhere treat them as empty.
    ''' </summary>
    Private Sub Calc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LBL_result.Text = "0"
        Result = False
    End Sub

    ''' <summary>
    ''' With Ch1 empty, the operator buttons do nothing until a digit is typed.
    ''' </summary>
    Private Sub BUT_clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_clear.Click
        LBL_result.Text = "0"
        Ch1 = ""
        Ch2 = ""
        Operation = ""
    End Sub

    Private Sub BUT_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_0.Click
        Saisie_chiffre(0)
    End Sub

    Private Sub BUT_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_1.Click
        Saisie_chiffre(1)
    End Sub

    Private Sub BUT_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_2.Click
        Saisie_chiffre(2)
    End Sub

    Private Sub BUT_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_3.Click
        Saisie_chiffre(3)
    End Sub

    Private Sub BUT_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_4.Click
        Saisie_chiffre(4)
    End Sub

    Private Sub BUT_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_5.Click
        Saisie_chiffre(5)
    End Sub

    Private Sub BUT_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_6.Click
        Saisie_chiffre(6)
    End Sub

    Private Sub BUT_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_7.Click
        Saisie_chiffre(7)
    End Sub

    Private Sub BUT_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_8.Click
        Saisie_chiffre(8)
    End Sub

    Private Sub BUT_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_9.Click
        Saisie_chiffre(9)
    End Sub

    Private Sub BUT_point_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_point.Click
        Saisie_point()
    End Sub

    ''' <summary>
    ''' Ignored until a first operand exists. If a second operand was typed, the pending operation
    ''' is evaluated first, so 2 + 3 / shows 5 and then divides it. An ERREUR at that step leaves
    ''' Ch1 empty, and the click ends there.
    ''' </summary>
    Private Sub BUT_divise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_divise.Click
        Dim Valeur As Double

        If Ch1 = "" Then
            Exit Sub
        End If
        If Ch2 <> "" Then
            Affiche_resultat()
            If Ch1 = "" Then Exit Sub
        Else
            ' A lone comma becomes 0 so that the implicit Double conversion succeeds.
            If Ch1 = "," Then Ch1 = "0"
            Valeur = Ch1
            LBL_result.Text = Met_en_forme(Valeur)
        End If
        Beep()
        Operation = "/"
        ' Cleared so the next digits go into Ch2 instead of restarting, even right after a result.
        Result = False
    End Sub

    ''' <summary>
    ''' Same flow as division, with * as the pending operator.
    ''' </summary>
    Private Sub BUT_fois_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_fois.Click
        Dim Valeur As Double

        If Ch1 = "" Then
            Exit Sub
        End If
        If Ch2 <> "" Then
            Affiche_resultat()
            If Ch1 = "" Then Exit Sub
        Else
            If Ch1 = "," Then Ch1 = "0"
            Valeur = Ch1
            LBL_result.Text = Met_en_forme(Valeur)
        End If
        Beep()
        Operation = "*"
        Result = False
    End Sub

    ''' <summary>
    ''' Same flow as division, with - as the pending operator.
    ''' </summary>
    Private Sub BUT_moins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_moins.Click
        Dim Valeur As Double

        If Ch1 = "" Then
            Exit Sub
        End If
        If Ch2 <> "" Then
            Affiche_resultat()
            If Ch1 = "" Then Exit Sub
        Else
            If Ch1 = "," Then Ch1 = "0"
            Valeur = Ch1
            LBL_result.Text = Met_en_forme(Valeur)
        End If
        Beep()
        Operation = "-"
        Result = False
    End Sub

    ''' <summary>
    ''' Evaluates only when a second operand was typed; after just 5 + it does nothing, unlike
    ''' Enter.
    ''' </summary>
    Private Sub BUT_egal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_egal.Click
        If Ch2 <> "" Then Affiche_resultat()
    End Sub

    ''' <summary>
    ''' Same flow as division with +. Pressing another operator before any second digit only
    ''' replaces the pending operator.
    ''' </summary>
    Private Sub BUT_plus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_plus.Click
        Dim Valeur As Double

        If Ch1 = "" Then
            Exit Sub
        End If
        If Ch2 <> "" Then
            Affiche_resultat()
            If Ch1 = "" Then Exit Sub
        Else
            If Ch1 = "," Then Ch1 = "0"
            Valeur = Ch1
            LBL_result.Text = Met_en_forme(Valeur)
        End If
        Beep()
        Operation = "+"
        Result = False
    End Sub

End Class

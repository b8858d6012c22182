''' <summary>
''' Lets the user pick a balance model, shows its serial and message settings, and on validation
''' copies that model into the shared balance globals and writes the parameters file. The
''' placeholder item at combo index 0 keeps each combo index equal to the TBALANCE index that
''' validation reads. F2 opens the calculator and Escape closes the form.
''' </summary>
Public Class FRM_Balance

    Private Sub MNU_calculette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Calc.ShowDialog()
    End Sub

    Private Sub FRM_Balance_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, BUT_valider.KeyDown, BUT_annuler.KeyDown, CBX_modele.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Calc.ShowDialog()
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    Private Sub FRM_Balance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        ' The placeholder goes in first so that model i in TBALANCE lands at combo index i.
        CBX_modele.Items.Clear()
        CBX_modele.Items.Add("_Aucune")
        ' The loop below reads NB_BALANCES and TBALANCE, so it runs only after this call.
        Call Lecture_fichier_balances()
        For i = 1 To NB_BALANCES
            CBX_modele.Items.Add(TBALANCE(i).Modele)
        Next

        ' The Contains check ensures the search loop stops on a match rather than running past the
        ' last item.
        If CBX_modele.Items.Contains(MODELE_BALANCE) Then
            i = 0
            Do While (CBX_modele.Items.Item(i).ToString() <> MODELE_BALANCE)
                i = i + 1
            Loop
            ' Setting the index raises SelectedIndexChanged, which fills the parameter fields for
            ' the saved model.
            CBX_modele.SelectedIndex = i
        End If

        If MODELE_BALANCE = "_Aucune" Then
            FRA_parametres.Visible = False
        Else
            FRA_parametres.Visible = True
        End If

    End Sub

    Private Sub CBX_modele_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBX_modele.SelectedIndexChanged
        Dim i As Integer
        Dim trouve As Boolean = False

        i = 1
        ' The search starts at 1, so the placeholder is never matched. If nothing matches, the
        ' fields keep their previous values.
        Do While Not (trouve) And (i < TBALANCE.Length)
            If (CBX_modele.Text = TBALANCE(i).Modele) Then
                trouve = True
            Else
                i = i + 1
            End If
        Loop
        If trouve Then

            NUM_vitesse.Text = Trim(Str(TBALANCE(i).Vitesse))
            NUM_bits.Text = Trim(Str(TBALANCE(i).NbBits))
            NUM_stops.Text = Trim(Str(TBALANCE(i).NbStops))

            ' Any parity code other than N, E or O leaves the previous text in place.
            Select Case TBALANCE(i).Parite
                Case "N"c
                    TXT_parite.Text = "Aucune"
                Case "E"c
                    TXT_parite.Text = "Paire"
                Case "O"c
                    TXT_parite.Text = "Impaire"
            End Select

            NUM_longstable.Text = CStr(TBALANCE(i).LongueurMessage)
            NUM_longinst.Text = CStr(TBALANCE(i).LongueurMessageInstable)

            NUM_portee.Text = Trim(Str(TBALANCE(i).Portee))

        End If

        If CBX_modele.Text = "_Aucune" Then
            FRA_parametres.Visible = False
        Else
            FRA_parametres.Visible = True
        End If

    End Sub

    Private Sub BUT_annuler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BUT_annuler.Click
        Me.Close()
    End Sub

    Private Sub BUT_valider_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BUT_valider.Click
        Dim i As Integer

        i = CBX_modele.SelectedIndex
        ' SelectedIndex is -1 when nothing is chosen, so nothing is saved in that case.
        If i < 0 Then Exit Sub

        MODELE_BALANCE = Trim(TBALANCE(i).Modele)

        LONGUEUR_MESSAGE_BALANCE = TBALANCE(i).LongueurMessage
        LONGUEUR_MESSAGE_BALANCE_INSTABLE = TBALANCE(i).LongueurMessageInstable
        VITESSE_BALANCE = TBALANCE(i).Vitesse
        NB_BITS_BALANCE = TBALANCE(i).NbBits
        NB_STOPS_BALANCE = TBALANCE(i).NbStops
        PARITE_BALANCE = CStr(TBALANCE(i).Parite)

        ' A non-zero stored flag becomes True, for example 1 maps to True and 0 to False.
        PESEE_EN_KG = TBALANCE(i).PeseeEnKg <> 0
        RECUP_AUTO = TBALANCE(i).RecupAuto <> 0
        PORTEE_MAX = TBALANCE(i).Portee

        ' The globals are set first so that the parameters file gets the new values.
        Call Ecriture_fichier_parametres()

        Me.Close()

    End Sub

End Class

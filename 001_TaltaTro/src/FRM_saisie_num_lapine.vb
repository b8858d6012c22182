' Lets the user enter a doe number, or an 11-character cage code when barcodes are enabled, and
' opens the matching record form. Entries of up to 8 characters are looked up directly as a doe
' number. For 11-character entries, the TextChanged handler splits the code into building, room
' and cage fields, and the validate handler uses them to find the doe in that cage before doing
' the same lookup. A hit with "P" opens the litter sheet; otherwise a lookup with "I" chooses
' between the info form and a "no record" message.
Option Strict Off
Option Explicit On
Partial Public Class FRM_saisie_num_lapine

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub FRM_saisie_num_lapine_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Positionne_ecran(Me)
        NUM_lapine.Focus()
    End Sub

    Private Sub NUM_lapine_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_lapine.KeyPress

        ' Enter (13) runs the validate handler as if the button were clicked; Escape (27) closes
        ' the form.
        If Asc(e.KeyChar) = 13 Then
            BUT_valider_Click(sender, e)
        Else
            If Asc(e.KeyChar) = 27 Then Me.Close()
        End If

    End Sub

    Private Sub BUT_quitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_quitter.Click
        Me.Close()
    End Sub

    Private Sub BUT_valider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_valider.Click
        ' Both forms are created on every click, though at most one of them is shown and disposed.
        Dim fiche As New FRM_fiche
        Dim fiche_lapine As New FRM_infolap
        Dim no_lapine As String
        Dim rang As Short
        Dim no_batiment As Short
        Dim no_salle As Short
        Dim no_cage As Short


        ' Length picks the path: up to 8 characters is a doe number. Exactly 11 with barcodes
        ' enabled is a cage code. Any other length gets an "invalid cage" message if barcodes are
        ' enabled, or "invalid doe" if not.
        If NUM_lapine.TextLength <= 8 Then
            ' Val returns 0 for empty or non-numeric text, so such input exits silently with no
            ' message.
            If Val(NUM_lapine.Text) = 0 Then
                Exit Sub
            End If
            ' A non-zero rank means the doe was found, and that rank is then used as the index
            ' into IDX_portee.
            rang = Recherche_rang_lapine(Val(NUM_lapine.Text), "P")
            If rang <> 0 Then
                fiche.LBL_titre_form.Text = "Fiche mere"
                fiche.LBL_no_mere.Text = NUM_lapine.Text
                fiche.ZLB_rang.Text = IDX_portee(rang).Rang
                fiche.ShowDialog()
                fiche.Dispose()
            Else
                rang = Recherche_rang_lapine(Val(NUM_lapine.Text), "I")
                If rang = 0 Then
                    MessageBox.Show("Pas de fiche stockee pour cette mere !")
                Else
                    MessageBox.Show("Cette lapine n'a pas encore eu de portées !")
                    fiche_lapine.LBL_titre_form.Text = "Infos mere"
                    fiche_lapine.LBL_no_mere.Text = NUM_lapine.Text
                    fiche_lapine.ShowDialog()
                    fiche_lapine.Dispose()
                End If
            End If

            'on regarde si on peut utiliser les code barres
        ElseIf UTILISATION_CODES_BARRES = True Then
            If NUM_lapine.TextLength = 11 Then
                ' These fields were filled by NUM_lapine_TextChanged when the entry reached 11
                ' characters. For example, "00102300045" gives building 1, room 23 and cage 45.
                no_batiment = Val(NUM_batiment.Text)
                no_salle = Val(NUM_salle.Text)
                no_cage = Val(NUM_cage.Text)

                'appel fonction recherche rang ident grâce au numero batiment numero salle et numero cage
                rang = Recherche_rang_cage_lapine(no_batiment, no_salle, no_cage)
                If rang <> 0 Then
                    ' From here on, the doe number comes from the cage's ident entry rather than
                    ' from the typed text.
                    no_lapine = IDX_ident(rang).NumFemelle
                    'on teste le rang de portée grâce au numéro de la lapine
                    rang = Recherche_rang_lapine(no_lapine, "P")
                    If rang <> 0 Then
                        fiche.LBL_titre_form.Text = "Fiche mere "
                        fiche.LBL_no_mere.Text = no_lapine
                        fiche.ZLB_rang.Text = IDX_portee(rang).Rang
                        fiche.ShowDialog()
                        fiche.Dispose()
                    Else
                        rang = Recherche_rang_lapine(Val(no_lapine), "I")
                        If rang = 0 Then
                            MessageBox.Show("Pas de fiche stockee pour cette mere !")
                        Else
                            MessageBox.Show("Cette lapine n'a pas encore eu de portées !")
                            fiche_lapine.LBL_titre_form.Text = "Infos mere"
                            fiche_lapine.LBL_no_mere.Text = no_lapine
                            fiche_lapine.ShowDialog()
                            fiche_lapine.Dispose()
                        End If
                    End If
                Else 'si cage pas definie comme lapine en  maternité
                    MessageBox.Show("Pas de fiche stockee pour la mère de cette cage !")
                    Exit Sub
                End If
            Else
                MessageBox.Show("No de cage invalide !")
                Exit Sub
            End If

        Else
            MessageBox.Show("No de mere invalide !")
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' One handler serves the form and all three controls, so F2 and Escape work wherever focus is.
    ''' </summary>
    Private Sub FRM_saisie_num_lapine_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BUT_quitter.KeyDown, BUT_valider.KeyDown, NUM_lapine.KeyDown, MyBase.KeyDown
        Select Case e.KeyCode ' on teste par rapport à la touche utilisée.
            Case Keys.F2 ' touche calculette
                Call Calc.ShowDialog()

            Case Keys.Escape
                Me.Close()

        End Select
    End Sub

    Private Sub MNU_calculette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Call Calc.ShowDialog()
    End Sub

    Private Sub NUM_lapine_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_lapine.TextChanged
        'si on a taper 11 car
        If NUM_lapine.TextLength = 11 Then
            ' The code is split as characters 1-3 for building, 4-6 for room and 7-11 for cage;
            ' shorter entries leave these fields unchanged.
            NUM_batiment.Text = Microsoft.VisualBasic.Left(NUM_lapine.Text, 3)
            NUM_salle.Text = Microsoft.VisualBasic.Mid(NUM_lapine.Text, 4, 3)
            NUM_cage.Text = Microsoft.VisualBasic.Mid(NUM_lapine.Text, 7, 5)
        End If
    End Sub

End Class

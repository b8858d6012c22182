Public Class CumulPesees

    'Pour attraper Echap, Entrée et les touches de déplacement curseur
    Private Sub CumulPesees_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, NUM_nb1.KeyDown, NUM_pds1.KeyDown, NUM_nb2.KeyDown, NUM_pds2.KeyDown, NUM_nb3.KeyDown, NUM_pds3.KeyDown, NUM_nb4.KeyDown, NUM_pds4.KeyDown, NUM_nb5.KeyDown, NUM_pds5.KeyDown
        Select Case e.KeyCode
            Case Keys.Up, Keys.Left  'Scroll <- ou scroll Up
                ' Marked handled so the field does not also process the key.
                e.Handled = True
                Call Fichier.Controle_precedent(sender) 'controle précédent
            Case Keys.Down, Keys.Right, Keys.Enter      'Scroll ou scroll ->
                e.Handled = True
                Call Fichier.Controle_suivant(sender) 'controle suivant
            Case Keys.Escape                       'Echap=FERMER (FIN/ ABANDON de saisie)
                e.Handled = True
                Me.Close()                         'Je ferme ce formulaire
        End Select
    End Sub

    Private Sub BUT_annuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_annuler.Click
        Me.Close()                         'Je ferme ce formulaire
    End Sub

    Private Sub BUT_valider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_valider.Click
        Me.Tag = "VALIDER" 'pour indiquer à l'appelant que l'utilisateur a validé
        Me.Close()         '(sinon c'est qu'il a abandonné)
    End Sub

    Private Sub CumulPesees_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Fichier.Positionne_ecran(Me)    'positionner le formulaire
        ' Default result; only Valider overwrites it, so Escape, Annuler or any other close
        ' reports an abandon.
        Me.Tag = "ABANDON"
    End Sub

    ''' <summary>
    ''' Recomputed from all five fields on every change.
    ''' </summary>
    Private Sub NUM_nb1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_nb1.TextChanged, NUM_nb2.TextChanged, NUM_nb3.TextChanged, NUM_nb4.TextChanged, NUM_nb5.TextChanged
        Dim Wtot As Integer = 0
        ' Val returns a Double and gives 0 for a blank field; the sum is rounded when stored, e.g.
        ' "12", "", "3" gives 15.
        Wtot = Val(NUM_nb1.Text) + Val(NUM_nb2.Text) + Val(NUM_nb3.Text) + Val(NUM_nb4.Text) + Val(NUM_nb5.Text)
        NUM_nbTot.Text = Wtot
    End Sub

    Private Sub NUM_pds1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_pds1.TextChanged, NUM_pds2.TextChanged, NUM_pds3.TextChanged, NUM_pds4.TextChanged, NUM_pds5.TextChanged
        Dim Wtot As Long = 0
        ' Same sum as the counts but held in a Long, so larger weight totals fit.
        Wtot = Val(NUM_pds1.Text) + Val(NUM_pds2.Text) + Val(NUM_pds3.Text) + Val(NUM_pds4.Text) + Val(NUM_pds5.Text)
        NUM_pdsTot.Text = Wtot
    End Sub

End Class

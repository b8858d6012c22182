''' <summary>
''' Records or deletes a renumbering (an animal's old code mapped to a new code) in the shared array
''' TRENUM, whose used entries run from index 1 to MAX_RE and which is reloaded by
''' Fichier_lire_tout_RE on load and saved whole by Fichier_ecrire_tout_RE after each change.
''' Affiche_renum looks the typed animal up and sets Rang and Tag, either "MODIF" with the stored
''' new code shown or "AJOUT", and CMD_valider_Click then appends or updates using that same Rang.
''' If the caller fills NUM_lapine before showing the form, the field is locked and the form closes
''' after one validation; otherwise it clears for the next entry.
''' </summary>
Public Class FRM_renum
    ''' <summary>
    ''' Index in TRENUM of the current animal's record; 0 means no record was found, so
    ''' CMD_valider_Click will append one.
    ''' </summary>
    Dim Rang As Integer = 0
    Private Sub Affiche_renum()
        Tag = "AJOUT"
        Rang = Renvoie_rang_lapine_renum(NUM_lapine.Text)
        If Rang <> 0 Then 'L'animal existe
            Tag = "MODIF"
            NUM_new.Text = TRENUM(Rang).NouveauCode
            CMD_supprimer.Visible = True
        Else
            CMD_supprimer.Visible = False
        End If
    End Sub

    Private Sub Renum_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NUM_lapine.KeyDown, MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Controle_precedent(CType(sender, Control))
            Case Keys.Down
                Controle_suivant(CType(sender, Control))
            Case Keys.Enter
                ' Enter moves focus only from text-entry controls, matched by type name, so an
                ' Enter seen at form level does nothing.
                If sender.GetType.Name = "NumericTextBox" Or sender.GetType.Name = "DateTextBox" Or sender.GetType.Name = "TextBox" Then
                    Controle_suivant(CType(sender, Control))
                End If
            Case Keys.Escape
                CMD_quitter_Click(sender, e)
            Case Keys.F2
                Calc.ShowDialog()
        End Select
    End Sub

    Private Sub FRM_renum_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Positionne_ecran(Me)
        Fichier_lire_tout_RE()
        CMD_supprimer.Visible = False
        If NUM_lapine.Text <> "" Then
            NUM_lapine.Enabled = False
            Affiche_renum()
            NUM_new.Focus()
        Else
            NUM_lapine.Enabled = True
            NUM_lapine.Focus()
        End If
    End Sub

    Private Sub NUM_lapine_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_lapine.LostFocus
        ' Val gives 0 for empty or non-numeric text, so no lookup runs until a real number is
        ' typed.
        If Val(NUM_lapine.Text) <> 0 Then
            Affiche_renum()
        End If
    End Sub

    Private Sub NUM_lapine_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_lapine.TextChanged
        ' The caption set here also decides the action in CMD_quitter_Click: "&Quitter" closes,
        ' "&Abandon" clears the entry.
        If NUM_lapine.Text = "" Then
            CMD_quitter.Text = "&Quitter"
            CMD_valider.Visible = False
        Else
            CMD_quitter.Text = "&Abandon"
            CMD_valider.Visible = True
        End If
    End Sub

    Private Sub NUM_new_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles NUM_new.KeyDown
        If e.KeyCode = Keys.Enter Then
            CMD_valider_Click(sender, e)
            e.Handled = True
        Else
            Renum_KeyDown(sender, e)
        End If
    End Sub

    Private Sub CMD_valider_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_valider.Click
        If Val(NUM_lapine.Text) = 0 Then
            MessageBox.Show("Le numero de lapine ne peut être nul !")
            Exit Sub
        End If
        If Val(NUM_new.Text) = 0 Then
            MessageBox.Show("Le nouveau numero de lapine ne peut être nul !")
            Exit Sub
        End If
        ' Compared as numbers, so "012" and "12" count as the same code.
        If Val(NUM_new.Text) = Val(NUM_lapine.Text) Then
            MessageBox.Show("Le nouveau numero est identique à l'ancien !")
            Exit Sub
        End If
        If MessageBox.Show("Tout est correct ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        If Tag = "AJOUT" Then 'C'est un nouveau lapin
            ' Appending grows the array by one, keeping existing entries: with MAX_RE at 4, the
            ' new record goes into TRENUM(5).
            MAX_RE += 1S
            Rang = MAX_RE
            ReDim Preserve TRENUM(MAX_RE)
            TRENUM(Rang) = New TypRenum
            TRENUM(Rang).CodeAnimal = Val(NUM_lapine.Text)
        End If
        TRENUM(Rang).NouveauCode = Val(NUM_new.Text)
        Fichier_ecrire_tout_RE()
        ' An enabled field means free entry mode, so it is cleared for the next animal; a locked
        ' one means the form was opened for a single animal and closes.
        If NUM_lapine.Enabled = True Then
            NUM_lapine.Text = ""
            NUM_new.Text = ""
        Else
            Close()
        End If
        CMD_supprimer.Visible = False
        NUM_lapine.Focus()
    End Sub

    Private Sub CMD_quitter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_quitter.Click
        If CMD_quitter.Text = "&Quitter" Or NUM_lapine.Enabled = False Then
            Close()
        Else
            NUM_lapine.Text = ""
            NUM_new.Text = ""
            NUM_lapine.Focus()
            CMD_supprimer.Visible = False
        End If
    End Sub

    Private Sub CMD_supprimer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_supprimer.Click
        If MessageBox.Show("Voulez-vous supprimer cette renumerotation ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            Dim i As Integer
            ' Shifts later records down over the deleted one: with Rang 2 and MAX_RE 4, entries 3
            ' and 4 move to 2 and 3, then MAX_RE becomes 3, and the old last slot lies beyond the
            ' count.
            For i = Rang To MAX_RE - 1
                TRENUM(i) = TRENUM(i + 1)
            Next
            MAX_RE -= 1S
            Fichier_ecrire_tout_RE()
        End If
        ' Runs whether or not the deletion was confirmed.
        If UNE_SEULE_SAISIE Then
            Close()
        Else
            NUM_lapine.Text = ""
            NUM_new.Text = ""
            NUM_lapine.Focus()
            CMD_supprimer.Visible = False
        End If
    End Sub

    Private Sub MNU_calculette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Calc.ShowDialog()
    End Sub
End Class

' Lets an operator enter, cage by cage, the number of dead animals for the active band on the
' active date, keeping one record per cage whose female has a nonzero NbSevrables in a file named
' from those two values. On load the record file is built from the cage list and the female file
' when it does not exist yet, then read into the shared TMORTCAGE table, and page 1 is shown. Each
' page is one record: Prepare_ecran fills the screen from TMORTCAGE(Page) and Enregistre_ecran
' writes the entry back to memory and disk, so every move (previous, next, go-to, close) saves the
' current page before Page changes. Closing asks for confirmation, hands the file name to
' Met_a_jour_repertoire and empties the table.
Option Explicit On 

Imports System.IO
Imports System.ComponentModel

Public Class FRM_mort_cage
    Dim EnrMortCage As TypMortCage
    ''' <summary>
    ''' 1-based index of the displayed record, used both in TMORTCAGE and as the record number in
    ''' the file; valid pages run from 1 to MAX.
    ''' </summary>
    Dim Page As Int16
    ''' <summary>
    ''' Built as "MC" + DATE_ACTIVE in ddMMyy + "." + NO_BANDE_ACTIVE left-padded with zeros to 3
    ''' characters, so each band and date gets its own file.
    ''' </summary>
    Dim nom_fichier As String
    ''' <summary>
    ''' TBat and TSalle are 1-based snapshots of the band's building and room lists, filled by
    ''' Sauve_salles and written back by Restore_salles; index 0 is not used.
    ''' </summary>
    Dim TBat() As Integer
    Dim TSalle() As Integer
    Dim NbBat As Int16
    Dim NbSalles As Int16
    Dim Rafraichir As Boolean = True

    ''' <summary>
    ''' Copies the entry on screen into TMORTCAGE(Page) and writes that record to the file at the
    ''' same index. The result is the ok flag, which every caller tests before leaving the record.
    ''' </summary>
    Private Function Enregistre_ecran() As Boolean
        Dim ok As Boolean = True

        ' Si OK
        If ok Then
            ' An empty entry is stored as 0, since Prepare_ecran shows a zero count as an empty
            ' box.
            If NUM_morts.Text = "" Then NUM_morts.Text = CStr(0)

            ' ne met pas a jour realisation si 0=0
            If Val(NUM_morts_avant.Text) <> Val(NUM_morts.Text) Then
                ' Maj only moves to 1 here and is never reset, so it marks a record edited at
                ' least once. Example: shown empty, typed 3, so Val gives 0 and 3, which differ,
                ' and Maj becomes 1; shown empty and left empty gives "0" against "", both Val 0,
                ' so Maj is untouched.
                TMORTCAGE(Page).Maj = 1
            End If
            TMORTCAGE(Page).NbMorts = CShort(Val(NUM_morts.Text))
            TMORTCAGE(Page).CodeOperateur = CODE_OPERATEUR
            TMORTCAGE(Page).PutInstance(REP_PSION & nom_fichier, Page)
        End If

        Enregistre_ecran = ok
    End Function

    ''' <summary>
    ''' Page_precedente and Page_suivante save first and only then move, so an entry is never lost
    ''' when paging; the bounds are kept by the button visibility set in Prepare_ecran.
    ''' </summary>
    Private Sub Page_precedente()
        If Enregistre_ecran() Then
            Page = CShort(Page - 1)
            Prepare_ecran()
        End If
    End Sub
    Private Sub Page_suivante()
        If Enregistre_ecran() Then
            Page = CShort(Page + 1)
            Prepare_ecran()
        End If
    End Sub


    ''' <summary>
    ''' Building and room appear in the title only when the band spans more than one of them.
    ''' NUM_morts_avant keeps the text as first shown, which Enregistre_ecran compares against to
    ''' decide on Maj.
    ''' </summary>
    Private Sub Prepare_ecran()
        LBL_titre.Text = "Morts cage "
        If NB_BATIMENTS_BANDE > 1 Then
            LBL_titre.Text &= " Bat " & CStr(TMORTCAGE(Page).NumBatiment)
        End If
        If NB_SALLES_BANDE > 1 Then
            LBL_titre.Text &= " Salle " & CStr(TMORTCAGE(Page).NumSalle)
        End If
        LBL_titre.Text &= " Cage " & CStr(TMORTCAGE(Page).NumCage)

        NUM_lapine.Text = CStr(TMORTCAGE(Page).NumFemelle)
        If TMORTCAGE(Page).NbMorts <> 0 Then
            NUM_morts.Text = CStr(TMORTCAGE(Page).NbMorts)
        Else
            NUM_morts.Text = ""
        End If
        NUM_morts_avant.Text = NUM_morts.Text

        ' Previous is hidden on page 1 and Next on page MAX, and the arrow-key handler checks the
        ' same visibility, so Page stays in 1..MAX.
        If Page > 1 Then
            CMD_precedent.Visible = True
            Refresh()
        Else
            CMD_precedent.Visible = False
            Refresh()
        End If

        If Page < MAX Then
            CMD_suivant.Visible = True
            Refresh()
        Else
            CMD_suivant.Visible = False
            Refresh()
        End If
        NUM_morts.Focus()
    End Sub
    ''' <summary>
    ''' Writes the saved snapshot back into the shared room and building lists. Called before
    ''' Sauve_salles, both counts are 0, so the loops do nothing and each global list is resized to
    ''' a single element.
    ''' </summary>
    Private Sub Restore_salles()
        NB_SALLES_BANDE = NbSalles
        ReDim NO_SALLE_BANDE(NbSalles)
        Dim i As Int16
        For i = 1 To NbSalles
            NO_SALLE_BANDE(i) = TSalle(i)
        Next
        NB_BATIMENTS_BANDE = NbBat
        ReDim NO_BATIMENT_BANDE(NbBat)
        For i = 1 To NbBat
            NO_BATIMENT_BANDE(i) = TBat(i)
        Next
    End Sub
    Private Sub Sauve_salles()
        NbSalles = NB_SALLES_BANDE
        ReDim TSalle(NbSalles)
        Dim i As Int16
        For i = 1 To NbSalles
            TSalle(i) = NO_SALLE_BANDE(i)
        Next
        NbBat = NB_BATIMENTS_BANDE
        ReDim TBat(NbBat)
        For i = 1 To NbBat
            TBat(i) = NO_BATIMENT_BANDE(i)
        Next
    End Sub

    ''' <summary>
    ''' Saves the current record first. Without ALLERA_LAPINE it opens a dialog prefilled with the
    ''' current location, falling back to the band's first building or room when the record holds 0.
    ''' Otherwise it searches the in-memory table for a mother number.
    ''' </summary>
    Private Sub CMD_allera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_allera.Click
        Dim saisie As New FRM_deplacer
        Dim i As Int16
        Dim ves As String
        Dim res As Integer
        Dim trouve As Int16

        ' Si OK
        If Enregistre_ecran() Then
            ' Muet
            If Not ALLERA_LAPINE Then
                saisie.Text = "Aller a"
                If TMORTCAGE(Page).NumBatiment <> 0 Then
                    saisie.NUM_batiment.Text = CStr(TMORTCAGE(Page).NumBatiment)
                Else
                    saisie.NUM_batiment.Text = CStr(NO_BATIMENT_BANDE(1))
                End If
                If TMORTCAGE(Page).NumSalle <> 0 Then
                    saisie.NUM_salle.Text = CStr(TMORTCAGE(Page).NumSalle)
                Else
                    saisie.NUM_salle.Text = CStr(NO_SALLE_BANDE(1))
                End If
                saisie.NUM_cage.Text = CStr(TMORTCAGE(Page).NumCage)
                saisie.ShowDialog()
                ' The dialog returns the chosen page number in Tag, and "0" means no move. The
                ' record is then reread from the file rather than taken from the table.
                If saisie.Tag <> "0" Then
                    Page = CShort(saisie.Tag)
                    TMORTCAGE(Page) = TypMortCage.GetInstance(REP_PSION & Me.nom_fichier, Page)
                    Call Prepare_ecran()
                End If
                saisie.Close()

                ' Tous
            Else
                Dim saisiebx As New FRM_inputBx

                saisiebx.LBL_question.Text = "No mere ?"
                saisiebx.ShowDialog()
                ves = saisiebx.NUM_valeur.Text
                If ves = "" Then Exit Sub
                res = CInt(Val(ves))
                If res = 0 Then
                    MessageBox.Show("Entrez un no valide !")
                    Exit Sub
                End If
                ' Linear search for the first record with that mother; trouve uses -1 as True, so
                ' Not trouve is -1 while searching and 0 once found. Example: NumFemelle 12 at
                ' page 1 and 45 at page 2, entering 45 stops with i = 2, so Page = 2.
                trouve = 0
                i = 1
                While CBool(Not trouve) And i <= MAX
                    If TMORTCAGE(i).NumFemelle = res Then
                        trouve = -1
                    Else
                        i += 1
                    End If
                End While
                If Not (CBool(trouve)) Then
                    MessageBox.Show("No mere inconnu !")
                    Exit Sub
                End If
                Page = i
                Prepare_ecran()
            End If
        End If
    End Sub

    Private Sub CMD_precedent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_precedent.Click
        Call Page_precedente()
    End Sub

    Private Sub CMD_suivant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_suivant.Click
        Call Page_suivante()
    End Sub

    Private Sub CMD_fermer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_fermer.Click
        Me.Close()
    End Sub

    Private Sub MNU_calculette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Calc.ShowDialog()
    End Sub

    ''' <summary>
    ''' A fiche can only be shown when the mother has a nonzero index from Recherche_rang_lapine
    ''' with "P"; that index selects the entry in IDX_portee whose Rang is handed to the non-modal
    ''' form.
    ''' </summary>
    Private Sub MNU_fiche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_fiche.Click
        Dim saisie As New FRM_fiche
        Dim IRP As Int16

        ' No lapine present
        If Val(NUM_lapine.Text) <> 0 Then
            ' Existe un no manager
            IRP = Recherche_rang_lapine(CInt(NUM_lapine.Text), "P")
            If IRP <> 0 Then
                saisie.LBL_no_mere.Text = NUM_lapine.Text
                saisie.ZLB_rang.Text = CStr(IDX_portee(IRP).Rang)
                saisie.Show()
            Else
                MessageBox.Show("Pas de fiche stockee pour cette mere !")
            End If
        Else
            MessageBox.Show("No de mere invalide !")
            Exit Sub
        End If

    End Sub

    Private Sub MNU_incident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_incident.Click
        Dim Saisie As New FRM_incident

        ' No lapine present
        If Val(NUM_lapine.Text) <> 0 Then
            ' Existe un no manager
            Saisie.NUM_lapine.Text = NUM_lapine.Text
            ' UNE_SEULE_SAISIE is set before the modal dialog opens, and PROVENANCE is set back to
            ' this screen once it returns, so the shared value names this screen again afterwards.
            UNE_SEULE_SAISIE = True
            Saisie.ShowDialog()
            PROVENANCE = "MORTCAGE"
        End If
    End Sub

    Private Sub MNU_sortie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_sortie.Click
        Dim Saisie As New FRM_sortie

        If Val(NUM_lapine.Text) <> 0 Then
            Saisie.NUM_lapine.Text = NUM_lapine.Text
            UNE_SEULE_SAISIE = True
            Saisie.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The last entry is saved before asking. Answering No cancels the close, and if the save
    ''' reports failure only a message is shown and the close is not cancelled. On Yes the table is
    ''' reset to a single empty slot after Met_a_jour_repertoire has the file name.
    ''' </summary>
    Private Sub FRM_mort_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        ' Si OK
        If Enregistre_ecran() Then
            If MessageBox.Show("Voulez-vous quitter ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                Me.Text = "Morts cages"
                LBL_titre.Text = "Sauvegarde des donnees"
                FRA_patience.Visible = True
                nom_fichier = "MC" & Format(DATE_ACTIVE, "ddMMyy") & "." & Complete_gauche(NO_BANDE_ACTIVE, 3, "0"c)
                Call Met_a_jour_repertoire(nom_fichier)
                TMORTCAGE = Nothing
                ReDim TMORTCAGE(0)
            Else
                e.Cancel = True
            End If
        Else
            MessageBox.Show("Erreur lors de la sauvegarde du dernier enregistrement")
        End If
    End Sub

    Private Sub FRM_mortcage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Int16
        Dim ctrl As Control
        Dim Tmpmorts_cage As New TypMortCage
        Dim fichier_cage, fichier_ecriture As BinaryReader
        Dim fichier_lapine2 As BinaryWriter
        Dim Lterm As FileStream
        Dim term As FileStream
        Dim Lterm_ecr As FileStream
        Dim pos As Long
        Dim maFemelle As TypFemelle
        Dim maCage As TypCage



        ' On CE every control is moved down 25 pixels.
        If OS_PPC = "CE" Then
            For i = 0 To Me.Controls.Count - 1
                ctrl = Me.Controls(i)
                ctrl.Top += 25
            Next
        End If


        ' Creer un ecran d'attente
        FRA_patience.Visible = True

        FRA_patience.Visible = True
        ' Refresh forces the wait frame to paint before the slow file work below.
        Refresh()
        Travail = "MORTCAGE"
        PROVENANCE = "MORTCAGE"
        ' Pas de no lapine si portee collectives
        If ESPECE = "LAPINS" Then
            NUM_lapine.Enabled = False
            LBL_lapine.Enabled = False
        Else
            NUM_lapine.Enabled = True
            LBL_lapine.Enabled = True
        End If

        nom_fichier = "MC" & Format(DATE_ACTIVE, "ddMMyy") & "." & Complete_gauche(NO_BANDE_ACTIVE, 3, "0"c)

        ' fichier non existant
        If Not (File.Exists(REP_PSION & nom_fichier)) Then
            ' reactualise la liste de lapine si existe
            If File.Exists(REP_PSION & "LISTE" & NO_BANDE_ACTIVE & ".DAT") Then
                Call Fichier_lire_liste_lapines()
            End If

            ' Ouverture des fichiers
            Lterm = File.Open(REP_PSION & "LCAGES." & NO_BANDE_ACTIVE, FileMode.Open, FileAccess.Read)
            fichier_cage = New BinaryReader(Lterm)

            term = File.Open(REP_PSION & "BANDE" & NO_BANDE_ACTIVE & ".DAT", FileMode.Open, FileAccess.Read)
            fichier_ecriture = New BinaryReader(term)

            Lterm_ecr = File.Open(REP_PSION & nom_fichier, FileMode.Create, FileAccess.Write)
            fichier_lapine2 = New BinaryWriter(Lterm_ecr)

            ' MAX is recomputed only when the file is built here. It counts written records and
            ' serves both as the next record number and as the page count.
            MAX = 0

            ' Les cages
            i = 0
            ' i numbers the cage records as they are read. Example: cages with females 10, 0, 22
            ' and 31 where female 22 has NbSevrables 0 give record 1 for female 10 and record 2
            ' for female 31, so MAX is 2.
            While Lterm.Position < Lterm.Length
                i += 1
                maCage = TypCage.GetInstance(fichier_cage, i)
                ' Champ renseigne
                If maCage.NumFemelle <> 0 Then
                    ' Existe un no lapine
                    pos = Lapine_existe(maCage.NumFemelle)
                    ' ne devrait pas etre necessaire
                    ' cela etait utile avec une version 3965
                    ' pour des fichiers d'entree PC avec no de femelle a 0
                    If pos <> 0 Then
                        maFemelle = TypFemelle.GetInstance(fichier_ecriture, CInt(pos))
                        ' y-a-t-il un lot
                        If maFemelle.NbSevrables <> 0 Then
                            ' il y a bien un lot
                            MAX += 1
                            ' Remplissage de la zone
                            Tmpmorts_cage.NumBatiment = maCage.NumBatiment
                            Tmpmorts_cage.NumSalle = maCage.NumSalle
                            Tmpmorts_cage.NumCage = maCage.NumCage
                            Tmpmorts_cage.NumFemelle = maCage.NumFemelle
                            Tmpmorts_cage.NbMorts = 0
                            Tmpmorts_cage.Maj = 0
                            Tmpmorts_cage.PutInstance(fichier_lapine2, MAX)
                        End If
                    End If

                End If

            End While

            ' Closing the readers and writer also closes their streams, so the new file is
            ' complete before it is read back below.
            fichier_cage.Close()
            fichier_ecriture.Close()
            fichier_lapine2.Close()
        End If

        ' Remplissage des tables
        Fichier_lire_tout_MC(nom_fichier)

        ' Affichage premier enregistrement
        Page = 1
        Prepare_ecran()

        ' efface zone patience
        FRA_patience.Visible = False
    End Sub

    ''' <summary>
    ''' Every key is marked handled first. Left and Right page only while the matching button is
    ''' visible; focus goes to the button, then Prepare_ecran returns it to NUM_morts. Escape goes
    ''' through Closing, so the current entry is still saved.
    ''' </summary>
    Private Sub Mort_cage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CMD_fermer.KeyDown, Me.KeyDown, CMD_precedent.KeyDown, CMD_allera.KeyDown, CMD_suivant.KeyDown, NUM_morts.KeyDown
        e.Handled = True
        Select Case e.KeyCode
            Case Keys.Up
                Controle_precedent(CType(sender, Control))
            Case Keys.Down
                Controle_suivant(CType(sender, Control))
            Case Keys.Left
                ' Verifie Si le boutton est present
                If CMD_precedent.Visible Then
                    CMD_precedent.Focus()
                    Page_precedente()
                End If
            Case Keys.Right
                ' Verifie Si le boutton est present
                If CMD_suivant.Visible Then
                    CMD_suivant.Focus()
                    Page_suivante()
                End If
            Case Keys.F1
                CMD_allera_Click(sender, e)
            Case Keys.F2
                Calc.ShowDialog()
            Case Keys.Escape
                Me.Close()
            Case Keys.Enter
                e.Handled = True
                Controle_suivant(CType(sender, Control))
        End Select

    End Sub

End Class

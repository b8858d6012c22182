' Runs the cage-change entry screen for the active band and date. Each page is one cage record,
' and the user types the number of the doe now in that cage. On its first activation the form
' makes sure the day's CA file exists, building it from the band's cage list or female file if
' needed. It then loads all the file's records into TCHANGE_CAGE and shows page 1. Every page
' step, jump, move or close first goes through Enregistre_ecran, which saves the typed number and,
' when the doe sits elsewhere or the cage is taken, swaps animals through Permute_cages. Page is
' both the 1-based position in TCHANGE_CAGE and the record number written to the file, so the two
' must stay aligned.
Option Strict Off
Option Explicit On
Imports System.IO
Public Class FRM_change_cage2

    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Current record, counted from 1: it is at once the position in TCHANGE_CAGE and the record
    ''' number given to PutInstance. Stepping stops at 1 and MAX_CA because Prepare_ecran hides the
    ''' matching buttons there.
    ''' </summary>
    Private Page As Short
    Private EnrChange_cage As TypChangeCage
    ''' <summary>
    ''' Name of the day's CA file, set on activation and used by Permute_cages for both of its
    ''' writes.
    ''' </summary>
    Private nom_fichier As String
    ''' <summary>
    ''' True until the screen has been prepared. Activated fires again each time a dialog opened
    ''' from here closes, so the flag stops those returns from reloading the file and resetting
    ''' Page; Closed sets it back for the next opening.
    ''' </summary>
    Private Rafraichir As Boolean = True
    ''' <summary>
    ''' Direction Enter follows in the number field: 1 forward, -1 back, set by the last Next or
    ''' Previous button click.
    ''' </summary>
    Private Sens As Integer = 1
    '-----------------------------------------------------------
    Private Function Enregistre_ecran() As Boolean
        '-----------------------------------------------------------
        Dim Rang_lapine As Short
        Dim Existe As Short
        Dim Trouve As Boolean
        Dim I As Short
        Dim EnrChange_cage As TypChangeCage
        Dim Enr_cage As TypChangeCage
        '-----------------------------------------------------------
        EnrChange_cage = New TypChangeCage
        ' Returns False when the entry is refused, and every caller then stays on this page. When
        ' the typed number already matches the stored one, nothing is written.
        EnrChange_cage = CType(TCHANGE_CAGE.Item(Page), TypChangeCage)
        ' Val reads blank or non-numeric text as 0, so emptying the field takes the animal out of
        ' the cage.
        If Val(Me.NUM_lapine.Text) <> EnrChange_cage.CodeAnimal Then
            If Val(Me.NUM_lapine.Text) = 0 Then
                EnrChange_cage.CodeAnimal = 0
                ' The 12/30/1899 date marks a record with no change, and every path that leaves
                ' CodeAnimal at 0 sets it.
                EnrChange_cage.DateChangement = #12/30/1899#
                EnrChange_cage.CodeOperateur = CODE_OPERATEUR

                ' Add's third argument is Before, so the edited record goes in at its position and
                ' the old one, moved one on, is removed: positions still match record numbers,
                ' the last one included.
                TCHANGE_CAGE.Add(EnrChange_cage, , Page)
                TCHANGE_CAGE.Remove(Page + 1)
                EnrChange_cage.PutInstance(REP_PSION & "CA" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE, Page)
                Return True
            End If
            ' A non-zero rank means the doe is already in the list at that position, so that cage
            ' and this one are swapped instead of the doe being written twice.
            Rang_lapine = Fichier.Renvoie_rang_lapine_chcage(CInt(Me.NUM_lapine.Text))
            If Rang_lapine = 0 Then
                ' With no does loaded, an unknown number is refused outright; otherwise a number
                ' missing from the list can still be kept after confirmation.
                If NB_LAPINES <> 0 Then
                    Existe = Fichier.Lapine_existe(CInt(Me.NUM_lapine.Text))
                Else
                    MsgBox("N° de lapine inconnu !")
                    Return False
                End If
                If Existe = 0 And Rang_lapine = 0 Then
                    ' 7 is DialogResult.No: the record stays as it was and the user stays on the
                    ' page.
                    If MessageBox.Show("No lapine inconnu, on continue quand meme ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = 7 Then
                        Return False
                    End If
                End If
                Enr_cage = New TypChangeCage
                ' The cage is occupied, so its occupant is swapped into the first empty cage
                ' found, and the typed doe takes this cage. If no cage is empty, nothing changes.
                If EnrChange_cage.CodeAnimal <> 0 Then
                    Trouve = False
                    I = 1
                    For Each Enr_cage In TCHANGE_CAGE
                        If Enr_cage.CodeAnimal = 0 Then
                            Trouve = True
                            Exit For
                        End If
                        I += 1
                    Next
                    If Trouve Then
                        Permute_cages(I, Page)
                        ' Permute_cages has replaced the record at Page in the collection, so it
                        ' is read again before the new number is set on it.
                        EnrChange_cage = CType(TCHANGE_CAGE.Item(Page), TypChangeCage)
                    Else
                        Return False
                    End If
                End If
                EnrChange_cage.CodeAnimal = Val(Me.NUM_lapine.Text)
                EnrChange_cage.DateChangement = DATE_ACTIVE
                EnrChange_cage.CodeOperateur = CODE_OPERATEUR
                TCHANGE_CAGE.Add(EnrChange_cage, , Page)
                TCHANGE_CAGE.Remove(Page + 1)
                EnrChange_cage.PutInstance(REP_PSION & "CA" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE, Page)
                Return True
            Else
                ' Permute_cages sets date, operator and file writes for both records, so nothing
                ' more is saved here.
                Permute_cages(Rang_lapine, Page)
                Return True
            End If
        Else
            Return True
        End If
    End Function

    '-----------------------------------------------------------
    Private Sub Page_precedente()
        '-----------------------------------------------------------
        If Enregistre_ecran() Then
            ' Page only moves after a successful save, which keeps a refused number on screen for
            ' correction.
            Page -= 1
            Prepare_ecran()
        End If
    End Sub

    '-----------------------------------------------------------
    Private Sub Page_suivante()
        '-----------------------------------------------------------
        If Enregistre_ecran() Then
            Page += 1
            Prepare_ecran()
        End If
    End Sub

    '-----------------------------------------------------------
    Private Sub Permute_cages(ByVal Rang As Integer, ByVal Page As Integer)
        '-----------------------------------------------------------
        Dim Numlap As Integer
        Dim EnrP As TypChangeCage = New TypChangeCage
        Dim EnrI As TypChangeCage = New TypChangeCage
        '----------------------------------------------------------
        EnrP = CType(TCHANGE_CAGE.Item(Page), TypChangeCage)
        EnrI = CType(TCHANGE_CAGE.Item(Rang), TypChangeCage)

        Numlap = EnrP.CodeAnimal
        EnrP.CodeAnimal = EnrI.CodeAnimal
        If EnrP.CodeAnimal <> 0 Then
            EnrP.DateChangement = DATE_ACTIVE
        Else
            EnrP.DateChangement = #12/30/1899#
        End If

        EnrI.CodeAnimal = Numlap
        If EnrI.CodeAnimal <> 0 Then
            EnrI.DateChangement = DATE_ACTIVE
        Else
            EnrI.DateChangement = #12/30/1899#
        End If

        EnrP.CodeOperateur = CODE_OPERATEUR
        EnrI.CodeOperateur = CODE_OPERATEUR
        EnrP.PutInstance(REP_PSION & nom_fichier, Page)
        EnrI.PutInstance(REP_PSION & nom_fichier, Rang)

        TCHANGE_CAGE.Add(EnrP, , Page)
        TCHANGE_CAGE.Remove(Page + 1)

        TCHANGE_CAGE.Add(EnrI, , Rang)
        TCHANGE_CAGE.Remove(Rang + 1)
    End Sub

    '-----------------------------------------------------------
    Private Sub Prepare_ecran()
        '-----------------------------------------------------------
        Dim EnrChange_cage As TypChangeCage
        Dim TITRE As String = "Saisie changement "
        EnrChange_cage = New TypChangeCage
        EnrChange_cage = CType(TCHANGE_CAGE(Page), TypChangeCage)
        ' The room number appears in the title only when the band spans more than one room.
        If NB_SALLES_BANDE > 1 Then
            TITRE &= "salle " & EnrChange_cage.NumSalle
        End If
        TITRE &= " cage " & EnrChange_cage.NumCage
        Me.LBL_titre_form.Text = TITRE
        Me.NUM_lapine.Text = EnrChange_cage.CodeAnimal
        ' A 0 is shown as blank so the user can type a number straight in.
        If Me.NUM_lapine.Text = "0" Then
            Me.NUM_lapine.Text = ""
        End If
        ' This button visibility also gates the arrow keys and Enter, so these tests are what keep
        ' stepping within 1 to MAX_CA.
        If Page > 1 Then
            Me.CMD_precedent.Visible = True
            Me.Refresh()
        Else
            Me.CMD_precedent.Visible = False
            Me.Refresh()
        End If
        If Page < MAX_CA Then
            Me.CMD_suivant.Visible = True
            Me.Refresh()
        Else
            Me.CMD_suivant.Visible = False
            Me.Refresh()
        End If
        ' Focus plus full selection let the next digits typed replace the shown number.
        Me.NUM_lapine.Focus()
        Me.NUM_lapine.SelectAll()

    End Sub

    '-----------------------------------------------------------
    Private Sub Change_cage2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, CMD_suivant.KeyDown, CMD_precedent.KeyDown, CMD_allera.KeyDown, CMD_deplacer.KeyDown, CMD_fermer.KeyDown
        '-----------------------------------------------------------
        '' Gestion des touches de controle
        '-----------------------------------------------------------
        Dim Touche As System.Windows.Forms.Keys
        '-----------------------------------------------------------
        Touche = e.KeyCode
        ' Up and Down move focus between controls. Left and Right change page only when the
        ' matching button is shown. F1 opens Aller a, F2 the calculator, and Escape closes the
        ' form through the Closing handler, which saves first.
        If Touche = 38 Then ' la fleche vers le haut
            Fichier.Controle_precedent(sender)
        ElseIf Touche = 40 Then ' la fleche vers le bas
            Fichier.Controle_suivant(sender)
        ElseIf Touche = 37 Then ' la fleche vers la gauche
            If Me.CMD_precedent.Visible Then
                Page_precedente()
            End If
        ElseIf Touche = 39 Then ' la fleche vers la Droite
            If Me.CMD_suivant.Visible Then
                Page_suivante()
            End If
        ElseIf Touche = 112 Then ' f1 = Aller a
            Me.CMD_allera_Click(sender, e)
        ElseIf Touche = 113 Then ' f2 = Calculette
            Calc.ShowDialog()
        ElseIf Touche = 27 Then ' esc= Annuler
            Me.Close()
        End If
    End Sub

    Private Sub FRM_change_cage2_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dim Enr_ch_cage As TypChangeCage
        Dim NoEnreg As Short
        Dim Enrcage As TypCage
        Dim Fis_lc As FileStream
        Dim Fis_ch As FileStream

        Dim Br_lc As BinaryReader
        Dim Bw_chc As BinaryWriter

        Dim DateChangement As Date
        ' Only the first activation after opening prepares the data and resets the screen to page
        ' 1.
        If Rafraichir Then
            Me.LBL_titre_panel.Text = "Preparation de la saisie"
            Me.FRA_patience.Visible = True
            PROVENANCE = "CHANGE_CAGE"

            ' The file name joins the active date as ddMMyy with the band number as extension.
            nom_fichier = "CA" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE
            '-----------------------------------------
            If Not System.IO.File.Exists(REP_PSION & nom_fichier) Then
                DateChangement = DATE_ACTIVE
                Enr_ch_cage = New TypChangeCage
                ' The band's LCAGES file is the source when present, else the band's female file.
                ' Either way each source record gives one CA record with the same building, room,
                ' cage and animal, and the empty date.
                If System.IO.File.Exists(REP_PSION & "LCAGES." & NO_BANDE_ACTIVE) Then
                    Fis_lc = System.IO.File.Open(REP_PSION & "LCAGES." & NO_BANDE_ACTIVE, FileMode.Open, FileAccess.Read)
                    Fis_ch = System.IO.File.Open(REP_PSION & nom_fichier, FileMode.Create, FileAccess.Write)
                    Br_lc = New BinaryReader(Fis_lc)
                    Bw_chc = New BinaryWriter(Fis_ch)
                    ' Record numbers start at 1 to match Page and the collection positions.
                    NoEnreg = 1
                    While Fis_lc.Position < Fis_lc.Length
                        Enrcage = TypCage.GetInstance(Br_lc, NoEnreg)
                        ' The same Enr_ch_cage is reused for every record, and each field written
                        ' is overwritten on each pass.
                        Enr_ch_cage.NumBatiment = Enrcage.NumBatiment
                        Enr_ch_cage.NumSalle = Enrcage.NumSalle
                        Enr_ch_cage.NumCage = Enrcage.NumCage
                        Enr_ch_cage.CodeAnimal = Enrcage.NumFemelle
                        Enr_ch_cage.DateChangement = #12/30/1899#
                        Enr_ch_cage.PutInstance(Bw_chc, NoEnreg)
                        NoEnreg += 1
                    End While
                Else
                    Fis_lc = System.IO.File.Open(REP_PSION & "BANDE" & NO_BANDE_ACTIVE & ".DAT", FileMode.Open, FileAccess.Read)
                    Fis_ch = System.IO.File.Open(REP_PSION & nom_fichier, FileMode.Create, FileAccess.Write)
                    Br_lc = New BinaryReader(Fis_lc)
                    Bw_chc = New BinaryWriter(Fis_ch)
                    Dim Enr_fem As TypFemelle
                    NoEnreg = 1
                    While Fis_lc.Position < Fis_lc.Length
                        Enr_fem = TypFemelle.GetInstance(Br_lc, NoEnreg)
                        Enr_ch_cage.NumBatiment = Enr_fem.NumBatiment
                        Enr_ch_cage.NumSalle = Enr_fem.NumSalle
                        Enr_ch_cage.NumCage = Enr_fem.NumCage
                        Enr_ch_cage.CodeAnimal = Enr_fem.NumFemelle
                        Enr_ch_cage.DateChangement = #12/30/1899#
                        Enr_ch_cage.PutInstance(Bw_chc, NoEnreg)
                        NoEnreg += 1
                    End While
                End If

                ' Both streams are closed before Fichier_lire_tout_CA reads the new file.
                Br_lc.Close()
                Bw_chc.Close()
            End If
            If System.IO.File.Exists(REP_PSION & "LISTE" & NO_BANDE_ACTIVE & ".DAT") Then
                Fichier.Fichier_lire_liste_lapines()
            End If
            ' Fills TCHANGE_CAGE, which every other method indexes by Page.
            Fichier.Fichier_lire_tout_CA(nom_fichier)
            Page = 1
            Prepare_ecran()
            Rafraichir = False
            Me.FRA_patience.Visible = False
        End If
    End Sub

    Private Sub FRM_change_cage2_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Clears the PROVENANCE set on activation and arms a full reload for the next opening.
        PROVENANCE = ""
        Rafraichir = True
    End Sub

    ''' <summary>
    ''' Escape, Fermer and the close box all come here: the page is saved, and the file is listed
    ''' for sending once the user confirms leaving.
    ''' </summary>
    Private Sub FRM_change_cage2_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The save runs before the question, so it has already taken effect when the user answers
        ' No and stays.
        Enregistre_ecran()
        ' 6 is DialogResult.Yes.
        If MessageBox.Show("Voulez-vous quitter ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = 6 Then
            nom_fichier = "CA" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE
            Fichier.Met_a_jour_repertoire(nom_fichier)
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub FRM_change_cage2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On CE every control is moved 25 pixels down.
        If OS_PPC = "CE" Then
            Dim i As Short
            For i = 0 To Me.Controls.Count - 1
                Me.Controls.Item(i).Top += 25
            Next i
        End If

    End Sub

    Private Sub CMD_allera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_allera.Click
        Dim InputBx As FRM_inputBx
        Dim Input As String
        Dim Num_mere As Integer
        Dim Enr_cage As TypChangeCage
        Dim Fenetre_dep As FRM_deplacer
        '-----------------------------------------------------------
        If Enregistre_ecran() Then
            If Not ALLERA_LAPINE Then
                Fenetre_dep = New FRM_deplacer
                Fenetre_dep.Text = "Aller a"
                Enr_cage = CType(TCHANGE_CAGE(Page), TypChangeCage)
                Fenetre_dep.NUM_batiment.Text = Enr_cage.NumBatiment
                Fenetre_dep.NUM_salle.Text = Enr_cage.NumSalle
                Fenetre_dep.NUM_cage.Text = Enr_cage.NumCage
                Fenetre_dep.ShowDialog()
                If Fenetre_dep.Tag <> "0" Then
                    Page = Val(Fenetre_dep.Tag)
                    Prepare_ecran()
                End If
            Else
                ' With ALLERA_LAPINE a mother number is asked for and its rank in the list becomes
                ' the page. Blank input leaves quietly, while 0 and unknown numbers are refused.
                InputBx = New FRM_inputBx
                InputBx.LBL_question.Text = "No mere ?"
                InputBx.ShowDialog()
                Input = InputBx.NUM_valeur.Text
                If Input = "" Then Exit Sub
                If CInt(Input) = 0 Then
                    MessageBox.Show("Entrez un no valide !")
                    Exit Sub
                End If
                Num_mere = Fichier.Renvoie_rang_lapine_chcage(CInt(Input))
                If Num_mere = 0 Then
                    MessageBox.Show("No mere inconnu !")
                    Exit Sub
                End If
                Page = Num_mere
                Prepare_ecran()
            End If
        End If

    End Sub

    Private Sub CMD_deplacer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_deplacer.Click
        '-----------------------------------------------------------
        ' Deplacer la lapine
        '-----------------------------------------------------------
        Dim Fenetre_dep As FRM_deplacer
        Dim Enr_cage As TypChangeCage
        '-----------------------------------------------------------
        Fenetre_dep = New FRM_deplacer
        Enr_cage = New TypChangeCage
        ' After saving, a page holding a doe opens the move dialog. A Tag other than "0" is the
        ' destination page: its animal is swapped with this one, and the screen follows the doe
        ' there. Example: doe 7 on page 2 moved to page 5, which held 0, leaves page 2 empty and
        ' makes Page 5.
        If Enregistre_ecran() Then
            If Val(Me.NUM_lapine.Text) <> 0 Then
                ' Only the wording changes with ESPECE: sow for PORCS, doe otherwise.
                If ESPECE = "PORCS" Then
                    Fenetre_dep.LBL_titre_form.Text = "Deplacer la truie " & Me.NUM_lapine.Text
                Else
                    Fenetre_dep.LBL_titre_form.Text = "Deplacer la lapine " & Me.NUM_lapine.Text
                End If
                Enr_cage = CType(TCHANGE_CAGE(Page), TypChangeCage)
                Fenetre_dep.NUM_batiment.Text = Enr_cage.NumBatiment
                Fenetre_dep.NUM_salle.Text = Enr_cage.NumSalle
                Fenetre_dep.NUM_cage.Text = Enr_cage.NumCage
                Fenetre_dep.ShowDialog()
                If Fenetre_dep.Tag <> "0" Then
                    Permute_cages(CShort(Fenetre_dep.Tag), Page)
                    Page = CShort(Fenetre_dep.Tag)
                    Prepare_ecran()
                End If
            End If
        End If

    End Sub

    Private Sub CMD_precedent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_precedent.Click
        Page_precedente()
        ' Sens is set after the step and records the direction Enter will follow; arrow keys leave
        ' it unchanged.
        Sens = -1
    End Sub

    Private Sub CMD_suivant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_suivant.Click
        Page_suivante()
        Sens = 1
    End Sub

    Private Sub CMD_fermer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_fermer.Click
        Me.Close()
    End Sub


    Private Sub NUM_lapine_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NUM_lapine.KeyDown
        Dim Touche As Keys
        Touche = e.KeyCode
        ' Right changes page only when the whole number is selected or the caret is at its end, so
        ' inside a number the arrow still moves the caret.
        If Touche = 39 Then
            If NUM_lapine.SelectionLength = NUM_lapine.Text.Length Or NUM_lapine.SelectionStart = NUM_lapine.Text.Length Then
                If Me.CMD_suivant.Visible Then
                    Page_suivante()
                End If
            End If
        ElseIf Touche = 37 Then
            ' Left likewise needs everything selected, or the caret at the start with nothing
            ' selected.
            If NUM_lapine.SelectionLength = NUM_lapine.Text.Length Or (NUM_lapine.SelectionStart = 0 And NUM_lapine.SelectionLength = 0) Then
                If Me.CMD_precedent.Visible Then
                    Page_precedente()
                End If
            End If
        ElseIf Touche = 13 Then
            ' At the last page going forward, or the first going back, Enter only saves.
            If Sens = 1 Then
                If CMD_suivant.Visible Then
                    Page_suivante()
                Else
                    Enregistre_ecran()
                End If
            Else
                If CMD_precedent.Visible Then
                    Page_precedente()
                Else
                    Enregistre_ecran()
                End If
            End If
        Else
            ' Any other key goes to the form-level handler for focus moves, F1, F2 and Escape.
            Change_cage2_KeyDown(sender, e)
        End If
    End Sub

    Private Sub MNU_calculette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Calc.ShowDialog()
    End Sub


    Private Sub MNU_fiche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_fiche.Click
        Dim Fenetre_fiche As FRM_fiche
        Dim Rang_mere As Integer
        Fenetre_fiche = New FRM_fiche
        If Val(Me.NUM_lapine.Text) <> 0 Then
            ' A non-zero result of the "P" lookup indexes IDX_portee, and that entry's Rang is
            ' shown on the card.
            Rang_mere = Fichier.Recherche_rang_lapine(CInt(Me.NUM_lapine.Text), "P")

            If Rang_mere <> 0 Then
                Fenetre_fiche.LBL_no_mere.Text = Me.NUM_lapine.Text
                Fenetre_fiche.ZLB_rang.Text = Trim(Str(IDX_portee(Rang_mere).Rang))
                Fenetre_fiche.ShowDialog()
            Else
                MessageBox.Show("Pas de fiche stockee pour cette mere !")
            End If
        Else
            MessageBox.Show("No de mere invalide !")
            Exit Sub
        End If

    End Sub


End Class

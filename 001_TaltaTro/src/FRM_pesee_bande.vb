' Runs a paged weighing screen for the active batch, one page per female, backed by a daily file
' named from the active date and batch number. On load, the daily file is created from the batch
' file if it is missing, with every weight set to zero. It is then read into TMESURE, and MAX_P
' bounds the pages. Enregistre_ecran writes the current page back to the file before any page
' change, go-to jump or close. On closing, the file is kept and registered if any weight is
' non-zero, or deleted and unregistered otherwise.
Imports System.IO

Public Class FRM_pesee_bande

    ''' <summary>
    ''' Current index into TMESURE, from 1 to MAX_P; every save and display works on this record.
    ''' </summary>
    Private Page As Short
    Private EnrPoids As TypMesure
    Private nom_fichier As String
    ''' <summary>
    ''' Becomes True when any saved record has a non-zero weight, whether entered now or found at
    ''' load. Closing uses it to decide whether the daily file is kept.
    ''' </summary>
    Private Modif As Boolean

    ''' <summary>
    ''' Copies the screen fields into TMESURE(Page) and writes that one record to the daily file at
    ''' position Page. It returns False, leaving the file unchanged, when a litter weight is given
    ''' with zero young. Callers use False to stay on the page or keep the form open.
    ''' </summary>
    Private Function Enregistre_ecran() As Boolean

        ' For pigs the fields hold kilograms and are stored as the value times 1000, so "1.5" is
        ' stored as 1500. The leading "0" turns an empty field into "0" before conversion. Other
        ' species store the field value as typed.
        If ESPECE = "PORCS" Then
            TMESURE(Page).PoidsFemelle = CInt(Convertit_nombre("0" & NUM_poids_lapine.Text) * 1000)
            TMESURE(Page).PoidsPortee = CInt(Convertit_nombre("0" & NUM_poids_portee.Text) * 1000)
        Else
            TMESURE(Page).PoidsFemelle = CInt(Val(NUM_poids_lapine.Text))
            TMESURE(Page).PoidsPortee = CInt(Val(NUM_poids_portee.Text))
        End If

        If Val(TMESURE(Page).PoidsPortee) <> 0 And Val(NUM_nb_petits.Text) = 0 Then
            MessageBox.Show("Le nombre de petits ne peut être 0 !")
            Return False
        End If

        TMESURE(Page).NbPetits = CShort(Val(NUM_nb_petits.Text))

        TMESURE(Page).PutInstance(REP_PSION & nom_fichier, Page)

        ' Modif becomes True only when a weight was entered, or found in the file at load. On
        ' closing it decides whether the daily file is kept or deleted.
        If Val(NUM_poids_lapine.Text) + Val(NUM_poids_portee.Text) <> 0 Then
            Modif = True
        End If

        Return True

    End Function

    ''' <summary>
    ''' Shows TMESURE(Page) on screen, reversing the pig scaling (1500 shows as 1.5) and showing a
    ''' zero weight as an empty field rather than "0".
    ''' </summary>
    Private Sub Prepare_ecran()

        LBL_titre_form.Text = "Pesee "
        If NB_BATIMENTS_BANDE > 1 Then LBL_titre_form.Text &= " Bat " & CStr(TMESURE(Page).NumBatiment)
        If NB_SALLES_BANDE > 1 Then LBL_titre_form.Text &= " Salle " & CStr(TMESURE(Page).NumSalle)
        LBL_titre_form.Text &= " Cage " & CStr(TMESURE(Page).NumCage)

        NUM_lapine.Text = CStr(TMESURE(Page).NumFemelle)
        If ESPECE = "PORCS" Then
            ' Le poids des porcelets est enregistré en Kgs
            If TMESURE(Page).PoidsFemelle <> 0 Then NUM_poids_lapine.Text = CStr((Val(TMESURE(Page).PoidsFemelle) / 1000)) Else NUM_poids_lapine.Text = ""
            If TMESURE(Page).PoidsPortee <> 0 Then NUM_poids_portee.Text = CStr((Val(TMESURE(Page).PoidsPortee) / 1000)) Else NUM_poids_portee.Text = ""
        Else
            If TMESURE(Page).PoidsFemelle <> 0 Then NUM_poids_lapine.Text = CStr(Val(TMESURE(Page).PoidsFemelle)) Else NUM_poids_lapine.Text = ""
            If TMESURE(Page).PoidsPortee <> 0 Then NUM_poids_portee.Text = CStr(Val(TMESURE(Page).PoidsPortee)) Else NUM_poids_portee.Text = ""
        End If

        NUM_nb_petits.Text = CStr(TMESURE(Page).NbPetits)

        ' Previous is shown only above page 1 and Next only below MAX_P. The arrow-key handler
        ' tests this visibility, so it also keeps Page within 1..MAX_P.
        If Page > 1 Then
            CMD_precedent.Visible = True : Me.Refresh()
        Else
            CMD_precedent.Visible = False : Me.Refresh()
        End If

        If Page < MAX_P Then
            CMD_suivant.Visible = True : Me.Refresh()
        Else
            CMD_suivant.Visible = False : Me.Refresh()
        End If

        ' Focusing the weight field fires its GotFocus handler, which starts reading the scale
        ' when one is configured.
        NUM_poids_lapine.Focus()

    End Sub

    ''' <summary>
    ''' Linear search over TMESURE(1..MAX) for the female number. It returns her index, or 0 when
    ''' absent. Trouve is set to -1, which VB treats as True in the If.
    ''' </summary>
    Private Function Renvoie_rang_lapine(ByVal No_lapine As Integer) As Integer

        Dim i As Short
        Dim Trouve As Short

        i = 1
        Trouve = 0
        Do Until Not (Trouve = 0 And i <= MAX)
            If No_lapine = TMESURE(i).NumFemelle Then
                Trouve = -1
            Else
                i = i + 1
            End If
        Loop

        If Trouve Then
            Return i
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Saves first, so a page that fails validation is not left. Page changes only after a
    ''' successful save.
    ''' </summary>
    Private Sub Page_precedente()

        If Enregistre_ecran() Then
            Page -= 1
            Prepare_ecran()
        End If

    End Sub

    Private Sub Page_suivante()

        If Enregistre_ecran() Then
            Page += 1
            Prepare_ecran()
        End If

    End Sub

    ''' <summary>
    ''' With any scale model other than "_Aucune", the serial reading goes straight into the litter
    ''' weight field. The matching LostFocus handler closes the reading.
    ''' </summary>
    Private Sub NUM_poids_portee_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids_portee.GotFocus
        If MODELE_BALANCE = "_Aucune" Then Exit Sub
        RecupSerie.Lecture_serie(NUM_poids_portee, My.Forms.FRM_menu.SEP_poids)
    End Sub

    Private Sub CMD_fermer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_fermer.Click
        Me.Close()
    End Sub
    Private Sub CMD_suivant_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_suivant.Click

        Page_suivante()

    End Sub

    ''' <summary>
    ''' The form and its fields share one key handler. Up and Down move between controls, Left and
    ''' Right page, F1 opens go-to, F2 opens the calculator and Escape closes.
    ''' </summary>
    Private Sub Pesee_bande_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, NUM_lapine.KeyDown, NUM_poids_lapine.KeyDown, NUM_nb_petits.KeyDown, NUM_poids_portee.KeyDown, CMD_precedent.KeyDown, CMD_allera.KeyDown, CMD_suivant.KeyDown, CMD_fermer.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Fichier.Controle_precedent(sender)
            Case Keys.Down
                Fichier.Controle_suivant(sender)
            Case Keys.Enter
                ' Enter advances only from text-box types, so pressing Enter on a button is not
                ' treated as moving to the next field.
                If sender.GetType.Name = "NumericTextBox" Or sender.GetType.Name = "DateTextBox" Or sender.GetType.Name = "TextBox" Or sender.GetType.Name = "DecimalTextBox" Then
                    Fichier.Controle_suivant(sender)
                End If
            Case Keys.Left
                If Me.CMD_precedent.Visible Then Page_precedente()
            Case Keys.Right
                If Me.CMD_suivant.Visible Then Page_suivante()
            Case Keys.F2
                My.Forms.Calc.ShowDialog()
            Case Keys.F1
                CMD_allera_Click(sender, e)
            Case Keys.Escape
                Me.Close()
        End Select

    End Sub

    ''' <summary>
    ''' The screen is saved before asking, so a refused close still keeps the entries already saved.
    ''' Answering No cancels the close and stays on the same page.
    ''' </summary>
    Private Sub FRM_pesee_bande_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Dim rep As Windows.Forms.DialogResult

        ' A screen that can't be saved stays open on its message.
        If Not Enregistre_ecran() Then e.Cancel = True : Exit Sub

        rep = MessageBox.Show("Voulez-vous quitter ?", "", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If rep = Windows.Forms.DialogResult.Yes Then
            If Modif Then
                ' The name is rebuilt from DATE_ACTIVE and NO_BANDE_ACTIVE with the same formula
                ' as at load.
                nom_fichier = "PO" & Format$(DATE_ACTIVE, "ddMMyy") & "." & ThChaine.Complete_gauche(NO_BANDE_ACTIVE, 3, "0"c)
                Fichier.Met_a_jour_repertoire(nom_fichier)
            Else
                ' If no weight was entered, in this session or an earlier one, the daily file and
                ' its directory entry are removed.
                File.Delete(REP_PSION & nom_fichier)
                Fichier.Supprime_dans_repertoire(nom_fichier)
            End If

            ' A file left with zero length is removed along with its directory entry, even when
            ' Modif was True.
            If File.Exists(REP_PSION & nom_fichier) Then
                Dim fi As New System.IO.FileInfo(REP_PSION & nom_fichier)
                If fi.Length = 0 Then
                    File.Delete(REP_PSION & nom_fichier)
                    Fichier.Supprime_dans_repertoire(nom_fichier)
                End If
            End If
            PROVENANCE = ""
        Else
            e.Cancel = True
        End If

    End Sub

    Private Sub FRM_pesee_bande_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' On CE every control is shifted down 25 pixels.
        If OS_PPC = "CE" Then
            Dim i As Short
            For i = 0 To Me.Controls.Count - 1
                Me.Controls.Item(i).Top += 25
            Next
        End If

        Travail = "PESEEBANDE"
        PROVENANCE = "PESEE"

        Modif = False
        NUM_lapine.Enabled = False

        ' The name is "PO", then the date as ddMMyy, then "." and the batch number padded with
        ' zeros to three digits. For example, batch 7 on 5 March 2024 gives PO050324.007.
        nom_fichier = "PO" & Format$(DATE_ACTIVE, "ddMMyy") & "." & ThChaine.Complete_gauche(NO_BANDE_ACTIVE, 3, "0"c)

        ' The file is built only when missing, so reopening the same day keeps the weights already
        ' entered. Each batch record becomes one TypMesure with zero weights and zero young,
        ' written at the same position MAX_P.
        If Not File.Exists(REP_PSION & nom_fichier) Then
            Dim fsBinLecture As FileStream = File.Open(REP_PSION & "BANDE" & CStr(NO_BANDE_ACTIVE) & ".DAT", _
                                                       FileMode.Open, FileAccess.Read)
            Dim binLec As New BinaryReader(fsBinLecture)
            Dim fsBinEcriture As FileStream = File.Open(REP_PSION & nom_fichier, FileMode.Create, FileAccess.Write)
            Dim binEcri As New BinaryWriter(fsBinEcriture)
            Dim FEMELLE As TypFemelle

            MAX_P = 0

            ' MAX_P counts the records read and grows TMESURE one slot at a time. Index 0 is never
            ' filled, because pages start at 1.
            Do While fsBinLecture.Position < fsBinLecture.Length

                MAX_P += 1
                ReDim Preserve TMESURE(MAX_P)

                FEMELLE = TypFemelle.GetInstance(binLec, MAX_P)
                TMESURE(MAX_P) = New TypMesure(FEMELLE.NumBatiment, _
                                               FEMELLE.NumSalle, _
                                               FEMELLE.NumCage, _
                                               FEMELLE.NumFemelle, _
                                               0, 0S, 0)
                TMESURE(MAX_P).PutInstance(binEcri, MAX_P)

            Loop

            binLec.Close()
            binEcri.Close()
        End If


        Fichier.Fichier_lire_tout_PO(nom_fichier)
        ' Weights found in an existing file mark the session as modified, so closing without new
        ' entries still keeps the file.
        For i As Short = 1 To MAX_P
            If TMESURE(i).PoidsFemelle + TMESURE(i).PoidsPortee <> 0 Then Modif = True
        Next

        ' Litter fields are hidden when the batch has no farrowing date, or when the active date
        ' is before it. They are shown only from the farrowing date onward.
        If Fichier.toOldDate(DATE_MISE_BAS(RANG_BANDE_ACTIVE)) = 0 Then
            LBL_nb_petits.Visible = False
            LBL_poids_portee.Visible = False
            NUM_nb_petits.Visible = False
            NUM_poids_portee.Visible = False
        ElseIf DATE_ACTIVE < DATE_MISE_BAS(RANG_BANDE_ACTIVE) Then
            LBL_nb_petits.Visible = False
            LBL_poids_portee.Visible = False
            NUM_nb_petits.Visible = False
            NUM_poids_portee.Visible = False
        Else
            LBL_nb_petits.Visible = True
            LBL_poids_portee.Visible = True
            NUM_nb_petits.Visible = True
            NUM_poids_portee.Visible = True
        End If

        Page = 1
        Prepare_ecran()

    End Sub

    Private Sub MNU_calculette_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        My.Forms.Calc.ShowDialog()
    End Sub

    Private Sub NUM_poids_lapine_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids_lapine.GotFocus
        If MODELE_BALANCE = "_Aucune" Then Exit Sub
        RecupSerie.Lecture_serie(NUM_poids_lapine, My.Forms.FRM_menu.SEP_poids)
    End Sub
    Private Sub NUM_poids_lapine_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids_lapine.LostFocus
        If MODELE_BALANCE = "_Aucune" Then Exit Sub
        RecupSerie.Fermer_lecture_serie(My.Forms.FRM_menu.SEP_poids)
    End Sub
    Private Sub NUM_poids_portee_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids_portee.LostFocus
        If MODELE_BALANCE = "_Aucune" Then Exit Sub
        RecupSerie.Fermer_lecture_serie(My.Forms.FRM_menu.SEP_poids)
    End Sub

    ''' <summary>
    ''' Saves the current page, then jumps either by location (building, room, cage) or by mother
    ''' number, depending on ALLERA_LAPINE.
    ''' </summary>
    Private Sub CMD_allera_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_allera.Click

        Dim frmD As FRM_deplacer = New FRM_deplacer()
        Dim trouve_lapine As Short
        Dim rang_lapine As Short

        If Not Enregistre_ecran() Then Exit Sub
        If Not ALLERA_LAPINE Then
            frmD.Text = "Aller a"
            ' A zero building or room in the record is replaced by the batch's first building or
            ' room as the default.
            If TMESURE(Page).NumBatiment <> 0 Then
                frmD.NUM_batiment.Text = CStr(TMESURE(Page).NumBatiment)
            Else
                frmD.NUM_batiment.Text = CStr(NO_BATIMENT_BANDE(1))
            End If
            If TMESURE(Page).NumSalle <> 0 Then
                frmD.NUM_salle.Text = CStr(TMESURE(Page).NumSalle)
            Else
                frmD.NUM_salle.Text = CStr(NO_SALLE_BANDE(1))
            End If
            frmD.NUM_cage.Text = CStr(TMESURE(Page).NumCage)
            frmD.ShowDialog()
            ' A Tag of "0" means no move. Any other Tag is the target page, whose record is
            ' re-read from the daily file before it is shown.
            If frmD.Tag <> "0" Then
                Page = CShort(frmD.Tag)
                TMESURE(Page) = TypMesure.GetInstance(REP_PSION & nom_fichier, Page)
                Prepare_ecran()
            End If
            frmD.Close()
        Else
            Dim frmI As FRM_inputBx = New FRM_inputBx()
            Dim valeur As String

            frmI.LBL_question.Text = "No mere ?"
            frmI.ShowDialog()
            valeur = frmI.NUM_valeur.Text
            If valeur = "" Then Exit Sub

            Dim nomere As Integer

            ' Val gives 0 for non-numeric input, so text such as "abc" is rejected by the same
            ' test as 0.
            nomere = CInt(Val(valeur))
            If nomere = 0 Then
                MessageBox.Show("Entrez un no valide !")
                Exit Sub
            End If

            ' Initialise i a 1 et trouve a zero
            trouve_lapine = 0
            rang_lapine = 1
            ' Linear search over TMESURE(1..MAX_P) by mother number. The first match becomes the
            ' page, and no match leaves Page unchanged.
            Do Until (trouve_lapine <> 0 Or rang_lapine > MAX_P)
                If TMESURE(rang_lapine).NumFemelle = nomere Then
                    trouve_lapine = -1
                Else
                    rang_lapine += 1
                End If
            Loop

            If trouve_lapine = 0 Then
                MessageBox.Show("No mere inconnu !")
                Exit Sub
            End If
            Page = CShort(rang_lapine)
            Prepare_ecran()
        End If

    End Sub

    Private Sub CMD_precedent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_precedent.Click

        Page_precedente()

    End Sub

End Class

''' <summary>
''' Records the weighing of each cage (the cage weight and the number of young) one cage per page,
''' working on the shared TPESEEENG array and on a day file named "PG", the active date as ddMMyy, a
''' dot and the active band number. Load creates that day file from the band's CENG file if it does
''' not exist yet, counts the distinct rooms and shows page 1. Every page change or dialog first
''' calls Enregistre_ecran to write the page back, then Prepare_ecran redisplays it with
''' Calcule_poids_moyen's averages and daily gain. Closing keeps or deletes the day file, shows the
''' low and high cage averages, and may write each cage's per-head weight and the active date back
''' into the CENG file as the previous values.
''' </summary>
Public Class FRM_pesee_eng
    ''' <summary>
    ''' Distinct room numbers found at load, stored at indexes 1 to nb_salles by a linear search.
    ''' </summary>
    Dim Salle(10) As Integer
    ''' <summary>
    ''' 1-based index into TPESEEENG of the cage on screen; the previous and next buttons are hidden
    ''' at 1 and MAX_P.
    ''' </summary>
    Dim Page As Int16
    Dim EnrPoids As TypPeseeEng
    ''' <summary>
    ''' Set in Load and used for every write of the day file and for its removal on close.
    ''' </summary>
    Dim nom_fichier As String
    ''' <summary>
    ''' Set once any cage has a non-zero weight, either at load or when a page is saved; it is never
    ''' reset, and on close it decides whether the day file is kept.
    ''' </summary>
    Dim Modif As Boolean
    Dim Rafraichir As Boolean

    ''' <summary>
    ''' Copies the two entry fields into record Page and writes that record at position Page in the
    ''' day file, so the file always matches what has been typed.
    ''' </summary>
    Private Sub Enregistre_ecran()
        If Thinit.ESPECE = "PORCS" Then
            ' For PORCS the typed weight is scaled by 1000 before storing, so typing 12.5 stores
            ' 12500; Prepare_ecran divides by 1000 to show it again.
            TPESEEENG(Page).PoidsCage = Val(NUM_poids_cage.Text) * 1000
        Else
            TPESEEENG(Page).PoidsCage = Val(NUM_poids_cage.Text)
        End If

        TPESEEENG(Page).NbPetits = Val(NUM_nb_petits.Text)

        TPESEEENG(Page).PutInstance(REP_PSION & nom_fichier, Page)

        ' A weight cleared back to zero does not undo an earlier Modif = True.
        If Val(NUM_poids_cage.Text) <> 0 Then Modif = True
    End Sub

    Private Sub Page_precedente()
        ' Saving before changing Page stops the current entries from being lost when the fields
        ' are reloaded for the new cage.
        Enregistre_ecran()
        Page = Page - 1
        Prepare_ecran()
    End Sub

    Private Sub Page_suivante()
        Enregistre_ecran()
        Page = Page + 1
        Prepare_ecran()
    End Sub

    ''' <summary>
    ''' Loads record Page into the fields, the reverse of Enregistre_ecran: a stored 12500 for PORCS
    ''' shows as 12.5, and a zero weight shows as an empty field.
    ''' </summary>
    Private Sub Prepare_ecran()
        LBL_titre_form.Text = "Pesee salle " & TPESEEENG(Page).NumSalle & " cage " & TPESEEENG(Page).NumCage

        If Thinit.ESPECE = "PORCS" Then
            If TPESEEENG(Page).PoidsCage <> 0 Then
                NUM_poids_cage.Text = Trim(Str(TPESEEENG(Page).PoidsCage / 1000))
            Else
                NUM_poids_cage.Text = ""
            End If
        Else
            If TPESEEENG(Page).PoidsCage <> 0 Then
                NUM_poids_cage.Text = TPESEEENG(Page).PoidsCage
            Else
                NUM_poids_cage.Text = ""
            End If
        End If

        NUM_nb_petits.Text = TPESEEENG(Page).NbPetits
        ' Calcule_poids_moyen also sets NUM_gmq, so the gain field is refreshed with every page.
        NUM_poids_moyen.Text = Format(Calcule_poids_moyen(), "0.0")

        ' With a single room the average covers all cages; otherwise it covers only the room of
        ' the current page.
        If nb_salles = 1 Then
            LBL_moyenne.Text = "Pds moyen :"
        Else
            LBL_moyenne.Text = "Moy. salle :"
        End If

        NUM_nb_petits.Focus()

        ' The arrow keys check these same Visible flags, which keeps Page between 1 and MAX_P.
        If Page > 1 Then
            CMD_precedent.Visible = True
        Else
            CMD_precedent.Visible = False
        End If

        If Page < MAX_P Then
            CMD_suivant.Visible = True
        Else
            CMD_suivant.Visible = False
        End If

        Refresh()
    End Sub

    ''' <summary>
    ''' Without HautBas it averages each cage's per-head weight (weight / count), limited to the
    ''' current page's room when there are several rooms; with HautBas it divides total weight by
    ''' total count over the cages whose CageHaute matches the CageHaute argument. For cages 30/10
    ''' and 50/20 the first mode gives (3 + 2.5) / 2 = 2.75 and the second gives 80 / 30 ≈ 2.67. The
    ''' omitted Booleans default to False, so Calcule_poids_moyen(True) selects the low cages.
    ''' </summary>
    Public Function Calcule_poids_moyen(Optional ByVal HautBas As Boolean = Nothing, Optional ByVal CageHaute As Boolean = Nothing) As Double
        Dim jours As Integer
        Dim pd As Double, ct As Integer
        Dim i As Integer
        Dim pds_tot_prec, jour_prec, pds_tot_gmq As Integer
        Dim ct_pd_prec As Integer, ct_jour_prec As Integer
        ' This value marks "no reference date yet"; the first cage with a previous weight supplies
        ' DatePrec, and the dates of later cages are not compared.
        Dim date_ref As Date = #12/30/1899#
        If (Not HautBas) Then
            pd = 0
            ct = 0
            pds_tot_prec = 0
            ct_pd_prec = 0
            For i = 1 To MAX_P
                ' The And with the integer count is true only when the weight is non-zero and the
                ' count is non-zero, which keeps the division below from dividing by zero.
                If (TPESEEENG(i).PoidsCage <> 0 And TPESEEENG(i).NbPetits) Then
                    If (nb_salles > 1) Then
                        If TPESEEENG(i).NumSalle = TPESEEENG(Page).NumSalle Then
                            pd = pd + TPESEEENG(i).PoidsCage / TPESEEENG(i).NbPetits
                            ct += 1
                            'Calcul GMQ
                            If TPESEEENG(i).PoidsPrec <> 0 Then
                                If date_ref = #12/30/1899# Then
                                    date_ref = TPESEEENG(i).DatePrec
                                End If
                                pds_tot_prec += TPESEEENG(i).PoidsPrec
                                ct_pd_prec += 1
                            End If
                        End If
                    Else
                        pd = pd + TPESEEENG(i).PoidsCage / TPESEEENG(i).NbPetits
                        ct += 1
                        'Calcul GMQ
                        If TPESEEENG(i).PoidsPrec <> 0 Then
                            If date_ref = #12/30/1899# Then
                                date_ref = TPESEEENG(i).DatePrec
                            End If
                            pds_tot_prec += TPESEEENG(i).PoidsPrec
                            ct_pd_prec += 1
                        End If
                    End If

                End If
            Next
            If ct <> 0 Then
                'Calcul GMQ
                If ct_pd_prec <> 0 Then
                    ' The gain is (mean weight now − mean previous weight) / days since date_ref;
                    ' for a mean of 25.0, a previous mean of 20.0 and 10 days it gives 0.5. When
                    ' the dates are equal the field is left unchanged rather than dividing by zero
                    ' days.
                    If DATE_ACTIVE <> date_ref Then
                        jours = DateDiff("d", date_ref, DATE_ACTIVE)
                        NUM_gmq.Text = Format((pd / ct - pds_tot_prec / ct_pd_prec) / jours, "0.0")
                    End If
                End If
                Return pd / ct
            Else
                ' With no weighed cage the gain field is cleared and the average is 0.
                NUM_gmq.Text = ""
                Return 0
            End If
        Else
            pd = 0
            ct = 0
            For i = 1 To MAX_P
                ' Unlike the first mode, a cage with a weight but a zero count still adds its
                ' weight while adding nothing to the count.
                If (TPESEEENG(i).PoidsCage <> 0) Then

                    ' True when both flags are true or both are false, that is when the cage's
                    ' CageHaute equals the requested one.
                    If ((CBool(TPESEEENG(i).CageHaute) And CageHaute) Or (Not CBool(TPESEEENG(i).CageHaute) And Not (CageHaute))) Then
                        pd = pd + TPESEEENG(i).PoidsCage
                        ct = ct + TPESEEENG(i).NbPetits
                        'Calcul GMQ
                        If TPESEEENG(i).PoidsPrec <> 0 Then
                            If date_ref = #12/30/1899# Then
                                date_ref = TPESEEENG(i).DatePrec
                            End If
                            pds_tot_prec += TPESEEENG(i).PoidsPrec
                            ct_pd_prec += 1
                        End If
                    End If
                End If
            Next
            If ct <> 0 Then
                'Calcul GMQ
                If ct_pd_prec <> 0 And DATE_ACTIVE <> date_ref Then
                    jours = DateDiff("d", date_ref, DATE_ACTIVE)
                    NUM_gmq.Text = Format((pd / ct - pds_tot_prec / ct_pd_prec) / jours, "0.0")
                End If
                Return pd / ct
            Else
                Return 0
            End If
        End If
    End Function

    Private Sub FRM_pesee_eng_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim FICH_depart As System.IO.BinaryReader
        Dim FICH_arrivee As System.IO.BinaryWriter
        Dim FICH_depart_stream As System.IO.FileStream
        Dim FICH_arrivee_stream As System.IO.FileStream
        Dim nom_fichier_copie As String
        Dim enr_pds As TypPeseeEng
        Dim i, j As Integer
        Dim m As Integer
        Dim ct As Integer
        Dim jours As Integer
        Dim pd As Double
        Dim i_salle As Integer
        Dim Gm As Double, acc_salle As Integer
        Dim ctl As Integer
        Dim H_date As String
        Dim enreg_arr As TypPeseeEng
        Dim enreg_dep As TypPeseeEng
        Dim Pd_cage_haute As Double, ct_cage_haute As Integer
        Dim ct_pd_prec As Integer, pd_tot_prec As Integer
        Dim ct_pd_prec_cage_haute As Integer, pd_tot_prec_cage_haute As Integer
        Dim fichier_arc As Boolean
        Dim fichiers() As String

        ' The screen is saved before asking, so the last entries are in the file even if closing
        ' is cancelled.
        Enregistre_ecran()
        If MessageBox.Show("Voulez-vous quitter ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            ' Without any weight the day file is removed from disk and from the directory list.
            If Modif Then
                Met_a_jour_repertoire(nom_fichier)
            Else
                System.IO.File.Delete(REP_PSION & nom_fichier)
                Supprime_dans_repertoire(nom_fichier)
            End If

            If System.IO.File.Exists(REP_PSION & nom_fichier) Then
                Dim inpf As New System.IO.FileInfo(REP_PSION & nom_fichier)

                ' An empty day file is deleted as well, and closing ends here without any average
                ' or CENG update.
                If inpf.Length = 0 Then
                    inpf.Delete()
                    Supprime_dans_repertoire(nom_fichier)
                    Exit Sub
                End If

                ' Gm covers the low cages and Pd_cage_haute the high ones; when no high cage has
                ' an average, a single message without the low or high label is shown.
                Gm = Calcule_poids_moyen(True)
                Pd_cage_haute = Calcule_poids_moyen(True, True)
                If Pd_cage_haute = 0 Then
                    If Gm <> 0 Then
                        MessageBox.Show("Poids moyen cages : " & Format(Gm, "0.0"))
                    End If
                Else
                    If Gm <> 0 Then
                        MessageBox.Show("Poids moyen cages basses : " & Format(Gm, "0.0"))
                    End If
                    MessageBox.Show("Poids moyen cages hautes : " & Format(Pd_cage_haute, "0.0"))
                End If

                'tous les fichiers en commme ont une date inferieure à la date active
                fichier_arc = True
                fichiers = System.IO.Directory.GetFiles(REP_PSION)
                For m = 0 To fichiers.Length - 1
                    ' Selects the paths containing "PG" and ending with this band's extension,
                    ' that is the day files of the active band.
                    If InStr(fichiers(m), "PG") <> 0 And fichiers(m).EndsWith("." & NO_BANDE_ACTIVE) Then

                        acc_salle = InStrRev(fichiers(m), "\")
                        nom_fichier_copie = Mid(fichiers(m), acc_salle + 1)

                        ' Characters 3 to 8 of the name are ddMMyy; the date is rebuilt as dd/MM/
                        ' followed by the first two digits of the current year and the two-digit
                        ' year from the name.
                        H_date = Mid(nom_fichier_copie, 3, 2) & "/" & Mid(nom_fichier_copie, 5, 2) & "/" & Mid(Format(Date.Now.Year, "0000"), 1, 2) & Mid(nom_fichier_copie, 7, 2)
                        ' If any day file of this band is dated after the active date, the CENG
                        ' update is skipped, so the previous values written by a later weighing
                        ' stay in place.
                        If ChaineToDate(H_date) > DATE_ACTIVE Then
                            fichier_arc = False
                            Exit For
                        End If
                    End If
                Next
                If fichier_arc Then
                    ' One read-write stream is shared by the reader and the writer, so each record
                    ' i is read and then rewritten in place at the same index.
                    FICH_arrivee_stream = System.IO.File.Open(REP_PSION & "CENG" & NO_BANDE_ACTIVE & ".dat", System.IO.FileMode.Open, System.IO.FileAccess.ReadWrite)
                    FICH_depart = New System.IO.BinaryReader(FICH_arrivee_stream)
                    FICH_arrivee = New System.IO.BinaryWriter(FICH_arrivee_stream)

                    For i = 1 To MAX_P
                        enr_pds = TypPeseeEng.GetInstance(FICH_depart, i)
                        If (TPESEEENG(i).PoidsCage <> 0) And (TPESEEENG(i).NbPetits <> 0) Then
                            ' The previous weight is the per-head weight of this weighing, or 0
                            ' for a cage without a weight or count, and every record gets the
                            ' active date as its previous date.
                            enr_pds.PoidsPrec = TPESEEENG(i).PoidsCage / TPESEEENG(i).NbPetits
                        Else
                            enr_pds.PoidsPrec = 0
                        End If
                        enr_pds.DatePrec = DATE_ACTIVE
                        enr_pds.PutInstance(FICH_arrivee, i)
                    Next
                    FICH_depart.Close()
                    FICH_arrivee.Close()
                End If

            End If
        Else
            ' Answering No keeps the form open with the data already saved.
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Shared by the form and its controls: Up, Down and Enter move the focus, Left and Right
    ''' change page only when the matching button is visible, F1 opens the go-to dialog, F2 the
    ''' calculator, and Escape closes the form through the Closing confirmation.
    ''' </summary>
    Private Sub FRM_pesee_eng_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, NUM_nb_petits.KeyDown, CMD_precedent.KeyDown, CMD_allera.KeyDown, CMD_suivant.KeyDown, CMD_fermer.KeyDown

        Select Case e.KeyCode
            Case Keys.Up 'Haut
                e.Handled = True
                Controle_precedent(sender)

            Case Keys.Down, Keys.Enter 'Bas et entrée
                e.Handled = True
                Controle_suivant(sender)

            Case Keys.Left 'Gauche
                e.Handled = True
                If CMD_precedent.Visible Then
                    Page_precedente()
                End If

            Case Keys.Right 'Droite
                e.Handled = True
                If CMD_suivant.Visible Then
                    Page_suivante()
                End If

            Case Keys.F1 'Aller a
                e.Handled = True
                CMD_allera_Click(sender, e)

            Case Keys.F2 'Calculette
                e.Handled = True
                Calc.ShowDialog()

            Case Keys.Escape 'Echap
                e.Handled = True
                Me.Close()
        End Select
    End Sub

    Private Sub FRM_pesee_eng_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Travail and PROVENANCE are shared values set to identify this screen.
        Travail = "PESEENG"
        PROVENANCE = "PESEENG"
        Modif = False
        Positionne_ecran(Me)

        nom_fichier = "PG" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE

        Dim i, j As Integer

        ' On the first opening for this date, the day file is built from the band's CENG file, one
        ' record per CENG record, keeping building, room, cage, high flag, count and previous
        ' weight and date.
        If (Not System.IO.File.Exists(REP_PSION & nom_fichier)) Then
            Dim FICH_depart As System.IO.BinaryReader
            Dim FICH_arrivee As System.IO.BinaryWriter
            Dim FICH_depart_stream As System.IO.FileStream
            Dim FICH_arrivee_stream As System.IO.FileStream
            Dim nom_fichier_copie As String
            Dim enr_pds As TypPeseeEng

            FICH_depart_stream = System.IO.File.Open(REP_PSION & "CENG" & NO_BANDE_ACTIVE & ".dat", System.IO.FileMode.Open, System.IO.FileAccess.Read)
            FICH_depart = New System.IO.BinaryReader(FICH_depart_stream)
            FICH_arrivee_stream = System.IO.File.Open(REP_PSION & nom_fichier, System.IO.FileMode.Create, System.IO.FileAccess.Write)
            FICH_arrivee = New System.IO.BinaryWriter(FICH_arrivee_stream)
            ' MAX_P counts the records read, and TPESEEENG grows by one slot per record so its
            ' indexes run from 1 to MAX_P.
            MAX_P = 0
            Do While FICH_depart_stream.Position < FICH_depart_stream.Length
                MAX_P += 1
                ReDim Preserve TPESEEENG(MAX_P)
                enr_pds = TypPeseeEng.GetInstance(FICH_depart, MAX_P)
                TPESEEENG(MAX_P) = New TypPeseeEng(enr_pds.NumBatiment, enr_pds.NumSalle, enr_pds.NumCage, enr_pds.CageHaute, enr_pds.NbPetits, enr_pds.PoidsPrec, enr_pds.DatePrec, 0)
                TPESEEENG(MAX_P).PutInstance(FICH_arrivee, MAX_P)
            Loop
            FICH_depart.Close()
            FICH_arrivee.Close()
        End If

        Fichier_lire_tout_PENG(nom_fichier)

        nb_salles = 0

        For i = 1 To MAX_P
            ' A day file that already holds a weight counts as modified, so reopening it and
            ' closing again keeps it.
            If TPESEEENG(i).PoidsCage <> 0 Then Modif = True
            Dim trouv As Boolean
            trouv = False
            j = 1
            ' Linear search of the rooms found so far; a room not yet in Salle is appended, and
            ' nb_salles ends as the number of distinct rooms used by the averages.
            Do While Not trouv And j <= nb_salles
                If TPESEEENG(i).NumSalle = Salle(j) Then
                    trouv = True
                Else
                    j = j + 1
                End If
            Loop

            If Not trouv Then
                nb_salles = nb_salles + 1
                Salle(nb_salles) = TPESEEENG(i).NumSalle
            End If
        Next

        Page = 1
        Prepare_ecran()
    End Sub

    Private Sub CMD_precedent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_precedent.Click
        Page_precedente()
    End Sub

    Private Sub CMD_suivant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_suivant.Click
        Page_suivante()
    End Sub

    ''' <summary>
    ''' The go-to dialog is pre-filled with the current building, room and cage, falling back to the
    ''' band's first building or room when the record holds zero.
    ''' </summary>
    Private Sub CMD_allera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_allera.Click
        Dim F_ea_dep As FRM_deplacer
        Dim char_quitte As String

        F_ea_dep = New FRM_deplacer
        Enregistre_ecran()

        F_ea_dep.Text = "Aller a"

        If TPESEEENG(Page).NumBatiment <> 0 Then
            F_ea_dep.NUM_batiment.Text = TPESEEENG(Page).NumBatiment
        Else
            F_ea_dep.NUM_batiment.Text = NO_BATIMENT_BANDE(1)
        End If

        If TPESEEENG(Page).NumSalle <> 0 Then
            F_ea_dep.NUM_salle.Text = TPESEEENG(Page).NumSalle
        Else
            F_ea_dep.NUM_salle.Text = NO_SALLE_BANDE(1)
        End If

        F_ea_dep.NUM_cage.Text = TPESEEENG(Page).NumCage

        F_ea_dep.ShowDialog()

        ' A Tag of "0" means no move; any other Tag is taken as the target page index.
        If F_ea_dep.Tag <> "0" Then
            Page = Val(F_ea_dep.Tag)
            Prepare_ecran()
        End If
    End Sub

    Private Sub CMD_fermer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_fermer.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter goes to the next cage when there is one; on the last page it saves and redisplays,
    ''' which refreshes the averages and the gain. Every other key is passed to the form's key
    ''' handler.
    ''' </summary>
    Private Sub NUM_poids_cage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NUM_poids_cage.KeyDown
        e.Handled = True
        Select Case e.KeyCode
            Case Keys.Enter
                If CMD_suivant.Visible Then
                    CMD_suivant_Click(sender, e)
                Else
                    Enregistre_ecran()
                    Prepare_ecran()
                End If

            Case Else
                FRM_pesee_eng_KeyDown(sender, e)
        End Select
    End Sub


    Private Sub MNU_calculette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Calc.ShowDialog()
    End Sub

    Private Sub NUM_poids_cage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids_cage.GotFocus
        ' When a scale model other than "_Aucune" is set, serial reading runs only while the
        ' weight field has the focus and is closed when it loses the focus.
        If MODELE_BALANCE <> "_Aucune" Then
            Lecture_serie(NUM_poids_cage, FRM_menu.SEP_poids)
        End If
    End Sub

    Private Sub NUM_poids_cage_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids_cage.LostFocus
        If MODELE_BALANCE <> "_Aucune" Then
            Fermer_lecture_serie(FRM_menu.SEP_poids)
        End If
    End Sub

    ''' <summary>
    ''' Opens the accumulation dialog with the current count and weight as its first entry; unless
    ''' it returns "ABANDON", its totals replace the two fields, which are written only at the next
    ''' Enregistre_ecran.
    ''' </summary>
    Private Sub CMD_plus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_plus.Click
        Dim f_cumul As New CumulPesees
        f_cumul.NUM_nb1.Text = NUM_nb_petits.Text
        f_cumul.NUM_pds1.Text = NUM_poids_cage.Text

        f_cumul.ShowDialog()
        If f_cumul.Tag <> "ABANDON" Then
            NUM_nb_petits.Text = f_cumul.NUM_nbTot.Text
            NUM_poids_cage.Text = f_cumul.NUM_pdsTot.Text
        End If
        f_cumul.Close()
    End Sub

End Class

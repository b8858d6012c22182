Imports System.IO

Public Class FRM_pesee_precheptel

    Dim Page As Int16                             'page active
    Dim EnrPoids As TypPeseeEng
    Dim nom_fichier As String
    Dim Modif As Boolean
    Dim Rafraichir As Boolean

    Dim NbPages As Integer

    '-----------------------------------------------------------------------------
    ' Fonction appelee pour enregistrer l'ecran dans les strucutures memoire
    ' et dans le fichier memoire sur le disque
    '-----------------------------------------------------------------------------
    Private Sub Enregistre_ecran()
        If ESPECE = "PORCS" Then
            ' Pig weights are stored in thousandths of the entered unit, so 12.5 is saved as
            ' 12500; Prepare_ecran divides by 1000 to show it again.
            TPESEEPRECH(Page).Valeur = Val(NUM_poids_cage.Text) * 1000
        Else
            TPESEEPRECH(Page).Valeur = Val(NUM_poids_cage.Text)
        End If

        TPESEEPRECH(Page).Effectif = Val(NUM_nb_petits.Text)
        TPESEEPRECH(Page).PutInstance(REP_PSION & nom_fichier, Page)

        ' Only a nonzero weight marks the batch as changed; a headcount alone does not keep the
        ' file on close.
        If Val(NUM_poids_cage.Text) <> 0 Then Modif = True

    End Sub

    Private Sub Page_precedente()
        Enregistre_ecran()
        Page = Page - 1
        Prepare_ecran()
    End Sub

    Private Sub Page_suivante()
        Enregistre_ecran()

        ' A new page is added only when the current last page has both a headcount and a weight;
        ' earlier pages can always be passed, and NbPages stays unchanged.
        If (Val(TPESEEPRECH(Page).Effectif) <> 0 And Val(TPESEEPRECH(Page).Valeur) <> 0) Or Page < NbPages Then
            'on avait en ecran une page vide : ne pas permettre la page suivante
            'n'ajouter une page  a la suite que si la page affichee contient quel que
            'chose ou qu'elle ne soit pas la derniere (ie total pages non impactees
            'si page affichee non derniere
            Page = Page + 1
            If Page > NbPages Then
                NbPages = Page
                ' Index 0 stays unused; pages run from 1 to NbPages.
                ReDim Preserve TPESEEPRECH(0 To NbPages)
                TPESEEPRECH(NbPages) = New TypPeseePrecheptel()
            End If
            Prepare_ecran()
        End If
    End Sub

    '-----------------------------------------------------------------------------
    ' Fonction appelee pour ecrire l'ecran avec le contenu des pages memoire
    '-----------------------------------------------------------------------------
    Private Sub Prepare_ecran()

        ' The title shows the 1-based page number.
        LBL_titre_form.Text = "Pesee " & Page

        If ESPECE = "PORCS" Then
            If TPESEEPRECH(Page).Valeur <> 0 Then
                NUM_poids_cage.Text = Trim(Str(TPESEEPRECH(Page).Valeur / 1000))
            Else
                NUM_poids_cage.Text = ""
            End If
        Else
            If TPESEEPRECH(Page).Valeur <> 0 Then
                NUM_poids_cage.Text = TPESEEPRECH(Page).Valeur
            Else
                NUM_poids_cage.Text = ""
            End If
        End If

        NUM_nb_petits.Text = TPESEEPRECH(Page).Effectif
        NUM_poids_moyen.Text = Format(Calcule_poids_moyen(), "0.0")

        NUM_nb_petits.Focus()

        'priorite aux boutons precedent et suivant
        If Page > 1 Then
            CMD_precedent.Visible = True
        Else
            CMD_precedent.Visible = False
        End If

        ' The next button is always shown, so Enter on the weight always goes through
        ' Page_suivante.
        CMD_suivant.Visible = True

        Refresh()
    End Sub

    Private Sub FRM_pesee_precheptel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The screen is written to the file before the question, so the current page is saved even
        ' if the user cancels the close.
        Enregistre_ecran()
        If MessageBox.Show("Voulez-vous quitter ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            If Modif Then
                'on recupere la mise a jour fichier dans le repertoire
                'au cas ou un fichier prealable aurait existe
                'dans le fichier de travail dernier impute
                Met_a_jour_repertoire(nom_fichier)
            Else
                'si aucune saisie : on supprime l'enregistrement cree lors du listchar
                'et on l'enleve du repertoire.
                File.Delete(REP_PSION & nom_fichier)
                Supprime_dans_repertoire(nom_fichier)
            End If

            'si ce fichier est inexistant ou vide => pas de pese retenu, donc pas de cycle a mettre encore => suppression ligne
            Dim Chemin As FileInfo
            ' After the branch above the file may still exist but hold no records, which is
            ' treated like no weighing at all.
            If System.IO.File.Exists(REP_PSION & nom_fichier) Then
                Chemin = New FileInfo(REP_PSION & nom_fichier)
                If Chemin.Length = 0 Then
                    Chemin.Delete()
                    Supprime_dans_repertoire(nom_fichier)
                End If
            End If
            Dim poids_moy As Double
            poids_moy = Calcule_poids_moyen()
            MessageBox.Show("Poids moyen : " & Format(poids_moy, "0.0"))
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub FRM_pesee_precheptel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, NUM_nb_petits.KeyDown, CMD_precedent.KeyDown, CMD_suivant.KeyDown, CMD_fermer.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                e.Handled = True
                Controle_precedent(sender)
            Case Keys.Down, Keys.Enter
                e.Handled = True
                Controle_suivant(sender)
            Case Keys.Left
                e.Handled = True
                ' Left and Right act only through button visibility; the previous button is hidden
                ' on page 1, which keeps Page from dropping below 1.
                If CMD_precedent.Visible Then
                    Page_precedente()
                End If
            Case Keys.Right
                e.Handled = True
                If CMD_suivant.Visible Then
                    Page_suivante()
                End If
            Case Keys.F2
                e.Handled = True
                Calc.ShowDialog()
            Case Keys.Escape
                e.Handled = True
                Me.Close()
        End Select

    End Sub


    '-----------------------------------------------------------------------------
    ' Fonction appelee au Chargement de la Form
    '-----------------------------------------------------------------------------
    Private Sub FRM_pesee_precheptel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rUS_i As Integer


        Dim EnrAVD_PRECH As New TypPeseePrecheptel()

        Dim stream As FileStream
        Dim ecriture_binaire As BinaryWriter


        Travail = "PESEPRECH"
        PROVENANCE = "PESEPRECH"
        Modif = False

        '*************
        ' Initialisation ecran
        '*************
        Positionne_ecran(Me)

        'on calcule le nouveau nom de fichier
        nom_fichier = "PP" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE

        ' An existing file for today and this band is loaded as it stands, without recomputing
        ' previous weights.
        If Not System.IO.File.Exists(REP_PSION & nom_fichier) Then
            'le fichier n'existe pas donc le fichier listchar precedent n'avait pas ete valide
            'ou ce cycle n'a jamais existe (depart a plusieurs cycles)
            'dans ce cas appel de la creation du PRE-cheptel
            '=> recherche du fichier de valeur le plus recent dans le repertoire
            '=>si trouve on conserve les valeurs precedentes pour effectuer le
            '  calcul de GMQ Precheptel
            Dim H_memo_ecris(0) As String
            Dim liste_fichiers(), enr_file As String
            Dim num As Integer
            Dim date_act_file, date_old_file As Date
            Dim nom_old_fichier As String = ""


            date_old_file = #1/1/1900#
            liste_fichiers = Directory.GetFiles(REP_PSION)
            For rUS_i = 0 To liste_fichiers.Length - 1
                'recuperation nom du fichier seul
                num = InStrRev(liste_fichiers(rUS_i), "\")
                enr_file = Mid(liste_fichiers(rUS_i), num + 1)

                ' The band match compares the last three characters, so it holds only when
                ' NO_BANDE_ACTIVE is exactly three characters long.
                If Strings.Left(enr_file, 2) = "PP" And Strings.Right(enr_file, 3) = NO_BANDE_ACTIVE Then
                    'fichier d'effectif impute pour la bande active
                    date_act_file = CDate(Mid(enr_file, 3, 2) & "/" & Mid(enr_file, 5, 2) & "/20" & Mid(enr_file, 7, 2))

                    'on verifie que la date de ce fichier est superieure a la date de la bande precedente
                    If date_act_file > date_old_file And date_act_file < DATE_ACTIVE Then
                        'mis a jour pour conserver la date de fichier la plus recente
                        date_old_file = date_act_file
                        ' Keeps the newest batch for this band dated strictly before DATE_ACTIVE,
                        ' to serve as the previous weighing.
                        nom_old_fichier = enr_file
                    End If
                End If
            Next

            If nom_old_fichier <> "" Then
                'on copie le dernier fichier pese
                NbPages = Fichier_lire_tout_PPRECH(nom_old_fichier)

                ' FileMode.Create replaces any earlier "@PP_prec" file for this band.
                stream = File.Open(REP_PSION & "@PP_prec." & NO_BANDE_ACTIVE, FileMode.Create, FileAccess.Write)
                ecriture_binaire = New BinaryWriter(stream)
                For rUS_i = 1 To NbPages
                    With TPESEEPRECH(rUS_i)
                        If .Valeur <> 0 And .Effectif <> 0 Then
                            ' The previous weight per animal is kept in stored units, so 125000
                            ' over 10 head gives 12500.
                            .PoidsPrec = (.Valeur) / .Effectif
                            .DatePrec = date_old_file

                        End If
                        ' Each copied page starts again with one head and no weight, keeping only
                        ' the previous-cycle data.
                        .Effectif = 1
                        .Valeur = 0
                    End With
                    TPESEEPRECH(rUS_i).PutInstance(ecriture_binaire, rUS_i)
                Next
                ecriture_binaire.Close()
            End If

            ' This file is copied whenever it exists, including one left from an earlier session
            ' when no older batch was found now.
            nom_old_fichier = "@PP_prec." & NO_BANDE_ACTIVE
            If File.Exists(REP_PSION & nom_old_fichier) Then
                'copie dans le repertoire
                File.Copy(REP_PSION & nom_old_fichier, REP_PSION & nom_fichier)
            Else
                'creation dans le repertoire
                'creation d'un fichier avec une instance vide
                stream = File.Open(REP_PSION & nom_fichier, FileMode.Create, FileAccess.Write)
                ecriture_binaire = New BinaryWriter(stream)

                'ecriture de l'enregistrement vide dans le fichier PSION
                EnrAVD_PRECH.PutInstance(ecriture_binaire, 1)
                ecriture_binaire.Close()
            End If

        End If

        'on charge le fichier
        NbPages = Fichier_lire_tout_PPRECH(nom_fichier)
        ' ********************************
        'Chargement du premier enregistrement
        ' ********************************
        ' *******************************************
        ' Mise a jour ecran avec les enregistrements lus
        ' *******************************************
        Page = 1
        Prepare_ecran()

    End Sub

    '-----------------------------------------------------------------------------
    ' Fonctions pour les buttons
    '-----------------------------------------------------------------------------
    Private Sub CMD_precedent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_precedent.Click
        Page_precedente()
    End Sub

    Private Sub CMD_suivant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_suivant.Click
        Page_suivante()
    End Sub

    Private Sub CMD_fermer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_fermer.Click
        Me.Close()
    End Sub

    Private Sub NUM_poids_cage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NUM_poids_cage.KeyDown
        e.Handled = True
        Select Case e.KeyCode
            Case Keys.Enter
                'on ne veut pas etre prevenu d'un controle saisie trop grand car le poids brut
                'doit etre saisir selon une unite definie par l'utilisateur de maniere independante
                'du code SANDRA
                If CMD_suivant.Visible Then
                    CMD_suivant_Click(sender, e)
                Else
                    Enregistre_ecran()
                    Prepare_ecran()
                End If
            Case Else
                ' Keys other than Enter go to the form handler, so arrows, F2 and Escape behave
                ' the same in the weight field.
                FRM_pesee_precheptel_KeyDown(sender, e)
        End Select


    End Sub

    Private Sub MNU_calculette_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Calc.ShowDialog()
    End Sub

    Private Sub NUM_poids_cage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids_cage.GotFocus
        ' The serial scale is read only while the weight field has focus and a scale model is set;
        ' LostFocus closes the port.
        If MODELE_BALANCE <> "_Aucune" Then Lecture_serie(NUM_poids_cage, FRM_menu.SEP_poids)
    End Sub

    Private Sub NUM_poids_cage_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids_cage.LostFocus
        If MODELE_BALANCE <> "_Aucune" Then Fermer_lecture_serie(FRM_menu.SEP_poids)
    End Sub

    Function Calcule_poids_moyen() As Double
        '-----------------------------------------------------------------------
        ' Permet de calculer le poids moyen precheptel puis si la notion de date de cycle precedent
        ' existe de determiner le GMQ
        ' Alimente les composants NUM_poids_moyen, NUM_gmq
        '-----------------------------------------------------------------------
        Dim DateCyclePrec As Date = #1/1/1900#
        Dim idate As Integer
        Dim i As Integer
        Dim CptPoidsTot As Double = 0
        Dim CptPesee As Integer = 0
        Dim CptPoidsPrec As Double = 0
        Dim CptPeseePrec As Integer = 0

        For i = 1 To NbPages
            If TPESEEPRECH(i).Valeur <> 0 And TPESEEPRECH(i).Effectif <> 0 Then
                ' The mean is taken over page averages, not weighted by headcount: pages of 10
                ' head at 100 and 2 head at 30 give (10 + 15) / 2 = 12.5, not 130 / 12.
                CptPoidsTot += TPESEEPRECH(i).Valeur / TPESEEPRECH(i).Effectif
                CptPesee += 1
                If TPESEEPRECH(i).PoidsPrec <> 0 Then
                    If DateCyclePrec = #1/1/1900# Then
                        ' Only the first weighed page that has a previous weight supplies the
                        ' cycle date; dates on later pages are ignored.
                        DateCyclePrec = TPESEEPRECH(i).DatePrec 'date du cycle prec
                    End If
                    CptPoidsPrec += TPESEEPRECH(i).PoidsPrec
                    CptPeseePrec += 1
                End If
            End If
        Next
        If CptPesee <> 0 Then
            ' A cycle date equal to DATE_ACTIVE would give zero days, so no GMQ is computed then
            ' and the field keeps its previous text.
            If CptPeseePrec <> 0 AndAlso DATE_ACTIVE <> DateCyclePrec Then
                ' With a current mean of 15000, a previous mean of 12500 and 10 days apart, the
                ' GMQ is (15000 - 12500) / 10 = 250 per day, in stored units.
                idate = DateDiff("d", DateCyclePrec, DATE_ACTIVE) 'nb de jour entre 2 cycles
                'calcul gmq(total pesee courant/ nb peseee courant - total pesee precedent / nb pesee prec/age du cycle en jour)
                NUM_gmq.Text = Format(((CptPoidsTot / CptPesee - CptPoidsPrec / CptPeseePrec) / idate), "0.0")
            End If
            Return CptPoidsTot / CptPesee
        Else
            ' With no weighed page the GMQ is cleared and the mean is 0.
            NUM_gmq.Text = ""
            Return 0
        End If

    End Function
End Class

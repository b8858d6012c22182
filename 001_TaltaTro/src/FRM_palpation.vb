''' <summary>
''' Lets the user record a palpation (rabbits) or confirmation (pigs) result for each female of the
''' active batch, one row of Thinit.TPALPATION per screen page, with Page as the 1-based row index.
''' On first opening for the active date and batch, Load builds the PA file from the batch file or
''' from the cage file and keeps an "@" copy of it, then calls Fichier_lire_tout_PA and shows page
''' 1. Prepare_ecran fills the controls from row Page and Enregistre_ecran writes them back to
''' memory and to the file, so every page change saves first, then moves Page, then redraws.
''' NUM_lapine_LostFocus checks a typed female number, sets Correct, and can swap rows through
''' Permute_cages. On closing, the PA file is compared with the "@" copy: both are deleted when
''' Compare_fichiers reports them equal, and Met_a_jour_repertoire is called when they differ.
''' </summary>
Public Class FRM_palpation

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Current 1-based row of Thinit.TPALPATION shown on screen; Load sets it to 1 and the
    ''' navigation buttons keep it between 1 and Thinit.MAX.
    ''' </summary>
    Dim Page As Short
    Dim EnrPalpation As TypPalpation
    ''' <summary>
    ''' PA file name, "PA" plus the active date as ddMMyy plus "." plus the batch number; set in
    ''' Load and rebuilt the same way in Closing, and Permute_cages writes through it.
    ''' </summary>
    Dim nom_fichier As String
    ''' <summary>
    ''' Outcome of the last NUM_lapine_LostFocus check; False only when the user refused to keep an
    ''' unknown female number, and the Previous and Next clicks move only while it is True.
    ''' </summary>
    Dim Correct As Boolean
    ''' <summary>
    ''' Row last swapped with the current page by NUM_lapine_LostFocus; cleared to 0 at the start of
    ''' each check and when going back a page.
    ''' </summary>
    Dim Rang_permut_avant As Short
    ''' <summary>
    ''' TBat, TSalle, NbBat and NbSalles hold the snapshot that Sauve_salles takes of the batch's
    ''' building and room lists and Restore_salles writes back; both arrays are used from index 1 to
    ''' the count.
    ''' </summary>
    Dim TBat() As Integer
    Dim TSalle() As Integer
    Dim NbBat As Short
    Dim NbSalles As Short

    ''' <summary>
    ''' Copies the screen into row Page, stamps the operator, raises Maj when female, male or cause
    ''' changed, and writes row Page to the PA file at record index Page. Called before every page
    ''' change, before the go-to and move dialogs, and on closing, so screen edits are never dropped
    ''' when the page moves.
    ''' </summary>
    Private Sub Enregistre_ecran()
        Dim EnrPalpationAvantPage As TypPalpation
        Dim ModifPalpation As Boolean

        ' The change test below compares against this copy of the row's values from before the
        ' writes that follow.
        With Thinit.TPALPATION(Page)
            EnrPalpationAvantPage = New TypPalpation(.NumBatiment, .NumSalle, .NumCage, .NumFemelle, .NumMale, .CauseNonPalpation, .CodeFamille, .Maj, .CodeOperateur)
        End With

        ' Enregistrement de la page courante
        Thinit.TPALPATION(Page).NumFemelle = NUM_lapine.Text
        Thinit.TPALPATION(Page).NumMale = NUM_male.Text
        ' Result encoding: POSITIF (index 0) is stored as -1; NEGATIF stores the selected cause's
        ' ItemData value when causes are managed, otherwise 0. For example NEGATIF with a cause
        ' item of value 3 stores 3.
        If CHO_resultat.SelectedIndex = 0 Then
            Thinit.TPALPATION(Page).CauseNonPalpation = -1
        ElseIf Thinit.GESTION_PALPATION Then
            Thinit.TPALPATION(Page).CauseNonPalpation = CType(CHO_cause.SelectedItem, ItemData).Value
        Else
            Thinit.TPALPATION(Page).CauseNonPalpation = 0
        End If  'CHO_resultat.SelectedIndex = 0
        ' The operator code is written on every save but is not part of the change test below, so
        ' on its own it does not raise Maj.
        Thinit.TPALPATION(Page).CodeOperateur = Thinit.CODE_OPERATEUR

        ' Comparaison si modif ou pas
        If EnrPalpationAvantPage.NumFemelle <> Thinit.TPALPATION(Page).NumFemelle Then
            ModifPalpation = True
        ElseIf EnrPalpationAvantPage.NumMale <> Thinit.TPALPATION(Page).NumMale Then
            ModifPalpation = True
        ElseIf EnrPalpationAvantPage.CauseNonPalpation <> Thinit.TPALPATION(Page).CauseNonPalpation Then
            ModifPalpation = True
        End If

        ' Maj is only ever raised here, never cleared, so a row changed once keeps Maj = 1 even if
        ' its values are later put back.
        If ModifPalpation = True Then
            Thinit.TPALPATION(Page).Maj = 1
        End If
        'Ecriture de l'enregistrement de la page
        Thinit.TPALPATION(Page).PutInstance(Thinit.REP_PSION & "PA" & Format(Thinit.DATE_ACTIVE, "ddMMyy") & "." & Thinit.NO_BANDE_ACTIVE, Page)

    End Sub

    ''' <summary>
    ''' Caller must ensure Page &gt; 1; the Previous button and the Left key act only when
    ''' CMD_precedent is visible, which Prepare_ecran allows only above page 1.
    ''' </summary>
    Private Sub Page_precedente()
        Rang_permut_avant = 0
        Enregistre_ecran()
        Page = Page - 1
        Prepare_ecran()
    End Sub 'Page_precedente

    ''' <summary>
    ''' Caller must ensure Page &lt; Thinit.MAX; CMD_suivant is visible only then.
    ''' </summary>
    Private Sub Page_suivante()
        Enregistre_ecran()
        Page = Page + 1
        Prepare_ecran()
    End Sub 'Page_suivante

    ''' <summary>
    ''' Swaps the animal data (female, male, cause, family, Maj, operator) between rows Rang and
    ''' Page. Each row keeps its own building, room and
    ''' cage. Both rows are written to the file and then replaced in memory. The parameter Page
    ''' hides the form field of the same name. The method writes to nom_fichier, so that must
    ''' already be set, as it is in Load.
    ''' </summary>
    Private Sub Permute_cages(ByVal Rang As Short, ByVal Page As Short)
        ' The names are crossed: EnrRang starts as a copy of row Page and EnrPage as a copy of row
        ' Rang, so each already carries the other row's animal data. Example: Rang 9 holds female
        ' 305, Page 4 holds female 210; EnrPage gets 305's data and then row 4's location, EnrRang
        ' gets 210's data and row 9's location.
        Dim EnrRang As New TypPalpation(Thinit.TPALPATION(Page).NumBatiment, Thinit.TPALPATION(Page).NumSalle, Thinit.TPALPATION(Page).NumCage, Thinit.TPALPATION(Page).NumFemelle, Thinit.TPALPATION(Page).NumMale, Thinit.TPALPATION(Page).CauseNonPalpation, Thinit.TPALPATION(Page).CodeFamille, Thinit.TPALPATION(Page).Maj, Thinit.TPALPATION(Page).CodeOperateur)
        Dim EnrPage As New TypPalpation(Thinit.TPALPATION(Rang).NumBatiment, Thinit.TPALPATION(Rang).NumSalle, Thinit.TPALPATION(Rang).NumCage, Thinit.TPALPATION(Rang).NumFemelle, Thinit.TPALPATION(Rang).NumMale, Thinit.TPALPATION(Rang).CauseNonPalpation, Thinit.TPALPATION(Rang).CodeFamille, Thinit.TPALPATION(Rang).Maj, Thinit.TPALPATION(Rang).CodeOperateur)

        'inversion des info cages et bat-salle
        EnrPage.NumBatiment = Thinit.TPALPATION(Page).NumBatiment
        EnrPage.NumSalle = Thinit.TPALPATION(Page).NumSalle
        EnrPage.NumCage = Thinit.TPALPATION(Page).NumCage
        ' Each record goes to the file before memory changes; the location reads on the following
        ' lines still need the original rows.
        EnrPage.PutInstance(Thinit.REP_PSION & nom_fichier, Page)
        EnrRang.NumBatiment = Thinit.TPALPATION(Rang).NumBatiment
        EnrRang.NumSalle = Thinit.TPALPATION(Rang).NumSalle
        EnrRang.NumCage = Thinit.TPALPATION(Rang).NumCage
        EnrRang.PutInstance(Thinit.REP_PSION & nom_fichier, Rang)
        ' Memory is replaced only after both location copies are done, since reading row Rang's
        ' location after this assignment would give the new values.
        Thinit.TPALPATION(Rang) = EnrRang
        Thinit.TPALPATION(Page) = EnrPage
    End Sub 'Permute_cages

    ''' <summary>
    ''' Fills every control from row Page without changing the row. Title example: species LAPINS,
    ''' two buildings, one room, building 3, cage 14 gives "Palpation  Bat 3 Cage 14" (the fixed
    ''' title already ends with a space).
    ''' </summary>
    Private Sub Prepare_ecran()
        Dim Id_code_palpation As Short
        Dim SRes As String

        'Affichage du nom de l'onglet
        If Thinit.ESPECE = "LAPINS" Then
            LBL_titre_form.Text = "Palpation "
        ElseIf Thinit.ESPECE = "PORCS" Then
            LBL_titre_form.Text = "Confirmation "
        End If  'Thinit.ESPECE
        ' Building and room appear in the title only when the batch spans more than one of them.
        If Thinit.NB_BATIMENTS_BANDE > 1 Then
            LBL_titre_form.Text &= " Bat " & Thinit.TPALPATION(Page).NumBatiment
        End If  'Thinit.NB_BATIMENTS_BANDE > 1
        If Thinit.NB_SALLES_BANDE > 1 Then
            LBL_titre_form.Text &= " Salle " & Thinit.TPALPATION(Page).NumSalle
        End If  'Thinit.NB_SALLES_BANDE > 1
        If Thinit.ESPECE = "LAPINS" Then
            LBL_titre_form.Text &= " Cage " & Thinit.TPALPATION(Page).NumCage
        ElseIf Thinit.ESPECE = "PORCS" Then
            LBL_titre_form.Text &= " Case " & Thinit.TPALPATION(Page).NumCage
        End If  'Thinit.ESPECE

        'Affichage d'eventuelles familles
        LBL_gestion_famille.Text = ""
        ' The family text is built whatever the setting; only the visibility depends on family
        ' management.
        If Thinit.GESTION_FAMILLES Then
            LBL_gestion_famille.Visible = True
        Else
            LBL_gestion_famille.Visible = False
        End If  'Thinit.GESTION_FAMILLES
        LBL_gestion_famille.Text = "Famille: "
        ' A family code of 0 shows the fixed text on the next branch instead of a number.
        If Thinit.TPALPATION(Page).CodeFamille <> 0 Then
            LBL_gestion_famille.Text &= Thinit.TPALPATION(Page).CodeFamille
        Else
            LBL_gestion_famille.Text &= "548564552"
        End If      'Thinit.TPALPATION(Page).CodeFamille <> 0
        NUM_lapine.Text = Thinit.TPALPATION(Page).NumFemelle
        NUM_male.Text = Thinit.TPALPATION(Page).NumMale

        'Affichange des saisies de palpation
        If CInt(NUM_male.Text) <> 0 Then
            ' Cause -1 selects POSITIF with only the right arrow, any other value selects NEGATIF
            ' with only the left arrow; setting the index also runs
            ' CHO_resultat_SelectedIndexChanged, which updates the result text and the cause
            ' controls.
            If Thinit.TPALPATION(Page).CauseNonPalpation = -1 Then
                CHO_resultat.SelectedIndex = 0
                CMD_resultat_left.Visible = False
                CMD_resultat_right.Visible = True
            Else
                CHO_resultat.SelectedIndex = 1
                CMD_resultat_left.Visible = True
                CMD_resultat_right.Visible = False
            End If      'Thinit.TPALPATION(Page).CauseNonPalpation = -1
            If Thinit.GESTION_PALPATION Then
                If CHO_resultat.SelectedIndex = 0 Then
                    TBX_cause.Visible = False
                    LBL_cause.Visible = False
                    CMD_cause_left.Visible = False
                    CMD_cause_right.Visible = False
                Else
                    TBX_cause.Visible = True
                    LBL_cause.Visible = True
                End If  'CHO_resultat.SelectedIndex = 0
                ' A cause of 0 leaves the cause list where it was. Any other value, including -1
                ' for a positive row, is looked up in the list, and a value not found there
                ' selects the first cause.
                If Thinit.TPALPATION(Page).CauseNonPalpation <> 0 Then
                    Id_code_palpation = Renvoie_code_palpation(Thinit.TPALPATION(Page).CauseNonPalpation)

                    CMD_cause_left.Visible = True
                    CMD_cause_right.Visible = True
                    If Id_code_palpation <> -1 Then
                        CHO_cause.SelectedIndex = Id_code_palpation

                        ' Each cause arrow is shown only when an item exists on that side of the
                        ' selection.
                        If CHO_cause.SelectedIndex < CHO_cause.Items.Count - 1 Then
                            CMD_cause_right.Visible = True
                        Else
                            CMD_cause_right.Visible = False
                        End If  'CHO_cause.SelectedIndex < CHO_cause.Items.Count - 1 Then
                        If CHO_cause.SelectedIndex > 0 Then
                            CMD_cause_left.Visible = True
                        Else
                            CMD_cause_left.Visible = False
                        End If  'CHO_cause.SelectedIndex > 0
                    Else
                        CHO_cause.SelectedIndex = 0
                    End If  'id_code_palpation <> -1
                End If      'Thinit.TPALPATION(Page).CauseNonPalpation <> 0
            End If          'Thinit.GESTION_PALPATION
            CMD_resultat_left.Enabled = True
            CMD_resultat_right.Enabled = True
            TBX_resultat.Enabled = True
            TBX_cause.Enabled = True
        Else
            ' With male 0 the row is forced to NEGATIF and, when causes are managed, to the cause
            ' at list index 2, which requires LSTPALPA.DAT to hold at least three causes; the next
            ' Enregistre_ecran then stores that item's value.
            CMD_resultat_left.Visible = False
            CMD_resultat_right.Visible = False
            TBX_resultat.Enabled = False
            CHO_resultat.SelectedIndex = 1

            If Thinit.GESTION_PALPATION Then
                CMD_cause_left.Visible = False
                CMD_cause_right.Visible = False
                TBX_cause.Enabled = False
                CHO_cause.SelectedIndex = 2
            End If
        End If  'NUM_male.Text <> 0
        ' Each redraw returns focus to the female number field when it is shown.
        If NUM_lapine.Visible Then
            NUM_lapine.Focus()
        End If  'NUM_lapine.Visible


        'Affichage des boutons page suivante/precedente
        If Page > 1 Then
            CMD_precedent.Visible = True
            CMD_precedent.Enabled = True
        Else
            CMD_precedent.Visible = False
            CMD_precedent.Enabled = False
        End If
        If Page < Thinit.MAX Then
            CMD_suivant.Visible = True
            CMD_suivant.Enabled = True
        Else
            CMD_suivant.Visible = False
            CMD_suivant.Enabled = False
        End If
        Me.Refresh()
    End Sub ' Prepare_ecran

    ''' <summary>
    ''' Linear search of the cause list by ItemData value; returns the index of the first match, or
    ''' -1 when none matches. Example: values 10, 20 and 30 with 20 searched give 1.
    ''' </summary>
    Private Function Renvoie_code_palpation(ByVal Chaine_palpation As Short) As Integer
        Dim Indice As Short
        Dim Id_code_palpation As Short

        Indice = 0
        Id_code_palpation = -1
        While Indice <= CHO_cause.Items.Count - 1 And Id_code_palpation = -1
            If CType(CHO_cause.Items(Indice), ItemData).Value = Chaine_palpation Then
                Id_code_palpation = Indice
            Else
                Indice = Indice + 1
            End If
        End While
        Return Id_code_palpation
    End Function

    ''' <summary>
    ''' Returns the first row from 1 to Thinit.MAX whose female number equals No_lapine, or 0 when
    ''' none does; row 0 is never searched, so 0 can mean "not found".
    ''' </summary>
    Private Function Renvoie_rang_lapine(ByVal No_lapine As Object) As Integer
        Dim Rang As Short
        Dim Trouve As Boolean

        Rang = 1
        Trouve = False
        While Not Trouve And Rang <= Thinit.MAX
            If CInt(No_lapine) = Thinit.TPALPATION(Rang).NumFemelle Then
                Trouve = True
            Else
                Rang += 1
            End If      'No_lapine = TPALPATION(Rang).NumFemelle
        End While       'Not Trouve And Rang <= Thinit.MAX
        If Trouve Then
            Return Rang
        Else
            Return 0
        End If      'Trouve
    End Function 'Renvoie_Rang_lapine

    ''' <summary>
    ''' Writes the snapshot from Sauve_salles back into Thinit, resizing each array to count + 1 so
    ''' that indexes 1 to count are filled; meaningful only after Sauve_salles has run.
    ''' </summary>
    Private Sub Restore_salles()
        Dim Indice As Short

        Thinit.NB_SALLES_BANDE = NbSalles
        ReDim Thinit.NO_SALLE_BANDE(NbSalles)
        For Indice = 1 To NbSalles
            Thinit.NO_SALLE_BANDE(Indice) = TSalle(Indice)
        Next
        Thinit.NB_BATIMENTS_BANDE = NbBat
        ReDim Thinit.NO_BATIMENT_BANDE(NbBat)
        For Indice = 1 To NbBat
            Thinit.NO_BATIMENT_BANDE(Indice) = TBat(Indice)
        Next
    End Sub

    ''' <summary>
    ''' Copies the batch's room and building counts and numbers out of Thinit before a dialog that
    ''' can use those globals.
    ''' </summary>
    Private Sub Sauve_salles()

        Dim Indice As Integer

        NbSalles = Thinit.NB_SALLES_BANDE
        ReDim TSalle(NbSalles)
        For Indice = 1 To NbSalles
            TSalle(Indice) = Thinit.NO_SALLE_BANDE(Indice)
        Next
        NbBat = Thinit.NB_BATIMENTS_BANDE
        ReDim TBat(NbBat)
        For Indice = 1 To NbBat
            TBat(Indice) = Thinit.NO_BATIMENT_BANDE(Indice)
        Next
    End Sub

    ''' <summary>
    ''' Shared key handler for the form and most of its controls; e.Handled stops the default key
    ''' processing. Up, Down and Return move between fields through Controle_precedent and
    ''' Controle_suivant, F1 runs the go-to action, F2 opens the calculator, and Escape closes the
    ''' form, which still goes through the Closing confirmation.
    ''' </summary>
    Private Sub Palpation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, _
        CMD_allera.KeyDown, NUM_lapine.KeyDown, CMD_deplacer.KeyDown, CMD_precedent.KeyDown, CMD_suivant.KeyDown, _
        CMD_resultat_left.KeyDown, CMD_resultat_right.KeyDown, CMD_cause_left.KeyDown, CMD_cause_right.KeyDown, CMD_fermer.KeyDown, _
        NUM_male.KeyDown

        e.Handled = True

        Select Case e.KeyCode
            Case Keys.Up
                Controle_precedent(sender)
            Case Keys.Down, Keys.Return
                Controle_suivant(sender)
            Case Keys.Left
                ' Left and Right change page only when the matching button is visible, which keeps
                ' Page in range. Moving focus to the button first lets NUM_lapine's LostFocus
                ' check run when the field had focus.
                If CMD_precedent.Visible Then
                    CMD_precedent.Focus()
                    Page_precedente()
                End If      'CMD_precedent.Visible
            Case Keys.Right
                If CMD_suivant.Visible Then
                    CMD_suivant.Focus()
                    CMD_suivant.Focus()
                    Page_suivante()
                End If
            Case Keys.F1
                CMD_allera_Click(sender, e)
            Case Keys.F2
                Calc.ShowDialog()
            Case Keys.Escape
                Me.Close()
        End Select

    End Sub

    ''' <summary>
    ''' Shrinks the shared row array to indexes 0 and 1 and clears PROVENANCE, so no other form sees
    ''' this form's rows after it closes.
    ''' </summary>
    Private Sub FRM_palpation_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Dim RETOUR As Short

        Thinit.TPALPATION = Nothing
        ReDim Thinit.TPALPATION(1)
        Thinit.PROVENANCE = ""

    End Sub

    ''' <summary>
    ''' The current page is saved before the question, so it is on file even when the user answers
    ''' No and the close is cancelled.
    ''' </summary>
    Private Sub FRM_palpation_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim REPONSE As DialogResult

        Enregistre_ecran()
        REPONSE = MessageBox.Show("Voulez-vous quitter ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If REPONSE = DialogResult.Yes Then
            ' The "@" copy name swaps the leading "P" for "@" through Mid(nom_fichier, 2): "PA" &
            ' date & "." & batch becomes "@A" & date & "." & batch.
            nom_fichier = "PA" & Format(Thinit.DATE_ACTIVE, "ddMMyy") & "." & Thinit.NO_BANDE_ACTIVE
            If IO.File.Exists(Thinit.REP_PSION & "@" & Mid(nom_fichier, 2)) Then
                ' When Compare_fichiers reports no difference from the copy taken at creation,
                ' both files are deleted and Supprime_dans_repertoire is called; otherwise
                ' Met_a_jour_repertoire is called. With no "@" copy, neither is called.
                If Compare_fichiers(Thinit.REP_PSION & nom_fichier, Thinit.REP_PSION & "@" & Mid(nom_fichier, 2), "PALPATION") = True Then
                    If IO.File.Exists(Thinit.REP_PSION & nom_fichier) Then
                        IO.File.Delete(Thinit.REP_PSION & nom_fichier)
                    End If      'IO.FileExists(Thinit.Rep_psion & nom_fichier)
                    If IO.File.Exists(Thinit.REP_PSION & "@" & Mid(nom_fichier, 2)) Then
                        IO.File.Delete(Thinit.REP_PSION & "@" & Mid(nom_fichier, 2))
                    End If
                    Supprime_dans_repertoire(nom_fichier)
                Else
                    Met_a_jour_repertoire(nom_fichier)
                End If
            End If      'IO.FileExists(Thinit.Rep_psion & "@" & Mid$(nom_fichier, 2))
        Else
            e.Cancel = True
        End If      'REPONSE

    End Sub

    ''' <summary>
    ''' Setup order matters: the result and cause lists must be filled before Prepare_ecran selects
    ''' indexes in them, and the PA file must exist before Fichier_lire_tout_PA reads it.
    ''' </summary>
    Private Sub FRM_palpation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim RETOUR As Short
        Dim Fichier_bande As IO.FileStream
        Dim Fichier_cages As IO.FileStream
        Dim Fichier_pa As IO.FileStream
        Dim BReader_bande As IO.BinaryReader
        Dim BReader_cages As IO.BinaryReader
        Dim BWriter As IO.BinaryWriter
        Dim Enr_palpation As TypPalpation
        Dim Trouve As Short


        Positionne_ecran(Me)
        FRA_patience.Visible = True
        Thinit.PROVENANCE = "PALPATION"

        ' Other code relies on this order: index 0 is POSITIF and index 1 is NEGATIF.
        CHO_resultat.Items.Clear()
        CHO_resultat.Items.Add("POSITIF")
        CHO_resultat.Items.Add("NEGATIF")

        ' pour le changement de cage, deplacement a l'interieur de la bande on a place le changement de cage dans la palpation
        If Thinit.SAISIE_CHANGEMENT_CAGE_PALPATION = True Then
            Menu1.MenuItems.Remove(MNU_cage)
            CMD_deplacer.Visible = True
        Else
            CMD_deplacer.Visible = False
        End If  '  Thinit.SAISIE_CHANGEMENT_CAGE_PALPATION = True
        ' Gestion des palpations
        If Thinit.GESTION_PALPATION Then
            TBX_cause.Visible = True
            CMD_cause_left.Visible = False
            LBL_cause.Visible = True

            Dim fichier_cause_palpation As IO.FileStream
            Dim code_cause_palpation As String
            Dim num_cause_palpation As Short
            ' LSTPALPA.DAT is read as pairs of lines, a label followed by its numeric code; for
            ' example the lines "X" and "3" add an item shown as X with value 3.
            fichier_cause_palpation = IO.File.Open(Thinit.REP_PSION & "LSTPALPA.DAT", IO.FileMode.Open, IO.FileAccess.Read)
            Dim lecteur_fichier As New System.IO.StreamReader(fichier_cause_palpation)
            CHO_cause.Items.Clear()
            While lecteur_fichier.Peek() <> -1
                code_cause_palpation = lecteur_fichier.ReadLine
                num_cause_palpation = CShort(lecteur_fichier.ReadLine)
                CHO_cause.Items.Add(New ItemData(num_cause_palpation, code_cause_palpation))
            End While
            lecteur_fichier.Close()
            ' Starts on the first cause; the right arrow is shown only when a second cause exists.
            CHO_cause.SelectedIndex = 0
            If CHO_cause.Items.Count > 1 Then
                CMD_cause_right.Visible = True
            Else
                CMD_cause_right.Visible = False
            End If      'CHO_cause.Items.Count > 1
        Else
            TBX_cause.Visible = False
            LBL_cause.Visible = False
            CMD_cause_left.Visible = False
            CMD_cause_right.Visible = False
        End If  'Thinit.GESTION_PALPATION
        ' The male field is labelled for a male or a sachet; with neither option it is hidden, but
        ' Prepare_ecran still fills it and Enregistre_ecran still saves it.
        If Thinit.INDIQUER_MALE_SAILLIE Then
            LBL_male.Text = "Male :"
        ElseIf Thinit.INDIQUER_SACHET_SAILLIE Then
            LBL_male.Text = "Sachet :"
        Else
            NUM_male.Visible = False
            LBL_male.Visible = False
        End If  '        Thinit.INDIQUER_MALE_SAILLIE
        'Lecture de la liste des lapines
        If IO.File.Exists(Thinit.REP_PSION & "LISTE" & Thinit.NO_BANDE_ACTIVE & ".DAT") Then
            Fichier_lire_liste_lapines()
        End If      'IO.FileExists(Thinit.Rep_psion & "LISTE.DAT")

        nom_fichier = "PA" & Format(Thinit.DATE_ACTIVE, "ddMMyy") & "." & Thinit.NO_BANDE_ACTIVE
        ' The PA file is built only when none exists for this date and batch, so reopening keeps
        ' the edits already made.
        If Not IO.File.Exists(Thinit.REP_PSION & nom_fichier) Then

            'si on a la saisie du changement de cage PORCS
            If Thinit.SAISIE_CHANGEMENT_CAGE_PALPATION = False Then
                Fichier_bande = IO.File.Open(Thinit.REP_PSION & "BANDE" & Thinit.NO_BANDE_ACTIVE & ".DAT", IO.FileMode.Open, IO.FileAccess.Read)
                BReader_bande = New IO.BinaryReader(Fichier_bande)
                Fichier_pa = IO.File.Open(Thinit.REP_PSION & nom_fichier, IO.FileMode.Create, IO.FileAccess.Write)
                BWriter = New IO.BinaryWriter(Fichier_pa)
                Dim RangM As Short
                Dim Enr_lapine As TypFemelle

                RangM = 1
                While Fichier_bande.Position < Fichier_bande.Length
                    Enr_lapine = TypFemelle.GetInstance(BReader_bande, RangM)
                    Enr_palpation = New TypPalpation()
                    Enr_palpation.NumBatiment = Enr_lapine.NumBatiment
                    Enr_palpation.NumSalle = Enr_lapine.NumSalle
                    Enr_palpation.NumCage = Enr_lapine.NumCage
                    Enr_palpation.NumFemelle = Enr_lapine.NumFemelle
                    Enr_palpation.NumMale = Enr_lapine.NumMale1
                    If Enr_lapine.Conf = 0 Then
                        Enr_palpation.CauseNonPalpation = 0
                    Else
                        Enr_palpation.CauseNonPalpation = -1
                    End If      'Enr_lapine.Conf = 0
                    Enr_palpation.CodeFamille = Enr_lapine.CodeFamille
                    Enr_palpation.PutInstance(BWriter, RangM)
                    RangM = RangM + 1
                End While       'Fichier.Position < Fichier.Length
                BReader_bande.Close()
                BWriter.Close()
            Else

                'on copie les lapines dans les cages
                Fichier_cages = IO.File.Open(Thinit.REP_PSION & "LCAGES." & Thinit.NO_BANDE_ACTIVE, IO.FileMode.Open, IO.FileAccess.Read)
                BReader_cages = New IO.BinaryReader(Fichier_cages)
                Fichier_pa = IO.File.Open(Thinit.REP_PSION & nom_fichier, IO.FileMode.Create, IO.FileAccess.Write)
                BWriter = New IO.BinaryWriter(Fichier_pa)
                'on copie les lapines de la bande
                Fichier_bande = IO.File.Open(Thinit.REP_PSION & "BANDE" & Thinit.NO_BANDE_ACTIVE & ".DAT", IO.FileMode.Open, IO.FileAccess.Read)
                BReader_bande = New IO.BinaryReader(Fichier_bande)

                Dim RangM As Short
                Dim Enr_lapine As TypFemelle
                Dim Enr_cage As TypCage

                RangM = 1
                While Fichier_cages.Position < Fichier_cages.Length
                    Enr_cage = TypCage.GetInstance(BReader_cages, RangM)
                    Enr_palpation = New TypPalpation()
                    Enr_palpation.NumBatiment = Enr_cage.NumBatiment
                    Enr_palpation.NumSalle = Enr_cage.NumSalle
                    Enr_palpation.NumCage = Enr_cage.NumCage
                    Enr_palpation.NumFemelle = Enr_cage.NumFemelle
                    If Enr_palpation.NumFemelle <> 0 Then
                        Trouve = Lapine_existe(Enr_palpation.NumFemelle)
                        If Trouve <> 0 Then
                            Enr_lapine = TypFemelle.GetInstance(BReader_bande, Trouve)
                            Enr_palpation.NumMale = Enr_lapine.NumMale1
                            If Enr_lapine.Conf = 0 Then
                                Enr_palpation.CauseNonPalpation = 0
                            Else
                                Enr_palpation.CauseNonPalpation = -1
                            End If      'Enr_lapine.Conf = 0
                            Enr_palpation.CodeFamille = Enr_lapine.CodeFamille
                        Else
                            Enr_palpation.NumMale = 0
                            Enr_palpation.CauseNonPalpation = -1
                        End If  'trouve <>0 Then
                    Else
                        Enr_palpation.NumMale = 0
                        Enr_palpation.CauseNonPalpation = -1
                    End If      'Enr_cage.NumFemelle <> 0
                    Enr_palpation.PutInstance(BWriter, RangM)
                    RangM = RangM + 1
                End While       'Fichier.Position < Fichier.Length
                BReader_cages.Close()
                BReader_bande.Close()
                BWriter.Close()
            End If

            ' The "@" copy of the freshly built file is the baseline that Closing compares
            ' against.
            IO.File.Copy(Thinit.REP_PSION & nom_fichier, Thinit.REP_PSION & "@" & Mid(nom_fichier, 2))
        End If      'IO.FileExists(Thinit.Rep_psion & nom_fichier)

        Fichier_lire_tout_PA(nom_fichier)
        Page = 1
        Prepare_ecran()
        ' The go-to button is hidden when the first building number is 0 and go-to by female
        ' number is off, since that mode would start from building and room numbers.
        If Val(Thinit.NO_BATIMENT_BANDE(1)) = 0 And Thinit.ALLERA_LAPINE = False Then
            CMD_allera.Visible = False
        End If      'Val(Thinit.NO_BATIMENT_BANDE(1)) = 0 Then
        FRA_patience.Visible = False
    End Sub 'FRM_palpation_Load

    ''' <summary>
    ''' The building and room lists are saved before the cage-change dialog and written back after
    ''' it, so whatever the dialog leaves in them is replaced; PROVENANCE is set back for the same
    ''' reason.
    ''' </summary>
    Private Sub MNU_cage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_cage.Click
        Dim FRM_change_cage As New FRM_change_cage()
        Dim RETOUR As Short
        Dim AA As String
        Dim CC As String


        'On sauve les salles reelles de la bande pendant l'utilisation du changement de cage
        Sauve_salles()
        'Traitement du numero de lapine
        FRM_change_cage.NUM_lapine.Text = NUM_lapine.Text

        Thinit.UNE_SEULE_SAISIE = True
        FRM_change_cage.ShowDialog()
        Restore_salles()
        Thinit.PROVENANCE = "PALPATION"

    End Sub

    ''' <summary>
    ''' Searches the rows for a mother number and reports her room and cage; an empty or zero entry
    ''' does nothing, and the True assigned to Trouve is stored as -1.
    ''' </summary>
    Private Sub MNU_chercher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_chercher.Click
        'cherche Lapine

        Dim FRM_inputBx As New FRM_inputBx()
        Dim RangM As Short
        Dim ChaineN As String
        Dim No_mere As Integer

        FRM_inputBx.LBL_question.Text = "Entrez le no de mere :"
        FRM_inputBx.ShowDialog()
        No_mere = Val(FRM_inputBx.NUM_valeur.Text)
        If No_mere <> 0 Then
            RangM = 1
            Dim Trouve As Short = 0
            While Not Trouve And RangM <= Thinit.MAX
                If Thinit.TPALPATION(RangM).NumFemelle = No_mere Then
                    Trouve = True
                Else
                    RangM = RangM + 1
                End If      'Thinit.TPALPATION(RangM).NumFemelle = No_mere
            End While       'Not Trouve And RangM <= Thinit.MAX
            If Trouve Then
                MessageBox.Show("mere en salle " & Thinit.TPALPATION(RangM).NumSalle & " cage " & Thinit.TPALPATION(RangM).NumCage)
            Else
                MessageBox.Show("Cette mere ne fait pas partie de cette bande !")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the record sheet only for a nonzero number that Recherche_rang_lapine finds with "P";
    ''' the returned rank indexes Thinit.IDX_portee to fill the litter rank.
    ''' </summary>
    Private Sub MNU_fiche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_fiche.Click
        Dim Frm_fiche As New FRM_fiche()
        Dim Rang_lapine As Integer

        If Val(NUM_lapine.Text) <> 0 Then
            Rang_lapine = Recherche_rang_lapine(NUM_lapine.Text, "P")
            If Rang_lapine <> 0 Then
                Frm_fiche.LBL_no_mere.Text = NUM_lapine.Text
                Frm_fiche.ZLB_rang.Text = Trim(Str(Thinit.IDX_portee(Rang_lapine).Rang))
                Frm_fiche.ShowDialog()
            Else
                MessageBox.Show("Pas de fiche stockee pour cette mere !")
            End If      'Rang_lapine <> 0
        Else
            MessageBox.Show("No de mere invalide !")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Each of these menu actions needs a nonzero female number and sets UNE_SEULE_SAISIE before
    ''' opening its dialog on that female.
    ''' </summary>
    Private Sub MNU_incident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_incident.Click
        Dim FRM_incident As New FRM_incident()

        If Val(NUM_lapine.Text) <> 0 Then
            Thinit.UNE_SEULE_SAISIE = True
            FRM_incident.NUM_lapine.Text = NUM_lapine.Text
            FRM_incident.DAT_incident.Text = Thinit.DATE_ACTIVE
            FRM_incident.ShowDialog()
            Thinit.PROVENANCE = "PALPATION"
        End If  'Val(NUM_lapine.Text) <> 0 Then
    End Sub

    Private Sub MNU_sortie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_sortie.Click
        Dim FRM_sortie As New FRM_sortie()

        If Val(NUM_lapine.Text) <> 0 Then
            FRM_sortie.NUM_lapine.Text = NUM_lapine.Text
            Thinit.UNE_SEULE_SAISIE = True
            FRM_sortie.ShowDialog()
        End If  'Val(NUM_lapine.Text) <> 0 Then
    End Sub

    Private Sub MNU_renum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_renum.Click
        Dim FRM_renum As New FRM_renum()

        If Val(NUM_lapine.Text) <> 0 Then
            FRM_renum.NUM_lapine.Text = NUM_lapine.Text
            Thinit.UNE_SEULE_SAISIE = True
            FRM_renum.ShowDialog()
        End If  'Val(NUM_lapine.Text) <> 0 Then
    End Sub

    ''' <summary>
    ''' Checks the typed female number against row Page. The same number does nothing; 0 clears the
    ''' row; a number held by another row swaps the two rows; a new number is written into row Page
    ''' after its previous female is moved to the first empty row. Example: page 4 holds 210 and 305
    ''' is typed while row 9 holds it, so row 4 gets 305's data and row 9 gets 210's, each keeping
    ''' its own cage.
    ''' </summary>
    Private Sub NUM_lapine_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_lapine.LostFocus
        Dim RangM As Short
        Dim Rang_provenance As Short
        Dim RangL As Short
        Dim ChaineP As String
        Dim ChaineN As String
        Dim Trouve As Short
        Dim Liber_trouve As Short

        Correct = True
        ' Pages past the array's upper bound are not checked, and Correct stays True.
        If Page > Thinit.TPALPATION.GetUpperBound(0) Then
            Exit Sub
        End If
        Rang_permut_avant = 0
        ' Val compares the text numerically, so an empty field counts as 0 and clears the row.
        If Val(NUM_lapine.Text) <> Thinit.TPALPATION(Page).NumFemelle Then
            If Val(NUM_lapine.Text) = 0 Then
                Thinit.TPALPATION(Page).NumFemelle = 0
                Thinit.TPALPATION(Page).NumMale = 0
                Thinit.TPALPATION(Page).CauseNonPalpation = 0
                Prepare_ecran()
            Else

                'recherche si mere est deja dans le tableau
                RangM = Renvoie_rang_lapine(CInt(NUM_lapine.Text))

                'si lapine n'est pas dans le tableau on fait les verifs et si tout est ok
                'il faut permuter avec une ligne libre
                'PERMUTE_CAGES
                If RangM = 0 Then
                    'on cherche sur la femelle existe alors que a trouvé l'endroit dans le tableau ou on peut la deplacer
                    Trouve = Lapine_existe(NUM_lapine.Text)
                    ' RangM is always 0 in this branch, so only Lapine_existe's result decides
                    ' whether the user is asked.
                    If Trouve = 0 And RangM = 0 Then
                        ' Answering No restores the row's number and sets Correct to False, which
                        ' stops the Previous and Next clicks from moving.
                        If MessageBox.Show("No mere inconnu, on continue quand meme ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                            NUM_lapine.Text = Thinit.TPALPATION(Page).NumFemelle
                            NUM_lapine.Focus()
                            Correct = False
                            Exit Sub
                        End If  'DialogResult.No
                    End If  'Trouve = 0 And RangM = 0 Then
                    'permuter les lapines dans le tableau
                    'on descend la lapine dans le tableau et on remonte la premiere autre lapine
                    If Thinit.TPALPATION(Page).NumFemelle <> 0 Then
                        Liber_trouve = False
                        RangM = 1
                        While Not Liber_trouve And RangM <= Thinit.MAX
                            If Thinit.TPALPATION(RangM).NumFemelle = 0 Then
                                Liber_trouve = True
                            Else
                                RangM += 1
                            End If
                        End While
                        If Liber_trouve Then
                            Rang_permut_avant = RangM
                            Permute_cages(RangM, Page)
                        End If  'Liber_trouve
                    End If      'Thinit.TPALPATION.NumFemelle <> 0
                    Thinit.TPALPATION(Page).NumFemelle = NUM_lapine.Text
                    ' A male of 1 is nonzero, so Prepare_ecran enables the result input for the
                    ' new female; the new values reach the file only at the next Enregistre_ecran.
                    Thinit.TPALPATION(Page).NumMale = 1
                    Thinit.TPALPATION(Page).CauseNonPalpation = 0
                    Prepare_ecran()
                Else
                    ' The number is found in another row: that animal is brought to the current
                    ' cage and the current animal goes to that row's cage.
                    If RangM <> Page Then
                        Rang_permut_avant = RangM
                        Permute_cages(RangM, Page)
                        Prepare_ecran()
                    End If 'RangM <>
                End If  'lapine est dans le tableau
            End If      'Val(NUM_lapine.Text) = 0
        End If          'Val(NUM_lapine.Text) <> Thinit.TPALPATION(Page).NumFemelle
    End Sub

    ''' <summary>
    ''' Left and Right step through causes when the matching arrow is visible; every other key goes
    ''' to the shared form handler.
    ''' </summary>
    Private Sub TBX_cause_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBX_cause.KeyDown
        Select Case e.KeyCode
            Case Keys.Left
                If CMD_cause_left.Visible Then
                    CMD_cause_left_Click(sender, e)
                End If
            Case Keys.Right
                If CMD_cause_right.Visible Then
                    CMD_cause_right_Click(sender, e)
                End If
            Case Else
                Palpation_KeyDown(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' Keeps the cause text box showing the label of the selected cause.
    ''' </summary>
    Private Sub CHO_cause_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHO_cause.SelectedIndexChanged
        TBX_cause.Text = CHO_cause.SelectedItem.ToString
    End Sub

    ''' <summary>
    ''' Right on NEGATIF jumps to the next page when causes are not managed, going through
    ''' CMD_suivant_Click so the female number is still checked.
    ''' </summary>
    Private Sub TBX_resultat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBX_resultat.KeyDown
        Select Case e.KeyCode
            Case Keys.Left
                If CMD_resultat_left.Visible Then
                    CMD_resultat_left_Click(sender, e)
                End If
            Case Keys.Right
                If CMD_resultat_right.Visible Then
                    CMD_resultat_right_Click(sender, e)
                Else
                    If Thinit.GESTION_PALPATION = False And CMD_suivant.Visible Then
                        CMD_suivant_Click(sender, e)
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' NEGATIF shows the cause controls when causes are managed, with each arrow shown only if an
    ''' item exists on that side; POSITIF hides them all.
    ''' </summary>
    Private Sub CHO_resultat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHO_resultat.SelectedIndexChanged
        TBX_resultat.Text = CHO_resultat.SelectedItem.ToString
        If CHO_resultat.SelectedIndex = 1 Then
            If Thinit.GESTION_PALPATION Then
                TBX_cause.Visible = True
                LBL_cause.Visible = True
                CMD_cause_left.Visible = CHO_cause.SelectedIndex > 0
                CMD_cause_right.Visible = CHO_cause.SelectedIndex < CHO_cause.Items.Count - 1
            End If  'GESTION_PALPATION
        Else
            TBX_cause.Visible = False
            LBL_cause.Visible = False
            CMD_cause_left.Visible = False
            CMD_cause_right.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The female number check runs explicitly because this is also reached from a key handler
    ''' without any focus change; the page moves only when Correct is True.
    ''' </summary>
    Private Sub CMD_suivant_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_suivant.Click
        'Verif no entre
        NUM_lapine_LostFocus(sender, e)
        If Correct Then
            Page_suivante()
        End If
    End Sub

    Private Sub CMD_precedent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_precedent.Click
        'Verif no entre
        NUM_lapine_LostFocus(sender, e)
        If Correct Then
            Page_precedente()
        End If
    End Sub

    ''' <summary>
    ''' Saves first, then either opens the location dialog prefilled with the current building, room
    ''' and cage or asks for a mother number. The dialog returns the target row in its Tag, where
    ''' "0" means no move; an empty number entry exits without a message.
    ''' </summary>
    Private Sub CMD_allera_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_allera.Click
        Dim FRM_deplacer As New FRM_deplacer()
        Dim SNoMa As String
        Dim SRes As String
        Dim Id_ma As Integer
        Dim Rang As Integer
        Dim Trouve As Integer
        Dim No_m As Integer
        Dim ncage As Short

        Enregistre_ecran()

        If Thinit.ALLERA_LAPINE = False Then
            FRM_deplacer.Text = "Aller a"

            ' A building or room of 0 on the current row is replaced by the batch's first building
            ' or room so the dialog always starts from a real location.
            If Thinit.TPALPATION(Page).NumBatiment <> 0 Then
                FRM_deplacer.NUM_batiment.Text = Thinit.TPALPATION(Page).NumBatiment
            Else
                FRM_deplacer.NUM_batiment.Text = Thinit.NO_BATIMENT_BANDE(1)
            End If      'Thinit.TPALPATION.NumBatiment(Page) <> 0 Then
            If Thinit.TPALPATION(Page).NumSalle <> 0 Then
                FRM_deplacer.NUM_salle.Text = Thinit.TPALPATION(Page).NumSalle
            Else
                FRM_deplacer.NUM_salle.Text = Thinit.NO_SALLE_BANDE(1)
            End If      'Thinit.TPALPATION.NumSalle(Page) <> 0 Then
            FRM_deplacer.NUM_cage.Text = Thinit.TPALPATION(Page).NumCage
            FRM_deplacer.ShowDialog()
            If FRM_deplacer.Tag <> "0" Then
                Page = Val(FRM_deplacer.Tag)
                Prepare_ecran()
            End If
            FRM_deplacer.Close()
        Else
            Dim FRM_inputBx As New FRM_inputBx()
            FRM_inputBx.LBL_question.Text = "No mere ?"
            FRM_inputBx.ShowDialog()
            SNoMa = FRM_inputBx.NUM_valeur.Text
            If SNoMa = "" Then
                Exit Sub
            End If      'SNoMa = ""
            No_m = Val(SNoMa)
            If No_m = 0 Then
                MessageBox.Show("Entrez un no valide !")
                Exit Sub
            End If      'No_m = 0
            Trouve = 0
            Rang = 1
            ' Trouve holds -1 for found so that Not Trouve is 0 and ends the loop; Rang then
            ' points at the matching row.
            While Not Trouve And Rang <= Thinit.MAX
                If Thinit.TPALPATION(Rang).NumFemelle = No_m Then
                    Trouve = -1
                    ncage = Thinit.TPALPATION(Rang).NumCage
                Else
                    Rang = Rang + 1
                End If
            End While
            If Not Trouve Then
                MessageBox.Show("No mere inconnu !")
                Exit Sub
            End If      'Not Trouve
            Page = Rang
            Prepare_ecran()
        End If      'Thinit.ALLERA_LAPINE

    End Sub

    ''' <summary>
    ''' Moves the current female to the row returned in the dialog's Tag: Permute_cages gives that
    ''' row her data with its own cage, and the page then follows her there. Only nonzero numbers
    ''' are moved, and the screen is saved first so the swap uses current values.
    ''' </summary>
    Private Sub CMD_deplacer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_deplacer.Click
        Dim FRM_deplacer As New FRM_deplacer()

        If Val(NUM_lapine.Text) <> 0 Then
            Enregistre_ecran()
            If Thinit.ESPECE = "PORCS" Then
                FRM_deplacer.LBL_titre_form.Text = "Deplacer la truie " & NUM_lapine.Text
            Else
                FRM_deplacer.LBL_titre_form.Text = "Deplacer la lapine " & NUM_lapine.Text
            End If
            FRM_deplacer.NUM_batiment.Text = Thinit.TPALPATION(Page).NumBatiment
            FRM_deplacer.NUM_salle.Text = Thinit.TPALPATION(Page).NumSalle
            FRM_deplacer.NUM_cage.Text = Thinit.TPALPATION(Page).NumCage
            FRM_deplacer.ShowDialog()
            If Val(FRM_deplacer.Tag) <> 0 Then
                Permute_cages(Val(FRM_deplacer.Tag), Page)
                Page = Val(FRM_deplacer.Tag)
                Prepare_ecran()
            End If
        End If  'val(NUM_lapine.Text) <> 0

    End Sub

    Private Sub CMD_fermer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_fermer.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The result list has two items, so the left and right arrows simply toggle between POSITIF
    ''' and NEGATIF and show only the arrow that leads to the other one.
    ''' </summary>
    Private Sub CMD_resultat_left_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_resultat_left.Click
        CHO_resultat.SelectedIndex -= 1
        CMD_resultat_right.Visible = True
        CMD_resultat_left.Visible = False
    End Sub

    Private Sub CMD_resultat_right_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_resultat_right.Click
        CHO_resultat.SelectedIndex += 1
        CMD_resultat_right.Visible = False
        CMD_resultat_left.Visible = True
    End Sub

    ''' <summary>
    ''' Each cause arrow hides itself at its end of the list; changing the index runs
    ''' CHO_cause_SelectedIndexChanged, which updates the displayed cause text.
    ''' </summary>
    Private Sub CMD_cause_left_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_cause_left.Click
        CHO_cause.SelectedIndex -= 1
        CMD_cause_right.Visible = True
        If CHO_cause.SelectedIndex = 0 Then CMD_cause_left.Visible = False
    End Sub

    Private Sub CMD_cause_right_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_cause_right.Click
        CHO_cause.SelectedIndex += 1
        CMD_cause_left.Visible = True
        If CHO_cause.SelectedIndex = CHO_cause.Items.Count - 1 Then CMD_cause_right.Visible = False
    End Sub

    Private Sub MNU_calculette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Calc.ShowDialog()
    End Sub
End Class

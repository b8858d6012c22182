' Lets an operator step through the weaning records of the active band, one cage per page, and
' edit the counts, date and weights for the female in that cage. On load, a dated SE file is built
' if it does not already exist. It is filled from the band file either in band order or in
' cage-line order, and may come with an MA litter-detail file taken from the PETITS file. An "@"
' snapshot of the new SE file is kept, and then every record is read into the shared TSEVRAGE
' array, which Page indexes from 1 to MAX. Every move to another page first saves the screen into
' TSEVRAGE(Page) and the file with Enregistre_ecran, then changes Page and redraws with
' Prepare_ecran. Entering a female number that belongs to another cage swaps the two records' data
' through Permute_cages. On closing, the files are deleted when they match their snapshots and no
' litter record is marked as changed; otherwise they are registered with Met_a_jour_repertoire.
Option Strict Off
Option Explicit On
Imports System.IO
Partial Public Class FRM_sevrage
    Inherits System.Windows.Forms.Form


#Region "Declarations"

    ' -- les variables --
    Private Page As Short
    Private nom_fichier As String
    Private EnrSevrage As TypSevrage
    ''' <summary>
    ''' Litter-detail file for the same day and band. It is built like nom_fichier but uses the "MA"
    ''' prefix, and has its own "@" snapshot named the same way.
    ''' </summary>
    Private Nom_fichier_portee As String
    ''' <summary>
    ''' Rank of the record last swapped with the current page by NUM_lapine_LostFocus. It is reset
    ''' to 0 at the start of each LostFocus. When it is non-zero, an "N" keypress swaps the same
    ''' pair again.
    ''' </summary>
    Private Rang_permut_avant As Short
    ''' <summary>
    ''' Litter identification of the active band, taken from IDENTIFICATION_PORTEE. The MA file is
    ''' built only when this is non-zero. Load sets it back to 0 in cage-line order when the band
    ''' has no PETITS file.
    ''' </summary>
    Private ID As Integer

#End Region

#Region "Windows Form Designer generated code "


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region "Procedures"

    'Enregistre les données de l'écran
    Private Function Enregistre_ecran() As Boolean
        ' OK becomes False if the date check fails. The record is then left untouched, and callers
        ' such as navigation, closing, "Aller a" and "Deplacer" stay on the page.
        Dim OK As Boolean = True
        ' The date is checked only for PORCS. The date field is hidden for LAPINS. The accepted
        ' range runs from 30 days before the current moment, time of day included, up to today's
        ' date.
        If ESPECE = "PORCS" Then
            If ChaineToDate(DAT_date_sevrage.Text) < Now.AddDays(-30) Then
                'mise a jour date plus de 30 jours passes
                MessageBox.Show("Impossible de saisir si loin dans le passe, corrigez votre date !")
                OK = False
            ElseIf ChaineToDate(DAT_date_sevrage.Text) > Now.Date Then
                'mise a jour date future
                MessageBox.Show("Impossible de saisir dans le futur !")
                OK = False
            End If
        End If
        ' Every field is read with Val, which keeps only the leading numeric part of the text, so
        ' an empty or non-numeric field is stored as 0.
        If OK = True Then
            With TSEVRAGE(Page)
                .NumFemelle = CInt(Val(NUM_lapine.Text))
                ' The male or sachet number is written back only when the field is shown;
                ' otherwise the value already stored is kept.
                If VISUALISER_MALE_MB = True Then .NumMale = CInt(Val(NUM_male.Text))
                .NbSousMere = CShort(Val(NUM_sous_mere.Text))
                .DateSevrage = ChaineToDate(DAT_date_sevrage.Text)
                .NbSevres = CShort(Val(NUM_sevres.Text))
                .NbTatoues = CShort(Val(NUM_tatoues.Text))
                .NbEliminesSevrage = CShort(Val(NUM_elimines_sevrage.Text))
                If SAISIE_POIDS_LAPINE_SEVRAGE = True Then
                    If ESPECE = "PORCS" Then
                        ' For pigs the weight is typed in kilograms and stored as whole grams:
                        ' "185.5" gives 185500. Prepare_ecran divides by 1000 to show it again.
                        .PoidsFemelle = CInt(Val(NUM_poids_lapine.Text) * 1000)
                    Else
                        ' For other species the typed value is stored unchanged, as an integer.
                        .PoidsFemelle = CInt(Val(NUM_poids_lapine.Text))
                    End If
                End If
                If SAISIE_POIDS_PORTEE_SEVRAGE = True Then
                    If ESPECE = "PORCS" Then
                        .PoidsPortee = CInt(Val(NUM_poids_portee.Text) * 1000)
                    Else
                        .PoidsPortee = CInt(Val(NUM_poids_portee.Text))
                    End If
                End If
                ' Maj = 1 marks the record as entered. Prepare_ecran prefills the weaned count
                ' from NbSousMere only while Maj is 0 and NbSevres is 0.
                .Maj = 1
                .CodeOperateur = CODE_OPERATEUR
                'met le rang
                .PutInstance(REP_PSION & nom_fichier, Page)
            End With
        End If
        'met le TYPSEVRAGE de la page
        Return OK
    End Function 'Enregistre_ecran

    ''' <summary>
    ''' Saves first and goes back one page only if the save succeeded. CMD_precedent is hidden on
    ''' page 1, and the Left key acts only while the button is visible, so Page never drops below 1
    ''' this way.
    ''' </summary>
    Private Sub Page_precedente()
        If Enregistre_ecran() Then
            Page = CShort(Page - 1)
            Prepare_ecran()
        End If
    End Sub 'Page_precedente

    ''' <summary>
    ''' Same as Page_precedente, but forward. CMD_suivant is hidden once Page reaches MAX.
    ''' </summary>
    Private Sub Page_suivante()
        If Enregistre_ecran() Then
            Page = CShort(Page + 1)
            Prepare_ecran()
        End If
    End Sub 'Page_suivante

    ''' <summary>
    ''' Swaps the female data of records Rang and Page while each rank keeps its own building, room
    ''' and cage. Example: rank 4 is cage 12 holding female 300, and rank 9 is cage 20 with no
    ''' female. Afterwards rank 4 is cage 12 with no female, and rank 9 is cage 20 holding female
    ''' 300. The Page parameter hides the form's Page field inside this method.
    ''' </summary>
    Private Sub Permute_cages(ByVal Rang As Short, ByVal Page As Short)

        ' Temp is built from every field of record Page, and Temp2 from every field of record
        ' Rang, before either record is written.
        Dim Temp As New TypSevrage(TSEVRAGE(Page).NumBatiment, TSEVRAGE(Page).NumSalle, TSEVRAGE(Page).NumCage, _
            TSEVRAGE(Page).NumFemelle, TSEVRAGE(Page).NumMale, TSEVRAGE(Page).NbSousMere, TSEVRAGE(Page).DateSevrage, _
            TSEVRAGE(Page).NbSevres, TSEVRAGE(Page).NbTatoues, TSEVRAGE(Page).NbEliminesSevrage, _
            TSEVRAGE(Page).PoidsFemelle, TSEVRAGE(Page).PoidsPortee, TSEVRAGE(Page).Maj, TSEVRAGE(Page).CodeOperateur)
        Dim Temp2 As New TypSevrage(TSEVRAGE(Rang).NumBatiment, TSEVRAGE(Rang).NumSalle, TSEVRAGE(Rang).NumCage, _
            TSEVRAGE(Rang).NumFemelle, TSEVRAGE(Rang).NumMale, TSEVRAGE(Rang).NbSousMere, TSEVRAGE(Rang).DateSevrage, _
            TSEVRAGE(Rang).NbSevres, TSEVRAGE(Rang).NbTatoues, TSEVRAGE(Rang).NbEliminesSevrage, _
            TSEVRAGE(Rang).PoidsFemelle, TSEVRAGE(Rang).PoidsPortee, TSEVRAGE(Rang).Maj, TSEVRAGE(Rang).CodeOperateur)

        ' Temp2 carries Rang's data but takes Page's location, then is written to the file at rank
        ' Page.
        Temp2.NumBatiment = TSEVRAGE(Page).NumBatiment
        Temp2.NumSalle = TSEVRAGE(Page).NumSalle
        Temp2.NumCage = TSEVRAGE(Page).NumCage
        Temp2.PutInstance(REP_PSION & nom_fichier, Page)

        ' Temp carries Page's former data but takes Rang's location, then is written at rank Rang.
        Temp.NumBatiment = TSEVRAGE(Rang).NumBatiment
        Temp.NumSalle = TSEVRAGE(Rang).NumSalle
        Temp.NumCage = TSEVRAGE(Rang).NumCage
        Temp.PutInstance(REP_PSION & nom_fichier, Rang)

        ' The array is updated after both file writes so the in-memory records match the file.
        TSEVRAGE(Rang) = Temp
        TSEVRAGE(Page) = Temp2

    End Sub

    'Prepare l'écran
    Private Sub Prepare_ecran()
        ' The building and room appear in the title only when the band spans more than one of
        ' them; the cage is always shown.
        LBL_titre_form.Text = "Sevrage "
        If NB_BATIMENTS_BANDE > 1 Then LBL_titre_form.Text &= " Bat " & TSEVRAGE(Page).NumBatiment
        If NB_SALLES_BANDE > 1 Then LBL_titre_form.Text &= " Salle " & TSEVRAGE(Page).NumSalle
        LBL_titre_form.Text &= " Cage " & TSEVRAGE(Page).NumCage
        'Lapine en cours
        NUM_lapine.Text = CStr(TSEVRAGE(Page).NumFemelle)
        'Mâle
        If VISUALISER_MALE_MB = True Then
            NUM_male.Text = CStr(TSEVRAGE(Page).NumMale)
        End If
        'Date de sevrage
        If toOldDate(TSEVRAGE(Page).DateSevrage) = 0 Then
            ' A stored date that toOldDate turns into 0 is an unset date, so the active working
            ' date is offered instead.
            DAT_date_sevrage.Text = CStr(DATE_ACTIVE)
        Else
            DAT_date_sevrage.Text = CStr(TSEVRAGE(Page).DateSevrage)
        End If
        'Nb Sous mère
        NUM_sous_mere.Text = CStr(TSEVRAGE(Page).NbSousMere)
        'Nb sevres
        If TSEVRAGE(Page).NbSevres = 0 And TSEVRAGE(Page).Maj = 0 Then
            'remplit le nb sevres avec la sous_mere, car le sevrage vient juste d'avoir lieu
            NUM_sevres.Text = CStr(TSEVRAGE(Page).NbSousMere)
        Else
            ' Once the record has been saved (Maj <> 0) or holds a weaned count, the stored count
            ' is shown, even if that count is 0.
            NUM_sevres.Text = CStr(TSEVRAGE(Page).NbSevres)
        End If
        'Nb tatoues
        NUM_tatoues.Text = CStr(TSEVRAGE(Page).NbTatoues)
        'Nb eliminés au sevrage
        NUM_elimines_sevrage.Text = CStr(TSEVRAGE(Page).NbEliminesSevrage)
        'Poids Lapine
        If SAISIE_POIDS_LAPINE_SEVRAGE = True Then
            ' A weight of 0 shows an empty field. Val turns the empty field back into 0 when the
            ' screen is saved.
            If TSEVRAGE(Page).PoidsFemelle <> 0 Then
                If ESPECE = "LAPINS" Then
                    NUM_poids_lapine.Text = CStr(TSEVRAGE(Page).PoidsFemelle)
                Else
                    ' Grams are turned back into kilograms: 185500 gives "185.5". Str always
                    ' writes a period as the decimal separator, which Val reads back, and adds a
                    ' leading space for positive values that Trim removes.
                    NUM_poids_lapine.Text = Trim(Str(TSEVRAGE(Page).PoidsFemelle / 1000))
                End If
            Else
                NUM_poids_lapine.Text = ""
            End If
        End If
        'Poids Portees
        If SAISIE_POIDS_PORTEE_SEVRAGE = True Then
            If TSEVRAGE(Page).PoidsPortee <> 0 Then
                If ESPECE = "LAPINS" Then
                    NUM_poids_portee.Text = CStr(TSEVRAGE(Page).PoidsPortee)
                Else
                    NUM_poids_portee.Text = Trim(Str(TSEVRAGE(Page).PoidsPortee / 1000))
                End If
            Else
                NUM_poids_portee.Text = ""
            End If
        End If
        'focus si déplacement
        If SAISIE_CHANGEMENT_CAGE_SEVRAGE = True Then
            'Curseur placé sur le no de lapine
            If NUM_lapine.Visible Then
                ' Focus goes to the female number when cage changes are allowed. Otherwise it goes
                ' to the weaned count if that field is usable, and failing that to the count under
                ' the mother.
                NUM_lapine.Focus()
            End If
        ElseIf NUM_sevres.Enabled = True And NUM_sevres.Visible Then
            'Curseur placé sur le nombre de sevre
            NUM_sevres.Focus()
        Else
            If NUM_sous_mere.Visible Then
                'Curseur placé sur le nombre de sous mere
                NUM_sous_mere.Focus()
            End If
        End If
        'Visibilite des touches
        If Page > 1 Then
            ' The Previous button is shown only from page 2 onward. This visibility is what the
            ' Left key checks.
            CMD_precedent.Visible = True
            Refresh()
        Else
            CMD_precedent.Visible = False
            Refresh()
        End If
        ' The Next button is shown only below MAX, the number of records loaded into TSEVRAGE. The
        ' Right key checks this visibility.
        If Page < MAX Then
            CMD_suivant.Visible = True
            Refresh()
        Else
            CMD_suivant.Visible = False
            Refresh()
        End If
    End Sub 'Prepare_ecran

    ''' <summary>
    ''' Linear search of TSEVRAGE from rank 1 to MAX that returns the first rank whose female
    ''' matches, or 0. Passing 0 would match the first cage without a female.
    ''' </summary>
    Private Function Renvoie_rang_lapine(ByVal No_lapine As Integer) As Short
        'fonction de récupération du rang 
        'd'une lapine contenue dans le fichier des sevrés FSE...
        'Entree : no_lapine
        'Sortie : no dans le fichier si lapine trouvé
        '         0 si lapine pas trouvé
        Dim Compteur As Short = 1
        Dim Trouve As Boolean = False

        ' The loop stops on the first match, so duplicate female numbers always resolve to the
        ' lowest rank.
        While Not Trouve And Compteur <= MAX
            If No_lapine = TSEVRAGE(Compteur).NumFemelle Then
                Trouve = True
            Else
                Compteur = CShort(Compteur + 1)
            End If
        End While
        If Trouve Then
            'Retourne le rang de la lapine
            Return Compteur
        Else
            Return 0 'Non trouve
        End If
    End Function 'Renvoie_rang_lapine

    ''' <summary>
    ''' The litter weight is read from the scale through Lecture_serie only when a scale model is
    ''' set. NUM_poids_portee_LostFocus closes the reading.
    ''' </summary>
    Private Sub NUM_poids_portee_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids_portee.GotFocus
        'Acquisition en connection série
        If MODELE_BALANCE <> "_Aucune" Then
            Lecture_serie(NUM_poids_portee, FRM_menu.SEP_poids)
        End If
    End Sub

    'fleches + ENTER
    Private Sub FRM_sevrage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, _
            CMD_allera.KeyDown, DAT_date_sevrage.KeyDown, CMD_deplacer.KeyDown, CMD_precedent.KeyDown, CMD_suivant.KeyDown, _
            NUM_elimines_sevrage.KeyDown, NUM_lapine.KeyDown, NUM_male.KeyDown, NUM_poids_lapine.KeyDown, _
            NUM_poids_portee.KeyDown, NUM_tatoues.KeyDown, CMD_fermer.KeyDown
        ' Handled is set before the Select, so every key routed here is consumed, including keys
        ' no case handles.
        e.Handled = True
        Select Case e.KeyCode
            Case Keys.Up
                ' Up and Down move focus through Controle_precedent and Controle_suivant rather
                ' than changing the page.
                Controle_precedent(CType(sender, Control))
            Case Keys.Down
                Controle_suivant(CType(sender, Control))
            Case Keys.Left
                ' Left and Right act only while the matching button is visible. This keeps
                ' keyboard navigation within pages 1 to MAX, and the page move saves the screen
                ' first.
                If CMD_precedent.Visible Then
                    CMD_precedent.Focus()
                    Page_precedente()
                End If
            Case Keys.Right
                If CMD_suivant.Visible Then
                    CMD_suivant.Focus()
                    Page_suivante()
                End If
            Case Keys.Return
                ' Enter advances focus only from text-entry controls, compared by class name.
                ' Enter on a button does nothing here.
                If (sender.GetType().Name = "NumericTextBox" Or sender.GetType().Name = "DateTextBox" Or sender.GetType().Name = "TextBox") Then
                    Controle_suivant(CType(sender, Control))
                End If
            Case Keys.F1
                ' F1 runs the same "Aller a" handler as the button. That handler saves the screen
                ' before jumping.
                CMD_allera_Click(sender, e)
            Case Keys.F2
                Calc.ShowDialog()
                'F2 => calculette
            Case Keys.Escape
                ' Closing raises the Closing event, which saves the screen and asks for
                ' confirmation before the form goes away.
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' After the form has closed, the shared array is emptied and redimensioned to indices 0 and 1,
    ''' and PROVENANCE is cleared so other screens no longer see weaning as the source.
    ''' </summary>
    Private Sub FRM_sevrage_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Erase TSEVRAGE 'donnees en ram
        ReDim TSEVRAGE(1)
        PROVENANCE = ""
    End Sub 'FRM_sevrage_Close

    ''' <summary>
    ''' Saves the current screen, then asks whether to quit. A failed save or a "No" answer cancels
    ''' the close.
    ''' </summary>
    Private Sub FRM_sevrage_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim FrPortees As FileStream
        Dim BrPortee As BinaryReader

        ' Moving focus to the close button first lets the LostFocus handler of the field being
        ' edited, such as the female number, run before the save.
        CMD_fermer.Focus()
        If Enregistre_ecran() Then
            'demande si effectivement on quitte
            If MessageBox.Show("Voulez-vous quitter ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                'supprime le fichier si tout a ete valide
                Dim Supp_OK As Boolean = False
                ' The file name is computed again from DATE_ACTIVE and NO_BANDE_ACTIVE before the
                ' files are compared or deleted.
                nom_fichier = "SE" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE
                If File.Exists(REP_PSION & "@" & Mid(nom_fichier, 2)) Then
                    ' Supp_OK takes the result of comparing the SE file with its "@" snapshot.
                    ' Without a snapshot it stays False, and the files are kept and registered.
                    Supp_OK = Compare_fichiers(REP_PSION & nom_fichier, REP_PSION & "@" & Mid(nom_fichier, 2), "SEVRAGE")
                End If
                If File.Exists(REP_PSION & Nom_fichier_portee) And Supp_OK = True Then
                    Supp_OK = True
                    ' The litter file is scanned record by record and the scan stops at the first
                    ' record whose Maj is not 0. Deletion then goes ahead only if every record
                    ' read has Maj = 0. MAX is reused here as the record counter.
                    FrPortees = File.Open(REP_PSION & Nom_fichier_portee, FileMode.Open, FileAccess.Read)
                    BrPortee = New BinaryReader(FrPortees)
                    MAX = 0
                    While FrPortees.Position < FrPortees.Length And Supp_OK
                        MAX = CShort(MAX + 1) : Dim PORTEEDET As TypPorteeDetail2 = TypPorteeDetail2.GetInstance(BrPortee, MAX) : Supp_OK = PORTEEDET.Maj = 0
                    End While
                    BrPortee.Close()
                End If
                ' Deletion covers the SE file, its "@" snapshot and its entry through
                ' Supprime_dans_repertoire. When the MA file exists, it also covers the MA file,
                ' its snapshot and its entry.
                If Supp_OK Then
                    If File.Exists(REP_PSION & nom_fichier) Then
                        File.Delete(REP_PSION & nom_fichier)
                    End If
                    If File.Exists(REP_PSION & "@" & Mid(nom_fichier, 2)) Then
                        File.Delete(REP_PSION & "@" & Mid(nom_fichier, 2))
                    End If
                    Supprime_dans_repertoire(nom_fichier)

                    If File.Exists(REP_PSION & Nom_fichier_portee) Then
                        File.Delete(REP_PSION & Nom_fichier_portee)
                        If File.Exists(REP_PSION & "@" & Mid(Nom_fichier_portee, 2)) Then
                            File.Delete(REP_PSION & "@" & Mid(Nom_fichier_portee, 2))
                        End If
                        Supprime_dans_repertoire(Nom_fichier_portee)
                    End If
                Else
                    'Sinon met a jour le fichier 
                    If File.Exists(REP_PSION & Nom_fichier_portee) Then
                        ' Otherwise both files are registered through Met_a_jour_repertoire. The
                        ' MA file is registered only if it exists.
                        Met_a_jour_repertoire(Nom_fichier_portee)
                    End If
                    Met_a_jour_repertoire(nom_fichier)
                End If
            Else
                'annule la fermeture de la fenetre
                e.Cancel = True
            End If
        Else
            ' The save failed, so the close is cancelled and the operator stays on the page to
            ' correct it.
            MessageBox.Show("Probleme lors du dernier enregistrement")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Sets up the screen for the species and band options, builds the SE file and possibly the MA
    ''' file on the first run of the day, then loads TSEVRAGE and shows page 1.
    ''' </summary>
    Private Sub FRM_sevrage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim FrBandes As FileStream
        Dim BrBandes As BinaryReader
        Dim FrPetits As FileStream = Nothing
        Dim BrPetits As BinaryReader = Nothing
        Dim FrLigneCages As FileStream
        Dim BrLigneCages As BinaryReader
        Dim NewFrSevrage As FileStream
        Dim NewBrSevrage As BinaryWriter
        Dim NewFrPorteeDetail As FileStream
        Dim NewBrPorteeDetail As BinaryWriter = Nothing
        Dim NewSevrage As New TypSevrage
        Dim NewPortee As New TypPorteeDetail2
        Dim rang As Short 'compteur
        Dim FemelleTmp As TypFemelle
        Dim rang_port As Short
        Dim PorteeTmp As TypPorteeDetail2
        Dim Rang_lapine As Short
        Dim TypCageTmp As TypCage

        ' On "CE" every control is moved 25 pixels down.
        If OS_PPC = "CE" Then
            For rang = 0 To Me.Controls.Count - 1
                'decalage de 25  vers le bas (3Eme ligne)
                Me.Controls(rang).Top += 25
            Next
        End If
        'numéro du travail courant
        Travail = "SEVRAGE"
        'mise a jour des données
        If ESPECE = "LAPINS" Then
            ' The date is hidden for LAPINS. Enregistre_ecran checks the date only for PORCS.
            DAT_date_sevrage.Visible = False
            LBL_date_sevrage.Visible = False
        Else
            DAT_date_sevrage.Visible = True
            LBL_date_sevrage.Visible = True
        End If
        PROVENANCE = "SEVRAGE"
        ' ID becomes Ident_portee only when trials are followed, the band has an identification or
        ' the species is PORCS, and chips are fitted or young are identified at weaning.
        ID = IDENTIFICATION_PORTEE(RANG_BANDE_ACTIVE)
        If SUIVI_ESSAIS = True And (ID <> 0 Or ESPECE = "PORCS") And (POSE_PUCE_MB = True Or PETITS_IDENTIFIES_AU_SEVRAGE) Then
            Ident_portee = CShort(ID)
        Else : Ident_portee = 0
        End If
        ' The litter menu is enabled only when Ident_portee ends up non-zero.
        If SUIVI_ESSAIS = True And Ident_portee <> 0 Then
            MNU_portee.Enabled = True
        Else
            MNU_portee.Enabled = False
        End If
        If SUIVI_MORTALITES_CAGE = True Then
            ' When mortalities are followed per cage, the count field is relabelled as the number
            ' to wean.
            LBL_sous_mere.Text = "A sevrer :"
        End If
        nom_fichier = "SE" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE
        Nom_fichier_portee = "MA" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE
        ' With Ident_portee = 1 the count under the mother is typed, and the weaned count stays 0
        ' and disabled; it is filled from the litter form through MODIF_PORTEE.
        If Ident_portee = 1 Then 'by ID
            NUM_sous_mere.Enabled = True
            NUM_sevres.Enabled = False
            NUM_sevres.Text = CStr(0)
        ElseIf MODE_SUIVI_PORTEE = 1 Then 'nb mort nés
            NUM_sous_mere.Enabled = True
        Else 'pas de mode sevrage
            NUM_sous_mere.Enabled = False
        End If
        'Gestion de l'écran
        If SUIVI_REPRODUCTEURS = False Then
            NUM_tatoues.Visible = False
            LBL_tatoues.Visible = False
        End If
        If VISUALISER_MALE_MB = True Then
            NUM_male.Visible = True
            LBL_male.Visible = True
            If INDIQUER_MALE_SAILLIE = True Then
                LBL_male.Text = "Male :"
            Else
                LBL_male.Text = "Sachet:"
            End If
        Else
            NUM_male.Visible = False
            LBL_male.Visible = False
        End If
        If SUIVI_ELIMINES_SEVRAGE Then
            NUM_elimines_sevrage.Visible = True
            LBL_elimines_sevrage.Visible = True
        Else
            NUM_elimines_sevrage.Visible = False
            LBL_elimines_sevrage.Visible = False
        End If
        If SAISIE_POIDS_LAPINE_SEVRAGE = False Then
            NUM_poids_lapine.Visible = False
            LBL_poids_lapine.Visible = False
        Else
            NUM_poids_lapine.Visible = True
            LBL_poids_lapine.Visible = True
        End If
        If SAISIE_POIDS_PORTEE_SEVRAGE = False Then
            NUM_poids_portee.Visible = False
            LBL_poids_portee.Visible = False
        Else
            NUM_poids_portee.Visible = True
            LBL_poids_portee.Visible = True
        End If
        ' When a LISTE file exists for the band, Fichier_lire_liste_lapines is called before the
        ' SE file is built or read.
        If File.Exists(REP_PSION & "LISTE" & NO_BANDE_ACTIVE & ".DAT") Then
            'maj de tout le fichier avec la liste
            Fichier_lire_liste_lapines()
        End If
        ' The SE file is built only when it is absent, so reopening the same band on the same day
        ' resumes the records already saved.
        If Not File.Exists(REP_PSION & nom_fichier) Then
            'creation du fichier sevrage lapines
            'première creation du fichier
            'met dans le fichier sevrage toutes les lapines de cages de cette bande
            'avec les caracteristiques du bandeau de production (datesaillie, datemb,...)
            ' on cherche a savoir si on a les lapines par rang de cage ou par ordre alpha
            If SAISIE_CHANGEMENT_CAGE_SEVRAGE = False Then
                'ce n'est pas alpha
                'metre lapines avec bande
                FrBandes = File.Open(REP_PSION & "BANDE" & NO_BANDE_ACTIVE & ".DAT", FileMode.Open, FileAccess.Read)
                BrBandes = New BinaryReader(FrBandes)
                NewFrSevrage = File.Open(REP_PSION & nom_fichier, FileMode.Create, FileAccess.Write)
                NewBrSevrage = New BinaryWriter(NewFrSevrage)
                ' Band order: each band record becomes one SE record at the same rank, starting at
                ' 1.
                rang = 1
                While FrBandes.Position < FrBandes.Length
                    FemelleTmp = TypFemelle.GetInstance(BrBandes, rang)
                    ' Location, female and first male are copied from the band record. The band's
                    ' weanable count becomes NbSousMere.
                    NewSevrage.NumBatiment = FemelleTmp.NumBatiment : NewSevrage.NumSalle = FemelleTmp.NumSalle : NewSevrage.NumCage = FemelleTmp.NumCage : NewSevrage.NumFemelle = FemelleTmp.NumFemelle : NewSevrage.NumMale = FemelleTmp.NumMale1
                    NewSevrage.DateSevrage = FemelleTmp.DateSevrage : NewSevrage.NbSousMere = FemelleTmp.NbSevrables : NewSevrage.NbSevres = FemelleTmp.NbSevres : NewSevrage.NbTatoues = FemelleTmp.NbTatoues
                    NewSevrage.PutInstance(NewBrSevrage, rang)
                    'passe a la lapine suivante
                    rang = CShort(rang + 1)
                End While
                BrBandes.Close()
                NewBrSevrage.Close()
                'creation du fichier porteedetail pour FPE...
                If ID <> 0 Then
                    ' In band order the MA file is a straight copy of the band's PETITS file, made
                    ' only if no MA file exists yet.
                    If Not File.Exists(REP_PSION & Nom_fichier_portee) Then
                        If File.Exists(REP_PSION & "PETITS." & NO_BANDE_ACTIVE) Then
                            'copy fichier petit de la session precedente
                            File.Copy(REP_PSION & "PETITS." & NO_BANDE_ACTIVE, REP_PSION & Nom_fichier_portee)
                        End If
                    End If
                End If 'id<>0
            Else 'alpha
                'ouvre fichier des lignes cage de cette bande
                'pour prendre rang 
                FrLigneCages = File.Open(REP_PSION & "LCAGES." & NO_BANDE_ACTIVE, FileMode.Open, FileAccess.Read)
                ' Cage-line order: each record of the LCAGES file gives one SE record, and one MA
                ' record when ID is non-zero, at the same rank.
                BrLigneCages = New BinaryReader(FrLigneCages)
                'ouvre fichier sevrage nouveau
                NewFrSevrage = File.Open(REP_PSION & nom_fichier, FileMode.Create, FileAccess.Write)
                NewBrSevrage = New BinaryWriter(NewFrSevrage)
                'cree le fichier des sevrés avec toutes les femelles de cages
                'ouvre fichier bande pour stocker lapines....
                FrBandes = File.Open(REP_PSION & "BANDE" & NO_BANDE_ACTIVE & ".DAT", FileMode.Open, FileAccess.Read)
                BrBandes = New BinaryReader(FrBandes)
                ' Without a PETITS file for the band no litter file is made, as in rank order.
                If Not File.Exists(REP_PSION & "PETITS." & NO_BANDE_ACTIVE) Then ID = 0
                ' The MA file is created here and filled alongside the SE file, instead of being
                ' copied.
                If ID <> 0 Then
                    'cree le fichier des porteedetails avec toutes les femelles de cages
                    'ouvre fichiers petits pour stocker porteedetail...
                    NewFrPorteeDetail = File.Open(REP_PSION & Nom_fichier_portee, FileMode.Create, FileAccess.Write)
                    NewBrPorteeDetail = New BinaryWriter(NewFrPorteeDetail)
                    FrPetits = File.Open(REP_PSION & "PETITS." & NO_BANDE_ACTIVE, FileMode.Open, FileAccess.Read)
                    BrPetits = New BinaryReader(FrPetits)
                End If
                'lire dans le fichier des lignes de cage pour connaître rangs
                '  lapine et mettre a jour le fichier sevre 
                '  et connaitre numerocage numerosalle numerobatiment rang lapine.
                rang = 1
                While FrLigneCages.Position < FrLigneCages.Length
                    '  cage dans la bande
                    TypCageTmp = TypCage.GetInstance(BrLigneCages, rang)
                    'lire bande a ce rang pour avoir lapine, date sevrage, ...
                    NewSevrage.NumCage = TypCageTmp.NumCage : NewSevrage.NumSalle = TypCageTmp.NumSalle : NewSevrage.NumBatiment = TypCageTmp.NumBatiment
                    NewSevrage.NumFemelle = TypCageTmp.NumFemelle
                    NewPortee.NumCage = TypCageTmp.NumCage
                    NewPortee.NumSalle = TypCageTmp.NumSalle
                    NewPortee.NumBatiment = TypCageTmp.NumBatiment
                    ' A cage line with female 0 is an empty cage, and its counts, male and date
                    ' are reset to 0.
                    If NewSevrage.NumFemelle <> 0 Then
                        'recherche le rang de cette femelle dans la bande   
                        Rang_lapine = CShort(Lapine_existe(NewSevrage.NumFemelle))
                        ' Lapine_existe gives the female's rank in the band file, or 0 if she is
                        ' not in the band. The band record is then read at that rank.
                        If Rang_lapine <> 0 Then
                            'Lit la lapine dans le fichier bande
                            FemelleTmp = TypFemelle.GetInstance(BrBandes, Rang_lapine)
                            NewSevrage.NumMale = FemelleTmp.NumMale1
                            'met la maj de la femelle si elle a deja ete entree
                            'dans le fichier des sevres
                            NewSevrage.DateSevrage = FemelleTmp.DateSevrage
                            NewSevrage.NbSousMere = FemelleTmp.NbSevrables
                            NewSevrage.NbSevres = FemelleTmp.NbSevres
                            NewSevrage.NbTatoues = FemelleTmp.NbTatoues
                            ' The litter record is read from PETITS at the female's rank in the
                            ' band file, so PETITS must follow the band file's order.
                            If Not ID = 0 Then
                                'lit la portee femelle a ce rang
                                PorteeTmp = TypPorteeDetail2.GetInstance(BrPetits, Rang_lapine)
                                'copie de l'enreg. PorteeTmp
                                NewPortee.NumFemelle = PorteeTmp.NumFemelle
                                NewPortee.DateDetail = PorteeTmp.DateDetail
                                NewPortee.NbPetitsEleves = PorteeTmp.NbPetitsEleves
                                NewPortee.NbPetitsId = PorteeTmp.NbPetitsId
                                NewPortee.Maj = PorteeTmp.Maj
                                'idem pour les petits...
                                For rang_port = 0 To 25
                                    ' All 26 young slots, 0 to 25, are copied one field at a time.
                                    NewPortee(rang_port) = PorteeTmp(rang_port)
                                    NewPortee.NumPuce(rang_port) = PorteeTmp.NumPuce(rang_port)
                                    NewPortee.SexePetit(rang_port) = PorteeTmp.SexePetit(rang_port)
                                    NewPortee.PoidsPetit(rang_port) = PorteeTmp.PoidsPetit(rang_port)
                                    NewPortee.EtatPetit1(rang_port) = PorteeTmp.EtatPetit1(rang_port)
                                    NewPortee.EtatPetit2(rang_port) = PorteeTmp.EtatPetit2(rang_port)
                                    NewPortee.MereAdoptive(rang_port) = PorteeTmp.MereAdoptive(rang_port)
                                Next rang_port
                                NewPortee.CodeOperateur = PorteeTmp.CodeOperateur
                            End If
                        Else
                            'Raz des caracteristiques de portee...
                            NewSevrage.NumMale = 0
                            ' fromOldDate(0) stores the unset date, which Prepare_ecran shows as
                            ' DATE_ACTIVE.
                            NewSevrage.DateSevrage = fromOldDate(0)
                            NewSevrage.NbSousMere = CShort(0)
                            NewSevrage.NbSevres = CShort(0)
                            NewSevrage.NbTatoues = CShort(0)
                            If ID <> 0 Then
                                'Raz des caracteristiques de portee...
                                NewPortee.DateDetail = fromOldDate(0)
                                NewPortee.NbPetitsEleves = CShort(0)
                                NewPortee.NbPetitsId = CShort(0)
                                NewPortee.NumFemelle = 0
                                NewPortee.DateDetail = fromOldDate(0)
                                NewPortee.NbPetitsEleves = CShort(0) : NewPortee.NbPetitsId = CShort(0)
                                NewPortee.Maj = 0
                                For rang_port = 0 To 25
                                    NewPortee(rang_port) = 0 : NewPortee.NumPuce(rang_port) = CStr(0) : NewPortee.SexePetit(rang_port) = ChrW(0) : NewPortee.PoidsPetit(rang_port) = 0 : NewPortee.EtatPetit1(rang_port) = ChrW(0) : NewPortee.EtatPetit2(rang_port) = ChrW(0) : NewPortee.MereAdoptive(rang_port) = 0
                                Next rang_port
                                NewPortee.CodeOperateur = 0
                            End If
                        End If
                    Else
                        'Raz des caracteristiques de portee...
                        NewSevrage.NumMale = 0
                        NewSevrage.DateSevrage = fromOldDate(0)
                        NewSevrage.NbSousMere = CShort(0)
                        NewSevrage.NbSevres = CShort(0)
                        NewSevrage.NbTatoues = CShort(0)
                        If ID <> 0 Then
                            'Raz des caracteristiques de portee...
                            NewPortee.NumFemelle = 0
                            NewPortee.DateDetail = fromOldDate(0)
                            NewPortee.NbPetitsEleves = CShort(0)
                            NewPortee.NbPetitsId = CShort(0)
                            NewPortee.NumFemelle = 0
                            NewPortee.DateDetail = fromOldDate(0)
                            NewPortee.NbPetitsEleves = CShort(0) : NewPortee.NbPetitsId = CShort(0)
                            NewPortee.Maj = 0
                            For rang_port = 0 To 25
                                NewPortee(rang_port) = 0 : NewPortee.NumPuce(rang_port) = CStr(0) : NewPortee.SexePetit(rang_port) = ChrW(0) : NewPortee.PoidsPetit(rang_port) = 0 : NewPortee.EtatPetit1(rang_port) = ChrW(0) : NewPortee.EtatPetit2(rang_port) = ChrW(0) : NewPortee.MereAdoptive(rang_port) = 0
                            Next rang_port
                            NewPortee.CodeOperateur = 0
                        End If
                    End If
                    ' Both records are written at the same rank, so the SE and MA files stay
                    ' aligned cage for cage.
                    NewSevrage.PutInstance(NewBrSevrage, rang)
                    If ID <> 0 Then
                        NewPortee.PutInstance(NewBrPorteeDetail, rang)
                    End If
                    rang = CShort(rang + 1)
                End While
                BrLigneCages.Close()
                BrBandes.Close()
                If ID <> 0 Then
                    NewBrPorteeDetail.Close()
                    BrPetits.Close()
                End If
                ' The SE writer is closed before the snapshot copy that follows, so the "@" file
                ' receives the whole file.
                NewBrSevrage.Close()
            End If
            'copie nouveau fichier dans fichiers avant modifs
            File.Copy(REP_PSION & nom_fichier, REP_PSION & "@" & Mid(nom_fichier, 2))
        End If
        'lit tout le fichier sevrage
        Fichier_lire_tout_SE(nom_fichier)
        'se positionne sur la premiere lapine
        Page = 1
        ' Page was set to 1 just before, so the first record is shown.
        Prepare_ecran()
        'focus
        If VISUALISER_MALE_MB = True Then
            ' The label is set again here: "Male:" or "Sachet:" depending on the saillie option,
            ' and the field is hidden when neither option is set.
            If INDIQUER_MALE_SAILLIE = True Then
                LBL_male.Text = "Male:"
            ElseIf INDIQUER_SACHET_SAILLIE = True Then
                LBL_male.Text = "Sachet:"
            Else
                NUM_male.Visible = False
                LBL_male.Visible = False
            End If
        Else
            NUM_male.Visible = False
            LBL_male.Visible = False
        End If
        'met le curseur sur no de lapine
        NUM_lapine.Focus()

    End Sub 'FRM_sevrage_Load

#End Region

#Region "Menu Options"

    ''' <summary>
    ''' Asks for a mother number and reports where her cage is, without changing the page. A value
    ''' of 0 or an empty entry does nothing.
    ''' </summary>
    Private Sub MNU_chercher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_chercher.Click
        'recherche le rang de la lapine de la machine a ecrire a libeller 
        Dim TmpRang As Short
        Dim ValeurRang As String
        Dim Fen_Inputbx As New FRM_inputBx
        Fen_Inputbx.LBL_question.Text = "Entrez le no de mere :"
        Fen_Inputbx.ShowDialog()
        ValeurRang = Fen_Inputbx.NUM_valeur.Text
        If Val(ValeurRang) <> 0 Then
            TmpRang = 1
            Dim Trouve As Boolean = False
            While Not Trouve And TmpRang <= MAX
                ' Linear search from rank 1 to MAX; the first match wins.
                If TSEVRAGE(TmpRang).NumFemelle = CDbl(ValeurRang) Then
                    Trouve = True
                Else
                    TmpRang = CShort(TmpRang + 1)
                End If
            End While
            If Trouve Then
                ' The building is named only when the band has several. Otherwise the room is
                ' named only when there are several, and the cage is always named.
                If NB_BATIMENTS_BANDE > 1 Then
                    MessageBox.Show("Mere en bat " & CStr(TSEVRAGE(TmpRang).NumBatiment) & " salle " & CStr(TSEVRAGE(TmpRang).NumSalle) & " cage " & CStr(TSEVRAGE(TmpRang).NumCage))
                ElseIf NB_SALLES_BANDE > 1 Then
                    MessageBox.Show("Mere en salle " & CStr(TSEVRAGE(TmpRang).NumSalle) & " cage " & CStr(TSEVRAGE(TmpRang).NumCage))
                Else
                    MessageBox.Show("Mere en cage " & CStr(TSEVRAGE(TmpRang).NumCage))
                End If
            Else
                MessageBox.Show("Cette mere ne fait pas partie de cette bande !")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the female's record sheet. Recherche_rang_lapine is called with "P", and a rank of 0
    ''' means no sheet is stored.
    ''' </summary>
    Private Sub MNU_fiche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_fiche.Click
        Dim Fiche As FRM_fiche
        Dim RangLapine As Short 'rang de la lapine dans le fichier des fiches
        'on affiche la fiche si elle existe
        If Val(NUM_lapine.Text) <> 0 Then
            RangLapine = Recherche_rang_lapine(CInt(Val(NUM_lapine.Text)), "P")
            If RangLapine <> 0 Then
                Fiche = New FRM_fiche()
                Fiche.LBL_no_mere.Text = NUM_lapine.Text
                ' The sheet form receives the rank stored in IDX_portee for the rank that was
                ' found.
                Fiche.ZLB_rang.Text = CStr(IDX_portee(RangLapine).Rang)
                Fiche.ShowDialog()
            Else
                MessageBox.Show("Pas de fiche stockee pour cette mere !")
            End If
        Else
            MessageBox.Show("No de mere invalide !")
        End If
    End Sub 'MNU_fiche_Click

    Private Sub MNU_incident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_incident.Click
        Dim Fe_incident As New FRM_incident
        If Val(NUM_lapine.Text) <> 0 Then
            'écriture de l'écran courant dans le fichier
            Enregistre_ecran() 'TSevrage(Page) est en place
            Fe_incident.NUM_lapine.Text = NUM_lapine.Text
            Fe_incident.DAT_incident.Text = CStr(DATE_ACTIVE)
            'fait le transfert pour la femelle active
            UNE_SEULE_SAISIE = True
            Fe_incident.ShowDialog()
            'Positionne provenance sur Frm_sevrage car travaille avec FEMELLEGESTE en connexion
            PROVENANCE = "SEVRAGE"
        End If
    End Sub

    ''' <summary>
    ''' Opens the litter form for the current female. It requires both a female number and a
    ''' non-zero count under the mother.
    ''' </summary>
    Private Sub MNU_portee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_portee.Click
        'pas d'appel si pas de no lapine ou portee vide...
        If Val(NUM_lapine.Text) <> 0 And Val(NUM_sous_mere.Text) <> 0 Then
            ' Focus is moved to a count field before the dialog opens, so the operator lands there
            ' when it closes.
            If NUM_sevres.Enabled = True Then
                NUM_sevres.Focus()
            Else
                NUM_sous_mere.Focus()
            End If
            'avant de rentrer dans le formulaire on assure que l'on a la date de sevrage
            Dim Fe_portee As New FRM_portee
            Fe_portee.Tag = "SEVRAGE"
            Fe_portee.DAT_date.Text = DAT_date_sevrage.Text
            Fe_portee.NUM_lapine.Text = NUM_lapine.Text
            ' The litter form receives the count under the mother through NUM_max.
            Fe_portee.NUM_max.Text = CStr(Val(NUM_sous_mere.Text))
            Fe_portee.LBL_titre_form.Text = "Portee mere " & NUM_lapine.Text
            Fe_portee.formSevrage = Me
            ' MODIF_PORTEE is reset before the dialog. If it comes back True, the weaned count is
            ' set equal to the count under the mother.
            MODIF_PORTEE = False
            Fe_portee.ShowDialog()
            If MODIF_PORTEE = True Then
                NUM_sevres.Text = NUM_sous_mere.Text 'portee modifiee depuis MA
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the exit form for the current female after saving the screen, passing her number and
    ''' location.
    ''' </summary>
    Private Sub MNU_sortie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_sortie.Click
        Dim Fe_sortie As New FRM_sortie
        If Val(NUM_lapine.Text) <> 0 Then
            'écriture de l'écran courant dans le fichier
            Enregistre_ecran() 'TSevrage(Page) est en place
            'On entre no mere et on connait caracteristiques
            Fe_sortie.NUM_lapine.Text = NUM_lapine.Text
            Fe_sortie.NUM_cage.Text = CStr(TSEVRAGE(Page).NumCage)
            Fe_sortie.NUM_salle.Text = CStr(TSEVRAGE(Page).NumSalle)
            Fe_sortie.NUM_batiment.Text = CStr(TSEVRAGE(Page).NumBatiment)
            'fait le transfert pour la femelle active
            UNE_SEULE_SAISIE = True
            Fe_sortie.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Opens the renumbering form for the current female number. The screen is not saved first.
    ''' </summary>
    Private Sub MNU_renum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_renum.Click
        Dim Fenetre_renum As New FRM_renum
        If Val(NUM_lapine.Text) <> 0 Then
            Fenetre_renum.NUM_lapine.Text = NUM_lapine.Text
            UNE_SEULE_SAISIE = True
            Fenetre_renum.ShowDialog()
        End If
    End Sub

#End Region

#Region "Gestion des Evenements"

    ''' <summary>
    ''' When cage changes are not allowed, every keystroke in the female number is dropped, so the
    ''' field is read-only. When they are allowed, an uppercase "N" swaps the last pair again, which
    ''' undoes the previous Permute_cages: with ranks 4 and 9 swapped, a second swap of 4 and 9
    ''' restores both.
    ''' </summary>
    Private Sub NUM_lapine_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_lapine.KeyPress
        If SAISIE_CHANGEMENT_CAGE_SEVRAGE = False Then
            e.Handled = True
        Else
            If CStr(e.KeyChar) = "N" Then
                If Rang_permut_avant <> 0 Then
                    Permute_cages(Rang_permut_avant, Page)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs when the female number is left. A value of 0 clears the cage. A new value moves records
    ''' so that the typed female sits in this cage.
    ''' </summary>
    Private Sub NUM_lapine_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_lapine.LostFocus
        Dim Rang As Short

        Rang_permut_avant = 0
        'teste si lapine a zero et si plus de lapines dans le fichier 
        If Val(NUM_lapine.Text) = 0 And Page <= TSEVRAGE.GetUpperBound(0) Then
            TSEVRAGE(Page).NumFemelle = 0
            TSEVRAGE(Page).NbSousMere = 0
            TSEVRAGE(Page).NbSevres = 0
            TSEVRAGE(Page).NbTatoues = 0
            TSEVRAGE(Page).NbEliminesSevrage = 0
        Else
            'traitement de la cage courante
            If Page > TSEVRAGE.GetUpperBound(0) Then Exit Sub
            'test si lapine modifiee en milieu liste
            If Val(NUM_lapine.Text) <> TSEVRAGE(Page).NumFemelle Then
                'test si lapine deja dans le fichier 
                Rang = Renvoie_rang_lapine(CInt(Val(NUM_lapine.Text)))
                ' The female is not in any cage of TSEVRAGE. Lapine_existe gives her band rank,
                ' and any non-zero rank converts to True.
                If Rang = 0 Then 'rang pas connu
                    'avertissement sur non existence de lapine en cas de nouvelle entree 
                    'pas de lapine a cette cage
                    'blocage sur no_mere inconnu
                    Dim No_lapine_bloc As Boolean = CBool(Lapine_existe(CInt(Val(NUM_lapine.Text))))
                    If No_lapine_bloc = False And Rang = 0 Then
                        ' Answering No restores the previous number and keeps focus on the field,
                        ' with nothing moved.
                        If MessageBox.Show("No mere inconnu, on continue quand meme ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                            'annule la derniere entree et permet la modif utilisateur
                            NUM_lapine.Text = CStr(TSEVRAGE(Page).NumFemelle)
                            NUM_lapine.Focus()
                            Exit Sub
                        End If
                    End If
                    'La lapine n'est pas dans le fichier
                    Dim Trouve As Boolean = False
                    Dim TmpRang As Short
                    ' If this cage already held a female, the first cage without a female is found
                    ' and swapped with this one, so that female moves there. The typed female is
                    ' then written into this cage.
                    If TSEVRAGE(Page).NumFemelle <> 0 Then
                        TmpRang = 1
                        While Not Trouve And TmpRang <= MAX
                            If TSEVRAGE(TmpRang).NumFemelle = 0 Then
                                Trouve = True
                            Else
                                TmpRang = CShort(TmpRang + 1)
                            End If
                        End While
                        If Trouve Then
                            Rang_permut_avant = TmpRang
                            Permute_cages(TmpRang, Page)
                        End If
                    End If
                    'Stockage de la lapine dans le tableau TSEVRAGE()
                    TSEVRAGE(Page).NumFemelle = CInt(Val(NUM_lapine.Text))
                    'prepare ecran dans cas lapine pas trouvee
                    Prepare_ecran()
                ElseIf Rang <> Page Then
                    'lapine trouvee a un autre endroit que cette cage.
                    Rang_permut_avant = Rang
                    ' The female already sits at another rank, so her data is swapped into this
                    ' cage. Rang_permut_avant keeps that rank so "N" can undo the swap.
                    Permute_cages(Rang, Page)
                    Prepare_ecran()
                End If
            End If
        End If
    End Sub

    Private Sub NUM_poids_lapine_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids_lapine.LostFocus
    End Sub
    Private Sub NUM_poids_portee_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids_portee.LostFocus
        ' Ends the serial reading started when the field gained focus.
        Fermer_lecture_serie(FRM_menu.SEP_poids)
    End Sub

    ''' <summary>
    ''' Enter on the weaned count opens the litter form when identification applies and the needed
    ''' count is non-zero. In every other case the key goes to the shared key handler.
    ''' </summary>
    Private Sub NUM_sevres_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NUM_sevres.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' When young are identified at weaning, the litter form opens only for a non-zero
            ' weaned count, and focus returns to that count afterwards.
            If PETITS_IDENTIFIES_AU_SEVRAGE And Ident_portee <> 0 Then
                'si environ 1 sur 20 fiche_id=0, mais pose de puce on impose la saisie( num sevre maj)
                If Val(NUM_sevres.Text) <> 0 Then
                    e.Handled = True : MNU_portee_Click(sender, e) : NUM_sevres.Focus()
                    Exit Sub
                End If
            ElseIf Ident_portee <> 0 Then
                ' With Ident_portee = 1 the litter form always opens on Enter. With any other
                ' non-zero value it opens only for a non-zero weaned count.
                If Ident_portee = 1 Then 'by ID
                    e.Handled = True
                    MNU_portee_Click(sender, e)
                    Exit Sub
                Else 'ident plus compliqué
                    If Val(NUM_sevres.Text) <> 0 Then
                        e.Handled = True
                        MNU_portee_Click(sender, e)
                        Exit Sub
                    End If
                End If
            End If
        End If
        FRM_sevrage_KeyDown(sender, e)
    End Sub
    ''' <summary>
    ''' Enter on the count under the mother follows the same rule as the weaned count, checking
    ''' NUM_sevres, except that there is no PETITS_IDENTIFIES_AU_SEVRAGE branch.
    ''' </summary>
    Private Sub NUM_sous_mere_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NUM_sous_mere.KeyDown
        'doit se passer le male de ne pas rentrer dans la portee alors qu'on a saisie un nombre de petits
        If e.KeyCode = Keys.Enter Then
            If Ident_portee <> 0 Then
                If Ident_portee = 1 Then 'by ID
                    e.Handled = True
                    MNU_portee_Click(sender, e)
                    Exit Sub
                Else 'ident plus compliqué
                    If Val(NUM_sevres.Text) <> 0 Then
                        e.Handled = True
                        MNU_portee_Click(sender, e)
                        Exit Sub
                    End If
                End If
            End If
        End If
        FRM_sevrage_KeyDown(sender, e)
    End Sub
#End Region

#Region "Touches et boutons"

    ''' <summary>
    ''' Jumps to another page after saving. By location when ALLERA_LAPINE is False, otherwise by
    ''' mother number.
    ''' </summary>
    Private Sub CMD_allera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_allera.Click
        Dim FRM_deplaceCage As New FRM_deplacer
        If Not Enregistre_ecran() Then
            Exit Sub
        End If
        If ALLERA_LAPINE = False Then
            'ALLERA_LAPINE vaut false 
            FRM_deplaceCage.Text = "Aller a"

            ' A building or room of 0 is replaced by the band's first building or room.
            If TSEVRAGE(Page).NumBatiment <> 0 Then
                FRM_deplaceCage.NUM_batiment.Text = CStr(TSEVRAGE(Page).NumBatiment)
            Else
                FRM_deplaceCage.NUM_batiment.Text = CStr(NO_BATIMENT_BANDE(1))
            End If

            If TSEVRAGE(Page).NumSalle <> 0 Then
                FRM_deplaceCage.NUM_salle.Text = CStr(TSEVRAGE(Page).NumSalle)
            Else
                FRM_deplaceCage.NUM_salle.Text = CStr(NO_SALLE_BANDE(1))
            End If

            FRM_deplaceCage.NUM_cage.Text = CStr(TSEVRAGE(Page).NumCage)
            FRM_deplaceCage.ShowDialog()
            ' The dialog returns the target rank in Tag, and "0" means no jump.
            If FRM_deplaceCage.Tag <> "0" Then
                Page = CShort(Val(FRM_deplaceCage.Tag))
                Prepare_ecran()
            End If
        Else
            Dim FrmInputBx As New FRM_inputBx
            Dim No_mere As String
            Dim Trouve As Boolean
            Dim PagePointeur As Short
            FrmInputBx.LBL_question.Text = "No mere ?"
            FrmInputBx.ShowDialog()
            No_mere = FrmInputBx.NUM_valeur.Text
            ' An empty answer cancels silently; a value that Val reads as 0 shows a message.
            If No_mere = "" Then
                Exit Sub
            ElseIf Val(No_mere) = 0 Then
                MessageBox.Show("Entrez un no valide !")
                Exit Sub
            Else
                'Lapine donnée
                Trouve = False
                PagePointeur = 1
                While Not Trouve And PagePointeur <= MAX
                    ' Linear search from rank 1 to MAX for the typed mother. If she is not found,
                    ' the page does not change.
                    If TSEVRAGE(PagePointeur).NumFemelle = CInt(No_mere) Then
                        Trouve = True
                    Else
                        PagePointeur = CShort(PagePointeur + 1)
                    End If
                End While
                If Not Trouve Then
                    MessageBox.Show("No mere inconnu !")
                    Exit Sub
                End If
            End If
            Page = PagePointeur
            Prepare_ecran()
        End If
    End Sub

    ''' <summary>
    ''' Moves the current female to another cage. After saving, the dialog returns the target rank
    ''' in Tag, and Permute_cages swaps the two records.
    ''' </summary>
    Private Sub CMD_deplacer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_deplacer.Click
        Dim FRM_Deplace As New FRM_deplacer
        If Val(NUM_lapine.Text) <> 0 Then
            If Enregistre_ecran() Then
                If ESPECE = "PORCS" Then
                    FRM_Deplace.LBL_titre_form.Text = "Deplacer la truie " & NUM_lapine.Text
                Else
                    FRM_Deplace.LBL_titre_form.Text = "Deplacer la lapine " & NUM_lapine.Text
                End If
                FRM_Deplace.NUM_batiment.Text = CStr(TSEVRAGE(Page).NumBatiment)
                FRM_Deplace.NUM_salle.Text = CStr(TSEVRAGE(Page).NumSalle)
                FRM_Deplace.NUM_cage.Text = CStr(TSEVRAGE(Page).NumCage)
                FRM_Deplace.ShowDialog()
                If FRM_Deplace.Tag <> "0" Then
                    Permute_cages(CShort(Val(FRM_Deplace.Tag)), Page)
                    Prepare_ecran()
                End If
            End If
        End If
    End Sub

    Private Sub CMD_precedent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_precedent.Click
        Page_precedente()
    End Sub

    Private Sub CMD_suivant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_suivant.Click
        Page_suivante()
    End Sub

    Private Sub CMD_fermer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_fermer.Click
        Me.Close()
    End Sub

    Private Sub MNU_calculette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Calc.ShowDialog()
    End Sub

#End Region

    ''' <summary>
    ''' The female's weight is read from the scale through Lecture_serie as soon as the field gains
    ''' focus.
    ''' </summary>
    Private Sub NUM_poids_lapine_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids_lapine.GotFocus
        'Acquisition en connection série
        Lecture_serie(NUM_poids_lapine, FRM_menu.SEP_poids)
    End Sub

    Private Sub NUM_male_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_male.LostFocus
        Fermer_lecture_serie(FRM_menu.SEP_poids)
    End Sub

    Private Sub NUM_sevres_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub LBL_sous_mere_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_sous_mere.ParentChanged

    End Sub
End Class 'FRM_sevrage

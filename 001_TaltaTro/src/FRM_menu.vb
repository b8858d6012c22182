' Drives the main menu of the application. On load it reads ESPECE.DAT and the parameter,
' building, incident-cause, operator and band files from REP_PSION, moves pending files into
' place, fills the operator list and then enables or disables menu items from the resulting global
' flags. The global RIEN marks that required data is missing, and Rafraichit_menu uses it to grey
' out the band-based entries. Most entry items first show FRM_saisie_num_bande with a two-letter
' Tag and open their own form only if NO_BANDE_ACTIVE is non-empty afterwards. With several
' operators, the menus stay disabled until one is picked in CBX_operateur. Text arriving on
' SEP_poids is split at carriage returns and passed to the UI thread.
Imports System.IO

Partial Public Class FRM_menu

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Set in Load only when the band file reads or NOTERM.DAT is absent. While it is True, each
    ''' activation re-reads the bands and resets MNU_fiche. It goes back to False the first time the
    ''' no-band message is shown, so that message appears at most once from Activated.
    ''' </summary>
    Dim Rafraichit As Boolean = False

    ''' <summary>
    ''' Greys out the four top-level menus. Load calls it when several operators exist and none is
    ''' selected, and the combo handler calls it when the selection is cleared.
    ''' </summary>
    Private Sub Disable_menu()
        MNU_bande.Enabled = False
        MNU_mere.Enabled = False
        MNU_options.Enabled = False
        MNU_petit.Enabled = False
    End Sub

    ''' <summary>
    ''' Re-enables the top menus and re-reads the band file, ignoring its result. It then derives
    ''' each item's state from globals that Load and the band read have set. Load calls it, and so
    ''' do the operator combo handler and band deletion.
    ''' </summary>
    Private Sub Rafraichit_menu()
        Dim Pas_de_fiches As Boolean
        MNU_bande.Enabled = True
        MNU_mere.Enabled = True
        MNU_options.Enabled = True
        MNU_petit.Enabled = True
        Lecture_fichier_bandes()
        Pas_de_fiches = True
        ' The record files are PORTEE.DAT and IDENT.DAT.
        ' Either one present in REP_PSION counts as having records.
        If File.Exists(REP_PSION + "PORTEE.DAT") Or File.Exists(REP_PSION + "IDENT.DAT") Then
            Pas_de_fiches = False
        End If
        ' A single terminal leaves nothing to switch to, so the terminal item is greyed out.
        If NB_TERM = 1 Then
            MNU_terminal.Enabled = False
        Else
            MNU_terminal.Enabled = True
        End If
        ' Only the literal value "_Aucune" disables the balance test; any other MODELE_BALANCE
        ' value, including an empty one, enables it.
        If MODELE_BALANCE = "_Aucune" Then
            MNU_test_balance.Enabled = False
        Else
            MNU_test_balance.Enabled = True
        End If
        If Pas_de_fiches Then
            MNU_effacer_fiches.Enabled = False
            MNU_fiche.Enabled = False
        Else
            MNU_effacer_fiches.Enabled = True
            MNU_fiche.Enabled = True
        End If
        ' With RIEN set, only the mother-cage, incident and exit items stay usable among the
        ' band-dependent entries. MNU_mort_cage is left in whatever state it already had.
        If RIEN Then
            MNU_cage_bande.Enabled = False
            MNU_cage_mere.Enabled = True
            MNU_incident.Enabled = True
            MNU_pesee.Enabled = False
            MNU_pesee_mere.Enabled = False
            MNU_mise_bas.Enabled = False
            MNU_palpation.Enabled = False
            MNU_saillie.Enabled = False
            MNU_sevrage.Enabled = False
            MNU_sorties.Enabled = True
            MNU_supprimer_bande.Enabled = False
            MNU_mort_jour.Enabled = False
            MNU_adoption.Enabled = False
            MNU_pesee_int.Enabled = False
            MNU_identification_petit.Enabled = False
        Else
            MNU_cage_bande.Enabled = True
            MNU_cage_mere.Enabled = True
            MNU_incident.Enabled = True
            MNU_pesee.Enabled = True
            MNU_pesee_mere.Enabled = True
            MNU_mise_bas.Enabled = True
            MNU_palpation.Enabled = True
            MNU_saillie.Enabled = True
            ' Exits are enabled when at least one of the reform, death or elimination flags is on.
            MNU_sorties.Enabled = (GESTION_REFORME Or GESTION_MORT Or GESTION_ELIMINATION)
            MNU_mort_cage.Enabled = SUIVI_MORTALITES_CAGE
            MNU_sevrage.Enabled = True
            MNU_palpation.Enabled = True
            MNU_supprimer_bande.Enabled = True
            MNU_mort_jour.Enabled = True
            ' This overrides the True set a few lines above, so incidents finally follow
            ' GESTION_INCIDENTS.
            MNU_incident.Enabled = GESTION_INCIDENTS
            If ESPECE = "PORCS" Or SUIVI_ESSAIS Then
                MNU_adoption.Enabled = True
                MNU_pesee_int.Enabled = True
            Else
                MNU_identification_petit.Enabled = False
                MNU_adoption.Enabled = False
                MNU_pesee_int.Enabled = False
            End If
        End If
        ' The reader test needs both a non-empty MODELE_LECTEUR and IDENTIFICATION_PUCE. For
        ' example, an empty model with IDENTIFICATION_PUCE True still disables it.
        MNU_test_lecteur.Enabled = Not (MODELE_LECTEUR = "") And IDENTIFICATION_PUCE
        MNU_lecteur.Enabled = IDENTIFICATION_PUCE
        If ESSAIS_INDIVIDUALISABLES Then
            MNU_petit.Enabled = True
        Else
            ' When individual trials are off, the item is taken out of the menu bar rather than
            ' greyed out. Nothing in this form adds it back.
            MainMenu1.MenuItems.Remove(MNU_petit)
        End If
    End Sub

    ''' <summary>
    ''' Runs each time the form regains focus, such as after any dialog it opened closes.
    ''' </summary>
    Private Sub FRM_menu_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' When operators are in use and a code is already set, CODE_OPERATEUR is refreshed from
        ' the combo's current ItemData.
        If NB_OPERATEURS <> 0 And CODE_OPERATEUR <> 0 Then
            CODE_OPERATEUR = CShort(CType(CBX_operateur.SelectedItem, ItemData).Value)
        End If
        If Rafraichit Then
            ' Because And does not short-circuit, Lecture_fichier_bandes runs on every refreshing
            ' activation, reloading the bands even when NOTERM.DAT is absent. The message shows
            ' only if the read fails and NOTERM.DAT exists.
            If (Not Lecture_fichier_bandes() And File.Exists(REP_PSION + "NOTERM.DAT")) Then
                Rafraichit = False
                MessageBox.Show("Aucune bande n'est chargee." + vbCr + "Veuillez charger le Terminal.")
                RIEN = True
            End If
            ' Here MNU_fiche follows IDENT.DAT alone, whereas Rafraichit_menu also accepts
            ' PORTEE.DAT.
            If File.Exists(REP_PSION + "IDENT.DAT") Then
                MNU_fiche.Enabled = True
            Else
                MNU_fiche.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Closing the menu ends the whole application. TALTEVEL.ACT is removed first so it does not
    ''' remain after exit.
    ''' </summary>
    Private Sub FRM_menu_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If File.Exists(REP_PSION + "TALTEVEL.ACT") Then
            File.Delete(REP_PSION + "TALTEVEL.ACT")
        End If
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Bound to both the form and CBX_operateur, so F2 and Escape still work while the combo has
    ''' focus. Escape closes the form, and its Closed handler then exits the application.
    ''' </summary>
    Private Sub FRM_menu_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, CBX_operateur.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Calc.ShowDialog()

            Case Keys.Escape
                Me.Close()

        End Select
    End Sub

    ''' <summary>
    ''' Without ESPECE.DAT nothing else is read: a message is shown and Application.Exit is called.
    ''' The closing lines of this method still run in that case.
    ''' </summary>
    Private Sub FRM_menu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Chaine As String
        Dim Pas_de_fiches As Boolean
        Dim Fichier As FileStream
        Dim Fichier_sortie As StreamWriter
        Dim i As Short
        Dim Position As Short

        If File.Exists(REP_PSION + "ESPECE.DAT") Then
            Fichier = File.Open(REP_PSION + "ESPECE.DAT", FileMode.Open, FileAccess.Read)
            Dim Lecture As StreamReader = New StreamReader(Fichier)
            ' ESPECE.DAT holds three lines: the species, then "1" or another number for chip
            ' identification, then the same for chip fitting at birth. A missing line comes back
            ' as Nothing, which CShort turns into 0 (False); non-numeric text makes CShort throw.
            ESPECE = Lecture.ReadLine
            Chaine = Lecture.ReadLine
            If CShort(Chaine) = 1 Then
                IDENTIFICATION_PUCE = True
            Else
                IDENTIFICATION_PUCE = False
            End If

            Chaine = Lecture.ReadLine
            If CShort(Chaine) = 1 Then
                POSE_PUCE_MB = True
            Else
                POSE_PUCE_MB = False
            End If
            Lecture.Close()
            ' The species decides the two label texts; any value other than "PORCS" gets the
            ' second pair.
            If ESPECE = "PORCS" Then
                LBL_nom.Text = "PORCS"
                LBL_societe.Text = "CALMELOR"
            Else
                LBL_nom.Text = "TALTEVEL"
                LBL_societe.Text = "RALVODEX"
            End If
            Lecture_index("PORTEE")
            Lecture_index("IDENT")
            ' And does not short-circuit, so the parameter file is always read. If it fails while
            ' RIEN is still False, the message is shown and RIEN is set. Otherwise, including a
            ' failed read with RIEN already True, the NB_A_ELEVER file is checked next.
            If (Not Lecture_fichier_parametres()) And Not RIEN Then
                MessageBox.Show("Fichier parametres manquant !" + vbCr + _
                        "Veuillez charger les options du Psion.")
                RIEN = True
            ElseIf Not Lecture_nb_a_elever() Then
                MessageBox.Show("Fichier des NB_A_ELEVER manquant !" + vbCr + _
                        "Veuillez charger les options du PC")
                RIEN = True
            End If
            Pas_de_fiches = False
            ' A successful read with zero buildings and a failed read both end with RIEN set and a
            ' line holding a single period appended to OPTIONS.DAT. In the first case
            ' FileMode.Append creates the file if needed; in the second case it is written only if
            ' it already exists.
            If Lecture_fichier_batiments() Then
                If NBR_BATIMENTS = 0 Then
                    MessageBox.Show("Commencez par creer vos batiments !")
                    Fichier = File.Open(REP_PSION + "OPTIONS.DAT", FileMode.Append, FileAccess.Write)
                    Fichier_sortie = New StreamWriter(Fichier)
                    Fichier_sortie.WriteLine(".")
                    Fichier_sortie.Close()
                    RIEN = True
                End If
            Else
                MessageBox.Show("Commencez par creer vos batiments !")
                If File.Exists(REP_PSION + "OPTIONS.DAT") Then
                    Fichier = File.Open(REP_PSION + "OPTIONS.DAT", FileMode.Append, FileAccess.Write)
                    Fichier_sortie = New StreamWriter(Fichier)
                    Fichier_sortie.WriteLine(".")
                    Fichier_sortie.Close()
                End If
                RIEN = True
            End If

            If GESTION_FAMILLES Then
                Lecture_familles()
            End If

            Lecture_causes_incident()
            ' With no incident causes loaded, the incident item is greyed out.
            If NB_CAUSES_INCIDENT = 0 Then
                MNU_incident.Enabled = False
            End If
            Lecture_liste_operateurs()
            ' Same test as in Activated. For example, a failed band read with NOTERM.DAT present
            ' sets RIEN, while a failed read without NOTERM.DAT still turns Rafraichit on.
            If (Not Lecture_fichier_bandes() And File.Exists(REP_PSION + "NOTERM.DAT")) Then
                MessageBox.Show("Aucune bande n'est chargee." + vbCr + "Veuillez charger le Terminal.")
                RIEN = True
            Else
                Rafraichit = True
            End If
            ' File.Move throws if the target exists, so the old PORTEE.DAT is deleted first. The
            ' same delete-then-move order is used for IDENT.DAT and for the per-band files below.
            If File.Exists(REP_PSION + "AAJOUTER.LAP") Then
                If File.Exists(REP_PSION + "PORTEE.DAT") Then
                    File.Delete(REP_PSION + "PORTEE.DAT")
                End If
                File.Move(REP_PSION + "AAJOUTER.LAP", REP_PSION + "PORTEE.DAT")
            End If
            If File.Exists(REP_PSION + "AAJOUTER.FIC") Then
                If File.Exists(REP_PSION + "IDENT.DAT") Then
                    File.Delete(REP_PSION + "IDENT.DAT")
                End If
                File.Move(REP_PSION + "AAJOUTER.FIC", REP_PSION + "IDENT.DAT")
            End If

            ' For each band, a pending NJ file replaces the MJ file with the same extension: the
            ' band's three-character code, as in every other file name.
            For i = 1 To NBR_BANDES
                Chaine = Renvoie_code_bande_3_car(NO_BANDE(i))
                If File.Exists(REP_PSION + "NJ." + Chaine) Then
                    If File.Exists(REP_PSION + "MJ." + Chaine) Then
                        File.Delete(REP_PSION + "MJ." + Chaine)
                    End If
                    File.Move(REP_PSION + "NJ." + Chaine, REP_PSION + "MJ." + Chaine)
                End If
            Next i
            ' Each ItemData pairs a code from TCODE_OPERATEUR with a name from TOPERATEUR.
            ' Position becomes the zero-based index of the entry matching OPERATEUR: with
            ' operators A, B and C and OPERATEUR "B", Position is 1. If nothing matches, Position
            ' keeps its default 0 and the first entry is selected. With duplicate names, the last
            ' match wins.
            If NB_OPERATEURS <> 0 Then
                FRA_operateur.Visible = True
                CBX_operateur.Items.Clear()
                For i = 1 To NB_OPERATEURS
                    CBX_operateur.Items.Add(New ItemData(TCODE_OPERATEUR(i), TOPERATEUR(i)))
                    If TOPERATEUR(i) = OPERATEUR Then
                        Position = i - 1
                    End If
                Next i
                If NB_OPERATEURS > 0 Then
                    If OPERATEUR <> "" Then
                        ' Setting SelectedIndex raises CBX_operateur_SelectedIndexChanged when the
                        ' index changes. That handler runs Rafraichit_menu and stores the item's
                        ' code in CODE_OPERATEUR.
                        CBX_operateur.SelectedIndex = Position
                    ElseIf NB_OPERATEURS = 1 Then
                        CBX_operateur.SelectedIndex = 0
                        OPERATEUR = TOPERATEUR(1)
                        CODE_OPERATEUR = TCODE_OPERATEUR(1)
                    End If
                    ' The operator frame stays visible only when there is a real choice to make.
                    If NB_OPERATEURS > 1 Then
                        FRA_operateur.Visible = True
                        CBX_operateur.Focus()
                    Else
                        FRA_operateur.Visible = False
                    End If
                End If
            Else
                FRA_operateur.Visible = False
            End If
            ' For example, with three operators and an empty OPERATEUR, nothing is selected, so
            ' the menus stay disabled until the user picks one in the combo.
            If NB_OPERATEURS > 1 And CBX_operateur.SelectedIndex < 0 Then
                Disable_menu()
            Else
                Rafraichit_menu()
            End If
        Else
            MessageBox.Show("Impossible de lancer TALTEVEL, commencez par envoyer les parametres du PC au Pocket !")
            Application.Exit()
        End If
        Positionne_ecran(Me)
        ' On OS_PPC "CE", two menu captions are shortened.
        If OS_PPC = "CE" Then
            MNU_options.Text = "Opt"
            MNU_quitter.Text = "Quit"
        End If
        ' These lines run after Rafraichit_menu, so they override it. The reader, reader-test,
        ' intermediate-weighing and mother-weighing items start disabled whatever the flags say,
        ' until a later Rafraichit_menu call sets them again.
        MNU_balance.Enabled = True
        If MODELE_BALANCE = "_Aucune" Then
            MNU_test_balance.Enabled = False
        Else
            MNU_test_balance.Enabled = True
        End If
        MNU_lecteur.Enabled = False
        MNU_test_lecteur.Enabled = False
        MNU_pesee_int.Enabled = False
        MNU_pesee_mere.Enabled = False

    End Sub

    ''' <summary>
    ''' The band dialog gets Tag "SA". The mating form opens only if NO_BANDE_ACTIVE is non-empty
    ''' once that dialog closes.
    ''' </summary>
    Private Sub MNU_saillie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_saillie.Click
        Dim Saisie_saillie As FRM_saillie
        Dim Saisie_num_bande As FRM_saisie_num_bande
        Saisie_num_bande = New FRM_saisie_num_bande
        Saisie_num_bande.Tag = "SA"
        Saisie_num_bande.ShowDialog()
        If NO_BANDE_ACTIVE <> "" Then
            Saisie_saillie = New FRM_saillie
            Saisie_saillie.ShowDialog()
        End If
    End Sub

    Private Sub MNU_supprimer_bande_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_supprimer_bande.Click
        Dim Supprimer_bande As FRM_supprimer_bande
        Supprimer_bande = New FRM_supprimer_bande
        Supprimer_bande.ShowDialog()
        ' Deleting a band changes the band file, so the menus are rebuilt, and Rafraichit_menu
        ' re-reads the bands.
        Rafraichit_menu()
    End Sub

    Private Sub MNU_quitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_quitter.Click
        Me.Close()
    End Sub

    Private Sub MNU_incident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_incident.Click
        Dim Incident As FRM_incident
        Incident = New FRM_incident()
        ' UNE_SEULE_SAISIE is cleared before the dialog opens, as it is for exits, mother cage
        ' change and renumbering.
        UNE_SEULE_SAISIE = False
        Incident.ShowDialog()
    End Sub

    Private Sub MNU_sorties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_sorties.Click
        Dim sortie As FRM_sortie
        sortie = New FRM_sortie()
        UNE_SEULE_SAISIE = False
        sortie.ShowDialog()
    End Sub

    Private Sub MNU_entrees_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_entrees.Click
        Dim entree As FRM_entree
        entree = New FRM_entree()
        entree.ShowDialog()
    End Sub

    Private Sub MNU_palpation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_palpation.Click
        Dim Saillie As FRM_palpation
        Dim Saisie_num_bande As FRM_saisie_num_bande
        Saisie_num_bande = New FRM_saisie_num_bande
        Saisie_num_bande.Tag = "PA"
        Saisie_num_bande.ShowDialog()
        If NO_BANDE_ACTIVE <> "" Then
            Saillie = New FRM_palpation
            Saillie.ShowDialog()
        End If

    End Sub

    Private Sub MNU_adoption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_adoption.Click
        Dim Saisie_adoption As FRM_Adoption
        Dim Saisie_num_bande As FRM_saisie_num_bande
        Saisie_num_bande = New FRM_saisie_num_bande
        Saisie_num_bande.Tag = "AD"
        Saisie_num_bande.ShowDialog()
        If NO_BANDE_ACTIVE <> "" Then
            Saisie_adoption = New FRM_Adoption
            Saisie_adoption.ShowDialog()
        End If
    End Sub

    Private Sub MNU_sevrage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_sevrage.Click
        Dim Saisie_num_bande As FRM_saisie_num_bande
        Dim saisie_sevrage As FRM_sevrage
        Saisie_num_bande = New FRM_saisie_num_bande
        Saisie_num_bande.Tag = "SE"
        Saisie_num_bande.ShowDialog()
        If NO_BANDE_ACTIVE <> "" Then
            saisie_sevrage = New FRM_sevrage
            saisie_sevrage.ShowDialog()
        End If
    End Sub

    Private Sub MNU_parametres_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_parametres.Click
        Dim parametres As FRM_parametres
        parametres = New FRM_parametres
        parametres.ShowDialog()
    End Sub

    Private Sub MNU_mise_bas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_mise_bas.Click
        Dim Numero_bande As FRM_saisie_num_bande
        Dim Mise_bas As FRM_saisie_mise_bas
        Numero_bande = New FRM_saisie_num_bande
        Numero_bande.Tag = "MB"
        Numero_bande.ShowDialog()
        If NO_BANDE_ACTIVE <> "" Then
            Mise_bas = New FRM_saisie_mise_bas
            Mise_bas.ShowDialog()
        End If

    End Sub

    Private Sub MNU_mort_jour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_mort_jour.Click
        Dim Numero_bande As FRM_saisie_num_bande
        Dim Mort_bande As FRM_mort_bande
        Numero_bande = New FRM_saisie_num_bande
        Numero_bande.Tag = "MJ"
        Numero_bande.ShowDialog()
        If NO_BANDE_ACTIVE <> "" Then
            Mort_bande = New FRM_mort_bande
            Mort_bande.ShowDialog()
        End If
    End Sub

    Private Sub MNU_mort_cage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_mort_cage.Click
        Dim Numero_bande As FRM_saisie_num_bande
        Dim Mort_cage As FRM_mort_cage
        Numero_bande = New FRM_saisie_num_bande
        Numero_bande.Tag = "MC"
        Numero_bande.ShowDialog()
        If NO_BANDE_ACTIVE <> "" Then
            Mort_cage = New FRM_mort_cage
            Mort_cage.ShowDialog()
        End If
    End Sub

    Private Sub MNU_cage_bande_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_cage_bande.Click
        Dim Numero_bande As FRM_saisie_num_bande
        Dim Change_cage As FRM_change_cage2
        Numero_bande = New FRM_saisie_num_bande
        Numero_bande.Tag = "CA"
        Numero_bande.ShowDialog()
        If NO_BANDE_ACTIVE <> "" Then
            Change_cage = New FRM_change_cage2
            Change_cage.ShowDialog()
        End If
    End Sub

    Private Sub MNU_fiche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_fiche.Click
        Dim Numero_lapine As FRM_saisie_num_lapine
        Numero_lapine = New FRM_saisie_num_lapine
        Numero_lapine.ShowDialog()
    End Sub

    Private Sub MNU_cage_mere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_cage_mere.Click
        Dim Change_cage As FRM_change_cage
        Change_cage = New FRM_change_cage()
        UNE_SEULE_SAISIE = False
        ' CAGES.DAT is loaded through Fichier_lire_tout_CA before the cage form opens.
        Fichier_lire_tout_CA("CAGES.DAT")
        Change_cage.ShowDialog()
    End Sub

    Private Sub MNU_identification_petit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_identification_petit.Click
        Dim Identification As FRM_identification_petit
        Dim Saisie_num_bande As FRM_saisie_num_bande
        Saisie_num_bande = New FRM_saisie_num_bande
        Saisie_num_bande.Tag = "ID"
        Saisie_num_bande.ShowDialog()
        If NO_BANDE_ACTIVE <> "" Then
            Identification = New FRM_identification_petit
            Identification.ShowDialog()
        End If
    End Sub

    Private Sub MNU_sorties_petits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_sorties_petits.Click
        Dim Sortie_petit As FRM_sortie_petit
        Sortie_petit = New FRM_sortie_petit()
        Sortie_petit.ShowDialog()
    End Sub

    Private Sub MNU_effacer_fiches_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_effacer_fiches.Click
        ' Button1, Yes, is the default. On Yes, the two record files and their two .IDX index
        ' files are deleted wherever they exist.
        If MessageBox.Show("Etes-vous sur de vouloir effacer toutes les fiches ?", _
        "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
           MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            If File.Exists(REP_PSION + "PORTEE.DAT") Then
                File.Delete(REP_PSION + "PORTEE.DAT")
            End If
            If File.Exists(REP_PSION + "IDENT.DAT") Then
                File.Delete(REP_PSION + "IDENT.DAT")
            End If
            If File.Exists(REP_PSION + "PORTEE.IDX") Then
                File.Delete(REP_PSION + "PORTEE.IDX")
            End If
            If File.Exists(REP_PSION + "IDENT.IDX") Then
                File.Delete(REP_PSION + "IDENT.IDX")
            End If
            MessageBox.Show("Ok, les fiches sont supprimees !")
        End If
    End Sub

    ''' <summary>
    ''' The band dialog is shown with Tag "PI". A band whose IDENTIFICATION_PORTEE entry is non-zero
    ''' goes to FRM_pesee_int; any other band goes to FRM_pesee_bande after the Tag is switched to
    ''' "PO".
    ''' </summary>
    Private Sub MNU_pesee_mere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_pesee_mere.Click
        Dim Numero_bande As FRM_saisie_num_bande
        Numero_bande = New FRM_saisie_num_bande
        Numero_bande.Tag = "PI"
        Numero_bande.ShowDialog()
        If NO_BANDE_ACTIVE <> "" Then
            If IDENTIFICATION_PORTEE(RANG_BANDE_ACTIVE) <> 0 Then
                Dim Pesee_int As FRM_pesee_int
                Pesee_int = New FRM_pesee_int
                Pesee_int.ShowDialog()
            Else
                Dim Pesee_bande As FRM_pesee_bande
                Numero_bande.Tag = "PO"
                Pesee_bande = New FRM_pesee_bande
                Pesee_bande.ShowDialog()
            End If
        End If
    End Sub

    Private Sub MNU_pesee_precheptel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_pesee_precheptel.Click
        Dim Numero_bande As FRM_saisie_num_bande
        Dim Pesee_precheptel As FRM_pesee_precheptel
        Numero_bande = New FRM_saisie_num_bande
        Numero_bande.Tag = "PP"
        Numero_bande.ShowDialog()
        If NO_BANDE_ACTIVE <> "" Then
            Numero_bande.Tag = "PP"
            Pesee_precheptel = New FRM_pesee_precheptel
            Pesee_precheptel.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and the first match wins. A CENG&lt;band&gt;.DAT file selects
    ''' fattening weighing. Otherwise, identified litters without PETITS_IDENTIFIES_AU_SEVRAGE
    ''' select FRM_pesee_int. Otherwise, a LISTEP&lt;band&gt;.DAT file selects FRM_poidsv, and
    ''' failing all of these FRM_pesee_bande opens. For example, NO_BANDE_ACTIVE "5" looks for
    ''' CENG5.DAT.
    ''' </summary>
    Private Sub MNU_pesee_bande_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_pesee_bande.Click

        Dim Numero_bande As FRM_saisie_num_bande
        Dim Pesee_bande As FRM_pesee_bande
        Dim Pesee_eng As FRM_pesee_eng
        Dim Pesee_int As FRM_pesee_int
        Dim Pesee_v As FRM_poidsv
        Numero_bande = New FRM_saisie_num_bande
        Pesee_v = New FRM_poidsv
        Numero_bande.Tag = "PO"
        Numero_bande.ShowDialog()
        If NO_BANDE_ACTIVE <> "" Then

            'Pas de lapines identifiees mais engraissement au poids v
            If File.Exists(REP_PSION + "CENG" + NO_BANDE_ACTIVE + ".DAT") Then
                Pesee_eng = New FRM_pesee_eng
                Pesee_eng.ShowDialog()
            ElseIf IDENTIFICATION_PORTEE(RANG_BANDE_ACTIVE) And _
                Not PETITS_IDENTIFIES_AU_SEVRAGE Then
                Numero_bande.Tag = "PI"
                Pesee_int = New FRM_pesee_int
                Pesee_int.ShowDialog()
            ElseIf File.Exists(REP_PSION + "LISTEP" + NO_BANDE_ACTIVE + ".DAT") Then
                Numero_bande.Tag = "PV"
                Pesee_v = New FRM_poidsv
                Pesee_v.ShowDialog()
            Else
                Numero_bande.Tag = "PO"
                Pesee_bande = New FRM_pesee_bande
                Pesee_bande.ShowDialog()
            End If
        End If

    End Sub
    ''' <summary>
    ''' The weighing of identified young, as in the identified-litter branch of Mere > Pesee: a band
    ''' without identified litters has no young to weigh.
    ''' </summary>
    Private Sub MNU_pesee_int_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_pesee_int.Click
        Dim Numero_bande As FRM_saisie_num_bande
        Dim Pesee_int As FRM_pesee_int
        Numero_bande = New FRM_saisie_num_bande
        Numero_bande.Tag = "PI"
        Numero_bande.ShowDialog()
        If NO_BANDE_ACTIVE <> "" Then
            ' IDENTIFICATION_PORTEE is indexed by RANG_BANDE_ACTIVE, which is set alongside
            ' NO_BANDE_ACTIVE by the band dialog.
            If IDENTIFICATION_PORTEE(RANG_BANDE_ACTIVE) = 0 Then
                MessageBox.Show("Pas de petits identifies dans cette bande !")
            Else
                Pesee_int = New FRM_pesee_int
                Pesee_int.ShowDialog()
            End If
        End If
    End Sub

    Private Sub MNU_APropos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_APropos.Click
        Dim APropos As FRM_APropos
        APropos = New FRM_APropos
        APropos.ShowDialog()
    End Sub

    Private Sub MNU_balance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_balance.Click
        ' The scale and scale-test forms are opened through their default instances instead of new
        ' objects.
        FRM_Balance.ShowDialog()
    End Sub

    Private Sub MNU_test_balance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_test_balance.Click
        FRM_aff_poids.ShowDialog()
    End Sub

    Private Sub MNU_renum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_renum.Click
        Dim Renum As FRM_renum
        Renum = New FRM_renum
        UNE_SEULE_SAISIE = False
        Renum.ShowDialog()
    End Sub

    Private Sub MNU_calculette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Calc.ShowDialog()
    End Sub

    ''' <summary>
    ''' Clearing the selection disables the menus again. Picking an operator refreshes them and
    ''' stores that operator's code.
    ''' </summary>
    Private Sub CBX_operateur_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBX_operateur.SelectedIndexChanged
        If CBX_operateur.SelectedIndex < 0 Then
            Disable_menu()
        Else
            Rafraichit_menu()
            CODE_OPERATEUR = CShort(CType(CBX_operateur.SelectedItem, ItemData).Value)
        End If

    End Sub

    ''' <summary>
    ''' SerialPort raises DataReceived on a worker thread, so the UI is reached only through Invoke.
    ''' The Static data buffer persists between calls and keeps any reading not yet terminated by a
    ''' carriage return.
    ''' </summary>
    Private Sub SEP_poids_DataReceived_1(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SEP_poids.DataReceived
        Static data As String = ""
        Dim i As Integer
        Dim nb As Integer = SEP_poids.BytesToRead
        ' VB array bounds are inclusive, so buff holds nb + 1 chars. Only the nblus chars actually
        ' read are appended.
        Dim buff(nb) As Char
        Dim nblus As Integer = SEP_poids.Read(buff, 0, nb)
        data += New String(buff, 0, nblus)

        ' Vérifier si l'octet retour chariot est présent
        i = data.IndexOf(vbCr)
        ' Every carriage-return-terminated reading is handled in turn. For example, with
        ' data = "12.5" & vbCr & "13.0" & vbCr, "12.5" then "13.0" are displayed and data ends
        ' empty.
        While i > -1

            ' Récupérer le résultat (toutes les données reçues avant la touche retour chariot)
            Dim resultat As String = data.Substring(0, i)

            ' Sauvegarder les données non encore traitées (reçues après la touche retour chariot)
            data = data.Substring(i + 1)

            ' Appel de la fonction Afficher_reception avec le descripteur sur le thread qui a créé les objets graphiques
            Dim delg As RecupSerie.DelegateAfficher_reception = AddressOf RecupSerie.Afficher_reception
            ' Invoke blocks this serial thread until the delegate has run on the form's thread, so
            ' readings are handed over one at a time and in order.
            Invoke(delg, New Object() {resultat})
            i = data.IndexOf(vbCr)
        End While

    End Sub

    ''' <summary>
    ''' Stock entry follows the same pattern, with Tag "ST", and FRM_stock opens only once a band is
    ''' chosen.
    ''' </summary>
    Private Sub MNU_stocks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_stocks.Click
        Dim Numero_bande As FRM_saisie_num_bande
        Dim Stock_niveau As FRM_stock
        Numero_bande = New FRM_saisie_num_bande
        Numero_bande.Tag = "ST"
        Numero_bande.ShowDialog()
        If NO_BANDE_ACTIVE <> "" Then
            Stock_niveau = New FRM_stock()
            Stock_niveau.ShowDialog()
        End If
    End Sub
End Class

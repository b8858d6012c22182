' Lets the operator enter the birth results of each mother in the active band, one card at a time.
' The cards live in the shared array Thinit.TMISEBAS and are indexed by Page, from 1 to
' Thinit.MAX. On its first activation the form builds an "@" file of expected births if that file
' is absent, using either the band file or the cage list. It then makes sure the working "MB" file
' and its "S" copy exist and loads the working file into the array. Moving between cards, going to
' a card or moving a mother first calls Enregistre_ecran, which copies the fields into the current
' record and writes it at its rank to both files; LostFocus handlers keep the reared, adopted and
' transferred counts consistent with the others. On closing, a comparison against the "@" file and
' the litter file decides whether every file of the date is deleted or registered through Fichier.
Option Explicit On

Imports System.IO

Public Class FRM_saisie_mise_bas

    Public Sub New()
        ' Only the designer setup runs here; files and shared state are loaded by the Activated
        ' handler.
        MyBase.New()

        'REMARQUE : L'appel de procédure est requis par le Concepteur Windows Form
        InitializeComponent()

        'Ajoutez une initialisation quelconque après l'appel InitializeComponent()

    End Sub

    ''' <summary>
    ''' Rank of the card on screen in Thinit.TMISEBAS, counted from 1. Activated sets it to 1,
    ''' navigation and go-to change it, and every save writes the card back at this rank.
    ''' </summary>
    Dim Page As Short
    Dim Nom_fichier As String
    Dim EnrMise_bas As TypMise_bas
    Dim EnrMise_bas_avant As TypMise_bas
    ''' <summary>
    ''' Rank of the card last swapped with the current one by a mother change, or 0. The "N" key in
    ''' the mother field swaps again with this card to undo the change; page moves and each new
    ''' mother entry reset it.
    ''' </summary>
    Dim Rang_permut_avant As Short
    ''' <summary>
    ''' Litter file for the same date and band, prefixed "MA". Activated may create it, and Closing
    ''' either deletes or registers it.
    ''' </summary>
    Dim Nom_fichier_portee As String
    ''' <summary>
    ''' Value that the crushed or sold field held when it got focus. It is put back when the new
    ''' value is refused.
    ''' </summary>
    Dim Valeur_avant As Short

    ''' <summary>
    ''' TBat, TSalle, NbBat and NbSalles hold a copy of the band's building and room lists, filled
    ''' by Sauve_salles while the cage-change dialog is open; slots 1 to the count are used.
    ''' </summary>
    Dim TBat() As Integer
    Dim TSalle() As Integer
    Dim NbBat As Short
    Dim NbSalles As Short
    ''' <summary>
    ''' Mother number shown when the card was prepared. The "N" key puts it back when no swap is
    ''' pending.
    ''' </summary>
    Dim Lap_prec As Integer
    ''' <summary>
    ''' True until the first activation has loaded the files. Closed sets it again so the next
    ''' opening reloads, and the mother field's LostFocus does nothing while it is True.
    ''' </summary>
    Dim Rafraichir As Boolean = True
    Dim Date_saillie As Date
    ''' <summary>
    ''' Set to the "CA" file name only when cage changes are entered at birth; otherwise it stays
    ''' unset, and Closing then registers no cage file.
    ''' </summary>
    Dim Nom_fichier_cages As String

    ''' <summary>
    ''' Validates the card for pigs, then stores the on-screen values in Thinit.TMISEBAS(Page) and
    ''' writes that record at rank Page to the working file and to the "S" file. It returns False
    ''' only when a pig birth date is refused. In that case the record is not taken from the screen,
    ''' and page moves and go-to stay on the current card.
    ''' </summary>
    Private Function Enregistre_ecran() As Boolean

        Dim compteur As Short
        Dim Lapine As TypFemelle
        Dim Cage As TypCage
        Dim Fil_mb As FileStream
        Dim Brd_mb As BinaryReader
        Dim Lapine_existe As Short
        Dim Rang_dans_bande As Short
        Dim Rang_bande_maxi As Short

        Dim Nb_eleves_acreditif As Integer
        Dim OK As Boolean = True

        If Thinit.ESPECE = "PORCS" Then

            ' For pigs the birth date must lie between 30 days before now and now. A date 31 days
            ' back, or one tomorrow, is refused with a message and the screen is not stored.
            If CDate(Fichier.ChaineToDate(DAT_date_mb.Text)) < Now.AddDays(-30) Then
                MessageBox.Show("Impossible de saisir si loin dans le passe, corrigez votre date !")
                OK = False
            ElseIf CDate(Fichier.ChaineToDate(DAT_date_mb.Text)) > Now Then
                MessageBox.Show("Impossible d'identifier des petits sur cette bande !")
                OK = False
            End If

        End If

        If OK Then

            ' On regarde si fichier mb pas encore cree
            If Not File.Exists(Thinit.REP_PSION & Nom_fichier) Then
                File.Copy(Thinit.REP_PSION & "S" & Mid$(Nom_fichier, 2), Thinit.REP_PSION & Nom_fichier)
                Fichier.Fichier_lire_tout_MB(Nom_fichier)
            End If

            ' Runs the reared-count rule again so that adopted and transferred match the reared
            ' count even if that field never lost focus. In mode 3 the reared count is derived
            ' from the others and is left alone.
            If NUM_nb_eleves.Visible And Thinit.MODE_SAISIE_MB <> 3 Then
                NUM_nb_eleves_LostFocus(NUM_nb_eleves, New System.EventArgs)
            End If

            ' A nonzero mother number copies every count field into the record. Zero empties the
            ' card, including its update flag and operator code.
            If Val(Me.NUM_lapine.Text) <> 0 Then

                ' Si l'utilisateur s'est trompe entre splay_leg et vifs
                If Val(Me.NUM_splay_leg.Text) > Val(Me.NUM_nb_vifs.Text) Then
                    MessageBox.Show("Le nombre de splay leg est superieur au nombre de nes vifs, je le remets a " & Me.NUM_nb_vifs.Text & " !")
                    Me.NUM_splay_leg.Text = Me.NUM_nb_vifs.Text
                End If

                '---> Seulement si No mere different de 0
                Thinit.TMISEBAS(Page).DateMiseBas = Fichier.ChaineToDate(Me.DAT_date_mb.Text)
                ' Val reads empty or non-numeric text as 0, and CShort/CInt round the result into
                ' the record's fields.
                Thinit.TMISEBAS(Page).NumFemelle = CInt(Val(Me.NUM_lapine.Text))
                Thinit.TMISEBAS(Page).NbNesMorts = CShort(Val(Me.NUM_nb_morts.Text))
                Thinit.TMISEBAS(Page).NbNesVifs = CShort(Val(Me.NUM_nb_vifs.Text))
                Thinit.TMISEBAS(Page).NbElimines = CShort(Val(Me.NUM_elimines_mise_bas.Text))
                Thinit.TMISEBAS(Page).NbMorts1j = CShort(Val(Me.NUM_morts1j.Text))
                Thinit.TMISEBAS(Page).NbEcr1j = CShort(Val(Me.NUM_ecr1j.Text))       ' 4.5.5
                Thinit.TMISEBAS(Page).NbMo = CShort(Val(Me.NUM_momifies.Text))       ' 4.6.115
                Thinit.TMISEBAS(Page).NbW1j = CShort(Val(Me.NUM_splay_leg.Text))       ' 4.6.115
                Thinit.TMISEBAS(Page).NbAdoptes = CShort(Val(Me.NUM_adoptes.Text))
                Thinit.TMISEBAS(Page).NbPasses = CShort(Val(Me.NUM_passes.Text))
                Thinit.TMISEBAS(Page).NbVendus = CShort(Val(Me.NUM_vendus.Text))
                ' Only filled cards are stamped with the current operator code; an emptied card
                ' gets 0 below.
                Thinit.TMISEBAS(Page).CodeOperateur = Thinit.CODE_OPERATEUR

            Else
                '---> Si num mere est a zero, on repasse tout a 0...
                Thinit.TMISEBAS(Page).DateMiseBas = Fichier.fromOldDate(0)
                ' The date and counts are reset so the card looks unfilled. The update flag is
                ' cleared only in this branch; a filled card keeps the flag it was loaded with.
                Thinit.TMISEBAS(Page).NumFemelle = 0
                Thinit.TMISEBAS(Page).NbNesMorts = 0
                Thinit.TMISEBAS(Page).NbNesVifs = 0
                Thinit.TMISEBAS(Page).NbElimines = 0
                Thinit.TMISEBAS(Page).NbMorts1j = 0
                Thinit.TMISEBAS(Page).NbEcr1j = 0               ' 4.5.5
                Thinit.TMISEBAS(Page).NbMo = 0               ' 4.6.115
                Thinit.TMISEBAS(Page).NbW1j = 0               ' 4.6.1.1.5
                Thinit.TMISEBAS(Page).NbAdoptes = 0
                Thinit.TMISEBAS(Page).NbPasses = 0
                Thinit.TMISEBAS(Page).NbVendus = 0

                Thinit.TMISEBAS(Page).Maj = 0
                Thinit.TMISEBAS(Page).CodeOperateur = 0

            End If
            ' Written at rank Page of the working file, so the order of records in the file must
            ' match the order of the array.
            Thinit.TMISEBAS(Page).PutInstance(Thinit.REP_PSION & Nom_fichier, Page)
        End If

        ' The "S" copy receives the record whether or not validation passed. After a refused date
        ' it receives the record as it stood before this call.
        Thinit.TMISEBAS(Page).PutInstance(Thinit.REP_PSION & "S" & Mid$(Nom_fichier, 2), Page)
        Return OK

    End Function

    ''' <summary>
    ''' Saves the card and shows the previous one. The pending swap undo is dropped first, so "N"
    ''' cannot undo across cards; if the save is refused, the current card stays.
    ''' </summary>
    Private Sub Page_precedente()

        Dim iii As Short

        Rang_permut_avant = 0

        If Enregistre_ecran() Then

            Page -= CShort(1)
            Prepare_ecran()

        End If


    End Sub
    ''' <summary>
    ''' Saves the card and shows the next one. The Right key reaches this only when Next is showing,
    ''' while some Enter handlers call the Next click directly.
    ''' </summary>
    Private Sub Page_suivante()

        Rang_permut_avant = 0

        If Enregistre_ecran() Then

            Page += CShort(1)
            Prepare_ecran()

        End If

    End Sub
    ''' <summary>
    ''' Exchanges the contents of cards Rang and Page while each card keeps its own building, room
    ''' and cage, then writes both to the working file and swaps them in the array. The Page
    ''' parameter hides the form field of the same name. Full copies of both records are built
    ''' through the constructor before any location is changed. Calling it twice with the same pair
    ''' restores both cards, which the "N" undo relies on. Only the working file is written here;
    ''' the "S" copy receives these cards only when each one is saved again.
    ''' </summary>
    Private Sub Permute_cages(ByVal Rang As Integer, ByVal Page As Integer)
        Dim Enr As TypMise_bas
        Dim Enr_avant As TypMise_bas

        Enr = New TypMise_bas(Thinit.TMISEBAS(Page).NumBatiment, Thinit.TMISEBAS(Page).NumSalle, _
         Thinit.TMISEBAS(Page).NumCage, Thinit.TMISEBAS(Page).NumFemelle, Thinit.TMISEBAS(Page).RangBande, _
         Thinit.TMISEBAS(Page).RangIA, Thinit.TMISEBAS(Page).Maj, Thinit.TMISEBAS(Page).DateSaillie, _
         Thinit.TMISEBAS(Page).DateMiseBas, Thinit.TMISEBAS(Page).NbNesMorts, Thinit.TMISEBAS(Page).NbNesVifs, _
         Thinit.TMISEBAS(Page).NbElimines, Thinit.TMISEBAS(Page).NbMorts1j, Thinit.TMISEBAS(Page).NbEcr1j, _
         Thinit.TMISEBAS(Page).NbMo, Thinit.TMISEBAS(Page).NbW1j, Thinit.TMISEBAS(Page).NbAdoptes, _
         Thinit.TMISEBAS(Page).NbPasses, Thinit.TMISEBAS(Page).NbVendus, Thinit.TMISEBAS(Page).PoidsFemelle, _
         Thinit.TMISEBAS(Page).PoidsPortee, Thinit.TMISEBAS(Page).Moment, Thinit.TMISEBAS(Page).CodeFamille, Thinit.TMISEBAS(Page).CodeOperateur, Thinit.TMISEBAS(Page).Planate)
        Enr_avant = New TypMise_bas(Thinit.TMISEBAS(Rang).NumBatiment, Thinit.TMISEBAS(Rang).NumSalle, _
         Thinit.TMISEBAS(Rang).NumCage, Thinit.TMISEBAS(Rang).NumFemelle, Thinit.TMISEBAS(Rang).RangBande, _
         Thinit.TMISEBAS(Rang).RangIA, Thinit.TMISEBAS(Rang).Maj, Thinit.TMISEBAS(Rang).DateSaillie, _
         Thinit.TMISEBAS(Rang).DateMiseBas, Thinit.TMISEBAS(Rang).NbNesMorts, Thinit.TMISEBAS(Rang).NbNesVifs, _
         Thinit.TMISEBAS(Rang).NbElimines, Thinit.TMISEBAS(Rang).NbMorts1j, Thinit.TMISEBAS(Rang).NbEcr1j, _
         Thinit.TMISEBAS(Rang).NbMo, Thinit.TMISEBAS(Rang).NbW1j, Thinit.TMISEBAS(Rang).NbAdoptes, _
         Thinit.TMISEBAS(Rang).NbPasses, Thinit.TMISEBAS(Rang).NbVendus, Thinit.TMISEBAS(Rang).PoidsFemelle, _
         Thinit.TMISEBAS(Rang).PoidsPortee, Thinit.TMISEBAS(Rang).Moment, Thinit.TMISEBAS(Rang).CodeFamille, Thinit.TMISEBAS(Rang).CodeOperateur, Thinit.TMISEBAS(Rang).Planate)

        '---> Le contenu
        Enr_avant.NumBatiment = Thinit.TMISEBAS(Page).NumBatiment
        Enr_avant.NumSalle = Thinit.TMISEBAS(Page).NumSalle
        Enr_avant.NumCage = Thinit.TMISEBAS(Page).NumCage

        ' Card Rang's contents, now carrying card Page's location, are written at rank Page.
        Enr_avant.PutInstance(Thinit.REP_PSION & Nom_fichier, Page)

        ' Card Page's contents take card Rang's location and go to rank Rang.
        Enr.NumBatiment = Thinit.TMISEBAS(Rang).NumBatiment
        Enr.NumSalle = Thinit.TMISEBAS(Rang).NumSalle
        Enr.NumCage = Thinit.TMISEBAS(Rang).NumCage

        Enr.PutInstance(Thinit.REP_PSION & Nom_fichier, Rang)

        ' The array is swapped last, after both locations have been read from it unchanged.
        Thinit.TMISEBAS(Rang) = Enr
        Thinit.TMISEBAS(Page) = Enr_avant

    End Sub
    ''' <summary>
    ''' Fills the screen from Thinit.TMISEBAS(Page). It sets the title, adding building and room
    ''' only when the band spans more than one of each, then the counts, the focus, which fields can
    ''' be edited, and which navigation buttons show. It reads only the array, so callers must set
    ''' Page and finish any swap before calling it.
    ''' </summary>
    Private Sub Prepare_ecran()

        Me.LBL_titre_form.Text = "Mise bas"
        EnrMise_bas_avant = Thinit.TMISEBAS(Page)

        If Thinit.NB_BATIMENTS_BANDE > 1 Then
            ' With one building and one room in the band, the title shows only the cage.
            Me.LBL_titre_form.Text = LBL_titre_form.Text & " Bat " & Thinit.TMISEBAS(Page).NumBatiment
        End If

        If Thinit.NB_SALLES_BANDE > 1 Then
            Me.LBL_titre_form.Text = LBL_titre_form.Text & " Salle " & Thinit.TMISEBAS(Page).NumSalle
        End If

        Me.LBL_titre_form.Text = LBL_titre_form.Text & " Cage " & Thinit.TMISEBAS(Page).NumCage

        Me.LBL_gestion_famille.Text = ""
        ' The family line is shown only when families are managed, but its text is built in both
        ' cases.
        If Thinit.GESTION_FAMILLES Then
            Me.LBL_gestion_famille.Visible = True
        Else
            Me.LBL_gestion_famille.Visible = False
        End If
        Me.LBL_gestion_famille.Text = "Famille: "
        If Thinit.TMISEBAS(Page).CodeFamille <> 0 Then
            Me.LBL_gestion_famille.Text = Me.LBL_gestion_famille.Text & Thinit.TMISEBAS(Page).CodeFamille
        Else
            Me.LBL_gestion_famille.Text = Me.LBL_gestion_famille.Text & "54812654"
        End If
        ' fin appel f.GESTION_FAMILLES

        If Fichier.toOldDate(Thinit.TMISEBAS(Page).DateMiseBas) = 0 Then
            DAT_date_mb.Text = Thinit.DATE_ACTIVE
        Else
            DAT_date_mb.Text = Thinit.TMISEBAS(Page).DateMiseBas
        End If

        Me.NUM_lapine.Text = Thinit.TMISEBAS(Page).NumFemelle
        ' Lap_prec keeps the mother number just shown, for the "N" key; the field holds the
        ' record's number here, so CInt can convert it.
        Lap_prec = CInt(Me.NUM_lapine.Text)
        Me.NUM_nb_vifs.Text = Thinit.TMISEBAS(Page).NbNesVifs
        Me.NUM_nb_morts.Text = Thinit.TMISEBAS(Page).NbNesMorts
        Me.NUM_adoptes.Text = Thinit.TMISEBAS(Page).NbAdoptes
        Me.NUM_passes.Text = Thinit.TMISEBAS(Page).NbPasses
        Me.NUM_vendus.Text = Thinit.TMISEBAS(Page).NbVendus
        Me.NUM_elimines_mise_bas.Text = Thinit.TMISEBAS(Page).NbElimines
        Me.NUM_morts1j.Text = Thinit.TMISEBAS(Page).NbMorts1j
        Me.NUM_ecr1j.Text = Thinit.TMISEBAS(Page).NbEcr1j
        Me.NUM_splay_leg.Text = Thinit.TMISEBAS(Page).NbW1j
        Me.NUM_momifies.Text = Thinit.TMISEBAS(Page).NbMo
        ' 4.6.1.3
        Me.NUM_nb_eleves.Text = CStr(Val(Me.NUM_nb_vifs.Text) + Val(Me.NUM_adoptes.Text) - Val(Me.NUM_passes.Text) - Val(Me.NUM_vendus.Text) - Val(Me.NUM_elimines_mise_bas.Text) - Val(Me.NUM_morts1j.Text))

        ' The reared count was just set to live-born + adopted − transferred − sold − culled −
        ' dead at day 1, e.g. 10 + 2 − 1 − 0 − 1 − 1 = 9. Focus then goes to the birth date for
        ' pigs, to the mother number when cages can change, and otherwise to the live-born count.
        If Thinit.ESPECE = "PORCS" Then
            If DAT_date_mb.Visible Then
                DAT_date_mb.Focus()
            End If
        ElseIf Thinit.SAISIE_CHANGEMENT_CAGE_MB Then
            If Me.NUM_lapine.Visible Then
                Me.NUM_lapine.Focus()
            End If
        Else
            If Me.NUM_nb_vifs.Visible Then
                Me.NUM_nb_vifs.Focus()
            End If
        End If

        ' Without a mating date every count field is locked and the reared count forced to 0,
        ' while the mother number stays editable. Any card with a mating date gets all count
        ' fields enabled again, including the reared count that entry mode 3 disabled during
        ' activation.
        If Fichier.toOldDate(Thinit.TMISEBAS(Page).DateSaillie) = 0 Then
            ' La date de saillie n'existe pas, donc le fichier PSION a ete saisi par l'utilisateur
            'et la femelle n'est pas vide
            DAT_date_mb.Enabled = False
            NUM_nb_vifs.Enabled = False
            NUM_nb_morts.Enabled = False
            NUM_adoptes.Enabled = False
            NUM_passes.Enabled = False
            NUM_vendus.Enabled = False
            NUM_elimines_mise_bas.Enabled = False
            NUM_morts1j.Enabled = False
            NUM_ecr1j.Enabled = False
            NUM_splay_leg.Enabled = False
            NUM_momifies.Enabled = False
            NUM_nb_eleves.Enabled = False
            Me.NUM_nb_eleves.Text = CStr(0)
        Else
            DAT_date_mb.Enabled = True
            NUM_nb_vifs.Enabled = True
            NUM_nb_morts.Enabled = True
            NUM_adoptes.Enabled = True
            NUM_passes.Enabled = True
            NUM_vendus.Enabled = True
            NUM_elimines_mise_bas.Enabled = True
            NUM_morts1j.Enabled = True
            NUM_ecr1j.Enabled = True
            NUM_splay_leg.Enabled = True
            NUM_momifies.Enabled = True
            NUM_nb_eleves.Enabled = True
        End If

        ' Previous shows from card 2 onward and Next up to card Thinit.MAX. The Left and Right
        ' keys test these same Visible flags before moving.
        If Page > 1 Then
            CMD_precedent.Visible = True
            CMD_precedent.Enabled = True
        Else
            Me.CMD_precedent.Visible = False
            Me.CMD_precedent.Enabled = False
        End If

        If Page < Thinit.MAX Then
            CMD_suivant.Visible = True
            CMD_suivant.Enabled = True
        Else
            Me.CMD_suivant.Visible = False
            Me.CMD_suivant.Enabled = False
        End If


        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Linear search of cards 1 to Thinit.MAX for a mother number. It returns the first matching
    ''' rank, or 0 when there is none. Searching for 0 would find the first empty card, so both
    ''' callers set 0 aside before calling.
    ''' </summary>
    Private Function Renvoie_rang_lapine(ByVal No_lapine As Integer) As Integer

        Dim iii As Short = 1
        Dim trouve As Short = 0
        While iii <= Thinit.MAX And trouve = 0

            If No_lapine = Thinit.TMISEBAS(iii).NumFemelle Then
                trouve = 1
            Else
                iii += CShort(1)
            End If

        End While

        If trouve <> 0 Then
            Return iii
        Else
            Return 0
        End If

    End Function
    ''' <summary>
    ''' Puts back the band's room and building lists saved by Sauve_salles, replacing whatever the
    ''' cage-change dialog left in those shared fields. Both arrays are rebuilt with slot 0 unused.
    ''' </summary>
    Private Sub Restore_salles()

        Dim iii As Integer

        Thinit.NB_SALLES_BANDE = NbSalles
        ReDim Thinit.NO_SALLE_BANDE(NbSalles)
        For iii = 1 To NbSalles
            Thinit.NO_SALLE_BANDE(iii) = TSalle(iii)
        Next iii

        Thinit.NB_BATIMENTS_BANDE = NbBat
        ReDim Thinit.NO_BATIMENT_BANDE(NbBat)
        For iii = 1 To NbBat
            Thinit.NO_BATIMENT_BANDE(iii) = TBat(iii)
        Next iii

    End Sub
    ''' <summary>
    ''' Copies the band's room and building counts and numbers, slots 1 to the count, into form
    ''' fields. It must run before Restore_salles; otherwise Restore_salles would install empty
    ''' lists.
    ''' </summary>
    Private Sub Sauve_salles()

        Dim iii As Integer

        NbSalles = Thinit.NB_SALLES_BANDE
        ReDim TSalle(NbSalles)
        For iii = 1 To NbSalles
            TSalle(iii) = Thinit.NO_SALLE_BANDE(iii)
        Next iii

        NbBat = Thinit.NB_BATIMENTS_BANDE
        ReDim TBat(NbBat)
        For iii = 1 To NbBat
            TBat(iii) = Thinit.NO_BATIMENT_BANDE(iii)
        Next iii

    End Sub

    ''' <summary>
    ''' One handler for the form and every input. The arrow keys move focus or change card, F1 goes
    ''' to a card or a mother, F2 opens the calculator, Escape closes, and Enter opens the litter
    ''' form or moves on. Handled is set first for every key.
    ''' </summary>
    Private Sub Saisie_mise_bas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, _
        CMD_allera.KeyDown, CMD_deplacer.KeyDown, CMD_precedent.KeyDown, CMD_suivant.KeyDown, DAT_date_mb.KeyDown, _
        NUM_adoptes.KeyDown, NUM_elimines_mise_bas.KeyDown, NUM_lapine.KeyDown, NUM_momifies.KeyDown, NUM_morts1j.KeyDown, _
        NUM_nb_eleves.KeyDown, NUM_nb_morts.KeyDown, NUM_nb_vifs.KeyDown, NUM_passes.KeyDown, NUM_splay_leg.KeyDown, _
        NUM_vendus.KeyDown, BUT_fermer.KeyDown
        e.Handled = True

        Select Case e.KeyCode

            Case Keys.Up
                Fichier.Controle_precedent(CType(sender, Control))

            '---> Fleche bas, on descend le focus vers le bas
            Case Keys.Down
                Fichier.Controle_suivant(CType(sender, Control))

            ' Left and Right act only when the matching button shows, which keeps these keys
            ' between card 1 and card Thinit.MAX.
            Case Keys.Left
                If CMD_precedent.Visible Then
                    CMD_precedent.Focus()
                    Page_precedente()
                End If

            Case Keys.Right
                If CMD_suivant.Visible Then
                    CMD_suivant.Focus()
                    Page_suivante()
                End If

            Case Keys.F1   ' Touches re'serve'es '04/11/96
                CMD_allera_Click(sender, e)

            Case Keys.F2
                Calc.ShowDialog()

            Case Keys.Escape
                Me.Close()

            ' When litters are entered at birth and young are not identified at weaning, Enter
            ' opens the litter form: always when Ident_portee = 1, otherwise only once live-born
            ' is nonzero. In every other case it moves to the next control.
            Case Keys.Enter   ' Touches re'serve'es '04/11/96
                '---> Affichage de la portée a partir du num_lapine toujours !!!

                If Thinit.Ident_portee <> 0 And Not Thinit.PETITS_IDENTIFIES_AU_SEVRAGE Then

                    If Thinit.Ident_portee = 1 Then
                        MNU_portee_Click(sender, e)
                    ElseIf Val(Me.NUM_nb_vifs.Text) <> 0 Then
                        MNU_portee_Click(sender, e)
                    End If

                Else
                    e.Handled = True
                    Fichier.Controle_suivant(CType(sender, Control))
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Reads record Rang of the band file BANDE&lt;n&gt;.DAT into Lapine, opening and closing the
    ''' file on each call. Rang is the band-file rank returned by Fichier.Lapine_existe.
    ''' </summary>
    Private Sub Lit_femelle(ByVal Rang As Short, ByRef Lapine As TypFemelle)

        Dim Fil_femelle As FileStream
        Dim Brd_femelle As BinaryReader

        Fil_femelle = File.Open(Thinit.REP_PSION & "BANDE" & Thinit.NO_BANDE_ACTIVE & ".DAT", FileMode.Open, IO.FileAccess.Read)
        Brd_femelle = New BinaryReader(Fil_femelle)
        Lapine = TypFemelle.GetInstance(Brd_femelle, Rang)
        Fil_femelle.Close()

    End Sub

    ''' <summary>
    ''' The body runs only while Rafraichir is True, which is on the first activation after opening,
    ''' so coming back from a dialog does not reload the files. It sets field visibility by species
    ''' and entry mode, prepares the "@" and working files, loads the array and shows card 1.
    ''' </summary>
    Private Sub FRM_saisie_mise_bas_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        Dim iii As Short
        Dim Lapine As TypFemelle
        Dim POIDS As New FRM_poids
        Dim Fil_femelle As FileStream
        Dim Brd_femelle As BinaryReader
        Dim Encore_porte As Short
        Dim Rang_femelle As Short
        Dim Rang_IA As Short
        Dim Dte_debut As Date
        Dim Mise_bas_theo As Date
        Dim Adoption_possible As Boolean
        Dim Fil_femelle_theo As FileStream
        Dim Brd_femelle_theo As BinaryReader
        Dim Fil_MisebasTh As FileStream
        Dim Brd_MisebasTh As BinaryWriter
        Dim Fil_bande As FileStream
        Dim Brd_bande As BinaryReader

        Dim Mise_bas_ecran As TypMise_bas
        Dim Ok As Boolean
        Dim Lapine_bande As TypFemelle


        If Rafraichir Then

            ' Shared marker set while this form is open. Closed clears it and the incident menu
            ' sets it again.
            Thinit.PROVENANCE = "MISE-BAS"

            ' Ident_portee takes the band's setting under trial follow-up and is 0 otherwise. A
            ' value of 1 makes the litter form the source of the birth counts, and the count
            ' fields then swallow typing.
            Encore_porte = Thinit.IDENTIFICATION_PORTEE(Thinit.RANG_BANDE_ACTIVE)
            If Thinit.SUIVI_ESSAIS And (Encore_porte <> 0 Or Thinit.ESPECE = "PORCS") Then
                Thinit.Ident_portee = Encore_porte
            Else
                Thinit.Ident_portee = 0
            End If

            ' Rabbits get no birth date field. The litter menu is enabled only when litters are
            ' entered at birth.
            If Thinit.ESPECE = "LAPINS" Then
                DAT_date_mb.Visible = False
                LBL_date_mb.Visible = False
            Else
                DAT_date_mb.Visible = True
                LBL_date_mb.Visible = True
            End If

            If Thinit.Ident_portee <> 0 Then
                MNU_portee.Enabled = True
            Else
                MNU_portee.Enabled = False
            End If

            ' Both names combine the active date as ddMMyy with the band number as extension: "MB"
            ' is the birth file and "MA" the litter file.
            Nom_fichier = "MB" & Format(Thinit.DATE_ACTIVE, "ddMMyy") & "." & Thinit.NO_BANDE_ACTIVE
            Nom_fichier_portee = "MA" & Format(Thinit.DATE_ACTIVE, "ddMMyy") & "." & Thinit.NO_BANDE_ACTIVE


            ' In cage-change mode the cage menu item is removed and the Move button shown instead.
            ' The "@" file is then built from the cage list.
            If Thinit.SAISIE_CHANGEMENT_CAGE_MB Then
                Nom_fichier_cages = "CA" & Format(Thinit.DATE_ACTIVE, "ddMMyy") & "." & Thinit.NO_BANDE_ACTIVE
                Me.Menu1.MenuItems.Remove(Me.MNU_cage)
                Me.CMD_deplacer.Visible = True
            Else
                Me.CMD_deplacer.Visible = False
            End If

            ' 4.4.3.4 On saisit les vendus ds porcs, si porcs saisis différents,
            ' on met suivi reproducteurs à YES pour les porcs , mais en taille réelle a NO donc
            ' pour le contrôle des petits, cela ne suffit pas. Donc, nouvelle variable qui ne gère
            ' que le suivi au niveau de la bande (YES = saisie , NO = controles)
            If Thinit.SUIVI_REPRODUCTEURS And Not Thinit.SAISIE_VENDUS1J_BANDE Then
                Me.NUM_vendus.Visible = True
                Me.LBL_vendus.Visible = True
            Else
                Me.NUM_vendus.Visible = False
                Me.LBL_vendus.Visible = False
            End If

            Me.NUM_elimines_mise_bas.Visible = True
            Me.LBL_elimines_mise_bas.Visible = True

            ' Pigs hide adopted and transferred but show day-1 crushed, mummified and splay-leg.
            ' Other species show adopted, transferred, reared and day-1 dead, and hide the three
            ' pig-only counts.
            If Thinit.ESPECE = "PORCS" Then

                Me.NUM_adoptes.Visible = False
                Me.LBL_adoptes.Visible = False
                Me.NUM_passes.Visible = False
                Me.LBL_passes.Visible = False
                Me.NUM_nb_eleves.Visible = True
                Me.LBL_nb_eleves.Visible = True
                Me.NUM_morts1j.Visible = True
                Me.LBL_morts1j.Visible = True
                Me.NUM_ecr1j.Visible = True
                Me.LBL_ecr1j.Visible = True
                Me.NUM_momifies.Visible = True
                Me.LBL_momifies.Visible = True
                Me.NUM_splay_leg.Visible = True
                Me.LBL_splay_leg.Visible = True

            Else

                Me.NUM_adoptes.Visible = True
                Me.LBL_adoptes.Visible = True
                Me.NUM_passes.Visible = True
                Me.LBL_passes.Visible = True
                Me.NUM_nb_eleves.Visible = True
                Me.LBL_nb_eleves.Visible = True
                Me.NUM_morts1j.Visible = True
                Me.LBL_morts1j.Visible = True

                Me.NUM_ecr1j.Visible = False
                Me.LBL_ecr1j.Visible = False
                Me.NUM_momifies.Visible = False
                Me.LBL_momifies.Visible = False
                Me.NUM_splay_leg.Visible = False
                Me.LBL_splay_leg.Visible = False

            End If

            ' The entry mode narrows the fields further. Mode 1 hides culled, adopted, transferred
            ' and day-1 dead; mode 2 hides the same fields except culled; mode 3 disables the
            ' reared count, which is then derived from the others.
            If Thinit.MODE_SAISIE_MB = 1 Then
                Me.NUM_elimines_mise_bas.Visible = False
                Me.LBL_elimines_mise_bas.Visible = False
                Me.NUM_adoptes.Visible = False
                Me.LBL_adoptes.Visible = False
                Me.NUM_passes.Visible = False
                Me.LBL_passes.Visible = False
                Me.NUM_morts1j.Visible = False
                Me.LBL_morts1j.Visible = False
            ElseIf Thinit.MODE_SAISIE_MB = 2 Then
                Me.NUM_adoptes.Visible = False
                Me.LBL_adoptes.Visible = False
                Me.NUM_passes.Visible = False
                Me.LBL_passes.Visible = False
                Me.NUM_morts1j.Visible = False
                Me.LBL_morts1j.Visible = False
            ElseIf Thinit.MODE_SAISIE_MB = 3 Then
                Me.NUM_nb_eleves.Enabled = False
            End If
            ' FIN DE L'ECRAN

            ' GERE LES POIDS
            If Thinit.SAISIE_POIDS_LAPINE_MB Or Thinit.SAISIE_POIDS_PORTEE_1J Then

                If Thinit.SAISIE_POIDS_LAPINE_MB Then
                    POIDS.NUM_poids_lapine.Text = "Poids mere : "
                    POIDS.NUM_poids_lapine.Visible = True
                    POIDS.LBL_poids_lapine.Visible = True
                Else
                    POIDS.NUM_poids_lapine.Visible = False
                    POIDS.LBL_poids_lapine.Visible = False
                End If

                If Thinit.SAISIE_POIDS_PORTEE_1J Then
                    POIDS.NUM_poids_portee.Text = "Pds port : "
                    POIDS.NUM_poids_portee.Visible = True
                    POIDS.LBL_poids_portee.Visible = True
                Else
                    POIDS.NUM_poids_portee.Visible = False
                    POIDS.LBL_poids_portee.Visible = False
                End If

            Else
                ' When no weight is taken at birth, the weighing menu item is removed.
                Me.Menu1.MenuItems.Remove(Me.MNU_pesee)
            End If

            ' FIN DES POIDS

            '--->Lecture en memoire Vif de la liste de lapines
            ' Demarree en salle maternite
            ' si le fichier liste existe, c'est que la saisie etait demarree
            If File.Exists(Thinit.REP_PSION & "LISTE" & Thinit.NO_BANDE_ACTIVE & ".DAT") Then
                Fichier.Fichier_lire_liste_lapines()
            End If


            ' ------------------------------------


            If Not File.Exists(Thinit.REP_PSION & "@" & Mid(Nom_fichier, 2)) Then

                ' Without cage changes there is one expected card per band-file mother that
                ' Fichier.Lapine_existe finds, in band-file order.
                If Not Thinit.SAISIE_CHANGEMENT_CAGE_MB Then

                    Fil_femelle = File.Open(Thinit.REP_PSION & "BANDE" & Thinit.NO_BANDE_ACTIVE & ".DAT", FileMode.Open, FileAccess.Read)
                    Brd_femelle = New BinaryReader(Fil_femelle)

                    Fil_MisebasTh = File.Open(Thinit.REP_PSION & "@" & Mid(Nom_fichier, 2), FileMode.Create, IO.FileAccess.Write)
                    Brd_MisebasTh = New BinaryWriter(Fil_MisebasTh)

                    ' Verifier si la mise bas theorique existe

                    '---> Lecture du fichier mises-bas et calcul des nouvelles adoptions
                    iii = 1
                    ' XXX counts the cards written and is increased before each write, so the
                    ' first card goes to rank 1 and mothers that are not found leave no gap.
                    Dim XXX As Short = 0
                    ' A single record object is reused for every mother. Each branch below assigns
                    ' every count it relies on, and both weights are zeroed once before the loop.
                    Mise_bas_ecran = New TypMise_bas
                    ' IL Y A MILLE FACONS DE REMPLIR LES MAJ DU MB -->
                    ' SOIT A PARTIR DE STOCKER EN FIN DE BANDE, SOIT A PARTIR DU Ns.dat
                    ' MAIS DANS LE CAS OU LA FEMELLE A ETE SAISIE SANS MISE A JOUR DU MB
                    ' ALORS ON N'A PLUS DE MAJ!
                    ' ==> PLUTOT A PARTIR DES VIFS... S'ils peuvent avoir ete adoptes, ils
                    ' sont vifs... et sinon, ADOPTION/0 => l'inverse donc!>
                    '
                    Mise_bas_ecran.PoidsFemelle = 0
                    Mise_bas_ecran.PoidsPortee = 0
                    While Fil_femelle.Position < Fil_femelle.Length
                        ' iii is the band-file record rank and advances whether or not the mother
                        ' is kept.
                        Lapine = TypFemelle.GetInstance(Brd_femelle, iii)

                        '---> ! Vif femelle existant
                        Rang_femelle = CShort(Fichier.Lapine_existe(Lapine.NumFemelle))
                        If Rang_femelle <> 0 Then

                            XXX = CShort(XXX + 1)
                            Mise_bas_ecran.NumCage = Lapine.NumCage
                            Mise_bas_ecran.NumSalle = Lapine.NumSalle
                            Mise_bas_ecran.NumBatiment = Lapine.NumBatiment
                            Mise_bas_ecran.NumFemelle = Lapine.NumFemelle
                            Mise_bas_ecran.RangBande = Lapine.RangBande
                            Mise_bas_ecran.RangIA = Lapine.RangIA
                            Mise_bas_ecran.DateMiseBas = Lapine.DateMiseBas
                            Mise_bas_ecran.DateSaillie = Lapine.DateSaillie
                            Mise_bas_ecran.CodeFamille = Lapine.CodeFamille
                            Mise_bas_ecran.NbNesMorts = Lapine.NbMorts
                            Mise_bas_ecran.NbNesVifs = Lapine.NbVifs
                            Mise_bas_ecran.NbVendus = Lapine.NbVendus

                            ' Calcul du nb d'adoptes = nb vifs + nb morts au sevrage-nb eleves-nb passes+ nb_elimines-1/2 Mo
                            If CShort(Lapine.NbMorts + Lapine.NbVifs) <> 0 Then

                                Mise_bas_ecran.NbElimines = Lapine.NbElimines
                                Mise_bas_ecran.NbAdoptes = Lapine.NbAdoptes
                                Mise_bas_ecran.NbPasses = Lapine.NbPasses
                                Mise_bas_ecran.NbMorts1j = Lapine.NbMorts1j
                                Mise_bas_ecran.NbEcr1j = Lapine.NbEcr1j           ' 4.5.5
                                Mise_bas_ecran.NbMo = Lapine.NbMo           ' 4.6.115
                                Mise_bas_ecran.NbW1j = Lapine.NbW1j           ' 4.6.1.1.5

                            Else

                                ' ---> Effacer pour autoriser les saisies manu et reinstaurer au cas ou
                                Mise_bas_ecran.NbPasses = 0
                                Mise_bas_ecran.NbElimines = 0
                                Mise_bas_ecran.NbMo = 0
                                Mise_bas_ecran.NbW1j = 0
                                Mise_bas_ecran.NbEcr1j = 0
                                Mise_bas_ecran.NbMorts1j = 0

                                ' anomalie 978 mars 2010
                                If Mise_bas_ecran.NumFemelle <> 0 And Thinit.ESPECE <> "PORCS" Then

                                    If Thinit.MODE_SAISIE_MB <> 3 Then

                                        If Thinit.CALCULE_RANG_IA Then

                                            If Mise_bas_ecran.RangIA + 1 > 25 Then
                                                Mise_bas_ecran.NbAdoptes = Thinit.NB_A_ELEVER(25)
                                            Else
                                                Mise_bas_ecran.NbAdoptes = Thinit.NB_A_ELEVER(Mise_bas_ecran.RangIA + 1)
                                            End If

                                        Else

                                            If Mise_bas_ecran.RangBande + 1 > 25 Then
                                                Mise_bas_ecran.NbAdoptes = Thinit.NB_A_ELEVER(25)
                                            Else
                                                Mise_bas_ecran.NbAdoptes = Thinit.NB_A_ELEVER(Mise_bas_ecran.RangBande + 1)
                                            End If

                                        End If
                                    Else
                                        Mise_bas_ecran.NbAdoptes = 0
                                    End If
                                Else
                                    Mise_bas_ecran.NbAdoptes = 0
                                End If

                            End If
                            ' The expected card is written to the "@" file at rank XXX.
                            Mise_bas_ecran.PutInstance(Brd_MisebasTh, CInt(XXX))

                        End If

                        iii = CShort(iii + 1)
                    End While

                    Brd_femelle.Close()
                    Brd_MisebasTh.Close()

                Else

                    '' fichier position theorique + existant OK
                    Fil_femelle = File.Open(Thinit.REP_PSION & "LCAGES." & Thinit.NO_BANDE_ACTIVE, FileMode.Open, IO.FileAccess.Read)
                    Brd_femelle = New BinaryReader(Fil_femelle)

                    Fil_MisebasTh = File.Open(Thinit.REP_PSION & "@" & Mid$(Nom_fichier, 2), FileMode.Create, IO.FileAccess.Write)
                    Brd_MisebasTh = New BinaryWriter(Fil_MisebasTh)

                    Fil_bande = File.Open(Thinit.REP_PSION & "BANDE" & Thinit.NO_BANDE_ACTIVE & ".DAT", FileMode.Open, IO.FileAccess.Read)
                    Brd_bande = New BinaryReader(Fil_bande)

                    ' Verifier si la mise bas theorique existe

                    '---> Lecture du fichier mises-bas et calcul des nouvelles adoptions
                    iii = 1
                    ' Here XXX starts at 1 and is increased after each kept write, again giving
                    ' ranks 1, 2, 3 without gaps.
                    Dim XXX As Short = 1
                    Ok = True           ' anomalie : Lapine.NumFemelle = 0
                    While Fil_femelle.Position < Fil_femelle.Length

                        ' Ok says whether this cage produces a card; it is cleared only for
                        ' entries whose cage number is 0.
                        Ok = True           ' anomalie : Lapine.NumFemelle = 0
                        '---> Creer un tmpBandeDetail
                        Dim Cage_mb As TypCage
                        Cage_mb = TypCage.GetInstance(Brd_femelle, iii)
                        ' A fresh record is made for each cage, so any field a branch leaves unset
                        ' keeps its default value.
                        Mise_bas_ecran = New TypMise_bas
                        Mise_bas_ecran.NumCage = Cage_mb.NumCage
                        Mise_bas_ecran.NumSalle = Cage_mb.NumSalle
                        Mise_bas_ecran.NumBatiment = Cage_mb.NumBatiment
                        Mise_bas_ecran.NumFemelle = Cage_mb.NumFemelle

                        '---> Si la cage n'est pas vide
                        If Mise_bas_ecran.NumFemelle <> 0 Then

                            '---> On teste si c'est une lapine dans le fichier bande
                            Rang_femelle = CShort(Fichier.Lapine_existe(Mise_bas_ecran.NumFemelle))
                            ' A mother known to the band brings her band-file record, read by the
                            ' rank Fichier.Lapine_existe returned.
                            If Rang_femelle <> 0 Then

                                '---> Chercher la lapine dans bande.dat
                                'ATTENTION, il ne faut pas utiliser la routine lit_femelle qui va
                                'chercher tout le temps dans le fichier bande, il faut le garder ouvert
                                ' et ne pas le refermer a chaque boucle
                                ' (Normalement, c'est le programme qui avait deja ete fait avant moi)

                                Lapine = TypFemelle.GetInstance(Brd_bande, CInt(Rang_femelle))

                                Mise_bas_ecran.RangBande = Lapine.RangBande
                                Mise_bas_ecran.RangIA = Lapine.RangIA
                                Mise_bas_ecran.DateMiseBas = Lapine.DateMiseBas
                                Mise_bas_ecran.DateSaillie = Lapine.DateSaillie
                                Mise_bas_ecran.NbNesMorts = Lapine.NbMorts
                                Mise_bas_ecran.NbNesVifs = Lapine.NbVifs
                                Mise_bas_ecran.NbVendus = Lapine.NbVendus

                                '---> Si pas vide, tout remplir clair
                                If CShort(Lapine.NbMorts + Lapine.NbVifs) <> 0 Then

                                    Mise_bas_ecran.NbElimines = Lapine.NbElimines
                                    Mise_bas_ecran.NbAdoptes = Lapine.NbAdoptes
                                    Mise_bas_ecran.NbPasses = Lapine.NbPasses
                                    Mise_bas_ecran.NbMorts1j = Lapine.NbMorts1j
                                    Mise_bas_ecran.NbEcr1j = Lapine.NbEcr1j
                                    Mise_bas_ecran.NbMo = Lapine.NbMo
                                    Mise_bas_ecran.NbW1j = Lapine.NbW1j

                                Else

                                    ' ---> Effacer pour autoriser les saisies manu et reinstaurer au cas ou
                                    Mise_bas_ecran.NbPasses = 0
                                    Mise_bas_ecran.NbElimines = 0
                                    Mise_bas_ecran.NbMo = 0
                                    Mise_bas_ecran.NbW1j = 0
                                    Mise_bas_ecran.NbEcr1j = 0
                                    Mise_bas_ecran.NbMorts1j = 0

                                    If Mise_bas_ecran.NumFemelle <> 0 Then

                                        If Thinit.MODE_SAISIE_MB <> 3 Then

                                            ' The preset adopted count here uses RangBande + 1,
                                            ' capped at entry 25, for every species outside mode
                                            ' 3. The band-file branch above excludes pigs and may
                                            ' use RangIA instead.
                                            If Mise_bas_ecran.RangBande + 1 > 25 Then
                                                Mise_bas_ecran.NbAdoptes = Thinit.NB_A_ELEVER(25)
                                            Else
                                                Mise_bas_ecran.NbAdoptes = Thinit.NB_A_ELEVER(Mise_bas_ecran.RangBande + 1)
                                            End If

                                        Else
                                            Mise_bas_ecran.NbAdoptes = 0
                                        End If

                                    Else
                                        Mise_bas_ecran.NbAdoptes = 0
                                    End If

                                End If


                            Else

                                '---> Non, on efface tout le rang
                                If Mise_bas_ecran.NumCage <> 0 Then

                                    Mise_bas_ecran.NumFemelle = 0
                                    Mise_bas_ecran.NbPasses = 0
                                    Mise_bas_ecran.NbElimines = 0
                                    Mise_bas_ecran.NbMo = 0             ' 4.6.1.1.5
                                    Mise_bas_ecran.NbW1j = 0
                                    Mise_bas_ecran.NbEcr1j = 0
                                    Mise_bas_ecran.NbMorts1j = 0

                                    ' ---> On ajoute ici
                                    Mise_bas_ecran.NbAdoptes = 0 ' !!!!! ajouté par mes soins


                                Else
                                    Ok = False
                                End If

                            End If

                        Else

                            '---> Si la cage est vide, on regarde si elle n'etait pas vide avant
                            If Mise_bas_ecran.NumCage <> 0 Then

                                Mise_bas_ecran.NbNesMorts = 0
                                Mise_bas_ecran.NbNesVifs = 0
                                Mise_bas_ecran.NbVendus = 0
                                Mise_bas_ecran.NbAdoptes = 0
                                Mise_bas_ecran.NbPasses = 0
                                Mise_bas_ecran.NbElimines = 0
                                Mise_bas_ecran.NbMo = 0
                                Mise_bas_ecran.NbW1j = 0
                                Mise_bas_ecran.NbEcr1j = 0
                                Mise_bas_ecran.NbMorts1j = 0
                                Mise_bas_ecran.NbAdoptes = 0

                            Else
                                Ok = False
                            End If

                        End If

                        If Ok Then
                            Mise_bas_ecran.PutInstance(Brd_MisebasTh, CInt(XXX))
                            XXX = CShort(XXX + 1)
                        End If

                        iii = CShort(iii + 1)

                    End While

                    Brd_femelle.Close()
                    Brd_bande.Close()
                    Brd_MisebasTh.Close()

                End If

            End If

            ' The working file comes from the "S" copy when one exists, so cards saved earlier for
            ' this date are kept. Otherwise it starts as a copy of the expected births.
            If Not File.Exists(Thinit.REP_PSION & Nom_fichier) Then
                If File.Exists(Thinit.REP_PSION & "S" & Mid(Nom_fichier, 2)) Then
                    File.Copy(Thinit.REP_PSION & "S" & Mid(Nom_fichier, 2), Thinit.REP_PSION & Nom_fichier)
                Else
                    File.Copy(Thinit.REP_PSION & "@" & Mid(Nom_fichier, 2), Thinit.REP_PSION & Nom_fichier)
                End If
            End If

            ' The "S" copy is made from the working file when it is missing. From here on both
            ' files exist, and every save writes the card to each of them.
            If Not File.Exists(Thinit.REP_PSION & "S" & Mid$(Nom_fichier, 2)) Then
                File.Copy(Thinit.REP_PSION & Nom_fichier, Thinit.REP_PSION & "S" & Mid(Nom_fichier, 2))
            End If

            ' lire en memoire vive fichier mb + sauvegarde s####       5/11/96
            Fichier.Fichier_lire_tout_MB(Nom_fichier)

            ' Si fichier portee non créé -> on le fait directement -> 21/02/97
            If Encore_porte <> 0 And Not Thinit.PETITS_IDENTIFIES_AU_SEVRAGE Then
                If Not File.Exists(Thinit.REP_PSION & Nom_fichier_portee) Then
                    If File.Exists(Thinit.REP_PSION & "PETITS." & Thinit.NO_BANDE_ACTIVE) Then
                        File.Copy(Thinit.REP_PSION & "PETITS." & Thinit.NO_BANDE_ACTIVE, _
                        Thinit.REP_PSION & Nom_fichier_portee)
                    End If
                End If
            End If

            ' Loading is complete. Card 1 is shown and Rafraichir is cleared, so later
            ' activations, such as returning from a dialog, skip all of this.
            Page = 1

            Prepare_ecran()
            Me.FRA_patience.Visible = False
            Rafraichir = False

        End If
    End Sub

    ''' <summary>
    ''' Replaces the shared birth table and mother list with two-slot arrays and zeroes the mother
    ''' count, so the band's cards are no longer held in shared state. Setting Rafraichir makes the
    ''' next opening reload and makes a late LostFocus from the mother field do nothing.
    ''' </summary>
    Private Sub FRM_saisie_mise_bas_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        Thinit.TMISEBAS = New TypMise_bas(1) {}
        Thinit.TNO_LAPINE = New Long(1, 1) {}
        Thinit.NB_LAPINES = 0
        Thinit.PROVENANCE = ""
        Rafraichir = True

    End Sub

    ''' <summary>
    ''' Saves the current card and asks for confirmation. It then uses the "@" comparison and the
    ''' litter file to decide whether anything was entered: if nothing was, every file of this date
    ''' is deleted and removed from the directory through Fichier; otherwise the litter, birth and
    ''' cage files are registered. Answering No cancels the close. When the save is refused, the
    ''' question is skipped and the close is not cancelled here.
    ''' </summary>
    Private Sub FRM_saisie_mise_bas_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim No_portee_ecran As Integer
        Dim Fil_portee As FileStream
        Dim Brd_portee As BinaryReader
        Dim Enr_portee As TypPorteeDetail2
        Dim Fichier_vide As Boolean = False

        If Enregistre_ecran() Then

            '---> Affichage du message "Voulez-vous quitter ?"
            If MessageBox.Show("Voulez-vous quitter ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then

                ' The file name is rebuilt from the active date and band, in the same way as
                ' during activation.
                Nom_fichier = "MB" & Format(Thinit.DATE_ACTIVE, "ddMMyy") & "." & Thinit.NO_BANDE_ACTIVE

                ' Fichier_vide stays False when no "@" file exists, so the files are then kept and
                ' registered.
                If File.Exists(Thinit.REP_PSION & "@" & Mid(Nom_fichier, 2)) Then
                    Fichier_vide = Fichier.Compare_fichiers(Thinit.REP_PSION & Nom_fichier, Thinit.REP_PSION & "@" & Mid(Nom_fichier, 2), "MISE-BAS")
                End If

                '-> Si le fichier sans mise a jour existe, comparaison pour effacer
                If File.Exists(Thinit.REP_PSION & Nom_fichier_portee) And Fichier_vide Then
                    ' With an unchanged birth file, the litter file also counts as empty only if
                    ' each record read has Maj = 0, and the scan stops at the first updated
                    ' record. Thinit.MAX is reused as the record counter and ends at the number of
                    ' records read.
                    Fichier_vide = True
                    Fil_portee = File.Open(Thinit.REP_PSION & Nom_fichier_portee, FileMode.Open, FileAccess.Read)
                    Brd_portee = New BinaryReader(Fil_portee)

                    Thinit.MAX = 0
                    While Fil_portee.Position < Fil_portee.Length And Fichier_vide
                        Thinit.MAX = CShort(Thinit.MAX + 1)
                        Enr_portee = TypPorteeDetail2.GetInstance(Brd_portee, Thinit.MAX)
                        Fichier_vide = CBool(Enr_portee.Maj = 0)
                    End While
                    Brd_portee.Close()

                End If

                ' Nothing was entered: the working, "@" and "S" birth files are deleted and the
                ' name removed from the directory, then the litter file and its "@" counterpart
                ' are handled the same way.
                If Fichier_vide Then

                    ' On supprime le fichier mb car il n'y a pas eu de saisie !
                    If File.Exists(Thinit.REP_PSION & Nom_fichier) Then
                        File.Delete(Thinit.REP_PSION & Nom_fichier)

                    End If

                    If File.Exists(Thinit.REP_PSION & "@" & Mid(Nom_fichier, 2)) Then
                        File.Delete(Thinit.REP_PSION & "@" & Mid(Nom_fichier, 2))
                    End If

                    If File.Exists(Thinit.REP_PSION & "S" & Mid(Nom_fichier, 2)) Then
                        File.Delete(Thinit.REP_PSION & "S" & Mid(Nom_fichier, 2))
                    End If

                    Fichier.Supprime_dans_repertoire(Nom_fichier)

                    '-> Suppressions de la Maison
                    If File.Exists(Thinit.REP_PSION & Nom_fichier_portee) Then

                        File.Delete(Thinit.REP_PSION & Nom_fichier_portee)
                        ' Si fichier du suivi des essais sans m.a.j existe -> delete aussi
                        If File.Exists(Thinit.REP_PSION & "@" & Mid(Nom_fichier_portee, 2)) Then
                            File.Delete(Thinit.REP_PSION & "@" & Mid(Nom_fichier_portee, 2))
                        End If

                        Fichier.Supprime_dans_repertoire(Nom_fichier_portee)

                    End If


                Else

                    ' Something was entered: each existing file is recorded in the directory, with
                    ' the cage file included only when its name was set and the file exists.
                    If File.Exists(Thinit.REP_PSION & Nom_fichier_portee) Then
                        Fichier.Met_a_jour_repertoire(Nom_fichier_portee)
                    End If
                    '--->Mise a jour repertoire
                    Fichier.Met_a_jour_repertoire(Nom_fichier)

                    If Nom_fichier_cages <> "" Then
                        If File.Exists(Thinit.REP_PSION & Nom_fichier_cages) Then
                            Fichier.Met_a_jour_repertoire(Nom_fichier_cages)
                        End If
                    End If

                End If

            Else
                e.Cancel = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Places the form through Fichier and puts focus on the mother number. Activated later moves
    ''' the focus according to species through Prepare_ecran.
    ''' </summary>
    Private Sub FRM_saisie_mise_bas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Fichier.Positionne_ecran(Me)

        NUM_lapine.SelectAll()
        NUM_lapine.Focus()

    End Sub

    ''' <summary>
    ''' Enter moves to the next control and Escape closes the form; other keys pass through. The
    ''' same pattern recurs in the KeyPress handlers below.
    ''' </summary>
    Private Sub DAT_date_mb_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DAT_date_mb.KeyPress

        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Fichier.Controle_suivant(CType(sender, Control))

        ElseIf Asc(e.KeyChar) = 27 Then
            e.Handled = True
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Enter moves on and Escape closes. Once the field loses focus, its handler recomputes the
    ''' reared count.
    ''' </summary>
    Private Sub NUM_adoptes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_adoptes.KeyPress

        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Fichier.Controle_suivant(CType(sender, Control))

        ElseIf Asc(e.KeyChar) = 27 Then
            e.Handled = True
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Reared = live-born + adopted − transferred − culled − sold − dead at day 1; e.g. 10 + 2 − 0
    ''' − 1 − 0 − 1 gives 10.
    ''' </summary>
    Private Sub NUM_adoptes_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_adoptes.LostFocus

        Me.NUM_nb_eleves.Text = CStr(Val(Me.NUM_nb_vifs.Text) + Val(Me.NUM_adoptes.Text) - Val(Me.NUM_passes.Text) - Val(Me.NUM_elimines_mise_bas.Text) - Val(Me.NUM_vendus.Text) - Val(Me.NUM_morts1j.Text))

    End Sub

    ''' <summary>
    ''' Remembers the crushed count before editing so LostFocus can put it back, and selects the
    ''' text so that typing replaces it.
    ''' </summary>
    Private Sub NUM_ecr1j_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_ecr1j.GotFocus

        Valeur_avant = CShort(Val(Me.NUM_ecr1j.Text))
        Me.NUM_ecr1j.SelectAll()

    End Sub


    ''' <summary>
    ''' Apart from Enter and Escape, every key is swallowed when Ident_portee = 1, since the litter
    ''' form then supplies this count.
    ''' </summary>
    Private Sub NUM_ecr1j_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_ecr1j.KeyPress

        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Fichier.Controle_suivant(CType(sender, Control))

        ElseIf Asc(e.KeyChar) = 27 Then
            e.Handled = True
            Me.Close()

        ElseIf Thinit.Ident_portee = 1 Then
            e.Handled = True

        End If

    End Sub


    ''' <summary>
    ''' Crushed young are a subset of day-1 dead, so 3 crushed with 2 dead is refused and the value
    ''' held at focus is put back.
    ''' </summary>
    Private Sub NUM_ecr1j_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_ecr1j.LostFocus

        If Val(Me.NUM_ecr1j.Text) > Val(Me.NUM_morts1j.Text) Then
            MessageBox.Show("Impossible, le nombre d'ecrases ne peut etre superieur au nombre de morts !")
            Me.NUM_ecr1j.Text = CStr(Valeur_avant)
        End If

    End Sub

    ''' <summary>
    ''' Like the crushed field, the culled count only takes Enter and Escape when Ident_portee = 1.
    ''' </summary>
    Private Sub NUM_elimines_mise_bas_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_elimines_mise_bas.KeyPress

        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Fichier.Controle_suivant(CType(sender, Control))

        ElseIf Asc(e.KeyChar) = 27 Then
            e.Handled = True
            Me.Close()

        ElseIf Thinit.Ident_portee = 1 Then
            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' Rebalances the counts after the culled count changes, unless the litter form supplies them.
    ''' </summary>
    Private Sub NUM_elimines_mise_bas_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_elimines_mise_bas.LostFocus

        Dim Valeur As Integer

        If Thinit.Ident_portee <> 1 Then

            If Thinit.MODE_SAISIE_MB = 2 Then

                ' Mode 2 keeps the typed reared count and puts the difference into adopted or
                ' transferred. Valeur = reared − live-born + culled + sold + dead at day 1: with
                ' 10 reared, 12 live-born and 1 culled it is −1, giving 1 transferred and 0
                ' adopted; with 13 reared it is 2, giving 2 adopted.
                Valeur = CInt(Val(Me.NUM_nb_eleves.Text) - Val(Me.NUM_nb_vifs.Text) + _
                Val(Me.NUM_elimines_mise_bas.Text) + Val(Me.NUM_vendus.Text) + Val(Me.NUM_morts1j.Text))

                If Valeur < 0 Then
                    Me.NUM_passes.Text = CStr(-Valeur)
                    Me.NUM_adoptes.Text = CStr(0)
                Else
                    Me.NUM_passes.Text = CStr(0)
                    Me.NUM_adoptes.Text = CStr(Valeur)
                End If

            Else

                ' 4.6.1.3 Modifie nb_eleves et adoptes
                Valeur = CInt(Val(Me.NUM_nb_vifs.Text) + _
                Val(Me.NUM_adoptes.Text) - Val(Me.NUM_passes.Text) - Val(Me.NUM_elimines_mise_bas.Text) - _
                Val(Me.NUM_morts1j.Text) - Val(Me.NUM_vendus.Text))

                ' 4.6.1.3 On touche elimines-> on ne touche plus aux eleves mais aux ADOPTES, 
                ' au passes ou aux vendus ds ce cas
                If Valeur < 0 Then
                    ' Other modes derive reared from the other counts. If that total is negative,
                    ' it becomes the adopted count, transferred is cleared and reared shows 0:
                    ' with 5 live-born, nothing adopted or transferred and 6 culled, adopted
                    ' becomes 1.
                    Me.NUM_adoptes.Text = CStr(-Valeur)
                    Me.NUM_passes.Text = CStr(0)
                    Valeur = 0
                End If
                Me.NUM_nb_eleves.Text = CStr(Valeur)
                ' Fin modif 4.6.1.3

            End If

        End If

    End Sub


    ''' <summary>
    ''' Without cage changes at birth the mother number is read-only: every key except Enter and
    ''' Escape is swallowed.
    ''' </summary>
    Private Sub NUM_lapine_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_lapine.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Fichier.Controle_suivant(CType(sender, Control))

        ElseIf Asc(e.KeyChar) = 27 Then
            e.Handled = True
            Me.Close()

        Else


            If Not Thinit.SAISIE_CHANGEMENT_CAGE_MB Then
                e.Handled = True

            Else

                ' In cage-change mode "N" undoes the last mother change. It repeats the swap with
                ' Rang_permut_avant, which restores both cards, or, when no swap is pending, puts
                ' back the number shown when the card was prepared.
                If e.KeyChar = "N" Then
                    '---> On pouvait permuter donc on retablit... Preconfig !

                    If Rang_permut_avant <> 0 Then
                        Permute_cages(CShort(Rang_permut_avant), Page)
                    ElseIf Lap_prec <> 0 Then          ' le 260395
                        Me.NUM_lapine.Text = CStr(Lap_prec)
                    End If

                End If

            End If


        End If
    End Sub

    ''' <summary>
    ''' Applies a changed mother number to the current card. Zero empties the card in memory, and a
    ''' number already on another card swaps the two cards. A new number is checked against the
    ''' band, with a prompt when it is unknown, and the card's previous mother is first moved to the
    ''' first empty card if there is one. The swap rank is kept for the "N" undo.
    ''' </summary>
    Private Sub NUM_lapine_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_lapine.LostFocus


        Dim Lapine As New TypFemelle
        Dim Rang_lapine As Short
        Dim Trouve_sur_bande As Boolean
        Dim Permute As Boolean
        Dim Lapine_existe As Short

        ' Focus also leaves the field while the form is destroyed, after Closed has reset the
        ' table and set Rafraichir: there is nothing to check then.
        If Rafraichir Then Exit Sub
        ' Once the mother field is left, any earlier swap can no longer be undone.
        Rang_permut_avant = 0

        ' Both branches act only while Page is within the array bounds. Zero clears the mother and
        ' counts in memory only; dates and ranks stay, and the save then zeroes the rest.
        If Val(Me.NUM_lapine.Text) = 0 And Page <= Thinit.TMISEBAS.GetUpperBound(0) Then

            Thinit.TMISEBAS(Page).NumFemelle = 0
            Thinit.TMISEBAS(Page).NbNesVifs = 0
            Thinit.TMISEBAS(Page).NbNesMorts = 0
            Thinit.TMISEBAS(Page).NbAdoptes = 0
            Thinit.TMISEBAS(Page).NbPasses = 0
            Thinit.TMISEBAS(Page).NbElimines = 0
            Thinit.TMISEBAS(Page).NbEcr1j = 0
            Thinit.TMISEBAS(Page).NbMorts1j = 0
            Thinit.TMISEBAS(Page).NbW1j = 0
            Thinit.TMISEBAS(Page).NbMo = 0

        ElseIf Page <= Thinit.TMISEBAS.GetUpperBound(0) Then

            ' An unchanged number does nothing.
            If Val(Me.NUM_lapine.Text) <> Thinit.TMISEBAS(Page).NumFemelle Then

                ' Renvoie_rang_lapine returns the first card holding this number, or 0 when the
                ' mother is on no card.
                Rang_lapine = Renvoie_rang_lapine(CInt(Val(Me.NUM_lapine.Text)))
                Lapine_existe = 0

                If Rang_lapine = 0 Then

                    '--->Teste si nouvelle lapine existe
                    Lapine_existe = CShort(Fichier.Lapine_existe(CInt(Val(Me.NUM_lapine.Text))))

                    '---> On a rentre une mere qui n'est pas dans les fichiers
                    If Lapine_existe = 0 And Rang_lapine = 0 Then

                        ' Answering No restores the card's number and keeps focus in the field.
                        ' Answering Yes continues with a mother absent from the band, whose mating
                        ' date is then not filled in.
                        If MessageBox.Show("No mere inconnu, on continue quand meme? ", "", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.No Then

                            Me.NUM_lapine.Text = CStr(Thinit.TMISEBAS(Page).NumFemelle)
                            Me.NUM_lapine.Focus()
                            Exit Sub

                        End If

                    Else
                        '---> Lit la derniere saillie
                        Lit_femelle(CShort(Lapine_existe), Lapine)
                    End If


                    '--->Sauvegarder les valeurs de l'ancienne bande avant 
                    ' de les modifier
                    If Thinit.TMISEBAS(Page).NumFemelle <> 0 Then

                        ' The card's current mother is kept by swapping her into the first card
                        ' with no mother. If there is none, she is overwritten by the new number.
                        Dim Trouve As Boolean = False
                        Rang_lapine = 1

                        While Not Trouve And Rang_lapine <= Thinit.MAX

                            If Thinit.TMISEBAS(Rang_lapine).NumFemelle = 0 Then
                                Trouve = True
                            Else
                                Rang_lapine = CShort(Rang_lapine + 1)
                            End If

                        End While

                        ' The swap rank is stored so that "N" can swap back.
                        If Trouve Then
                            Rang_permut_avant = Rang_lapine
                            Permute_cages(Rang_lapine, Page)

                        End If

                    End If

                    ' The new mother starts with band rank and adopted count at 0. Her mating date
                    ' comes from the band file when she is known, and Prepare_ecran uses it to
                    ' decide whether the counts can be edited.
                    Thinit.TMISEBAS(Page).NumFemelle = CInt(Val(Me.NUM_lapine.Text))
                    Thinit.TMISEBAS(Page).RangBande = 0
                    Thinit.TMISEBAS(Page).NbAdoptes = 0

                    If Lapine_existe <> 0 Then
                        Thinit.TMISEBAS(Page).DateSaillie = Lapine.DateSaillie
                    End If

                    Prepare_ecran()

                ElseIf Rang_lapine <> Page Then
                    '--->Sauvegarder les valeurs de l'ancienne bande avant 
                    ' de les modifier
                    Rang_permut_avant = Rang_lapine
                    ' The typed mother already sits on card Rang_lapine, so that card and this one
                    ' exchange contents while keeping their cage locations, and the swap rank is
                    ' kept for undo.
                    Permute_cages(Rang_lapine, Page)
                    Prepare_ecran()

                End If


            End If

        End If

    End Sub

    ''' <summary>
    ''' Only Enter and Escape are handled, so the mummified count stays editable even when the
    ''' litter form is used.
    ''' </summary>
    Private Sub NUM_momifies_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_momifies.KeyPress

        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Fichier.Controle_suivant(CType(sender, Control))

        ElseIf Asc(e.KeyChar) = 27 Then
            e.Handled = True
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Like the culled field, day-1 dead only takes Enter and Escape when Ident_portee = 1.
    ''' </summary>
    Private Sub NUM_morts1j_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_morts1j.KeyPress

        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Fichier.Controle_suivant(CType(sender, Control))

        ElseIf Asc(e.KeyChar) = 27 Then
            e.Handled = True
            Me.Close()

        ElseIf Thinit.Ident_portee = 1 Then
            e.Handled = True

        End If


    End Sub

    ''' <summary>
    ''' Applies the same rebalancing as for culled: mode 2 adjusts adopted or transferred around the
    ''' typed reared count, and other modes derive reared and turn a negative total into adopted.
    ''' </summary>
    Private Sub NUM_morts1j_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_morts1j.LostFocus

        Dim Valeur As Integer

        If Thinit.Ident_portee <> 1 Then

            If Thinit.MODE_SAISIE_MB = 2 Then

                ' With 10 reared, 11 live-born and 2 dead at day 1, Valeur = 10 − 11 + 2 = 1,
                ' giving 1 adopted and 0 transferred.
                Valeur = CInt(Val(Me.NUM_nb_eleves.Text) - Val(Me.NUM_nb_vifs.Text) + _
                Val(Me.NUM_elimines_mise_bas.Text) + Val(Me.NUM_vendus.Text) + Val(Me.NUM_morts1j.Text))

                If Valeur < 0 Then
                    Me.NUM_passes.Text = CStr(-Valeur)
                    Me.NUM_adoptes.Text = CStr(0)
                Else
                    Me.NUM_passes.Text = CStr(0)
                    Me.NUM_adoptes.Text = CStr(Valeur)
                End If

            Else

                ' With 8 live-born, 1 adopted and 10 dead at day 1, Valeur = 8 + 1 − 10 = −1, so
                ' adopted is set to 1 and reared to 0.
                Valeur = CInt(Val(Me.NUM_nb_vifs.Text) + _
                Val(Me.NUM_adoptes.Text) - Val(Me.NUM_passes.Text) - Val(Me.NUM_elimines_mise_bas.Text) - _
                Val(Me.NUM_morts1j.Text) - Val(Me.NUM_vendus.Text))

                '---> Si les deux autres champs sont remplis, on touche a la derniere composante
                If Valeur < 0 Then
                    Me.NUM_adoptes.Text = CStr(-Valeur)
                    Me.NUM_passes.Text = CStr(0)
                    Valeur = 0
                End If
                Me.NUM_nb_eleves.Text = CStr(Valeur)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Enter first reconciles adopted and transferred from the reared count, then goes to the next
    ''' card when Next is showing; on the last card it stays.
    ''' </summary>
    Private Sub NUM_nb_eleves_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_nb_eleves.KeyPress

        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            NUM_nb_eleves_LostFocus(sender, e)
            If CMD_suivant.Visible Then
                CMD_suivant_Click(sender, e)
            End If

        ElseIf Asc(e.KeyChar) = 27 Then
            e.Handled = True
            Me.Close()

        ElseIf Thinit.Ident_portee = 1 Then
            '---> on force la saisie par portee
            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' Works back from the reared count: Valeur = live-born − reared − culled − sold − dead at day
    ''' 1. A surplus becomes transferred and a shortfall becomes adopted: 12 live-born, 10 reared
    ''' and 1 culled give 1 transferred, while 8 live-born and 10 reared give 2 adopted. It is
    ''' skipped when the litter form supplies the counts.
    ''' </summary>
    Private Sub NUM_nb_eleves_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_nb_eleves.LostFocus

        Dim Valeur As Short

        If Thinit.Ident_portee <> 1 Then

            Valeur = CShort(Val(Me.NUM_nb_vifs.Text) - Val(Me.NUM_nb_eleves.Text) - _
            Val(Me.NUM_elimines_mise_bas.Text) - Val(Me.NUM_vendus.Text) - Val(Me.NUM_morts1j.Text))

            If Valeur > 0 Then
                Me.NUM_adoptes.Text = CStr(0)
                ' Cas ou on saisit tous les nes et que les adoptes se retrouvent, eux aussi, 
                ' identifies "petits". Dans ce cas, on n'aura pas de tatouage.
                Me.NUM_passes.Text = CStr(Valeur)
            Else
                Me.NUM_passes.Text = CStr(0)
                Me.NUM_adoptes.Text = CStr(-Valeur)
            End If

        End If

    End Sub

    Private Sub NUM_nb_morts_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_nb_morts.KeyPress

        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Fichier.Controle_suivant(CType(sender, Control))

        ElseIf Asc(e.KeyChar) = 27 Then
            e.Handled = True
            Me.Close()

        End If

    End Sub

    Private Sub NUM_nb_vifs_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_nb_vifs.KeyPress

    End Sub

    ''' <summary>
    ''' In modes other than 3 the reared count stays fixed and adopted or transferred absorb the
    ''' change, as in the reared-count handler; in mode 3 reared is derived instead. This handler
    ''' does not test Ident_portee.
    ''' </summary>
    Private Sub NUM_nb_vifs_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_nb_vifs.LostFocus

        Dim Valeur As Integer

        If Thinit.MODE_SAISIE_MB <> 3 Then

            Valeur = CInt(Val(Me.NUM_nb_vifs.Text) - Val(Me.NUM_nb_eleves.Text) - _
            Val(Me.NUM_elimines_mise_bas.Text) - Val(Me.NUM_vendus.Text) - Val(Me.NUM_morts1j.Text))

            If Valeur < 0 Then
                Me.NUM_adoptes.Text = CStr(-Valeur)
                Me.NUM_passes.Text = CStr(0)
            Else
                Me.NUM_passes.Text = CStr(Valeur)
                Me.NUM_adoptes.Text = CStr(0)
            End If


        Else
            ' 4.6.1.3
            Me.NUM_nb_eleves.Text = CStr(Val(Me.NUM_nb_vifs.Text) + _
            Val(Me.NUM_adoptes.Text) - Val(Me.NUM_passes.Text) - Val(Me.NUM_elimines_mise_bas.Text) - _
            Val(Me.NUM_vendus.Text) - Val(Me.NUM_morts1j.Text))
            ' 4.6.1.3
        End If

    End Sub

    ''' <summary>
    ''' Enter recomputes the reared count, then goes to the next card if Next is enabled, and
    ''' otherwise returns to the mother field.
    ''' </summary>
    Private Sub NUM_passes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_passes.KeyPress

        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            NUM_passes_LostFocus(sender, e)

            If CMD_suivant.Enabled Then
                CMD_suivant_Click(sender, e)
            Else
                Me.NUM_lapine.Focus()
            End If

        ElseIf Asc(e.KeyChar) = 27 Then
            e.Handled = True
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Recomputes the reared count from the other counts after the transferred count changes.
    ''' </summary>
    Private Sub NUM_passes_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_passes.LostFocus

        Me.NUM_nb_eleves.Text = CStr(Val(Me.NUM_nb_vifs.Text) + Val(Me.NUM_adoptes.Text) - Val(Me.NUM_passes.Text) - Val(Me.NUM_elimines_mise_bas.Text) - Val(Me.NUM_vendus.Text) - Val(Me.NUM_morts1j.Text))

    End Sub

    ''' <summary>
    ''' Enter goes straight to the next card through the Next click.
    ''' </summary>
    Private Sub NUM_splay_leg_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_splay_leg.KeyPress

        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            CMD_suivant_Click(sender, e)

        ElseIf Asc(e.KeyChar) = 27 Then
            e.Handled = True
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Remembers the sold count so that a refused change can be undone.
    ''' </summary>
    Private Sub NUM_vendus_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_vendus.GotFocus

        Valeur_avant = CShort(Val(Me.NUM_vendus.Text))

    End Sub


    Private Sub NUM_vendus_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_vendus.KeyPress

        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Fichier.Controle_suivant(CType(sender, Control))

        ElseIf Asc(e.KeyChar) = 27 Then
            e.Handled = True
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Handles three cases. When counts are typed here outside mode 3, the surplus or shortfall of
    ''' live-born over reared, culled, sold and day-1 dead becomes transferred or adopted. In mode 3
    ''' reared is derived. When the litter form supplies the counts, live-born is recomputed
    ''' instead.
    ''' </summary>
    Private Sub NUM_vendus_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_vendus.LostFocus

        Dim Valeur As Integer

        If Thinit.Ident_portee <> 1 Then

            If Thinit.MODE_SAISIE_MB <> 3 Then

                ' 4.6.1.3
                Valeur = CInt(Val(Me.NUM_nb_vifs.Text) - Val(Me.NUM_nb_eleves.Text) - _
                Val(Me.NUM_elimines_mise_bas.Text) - Val(Me.NUM_vendus.Text) - Val(Me.NUM_morts1j.Text))

                '---> On touche au vendus
                If Valeur < 0 Then
                    Me.NUM_passes.Text = CStr(0)
                    Me.NUM_adoptes.Text = CStr(-Valeur)
                Else
                    Me.NUM_passes.Text = CStr(Valeur)
                    Me.NUM_adoptes.Text = CStr(0)
                End If
                ' 4.6.1.3

            Else
                ' 4.6.1.3
                Me.NUM_nb_eleves.Text = CStr(Val(Me.NUM_nb_vifs.Text) + _
                Val(Me.NUM_adoptes.Text) - Val(Me.NUM_passes.Text) - Val(Me.NUM_elimines_mise_bas.Text) - _
                Val(Me.NUM_vendus.Text) - Val(Me.NUM_morts1j.Text))
                ' 4.6.1.3.

            End If ' pas saisie nbelev donc nbadoptes obligatoires

        Else
            ' 4.6.1.3
            Valeur = CInt(Val(Me.NUM_nb_eleves.Text) - Val(Me.NUM_adoptes.Text) + _
            Val(Me.NUM_passes.Text) + Val(Me.NUM_elimines_mise_bas.Text) + Val(Me.NUM_morts1j.Text) + Val(Me.NUM_vendus.Text))

            '---> On touche au vendus
            If Valeur < 0 Then
                ' Here live-born = reared − adopted + transferred + culled + dead at day 1 + sold,
                ' e.g. 9 − 0 + 0 + 1 + 1 + 1 = 12. A negative total beeps and restores the sold
                ' count held at focus.
                Beep()
                Me.NUM_vendus.Text = CStr(Valeur_avant)
            Else
                Me.NUM_nb_vifs.Text = CStr(Valeur)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Opens the cage-change dialog for the shown mother in single-entry mode. The band's room and
    ''' building lists are saved before it opens and restored after it closes.
    ''' </summary>
    Private Sub MNU_cage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_cage.Click

        Dim Change_cage As New FRM_change_cage

        Sauve_salles()

        Change_cage.NUM_lapine.Text = Me.NUM_lapine.Text
        Thinit.UNE_SEULE_SAISIE = True

        Change_cage.ShowDialog()

        Restore_salles()


    End Sub

    ''' <summary>
    ''' Asks for a mother number and reports her room and cage from the cards in memory; empty or
    ''' zero input does nothing. Only the first card holding the number is reported.
    ''' </summary>
    Private Sub MNU_chercher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_chercher.Click

        Dim Lapine As New TypFemelle
        Dim Age As Short
        Dim Trouve_lap_bande As Boolean
        Dim Rang_femelle As Short
        Dim Valeur As String
        Dim Recherche_lap As New FRM_inputBx
        Dim No_lapine As Integer

        Recherche_lap.LBL_question.Text = "Entrez le no de mere : "
        Recherche_lap.ShowDialog()
        Valeur = Recherche_lap.NUM_valeur.Text
        No_lapine = CInt(Val(Valeur))

        If No_lapine <> 0 Then
            Rang_femelle = 1

            Trouve_lap_bande = False

            While Not Trouve_lap_bande And Rang_femelle <= Thinit.MAX
                If Thinit.TMISEBAS(Rang_femelle).NumFemelle <> No_lapine Then
                    Rang_femelle = CShort(Rang_femelle + 1)
                Else
                    Trouve_lap_bande = True
                End If
            End While

            If Trouve_lap_bande Then
                MessageBox.Show("Mere en salle " & Thinit.TMISEBAS(Rang_femelle).NumSalle & " Cage " & Thinit.TMISEBAS(Rang_femelle).NumCage)
            Else
                MessageBox.Show("Ce no de mere ne fait pas partie de cette bande !")
            End If
        End If


    End Sub

    ''' <summary>
    ''' Looks up the stored record of the shown mother through Fichier.Recherche_rang_lapine with
    ''' "P". The entry at that rank in Thinit.IDX_portee gives the rank passed to the record form.
    ''' </summary>
    Private Sub MNU_fiche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_fiche.Click

        Dim Rang_fiche As Short
        Dim Fiche As New FRM_fiche

        ' Saisie minimale ...
        If Val(Me.NUM_lapine.Text) = 0 Then
            MessageBox.Show("No de mere invalide ! ")
            Exit Sub
        End If

        '--->Cherche id du rang de la fiche dans fic Index
        Rang_fiche = Fichier.Recherche_rang_lapine(CInt(Val(Me.NUM_lapine.Text)), "P")

        If Rang_fiche <> 0 Then

            Fiche.LBL_no_mere.Text = Me.NUM_lapine.Text
            Fiche.ZLB_rang.Text = CStr(Thinit.IDX_portee(Rang_fiche).Rang)

            Fiche.ShowDialog()

        Else
            MessageBox.Show("Pas de fiche stockee pour cette mere !")
        End If


    End Sub

    ''' <summary>
    ''' Saves the card, then opens the incident form for this mother with the active date as
    ''' default. PROVENANCE is set back to this form's marker after the dialog.
    ''' </summary>
    Private Sub MNU_incident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_incident.Click

        Dim Incident As New FRM_incident

        If Val(Me.NUM_lapine.Text) = 0 Then
        Else

            Enregistre_ecran()
            Incident.NUM_lapine.Text = Me.NUM_lapine.Text

            ' The earliest allowed incident date is 7 days before the birth date shown, so a birth
            ' on day 10 of a month allows incidents from day 3.
            Incident.Date_incident_minimum = Fichier.ChaineToDate(CStr(DateAdd("d", -7, CDate(Me.DAT_date_mb.Text))))

            Incident.DAT_incident.Text = Thinit.DATE_ACTIVE
            Thinit.UNE_SEULE_SAISIE = True
            Incident.ShowDialog()
            Thinit.PROVENANCE = "MISE-BAS"

        End If


    End Sub

    ''' <summary>
    ''' Opens the weighing form for the current card, passing Page in Tag, and pre-fills each weight
    ''' taken at birth. Pig weights are stored in thousandths and shown divided by 1000, so 185000
    ''' shows as 185; a stored 0 shows an empty field.
    ''' </summary>
    Private Sub MNU_pesee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_pesee.Click

        Dim Pesee As New FRM_poids


        Thinit.UNE_SEULE_SAISIE = True
        Pesee.LBL_titre_form.Text = "Saisie poids salle " & Thinit.TMISEBAS(Page).NumSalle & _
        " cage " & Thinit.TMISEBAS(Page).NumCage

        Pesee.NUM_lapine.Text = Me.NUM_lapine.Text
        Pesee.Tag = Page

        If Thinit.SAISIE_POIDS_LAPINE_MB Then

            Pesee.LBL_poids_lapine.Text = "Pds mere :"
            If Thinit.TMISEBAS(Page).PoidsFemelle <> 0 Then
                If Thinit.ESPECE = "PORCS" Then
                    Pesee.NUM_poids_lapine.Text = CStr(Thinit.TMISEBAS(Page).PoidsFemelle / 1000)
                Else

                    Pesee.NUM_poids_lapine.Text = CStr(Thinit.TMISEBAS(Page).PoidsFemelle)
                End If

            Else

                Pesee.NUM_poids_lapine.Text = ""

            End If
            Pesee.NUM_poids_lapine.Visible = True
            Pesee.LBL_poids_lapine.Visible = True

        Else
            Pesee.NUM_poids_lapine.Visible = False
            Pesee.LBL_poids_lapine.Visible = False

        End If

        If Thinit.SAISIE_POIDS_PORTEE_1J Then

            Pesee.LBL_poids_portee.Text = "Pds port :"
            If Thinit.TMISEBAS(Page).PoidsPortee <> 0 Then

                If Thinit.ESPECE = "PORCS" Then
                    Pesee.NUM_poids_portee.Text = CStr(Thinit.TMISEBAS(Page).PoidsPortee / 1000)
                Else

                    Pesee.NUM_poids_portee.Text = CStr(Thinit.TMISEBAS(Page).PoidsPortee)
                End If

            Else
                Pesee.NUM_poids_portee.Text = ""
            End If
            Pesee.NUM_poids_portee.Visible = True
            Pesee.LBL_poids_portee.Visible = True

        Else
            Pesee.NUM_poids_portee.Visible = False
            Pesee.LBL_poids_portee.Visible = False

        End If


        Pesee.ShowDialog()

    End Sub

    ''' <summary>
    ''' Opens the litter form for the shown mother. With Ident_portee = 1 it allows up to 25 young,
    ''' and its totals, returned through the shared NB_ fields, replace live-born, culled, day-1
    ''' dead and crushed before reared is recomputed. Otherwise the limit is the reared count.
    ''' </summary>
    Private Sub MNU_portee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_portee.Click

        If Val(Me.NUM_lapine.Text) = 0 Then

        Else

            Dim Portee As New FRM_portee

            Portee.LBL_titre_form.Text = "Portee mere " & Me.NUM_lapine.Text & " (" & _
            Me.DAT_date_mb.Text & ")"
            Portee.NUM_lapine.Text = Me.NUM_lapine.Text

            Portee.Tag = "MB"
            If Thinit.Ident_portee = 1 Then
                Portee.NUM_max.Text = CStr(25)
            Else
                Portee.NUM_max.Text = Me.NUM_nb_eleves.Text
            End If
            Portee.DAT_date.Text = Me.DAT_date_mb.Text

            Portee.ShowDialog()

            ' mise a jour si besoin est
            If Thinit.Ident_portee = 1 Then
                Me.NUM_nb_vifs.Text = CStr(Thinit.NB_NES_VIFS)
                Me.NUM_elimines_mise_bas.Text = CStr(Thinit.NB_ELIMINES)
                Me.NUM_morts1j.Text = CStr(Thinit.NB_MORTS1J)
                Me.NUM_ecr1j.Text = CStr(Thinit.NB_ECRASES)
                ' 4.6.1.3 il ne faut pas oublier de modifier nb_eleves et les adoptes
                Me.NUM_nb_eleves.Text = CStr(Val(Me.NUM_nb_vifs.Text) + Val(Me.NUM_adoptes.Text) - Val(Me.NUM_passes.Text) - Val(Me.NUM_elimines_mise_bas.Text) - Val(Me.NUM_vendus.Text) - Val(Me.NUM_morts1j.Text))
            End If

        End If

    End Sub

    Private Sub MNU_sortie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_sortie.Click

        Dim Sortie As New FRM_sortie
        Dim Fichier_fic As FileInfo

        If Val(Me.NUM_lapine.Text) = 0 Then

        Else

            ' Saves the card and, when the working file is not empty, replaces the "S" copy with
            ' it, so both match before the exit form opens. The earliest exit date is 7 days
            ' before the birth date.
            Enregistre_ecran()

            '---> Netto le fichier
            Fichier_fic = New FileInfo(Thinit.REP_PSION & Nom_fichier)

            If Fichier_fic.Length <> 0 Then
                If File.Exists(Thinit.REP_PSION & "S" & Mid(Nom_fichier, 2)) Then
                    File.Delete(Thinit.REP_PSION & "S" & Mid(Nom_fichier, 2))
                End If
                File.Copy(Thinit.REP_PSION & Nom_fichier, Thinit.REP_PSION & "S" & Mid(Nom_fichier, 2))
            End If

            Sortie.NUM_lapine.Text = Me.NUM_lapine.Text

            Sortie.Date_sortie_minimum = Fichier.ChaineToDate(CStr(DateAdd("d", -7, CDate(Me.DAT_date_mb.Text))))
            Thinit.UNE_SEULE_SAISIE = True
            Sortie.ShowDialog()

        End If


    End Sub

    Private Sub MNU_renum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_renum.Click

        Dim Renumerotation As New FRM_renum

        If Val(Me.NUM_lapine.Text) = 0 Then

        Else
            ' Opens the renumbering form for the shown mother in single-entry mode.
            Renumerotation.NUM_lapine.Text = Me.NUM_lapine.Text
            Thinit.UNE_SEULE_SAISIE = True
            Renumerotation.ShowDialog()

        End If

    End Sub


    ''' <summary>
    ''' After a successful save, goes to a card either by location or by mother number, depending on
    ''' Thinit.ALLERA_LAPINE.
    ''' </summary>
    Private Sub CMD_allera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_allera.Click

        Dim deplacer As New FRM_deplacer
        Dim Rang_lapine As Integer
        Dim Valeur As String
        Dim No As Integer

        If Enregistre_ecran() Then
            If Not Thinit.ALLERA_LAPINE Then

                deplacer.Text = "Aller a"

                ' Building and room default to the band's first ones when the card has none. The
                ' dialog returns the target rank in Tag, where "0" means no move.
                If Thinit.TMISEBAS(Page).NumBatiment <> 0 Then
                    deplacer.NUM_batiment.Text = Thinit.TMISEBAS(Page).NumBatiment
                Else
                    deplacer.NUM_batiment.Text = Thinit.NO_BATIMENT_BANDE(1)
                End If

                If Thinit.TMISEBAS(Page).NumSalle <> 0 Then
                    deplacer.NUM_salle.Text = Thinit.TMISEBAS(Page).NumSalle
                Else
                    deplacer.NUM_salle.Text = Thinit.NO_SALLE_BANDE(1)
                End If

                deplacer.NUM_cage.Text = Thinit.TMISEBAS(Page).NumCage
                deplacer.ShowDialog()

                If deplacer.Tag <> "0" Then
                    Page = CShort(Val(deplacer.Tag))
                    Prepare_ecran()
                End If

            Else

                ' By mother number: empty input returns silently, 0 is refused and an unknown
                ' number is reported; otherwise the mother's first card becomes Page.
                Dim Change As New FRM_inputBx

                Change.LBL_question.Text = "No mere ? "

                Change.ShowDialog()
                Valeur = Change.NUM_valeur.Text
                If Valeur = "" Then
                    Exit Sub
                End If

                No = CInt(Val(Valeur))
                If No = 0 Then

                    MessageBox.Show("Entrez un no valide !")
                    Exit Sub

                End If

                Rang_lapine = Renvoie_rang_lapine(No)

                If Rang_lapine = 0 Then
                    MessageBox.Show("No mere inconnu !")
                    Exit Sub
                Else
                    Page = CShort(Rang_lapine)
                    Prepare_ecran()

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Saves, then asks for a target location. The dialog's Tag gives the target card rank, with
    ''' "0" meaning cancel, and the two cards exchange contents through Permute_cages.
    ''' </summary>
    Private Sub CMD_deplacer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_deplacer.Click

        Dim deplacement As New FRM_deplacer


        If Val(Me.NUM_lapine.Text) = 0 Then

        Else

            If Enregistre_ecran() Then

                If Thinit.ESPECE = "PORCS" Then
                    deplacement.Text = "Deplacer la truie " & Me.NUM_lapine.Text
                Else
                    deplacement.Text = "Deplacer la mere " & Me.NUM_lapine.Text
                End If

                '--->Charger des n° lapines dans nvo objet
                deplacement.NUM_batiment.Text = Thinit.TMISEBAS(Page).NumBatiment
                deplacement.NUM_salle.Text = Thinit.TMISEBAS(Page).NumSalle
                deplacement.NUM_cage.Text = Thinit.TMISEBAS(Page).NumCage
                deplacement.ShowDialog()

                If deplacement.Tag <> "0" Then
                    Permute_cages(CInt(Val(deplacement.Tag)), Page)
                    Prepare_ecran()
                End If

            End If


        End If

    End Sub

    Private Sub CMD_precedent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_precedent.Click

        Page_precedente()

    End Sub

    Private Sub CMD_precedent_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CMD_precedent.KeyPress

        If Asc(e.KeyChar) = 13 Then
            ' Enter on the button acts as a click.
            CMD_precedent_Click(sender, e)
        End If


    End Sub

    Private Sub CMD_suivant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_suivant.Click

        Page_suivante()

    End Sub

    Private Sub CMD_suivant_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CMD_suivant.KeyPress

        If Asc(e.KeyChar) = 13 Then
            CMD_suivant_Click(sender, e)
        End If

    End Sub

    Private Sub BUT_fermer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_fermer.Click
        ' Closing runs the save and the confirmation before the form actually closes.
        Me.Close()
    End Sub
    Private Sub MNU_calculette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Calc.ShowDialog()
    End Sub

End Class

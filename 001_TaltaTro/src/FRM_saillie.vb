' Drives a page-by-page entry screen for the mating records of the active band: each page shows
' one record of the TSAILLIE array, indexed by Page from 1 to MAX. On first open, Load builds a
' working file from the band file and a second "@S" copy of it. Fichier_lire_tout_SA is then
' called on the working file. Every page change, jump or close first calls Enregistre_ecran to
' save the visible page to its record, then Prepare_ecran to redraw. On close, Compare_fichiers is
' run on the working file and the "@S" copy, and its result picks which files are deleted or
' registered. Option Strict Off lets late-bound lines compile, such as FRM_deplacer.Tag <> "0".
Option Strict Off
Option Explicit On
Imports System.IO
Public Class FRM_saillie
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Male number boxes and their labels, used from index 1 to 3; index 0 stays empty. The
    ''' constructor fills them, so every loop over males can use the index.
    ''' </summary>
    Private NUM_male(3) As TextBox
    Private LBL_male(3) As Label
    ''' <summary>
    ''' Current record, 1-based into TSAILLIE; Prepare_ecran keeps it between 1 and MAX by hiding
    ''' the previous/next buttons at the ends.
    ''' </summary>
    Private Page As Short
    Private EnrSaillie As TypSaillie
    Private nom_fichier As String
    ''' <summary>
    ''' TBat, TSalle, NbBat and NbSalles hold a copy of the band's building and room globals taken
    ''' by Sauve_salles and put back by Restore_salles.
    ''' </summary>
    Private TBat() As Integer
    Private TSalle() As Integer
    Private NbBat As Short
    Private NbSalles As Short
    ''' <summary>
    ''' Count of non-zero male numbers found by the last Prepare_ecran; the mating-planning combo is
    ''' only built when it is above 1.
    ''' </summary>
    Private nbMale As Short
    Private Rafraichir As Boolean = True

    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        'Ajoutez une initialisation quelconque après l'appel InitializeComponent()
        NUM_male(1) = NUM_male1 : NUM_male(2) = NUM_male2 : NUM_male(3) = NUM_male3
        LBL_male(1) = LBL_male1 : LBL_male(2) = LBL_male2 : LBL_male(3) = LBL_male3
    End Sub

    ''' <summary>
    ''' Checks the date, copies the screen into TSAILLIE(Page) and writes that record to the working
    ''' file at index Page. Returns False and writes nothing when the date is refused. Every
    ''' navigation path and the close handler depend on this return value.
    ''' </summary>
    Private Function Enregistre_ecran() As Boolean

        Dim Continuer As Boolean = True

        ' For PORCS the date must lie in the last 30 days: with today as day D, D-30 and D pass,
        ' D-31 and D+1 are refused. Other species skip the date check.
        If ESPECE = "PORCS" Then
            If ChaineToDate(DAT_saillie.Text) < Now.Date.AddDays(-30) Then
                MessageBox.Show("Impossible de saisir si loin dans le passe, corrigez votre date !")
                Continuer = False
            ElseIf ChaineToDate(DAT_saillie.Text) > Now.Date Then
                MessageBox.Show("Impossible de saisir dans le futur !")
                Continuer = False
            End If
        End If

        If Not Continuer Then
            Return False
        End If

        TSAILLIE(Page).DateSaillie = ChaineToDate(DAT_saillie.Text)
        ' Male numbers are kept only when insemination is "1"; otherwise all three are stored as
        ' 0, so a record without insemination never keeps old males.
        If NUM_insem.Text = "1" Then
            TSAILLIE(Page).Insem = 1
            TSAILLIE(Page).NumMale1 = CInt(Val(NUM_male(1).Text))
            TSAILLIE(Page).NumMale2 = CInt(Val(NUM_male(2).Text))
            TSAILLIE(Page).NumMale3 = CInt(Val(NUM_male(3).Text))
        Else
            TSAILLIE(Page).Insem = 0
            TSAILLIE(Page).NumMale1 = 0
            TSAILLIE(Page).NumMale2 = 0
            TSAILLIE(Page).NumMale3 = 0
        End If
        ' An empty weight is written back into the box as "0" so Val reads a number.
        If NUM_poids.Text = "" Then
            NUM_poids.Text = CStr(0)
        End If
        ' PORCS weights are typed in kilograms and stored as an integer times 1000: "85.5" gives
        ' 85500. Prepare_ecran divides by 1000 again for display. Other species store the typed
        ' value as is.
        If ESPECE = "PORCS" Then
            TSAILLIE(Page).PoidsFemelle = CInt(Val(NUM_poids.Text) * 1000)
        Else
            TSAILLIE(Page).PoidsFemelle = CInt(Val(NUM_poids.Text))
        End If
        TSAILLIE(Page).ConcentrationSPZ = CShort(Val(NUM_concentration_spz.Text))


        TSAILLIE(Page).CodeOperateur = CODE_OPERATEUR
        TSAILLIE(Page).PutInstance(REP_PSION & nom_fichier, Page)
        Return Continuer
    End Function

    ''' <summary>
    ''' Only reachable when CMD_precedent is visible, which Prepare_ecran allows only for Page &gt;
    ''' 1, so Page never drops below 1.
    ''' </summary>
    Private Sub Page_precedente()

        If Enregistre_ecran() Then
            Page = Page - 1
            Prepare_ecran()
        End If
        Return
    End Sub

    ''' <summary>
    ''' Reads TSAILLIE(Page + 1), so it needs Page &lt; MAX. That holds because both callers go
    ''' through CMD_suivant, which Prepare_ecran hides on the last page.
    ''' </summary>
    Private Sub Page_suivante()

        If Enregistre_ecran() Then
            ' When both this record and the next are inseminated and mating planning is off, each
            ' male slot empty on the next record takes this record's value. Slots already filled
            ' are left alone. The copy is in memory only; it reaches the file when the next page
            ' is saved.
            If Not TSAILLIE(Page).Insem = 0 And _
                    Not TSAILLIE(Page + 1).Insem = 0 And _
                    Not PLANNING_ACCOUPLEMENT Then
                If Not TSAILLIE(Page).NumMale1 = 0 And _
                    TSAILLIE(Page + 1).NumMale1 = 0 Then
                    TSAILLIE(Page + 1).NumMale1 = TSAILLIE(Page).NumMale1
                End If
                If Not TSAILLIE(Page).NumMale2 = 0 And _
                    TSAILLIE(Page + 1).NumMale2 = 0 Then
                    TSAILLIE(Page + 1).NumMale2 = TSAILLIE(Page).NumMale2
                End If
                If Not TSAILLIE(Page).NumMale3 = 0 And _
                    TSAILLIE(Page + 1).NumMale3 = 0 Then
                    TSAILLIE(Page + 1).NumMale3 = TSAILLIE(Page).NumMale3
                End If
            End If
            Page = Page + 1
            Prepare_ecran()
        End If

        Return
    End Sub

    ''' <summary>
    ''' Redraws every field from TSAILLIE(Page) and sets which male controls, navigation buttons and
    ''' family labels show. Setting NUM_insem.Text here can fire NUM_insem_TextChanged, which also
    ''' toggles the male controls.
    ''' </summary>
    Private Sub Prepare_ecran()

        LBL_titre.Text = "Saillie "

        ' Building and room numbers go into the title only when the band spans more than one; the
        ' cage is always shown.
        If NB_BATIMENTS_BANDE > 1 Then
            LBL_titre.Text &= " Bat " & CStr(TSAILLIE(Page).NumBatiment)
        End If
        If NB_SALLES_BANDE > 1 Then
            LBL_titre.Text &= " Salle " & CStr(TSAILLIE(Page).NumSalle)
        End If

        LBL_titre.Text &= " Cage " & CStr(TSAILLIE(Page).NumCage)

        LBL_gestion_famille.Text = ""
        LBL_gestion_famille2.Text = ""
        If GESTION_FAMILLES Then
            LBL_gestion_famille.Visible = True
            LBL_gestion_famille2.Visible = True
        Else
            LBL_gestion_famille.Visible = False
            LBL_gestion_famille2.Visible = False
        End If

        LBL_gestion_famille.Text &= "Famille: "
        If TSAILLIE(Page).CodeFamille <> 0 Then
            LBL_gestion_famille.Text &= CStr(TSAILLIE(Page).CodeFamille)
        Else
            LBL_gestion_famille.Text &= "212546"
        End If
        LBL_gestion_famille2.Text &= "Pere: "
        ' Father text: "code (family)" when both are known, the code alone, "- (family)" when only
        ' the family is known.
        If TSAILLIE(Page).CodePere <> 0 And TSAILLIE(Page).CodeFamillePere <> 0 Then
            LBL_gestion_famille2.Text &= CStr(TSAILLIE(Page).CodePere) & " (" & CStr(TSAILLIE(Page).CodeFamillePere) & ")"
        ElseIf TSAILLIE(Page).CodePere <> 0 Then
            LBL_gestion_famille2.Text &= CStr(TSAILLIE(Page).CodePere)
        ElseIf TSAILLIE(Page).CodeFamillePere <> 0 Then
            LBL_gestion_famille2.Text &= "- (" & CStr(TSAILLIE(Page).CodeFamillePere) & ")"
        Else
            LBL_gestion_famille2.Text &= "4521514 (5649458)"
        End If

        NUM_lapine.Text = CStr(TSAILLIE(Page).NumFemelle)
        DAT_saillie.Text = CStr(TSAILLIE(Page).DateSaillie)
        If TSAILLIE(Page).Insem <> 0 Then
            NUM_insem.Text = "1"
        Else
            NUM_insem.Text = "0"
        End If

        ' Each male slot is filled from the record. Zero numbers are blanked so they do not show
        ' as "0", and non-zero ones are counted in nbMale. The slots stay hidden unless male or
        ' sachet entry is on and insemination is set. For LAPINS only slot 1 can show.
        nbMale = 0
        For I As Short = 1 To 3
            If INDIQUER_MALE_SAILLIE Or INDIQUER_SACHET_SAILLIE Then
                If NUM_insem.Text = "" Or Val(NUM_insem.Text) = 0 Then
                    NUM_male(I).Visible = False
                    LBL_male(I).Visible = False
                Else
                    If I > 1 Then
                        If ESPECE = "LAPINS" Then 'Pour les lapines, une I.A. correspond a un male
                            NUM_male(I).Visible = False
                            LBL_male(I).Visible = False
                        Else
                            NUM_male(I).Visible = True
                            LBL_male(I).Visible = True
                        End If
                    Else
                        NUM_male(I).Visible = True
                        LBL_male(I).Visible = True
                    End If
                End If
                Select Case I
                    Case 1
                        NUM_male(1).Text = CStr(TSAILLIE(Page).NumMale1)
                    Case 2
                        NUM_male(2).Text = CStr(TSAILLIE(Page).NumMale2)
                    Case 3
                        NUM_male(3).Text = CStr(TSAILLIE(Page).NumMale3)
                End Select
                If Val(NUM_male(I).Text) <> 0 Then
                    nbMale = CShort(nbMale + 1)
                Else
                    NUM_male(I).Text = ""
                End If
            Else
                NUM_male(I).Visible = False
                LBL_male(I).Visible = False
            End If
        Next I

        ' With mating planning and at least two males, the three boxes give way to one read-only
        ' value between left and right arrows. CBX_male lists the non-zero males, and selecting
        ' index 0 passes through CBX_male_SelectedIndexChanged into NUM_cbx_male_TextChanged.
        ' nbMale > 1 ensures the list has at least two items.
        If PLANNING_ACCOUPLEMENT Then
            If Not Val(NUM_male1.Text) = 0 And nbMale > 1 Then
                If NUM_insem.Text = "1" Then
                    NUM_male1.Visible = False
                    LBL_male1.Visible = True
                    NUM_cbx_male.Visible = True
                End If
                NUM_cbx_male.Top = NUM_male1.Top
                CMD_left.Top = NUM_male1.Top
                CMD_right.Top = NUM_male1.Top

                CMD_left.Left = LBL_male1.Left + LBL_male1.Width + 5
                NUM_cbx_male.Left = CMD_left.Left + CMD_left.Width
                CMD_right.Left = NUM_cbx_male.Left + NUM_cbx_male.Width

                CBX_male.Items.Clear()
                For I As Short = 1 To 3
                    NUM_male(I).Visible = False
                    If Val(NUM_male(I).Text) <> 0 Then
                        CBX_male.Items.Add(NUM_male(I).Text)
                    End If
                Next I
                CBX_male.SelectedIndex = 0
                If CBX_male.Items.Count > 1 Then
                    CMD_right.Visible = True
                End If
            End If
        End If

        ' Weight back to display: for PORCS 85500 / 1000 gives " 85.5" from Str, and Trim drops
        ' the leading sign space. Str and Val both use "." as the decimal mark, so the value
        ' round-trips. Zero shows as an empty box.
        If TSAILLIE(Page).PoidsFemelle <> 0 Then
            If ESPECE = "PORCS" Then
                NUM_poids.Text = Trim(Str(TSAILLIE(Page).PoidsFemelle / 1000))
            Else
                NUM_poids.Text = CStr(TSAILLIE(Page).PoidsFemelle)
            End If
        Else
            NUM_poids.Text = ""
        End If
        NUM_concentration_spz.Text = CStr(TSAILLIE(Page).ConcentrationSPZ)

        ' Previous/next buttons mark the valid range of Page; the keyboard handler and the page
        ' methods check their Visible flag instead of Page itself.
        If Page > 1 Then
            CMD_precedent.Visible = True : Refresh()
        Else
            CMD_precedent.Visible = False : Refresh()
        End If
        If Page < MAX Then
            CMD_suivant.Visible = True : Refresh()
        Else
            CMD_suivant.Visible = False : Refresh()
        End If

        NUM_insem.Focus()

        Return
    End Sub

    ''' <summary>
    ''' Puts back the band's room and building lists saved by Sauve_salles. The arrays are resized
    ''' to count + 1 and filled from index 1, as in the globals.
    ''' </summary>
    Private Sub Restore_salles()

        NB_SALLES_BANDE = NbSalles
        ReDim NO_SALLE_BANDE(NbSalles)
        For I As Short = 1 To NbSalles
            NO_SALLE_BANDE(I) = TSalle(I)
        Next I

        NB_BATIMENTS_BANDE = NbBat
        ReDim NO_BATIMENT_BANDE(NbBat)
        For I As Short = 1 To NbBat
            NO_BATIMENT_BANDE(I) = TBat(I)
        Next I
    End Sub

    ''' <summary>
    ''' Takes a copy of the band's room and building globals so MNU_cage_Click can restore them
    ''' after the cage-change dialog. The globals then hold the same values as before the dialog,
    ''' whatever it does.
    ''' </summary>
    Private Sub Sauve_salles()

        NbSalles = NB_SALLES_BANDE
        ReDim TSalle(NbSalles)
        For I As Short = 1 To NbSalles
            TSalle(I) = NO_SALLE_BANDE(I)
        Next I

        NbBat = NB_BATIMENTS_BANDE
        ReDim TBat(NbBat)
        For I As Short = 1 To NbBat
            TBat(I) = NO_BATIMENT_BANDE(I)
        Next I
    End Sub

    ''' <summary>
    ''' Shared key handler for the screen's fields and buttons. It marks every key handled, so
    ''' default key processing does not also run. NUM_insem and NUM_cbx_male pass the keys they do
    ''' not use here.
    ''' </summary>
    Private Sub Saillie_KeyDown(ByVal sender As System.Object, _
                        ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, _
                                                                        NUM_concentration_spz.KeyDown, _
                                                                        NUM_lapine.KeyDown, _
                                                                        NUM_male1.KeyDown, _
                                                                        NUM_male2.KeyDown, _
                                                                        NUM_male3.KeyDown, _
                                                                        NUM_poids.KeyDown, _
                                                                        CMD_allera.KeyDown, _
                                                                        CMD_fermer.KeyDown, _
                                                                        CMD_precedent.KeyDown, _
                                                                        CMD_suivant.KeyDown, _
                                                                        DAT_saillie.KeyDown


        e.Handled = True
        Select Case e.KeyCode
            Case Keys.Up : Controle_precedent(CType(sender, Control))
            Case Keys.Down : Controle_suivant(CType(sender, Control))
            ' Left/Right act only when the matching button is visible, which keeps Page inside
            ' 1..MAX. Focus moves to the button before the page change.
            Case Keys.Left
                If CMD_precedent.Visible Then
                    CMD_precedent.Focus() : Page_precedente()
                End If
            Case Keys.Right
                If CMD_suivant.Visible Then
                    CMD_suivant.Focus() : Page_suivante()
                End If

            ' Enter moves to the next control only from the text-entry types, matched by runtime
            ' type name. On buttons Enter is swallowed.
            Case Keys.Enter
                If sender.GetType().Name = "NumericTextBox" Or _
                    sender.GetType().Name = "DateTextBox" Or _
                    sender.GetType().Name = "TextBox" Then
                    Controle_suivant(CType(sender, Control))
                End If

            Case Keys.F1
                CMD_allera_Click(sender, e)
            Case Keys.F2
                Calc.ShowDialog()

            Case Keys.Escape : Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Saves the current page first. When that fails, a message is shown but the close is not
    ''' cancelled. Answering No cancels the close; Yes runs the file bookkeeping and then empties
    ''' TSAILLIE.
    ''' </summary>
    Private Sub FRM_saillie_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If Enregistre_ecran() Then
            Select Case MessageBox.Show("Voulez-vous quitter ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Case DialogResult.Yes
                    Me.Text = "Saillie"
                    LBL_titre.Text = "Sauvegarde des donnees"
                    FRA_patience.Visible = True
                    ' Built the same way as in Load. The "@S" copy uses the same name with the
                    ' leading "SA" replaced by "@S", which is what Mid(nom_fichier, 3) provides.
                    nom_fichier = "SA" & Format(DATE_ACTIVE, "ddMMyy") & "." & Complete_gauche(NO_BANDE_ACTIVE, 3, "0"c)

                    ' When the "@S" copy exists and Compare_fichiers returns True for the two
                    ' files, both are deleted and Supprime_dans_repertoire is called. When it
                    ' returns False, Met_a_jour_repertoire is called instead. Without an "@S" copy
                    ' nothing is done to the files.
                    If File.Exists(REP_PSION & "@S" & Mid(nom_fichier, 3)) Then
                        If Compare_fichiers(REP_PSION & nom_fichier, REP_PSION & "@S" & Mid(nom_fichier, 3), "SAILLIE") Then
                            If File.Exists(REP_PSION & nom_fichier) Then
                                File.Delete(REP_PSION & nom_fichier)
                            End If
                            If File.Exists(REP_PSION & "@S" & Mid(nom_fichier, 3)) Then
                                File.Delete(REP_PSION & "@S" & Mid(nom_fichier, 3))
                            End If
                            Supprime_dans_repertoire(nom_fichier)
                        Else
                            Met_a_jour_repertoire(nom_fichier)
                        End If
                    End If

                    ' TSAILLIE is reset to a one-element array, so the next opening of this form
                    ' starts from an empty list.
                    TSAILLIE = Nothing : ReDim Thinit.TSAILLIE(0)
                    Return
                Case DialogResult.No
                    e.Cancel = True : Return
            End Select
        Else
            MessageBox.Show("Erreur lors de la sauvegarde du dernier enregistrement")
        End If

        Return
    End Sub

    ''' <summary>
    ''' Prepares the controls for the species and settings, creates the working file on first use,
    ''' then loads it and shows page 1. The wait frame stays visible until the end.
    ''' </summary>
    Private Sub FRM_saillie_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Sor_reader_SA As BinaryReader
        Dim Sor_writer_SA As BinaryWriter
        Dim fs_SA As FileStream
        Dim newfs_SA As FileStream
        Dim T_SA_L As TypFemelle

        ' On the CE platform every control is moved down 25 pixels.
        If OS_PPC = "CE" Then
            For I As Short = 0 To Me.Controls.Count - 1
                Me.Controls(I).Top += 25
            Next I
        End If


        FRA_patience.Visible = True
        FRA_patience2.Top = 0
        FRA_patience2.Left = 0
        FRA_patience.Visible = True : Refresh()
        Travail = "SAILLIE"
        PROVENANCE = "SAILLIE"

        ' The weighing entry is taken off the menu, so MNU_pesee_Click cannot be reached from it
        ' on this screen.
        Menu1.MenuItems.Remove(MNU_pesee)

        If ESPECE = "LAPINS" Then
            NUM_lapine.Enabled = False
            LBL_lapine.Enabled = False
        Else
            NUM_lapine.Enabled = True
            LBL_lapine.Enabled = True
        End If

        NUM_insem.Text = "1"
        For I As Short = 1 To 3
            NUM_male(I).MaxLength = 8
        Next I

        DAT_saillie.Text = CStr(DATE_ACTIVE.Date)
        ' For LAPINS the date and the second and third male are hidden; one insemination maps to
        ' one male, as Prepare_ecran also applies.
        If ESPECE = "LAPINS" Then
            DAT_saillie.Visible = False
            LBL_date_saillie.Visible = False

            NUM_male(2).Visible = False
            LBL_male(2).Visible = False
            NUM_male(3).Visible = False
            LBL_male(3).Visible = False
        Else
            DAT_saillie.Visible = True
            LBL_date_saillie.Visible = True

            NUM_male(2).Visible = True
            LBL_male(2).Visible = True
            NUM_male(3).Visible = True
            LBL_male(3).Visible = True
        End If

        For I As Short = 1 To 3
            If INDIQUER_MALE_SAILLIE Then
                LBL_male(I).Text = "Male " & CStr(I) & ":"
            ElseIf INDIQUER_SACHET_SAILLIE Then
                LBL_male(I).Text = "Sachet:"
            End If
        Next I

        If Thinit.INDIQUER_CONCENTRATION_SPZ Then
            LBL_concentration_spz.Visible = True
            NUM_concentration_spz.Visible = True
        Else
            LBL_concentration_spz.Visible = False
            NUM_concentration_spz.Visible = False
        End If

        If Thinit.SAISIE_POIDS_LAPINE_SAILLIE Then
            LBL_poids.Visible = True
            NUM_poids.Visible = True
        Else
            LBL_poids.Visible = False
            NUM_poids.Visible = False
        End If

        ' The working file name is "SA", the active date as ddMMyy, a dot, then the band number
        ' passed through Complete_gauche. When the file already exists it is reused as is, so
        ' earlier entries survive a reopen on the same day.
        nom_fichier = "SA" & Format(DATE_ACTIVE, "ddMMyy") & "." & Complete_gauche(NO_BANDE_ACTIVE, 3, "0"c)
        If Not File.Exists(REP_PSION & nom_fichier) Then
            ' Builds one mating record per female record of the band file, read in order until the
            ' end of the stream. MAX counts the records and becomes their 1-based index.
            ' Insemination defaults to 1. The date comes from the female record when toOldDate
            ' gives non-zero, else from the active date. Males are copied only when male or sachet
            ' entry is on. Weight, concentration and Maj start at 0.
            fs_SA = File.Open(REP_PSION & "BANDE" & NO_BANDE_ACTIVE & ".DAT", FileMode.Open, FileAccess.Read)
            Sor_reader_SA = New BinaryReader(fs_SA)

            newfs_SA = File.Open(REP_PSION & nom_fichier, FileMode.Create, FileAccess.Write)
            Sor_writer_SA = New BinaryWriter(newfs_SA)
            MAX = 0
            While fs_SA.Position < fs_SA.Length
                MAX += 1
                T_SA_L = TypFemelle.GetInstance(Sor_reader_SA, MAX)
                ReDim Preserve Thinit.TSAILLIE(MAX)
                Thinit.TSAILLIE(MAX) = New TypSaillie
                Thinit.TSAILLIE(MAX).NumBatiment = T_SA_L.NumBatiment
                Thinit.TSAILLIE(MAX).NumSalle = T_SA_L.NumSalle
                Thinit.TSAILLIE(MAX).NumCage = T_SA_L.NumCage
                Thinit.TSAILLIE(MAX).NumFemelle = T_SA_L.NumFemelle
                If toOldDate(T_SA_L.DateSaillie) <> 0 Then
                    Thinit.TSAILLIE(MAX).DateSaillie = T_SA_L.DateSaillie
                Else
                    Thinit.TSAILLIE(MAX).DateSaillie = DATE_ACTIVE.Date
                End If
                Thinit.TSAILLIE(MAX).Insem = 1
                If INDIQUER_MALE_SAILLIE Or INDIQUER_SACHET_SAILLIE Then
                    Thinit.TSAILLIE(MAX).NumMale1 = T_SA_L.NumMale1
                    Thinit.TSAILLIE(MAX).NumMale2 = T_SA_L.NumMale2
                    Thinit.TSAILLIE(MAX).NumMale3 = T_SA_L.NumMale3
                Else
                    Thinit.TSAILLIE(MAX).NumMale1 = 0
                    Thinit.TSAILLIE(MAX).NumMale2 = 0
                    Thinit.TSAILLIE(MAX).NumMale3 = 0
                End If
                Thinit.TSAILLIE(MAX).ConcentrationSPZ = 0
                Thinit.TSAILLIE(MAX).CodeFamille = T_SA_L.CodeFamille
                Thinit.TSAILLIE(MAX).CodePere = CShort(T_SA_L.CodePere)
                Thinit.TSAILLIE(MAX).CodeFamillePere = T_SA_L.CodeFamillePere
                Thinit.TSAILLIE(MAX).PoidsFemelle = 0
                Thinit.TSAILLIE(MAX).Maj = 0
                Thinit.TSAILLIE(MAX).PutInstance(Sor_writer_SA, MAX)
            End While
            Sor_reader_SA.Close()
            Sor_writer_SA.Close()
            ' The untouched copy "@S…" is what the close handler later passes to Compare_fichiers.
            File.Copy(REP_PSION & nom_fichier, REP_PSION & "@S" & Mid(nom_fichier, 3))
        End If

        Fichier_lire_tout_SA(nom_fichier)

        Page = 1

        Prepare_ecran()
        FRA_patience.Visible = False
        FRA_patience2.Visible = False
    End Sub

    ''' <summary>
    ''' Sauve_salles and Restore_salles surround the dialog so the band's room and building globals
    ''' are back to their earlier values afterwards. PROVENANCE is also set back to "SAILLIE".
    ''' </summary>
    Private Sub MNU_cage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_cage.Click
        Dim FRM_change_cage As New FRM_change_cage

        Sauve_salles()
        FRM_change_cage.NUM_lapine.Text = NUM_lapine.Text
        UNE_SEULE_SAISIE = True
        FRM_change_cage.ShowDialog()
        Restore_salles()
        PROVENANCE = "SAILLIE"
    End Sub


    ''' <summary>
    ''' Linear search from record 1 to MAX that stops at the first female with the typed number. An
    ''' empty or zero entry returns without a message.
    ''' </summary>
    Private Sub MNU_chercher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_chercher.Click

        Dim I As Short
        Dim FRM_inputBx_N As New FRM_inputBx
        FRM_inputBx_N.LBL_question.Text = "Entrez le no de mere :"

        FRM_inputBx_N.ShowDialog() : Dim No_cherche As String = FRM_inputBx_N.NUM_valeur.Text
        Dim NumCherche As Integer = CInt(Val(No_cherche))
        If NumCherche = 0 Then Return

        I = 1
        Dim L_flag0 As Boolean = False
        While Not L_flag0 And I <= MAX
            If TSAILLIE(I).NumFemelle = NumCherche Then
                L_flag0 = True
            Else
                I += 1
            End If
        End While
        If L_flag0 Then
            MessageBox.Show("mere en salle " & CStr(TSAILLIE(I).NumSalle) & " cage " & CStr(TSAILLIE(I).NumCage))
        Else
            MessageBox.Show("Ce no de mere ne fait pas partie de cette bande !")
        End If
    End Sub

    Private Sub MNU_fiche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_fiche.Click
        Dim P_IDX As Short
        Dim FRM_fiche As New FRM_fiche

        ' Val checks the number first, so CInt on the text only runs on a non-zero value.
        ' Recherche_rang_lapine giving 0 is read as no stored sheet.
        If Val(NUM_lapine.Text) <> 0 Then
            P_IDX = Recherche_rang_lapine(CInt(NUM_lapine.Text), "P")
            If P_IDX <> 0 Then
                FRM_fiche.LBL_no_mere.Text = NUM_lapine.Text
                FRM_fiche.ZLB_rang.Text = CStr(IDX_portee(P_IDX).Rang)
                FRM_fiche.Show()
            Else
                MessageBox.Show("Pas de fiche stockee pour cette mere !")
            End If
        Else
            MessageBox.Show("No de mere invalide !")
            Return
        End If
    End Sub

    ''' <summary>
    ''' The incident dialog opens only when a female number is shown. PROVENANCE is set back to
    ''' "SAILLIE" after it returns.
    ''' </summary>
    Private Sub MNU_incident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_incident.Click
        Dim FRM_incident As New FRM_incident

        If Val(NUM_lapine.Text) <> 0 Then
            FRM_incident.NUM_lapine.Text = NUM_lapine.Text
            UNE_SEULE_SAISIE = True
            FRM_incident.ShowDialog()
            PROVENANCE = "SAILLIE"
        End If
    End Sub

    ''' <summary>
    ''' Fills the weighing dialog from TMISEBAS(Page). Each weight field shows only when its setting
    ''' is on. PORCS values are divided by 1000 for display, and zero shows as empty.
    ''' </summary>
    Private Sub MNU_pesee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_pesee.Click
        Dim FRM_poids As New FRM_poids

        UNE_SEULE_SAISIE = True

        FRM_poids.Text = "Saisie poids salle " & CStr(TMISEBAS(Page).NumSalle) & " cage " & CStr(TMISEBAS(Page).NumCage)
        FRM_poids.NUM_lapine.Text = NUM_lapine.Text

        If SAISIE_POIDS_LAPINE_MB = True Then
            FRM_poids.LBL_poids_lapine.Text = "Pds lap. :"
            If Not TMISEBAS(Page).PoidsFemelle = 0 Then
                If ESPECE = "PORCS" Then
                    FRM_poids.NUM_poids_lapine.Text = CStr(TMISEBAS(Page).PoidsFemelle / 1000)
                Else
                    FRM_poids.NUM_poids_lapine.Text = CStr(TMISEBAS(Page).PoidsFemelle)
                End If
            Else
                FRM_poids.NUM_poids_lapine.Text = ""
            End If
            FRM_poids.NUM_poids_lapine.Visible = True
            FRM_poids.LBL_poids_lapine.Visible = True
        Else
            FRM_poids.NUM_poids_lapine.Visible = False
            FRM_poids.LBL_poids_lapine.Visible = False
        End If
        If SAISIE_POIDS_PORTEE_1J = True Then
            FRM_poids.LBL_poids_portee.Text = "Pds port :"
            If Not TMISEBAS(Page).PoidsPortee = 0 Then
                If ESPECE = "PORCS" Then
                    FRM_poids.NUM_poids_portee.Text = CStr(TMISEBAS(Page).PoidsPortee / 1000)
                Else
                    FRM_poids.NUM_poids_portee.Text = CStr(TMISEBAS(Page).PoidsPortee)
                End If
            Else
                FRM_poids.NUM_poids_portee.Text = ""
            End If
            FRM_poids.NUM_poids_portee.Visible = True
            FRM_poids.LBL_poids_portee.Visible = True
        Else
            FRM_poids.NUM_poids_portee.Visible = False
            FRM_poids.LBL_poids_portee.Visible = False
        End If
        FRM_poids.ShowDialog()
    End Sub

    ''' <summary>
    ''' The exit dialog opens only for a non-zero female number, and this handler does not set
    ''' UNE_SEULE_SAISIE.
    ''' </summary>
    Private Sub MNU_sortie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_sortie.Click
        Dim FRM_sortie As New FRM_sortie

        If Val(NUM_lapine.Text) <> 0 Then
            FRM_sortie.NUM_lapine.Text = NUM_lapine.Text
            FRM_sortie.ShowDialog()
        End If
    End Sub

    Private Sub MNU_renum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_renum.Click
        Dim FRM_renum As New FRM_renum

        If Val(NUM_lapine.Text) <> 0 Then
            FRM_renum.NUM_lapine.Text = NUM_lapine.Text
            UNE_SEULE_SAISIE = True
            FRM_renum.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Y/1 set insemination to "1", N/0 set "0", and Backspace toggles it. Any change of text fires
    ''' NUM_insem_TextChanged. All other keys go to the shared handler.
    ''' </summary>
    Private Sub NUM_insem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NUM_insem.KeyDown
        Select Case e.KeyCode
            Case Keys.Y, Keys.D1, Keys.NumPad1 : NUM_insem.Text = "1"
            Case Keys.N, Keys.D0, Keys.NumPad0 : NUM_insem.Text = "0"
            Case Keys.Back
                If NUM_insem.Text = "0" Then NUM_insem.Text = "1" Else NUM_insem.Text = "0"
            Case Else : Saillie_KeyDown(sender, e)
        End Select
    End Sub

    Private Sub NUM_insem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_insem.KeyPress

    End Sub

    ''' <summary>
    ''' Shows or hides the male inputs as insemination changes; with mating planning the combo and
    ''' arrows are switched instead of the three boxes. An arrow shows only if the combo can move
    ''' that way. Setting insemination on also moves focus to the next control.
    ''' </summary>
    Private Sub NUM_insem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_insem.TextChanged

        Dim I As Short

        If INDIQUER_MALE_SAILLIE Or INDIQUER_SACHET_SAILLIE Then

            If NUM_insem.Text = "" Or Val(NUM_insem.Text) = 0 Then
                If PLANNING_ACCOUPLEMENT Then
                    NUM_cbx_male.Visible = False : CMD_left.Visible = False
                    CMD_right.Visible = False : LBL_male1.Visible = False
                Else
                    For I = 1 To 3
                        NUM_male(I).Visible = False
                        LBL_male(I).Visible = False
                    Next I
                End If
            Else
                If PLANNING_ACCOUPLEMENT Then
                    NUM_cbx_male.Visible = True
                    LBL_male1.Visible = True
                    If CBX_male.SelectedIndex > 0 Then
                        CMD_left.Visible = True
                    End If
                    If CBX_male.SelectedIndex < CBX_male.Items.Count - 1 Then
                        CMD_right.Visible = True
                    End If
                Else
                    For I = 1 To 3
                        If I > 1 Then
                            If ESPECE = "LAPINS" Then 'Pour les lapines, une I.A. correspond a un male
                                NUM_male(I).Visible = False
                                LBL_male(I).Visible = False
                            Else
                                NUM_male(I).Visible = True
                                LBL_male(I).Visible = True
                            End If
                        Else
                            NUM_male(I).Visible = True
                            LBL_male(I).Visible = True
                        End If
                    Next I
                End If

                Controle_suivant(CType(sender, Control))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaving male 1 copies it into male 2 and 3, overwriting them. Typing 1234 in male 1 makes 2
    ''' and 3 show 1234, and leaving male 2 then copies it into male 3. Fields filled in order 1, 2,
    ''' 3 keep the last value typed in each.
    ''' </summary>
    Private Sub NUM_male1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_male1.LostFocus

        NUM_male(2).Text = NUM_male(1).Text
        NUM_male(3).Text = NUM_male(1).Text

    End Sub

    Private Sub NUM_male2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_male2.LostFocus

        NUM_male(3).Text = NUM_male(2).Text

    End Sub

    ''' <summary>
    ''' Left/Right step through the male list only when that arrow is visible. Up, Down, Enter, F1,
    ''' F2 and Escape go to the shared handler. Any other key is swallowed so the shown value cannot
    ''' be edited.
    ''' </summary>
    Private Sub NUM_cbx_male_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NUM_cbx_male.KeyDown

        Select Case e.KeyCode
            Case Keys.Left : If CMD_left.Visible Then CMD_left_Click(sender, e)
            Case Keys.Right : If CMD_right.Visible Then CMD_right_Click(sender, e)
            Case Keys.Up, Keys.Down
                Saillie_KeyDown(sender, e)
            Case Keys.Enter, Keys.F2, Keys.Escape, Keys.F1
                Saillie_KeyDown(sender, e)
            Case Else : e.Handled = True
        End Select

    End Sub

    ''' <summary>
    ''' Swaps the chosen male into slot 1 so Enregistre_ecran saves it as NumMale1. The old slot-1
    ''' value goes where the chosen one was: slot 2 if it matched, else slot 3. Males 11, 22, 33
    ''' with 33 chosen become 33, 22, 11.
    ''' </summary>
    Private Sub NUM_cbx_male_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_cbx_male.TextChanged

        If Val(NUM_male(1).Text) <> Val(CBX_male.SelectedItem) Then
            If Val(NUM_male(2).Text) = Val(CBX_male.SelectedItem) Then
                NUM_male(2).Text = NUM_male(1).Text
            Else
                NUM_male(3).Text = NUM_male(1).Text
            End If
            NUM_male(1).Text = CStr(Val(CBX_male.SelectedItem))
        End If

    End Sub

    ''' <summary>
    ''' Saves the current page first and does nothing if that fails. ALLERA_LAPINE picks between a
    ''' building/room/cage dialog and a search by female number.
    ''' </summary>
    Private Sub CMD_allera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_allera.Click

        Dim FRM_deplacer As New FRM_deplacer()

        If Not Enregistre_ecran() Then Exit Sub

        If Not ALLERA_LAPINE Then
            FRM_deplacer.Text = "Aller a"
            ' Zero building or room on the record is replaced by the band's first one so the
            ' dialog opens on a real location.
            If TSAILLIE(Page).NumBatiment <> 0 Then
                FRM_deplacer.NUM_batiment.Text = CStr(TSAILLIE(Page).NumBatiment)
            Else
                FRM_deplacer.NUM_batiment.Text = CStr(NO_BATIMENT_BANDE(1))
            End If
            If TSAILLIE(Page).NumSalle <> 0 Then
                FRM_deplacer.NUM_salle.Text = CStr(TSAILLIE(Page).NumSalle)
            Else
                FRM_deplacer.NUM_salle.Text = CStr(NO_SALLE_BANDE(1))
            End If
            FRM_deplacer.NUM_cage.Text = CStr(TSAILLIE(Page).NumCage)

            FRM_deplacer.ShowDialog()

            ' Tag "0" means no move. Any other Tag is the target page, and that record is read
            ' back from the working file before display.
            If FRM_deplacer.Tag <> "0" Then
                Page = CShort(FRM_deplacer.Tag)
                TSAILLIE(Page) = TypSaillie.GetInstance(REP_PSION & nom_fichier, Page)
                Prepare_ecran()
            End If
            FRM_deplacer.Close()
        Else
            Dim No_mere As String

            Dim I As Short
            Dim FRM_inputBx_N As New FRM_inputBx
            FRM_inputBx_N.LBL_question.Text = "No mere ?"

            FRM_inputBx_N.ShowDialog() : No_mere = FRM_inputBx_N.NUM_valeur.Text
            If No_mere = "" Then Exit Sub

            Dim NumCherche As Integer = CInt(Val(No_mere))
            If NumCherche = 0 Then
                MessageBox.Show("Entrez un no valide !")
                Exit Sub
            End If

            ' Same first-match linear search as MNU_chercher_Click, over records 1 to MAX.
            I = 1
            Dim L_flag0 As Boolean = False
            While Not L_flag0 And I <= MAX
                If TSAILLIE(I).NumFemelle = NumCherche Then
                    L_flag0 = True
                Else : I += 1
                End If
            End While
            If Not L_flag0 Then
                MessageBox.Show("No mere inconnu !")
                Exit Sub
            Else
                Page = I
                Prepare_ecran()
            End If
        End If

        Return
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

    ''' <summary>
    ''' Steps back through the male list, wrapping from the first entry to the last.
    ''' </summary>
    Private Sub CMD_left_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_left.Click

        If CBX_male.SelectedIndex > 0 Then
            CBX_male.SelectedIndex -= 1
        Else
            CBX_male.SelectedIndex = CBX_male.Items.Count - 1
        End If

    End Sub

    ''' <summary>
    ''' Steps forward through the male list, wrapping from the last entry to the first.
    ''' </summary>
    Private Sub CMD_right_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_right.Click

        If CBX_male.SelectedIndex < CBX_male.Items.Count - 1 Then
            CBX_male.SelectedIndex += 1
        Else
            CBX_male.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the selected male into NUM_cbx_male, whose TextChanged handler moves it into slot 1.
    ''' </summary>
    Private Sub CBX_male_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBX_male.SelectedIndexChanged

        NUM_cbx_male.Text = CStr(CBX_male.SelectedItem)
        Return

    End Sub

    Private Sub MNU_calculette_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Calc.ShowDialog()
    End Sub

    ''' <summary>
    ''' Lecture_serie gets the weight box and FRM_menu.SEP_poids when the box takes focus. The
    ''' LostFocus handler below calls Fermer_lecture_serie with the same separator, so the two calls
    ''' pair up with focus.
    ''' </summary>
    Private Sub NUM_poids_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids.GotFocus
        Lecture_serie(NUM_poids, FRM_menu.SEP_poids)
    End Sub

    Private Sub NUM_poids_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids.LostFocus
        Fermer_lecture_serie(FRM_menu.SEP_poids)
    End Sub
End Class

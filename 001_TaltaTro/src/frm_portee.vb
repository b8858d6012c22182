' Lets an operator view and edit the young of one litter, those of the mother numbered in
' NUM_lapine, in a grid bound to DT_portee, where row n mirrors slot n + 1 of the record
' Enr_Portee. Portee_Load builds the table and keeps a one-time "@" copy of the MA file. It then
' finds the mother's rank and fills the rows. Enregistre_ligne writes a row back into Enr_Portee
' when the cursor leaves it, while click and key handlers cycle codes, open the NUM_edit overlay
' or wait for a serial weight. Closing compacts, counts, compares with the "@" copy and writes the
' record back at the same rank.
Option Explicit On 

Imports System.ComponentModel
Imports System.ComponentModel.Win32Exception

Public Class FRM_portee

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#Region "Declaration variable"

    ''' <summary>
    ''' Rank of the mother's record in the MA file, set by Recherche_portee; Portee_Closing reads
    ''' the "@" copy and writes the record at this same rank.
    ''' </summary>
    Dim Rang_lapine As Short
    Dim nom_fichier As String
    ''' <summary>
    ''' Upper bound on the rows Prepare_ecran fills: 25 outside SEVRAGE mode, the weaned count from
    ''' formSevrage in it.
    ''' </summary>
    Dim Nb_petits As Short
    ''' <summary>
    ''' Working copy of the litter; slot n, from 1 to 25, holds the young shown in grid row n - 1,
    ''' its default indexer giving the young's full number and the other properties its chip, sex,
    ''' states, weight and adoptive mother.
    ''' </summary>
    Dim Enr_Portee As TypPorteeDetail2

    Dim QUEL_POIDS As Short
    Dim POIDS_RECU As Short

    Dim Valeur_poids As Double

    ''' <summary>
    ''' L is the grid row being edited and C its column; NUM_edit writes into cell (L, C), and L is
    ''' the row Enregistre_ligne saves when the cursor moves away.
    ''' </summary>
    Dim L As Short
    Dim C As Short
    Dim No_mere As Integer
    Dim NUM_baby_avant As Integer
    Dim Num_puce_prec As Integer
    Dim Rafraichir As Boolean = True
    Dim DT_portee As DataTable
    ''' <summary>
    ''' Weaning form that opened this one; Portee_Load reads its NUM_sevres count in SEVRAGE mode,
    ''' so it must be set before the form loads in that mode.
    ''' </summary>
    Public formSevrage As FRM_sevrage

    ''' <summary>
    ''' Set by Portee_Closing so the loop waiting for a serial weight in
    ''' DG_portee_CurrentCellChanged stops when the form closes.
    ''' </summary>
    Dim SORTIE_FORCEE As Boolean

#End Region

    ''' <summary>
    ''' Checks the mother number of row L, read at the grid index of the Puce style, after the row
    ''' is saved in SEVRAGE mode. A number other than the current mother must exist in TSEVRAGE; an
    ''' unknown one, or 0, is replaced by the current mother and the row is saved again. That second
    ''' save calls this method again, but the value now equals NUM_lapine, so it stops there.
    ''' </summary>
    Private Sub Controle_mere_adoptive()
        Dim mere_no As Integer

        mere_no = Val(DT_portee.Rows(L).Item(tableStyle.GridColumnStyles.IndexOf(puceColStyle)).ToString)
        If mere_no <> Val(NUM_lapine.Text) Then
            If mere_no <> 0 Then
                If Renvoie_rang_lapine(mere_no) = 0 Then
                    MessageBox.Show("La mere " & mere_no & " n'existe pas dans cette bande !")
                    DT_portee.Rows(L).Item(DT_portee.Columns(4)) = Val(NUM_lapine.Text)
                    Enregistre_ligne(L)
                End If
            Else
                DT_portee.Rows(L).Item(DT_portee.Columns(4)) = Val(NUM_lapine.Text)
                Enregistre_ligne(L)
            End If
            DG_portee.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Copies grid row rowIndex into slot rowIndex + 1 of Enr_Portee and returns True, or False
    ''' when another slot already uses the number. A row whose number is empty or "0" is removed
    ''' instead: later slots move down one, the last slot is reset and the row is deleted from the
    ''' table.
    ''' </summary>
    Private Function Enregistre_ligne(ByVal rowIndex As Integer) As Boolean
        Dim NoPetit As Integer
        Dim N As Short
        Dim LL As Short
        Dim Double_saisie As Boolean

        LL = rowIndex + 1

        ' Ends any serial weight reading before the row is stored.
        If tableStyle.GridColumnStyles.IndexOf(poidsColStyle) <> 0 Then
            RecupSerie.Fermer_lecture_serie(FRM_menu.SEP_poids)
        End If

        Enr_Portee.NumFemelle = No_mere

        If IsDate(Fichier.ChaineToDate(DAT_date.Text)) Then
            Enr_Portee.DateDetail = Fichier.ChaineToDate(DAT_date.Text)
        End If

        If DT_portee.Rows(rowIndex).Item(DT_portee.Columns(1)).ToString <> "0" And DT_portee.Rows(rowIndex).Item(DT_portee.Columns(1)).ToString <> "" Then
            ' The stored number is the band number followed by the entry passed through
            ' Complete_gauche with LONGUEUR_CODE_PETIT and "0"; Prepare_ecran gets the entry back
            ' from the rightmost digits, so with a length of 3 a stored 12007 gives "007" and then
            ' 7.
            NoPetit = Val(NO_BANDE(RANG_BANDE_ACTIVE) & ThChaine.Complete_gauche(DT_portee.Rows(rowIndex).Item(DT_portee.Columns(1)), LONGUEUR_CODE_PETIT, "0"))

            'Vérifie les numeros en double
            Double_saisie = False
            N = 1
            ' Each of the 25 slots except the row's own is checked, so saving a row again with an
            ' unchanged number is not a duplicate.
            Do While N <= 25 And Not Double_saisie
                If Enr_Portee(N) = NoPetit And N <> LL Then
                    Double_saisie = True
                Else
                    N += 1
                End If
            Loop

            If Double_saisie Then
                MessageBox.Show("Le no " & NoPetit & " existe deja !")
                ' With the number reset to "0", the next save of this row takes the delete branch
                ' unless a new number is typed.
                DT_portee.Rows(rowIndex).Item(DT_portee.Columns(1)) = "0"
                DG_portee.Focus()
                Return False
            End If

            Enr_Portee(LL) = NoPetit

            ' Column 4 holds the chip number when chips identify the young, the adoptive mother
            ' when young are identified at weaning, and nothing otherwise; Prepare_ecran reads it
            ' back under the same conditions.
            If IDENTIFICATION_PUCE = True Then
                Enr_Portee.NumPuce(LL) = Trim(DT_portee.Rows(rowIndex).Item(DT_portee.Columns(4)).ToString)
            ElseIf PETITS_IDENTIFIES_AU_SEVRAGE = True Then
                Enr_Portee.MereAdoptive(LL) = Val(DT_portee.Rows(rowIndex).Item(DT_portee.Columns(4)).ToString)
            Else
                Enr_Portee.NumPuce(LL) = ""
            End If

            ' Sex is coded 1 for male in the grid; any other value, normally 2, is stored as
            ' female.
            If DT_portee.Rows(rowIndex).Item(DT_portee.Columns(2)).ToString = "1" Then
                Enr_Portee.SexePetit(LL) = "M"
            Else
                Enr_Portee.SexePetit(LL) = "F"
            End If

            ' A state such as "Ec" is split into EtatPetit1 "E" and EtatPetit2 "c"; a one-letter
            ' state stores Chr(0) as its second letter, which Prepare_ecran skips because it is
            ' not a letter.
            Enr_Portee.EtatPetit1(LL) = GetChar(Trim(DT_portee.Rows(rowIndex).Item(DT_portee.Columns(3)).ToString), 1)
            If Trim(DT_portee.Rows(rowIndex).Item(DT_portee.Columns(3)).ToString).Length > 1 Then
                Enr_Portee.EtatPetit2(LL) = GetChar(Trim(DT_portee.Rows(rowIndex).Item(DT_portee.Columns(3)).ToString), 2)
            Else
                Enr_Portee.EtatPetit2(LL) = Chr(0)
            End If

            ' For pigs the weight is typed in units and stored times 1000, so 1.25 is stored as
            ' 1250 and shown again as 1.25 by Prepare_ecran.
            If (Me.Tag = "SEVRAGE" And SAISIE_POIDS_PETIT_SEVRAGE = True) Or (Me.Tag = "MB" And SAISIE_POIDS_PETIT_MB = True) Then
                If ESPECE = "PORCS" Then
                    Enr_Portee.PoidsPetit(LL) = Val(DT_portee.Rows(rowIndex).Item(DT_portee.Columns(5)).ToString) * 1000
                Else
                    Enr_Portee.PoidsPetit(LL) = Val(DT_portee.Rows(rowIndex).Item(DT_portee.Columns(5)).ToString)
                End If
            End If

            Enr_Portee.CodeOperateur = CODE_OPERATEUR

            ' The adoptive mother is checked only in SEVRAGE mode with young identified at
            ' weaning, and only after the slot is filled.
            If Me.Tag = "SEVRAGE" And PETITS_IDENTIFIES_AU_SEVRAGE = True Then
                Controle_mere_adoptive()
            End If

            Return True
        Else
            'Décale les numéros 
            For N = LL To DT_portee.Rows.Count - 1
                Enr_Portee(N) = Enr_Portee(N + 1)
                Enr_Portee.NumPuce(N) = Enr_Portee.NumPuce(N + 1)
                Enr_Portee.PoidsPetit(N) = Enr_Portee.PoidsPetit(N + 1)
                Enr_Portee.SexePetit(N) = Enr_Portee.SexePetit(N + 1)
                Enr_Portee.EtatPetit1(N) = Enr_Portee.EtatPetit1(N + 1)
                Enr_Portee.EtatPetit2(N) = Enr_Portee.EtatPetit2(N + 1)
                Enr_Portee.MereAdoptive(N) = Enr_Portee.MereAdoptive(N + 1)
            Next

            Enr_Portee(N) = 0
            Enr_Portee.NumPuce(N) = ""
            Enr_Portee.PoidsPetit(N) = 0
            Enr_Portee.SexePetit(N) = "M"
            Enr_Portee.EtatPetit1(N) = "V"
            Enr_Portee.EtatPetit2(N) = Chr(0)
            Enr_Portee.MereAdoptive(N) = 0

            ' Deleting the row moves later rows up one place, matching the shifted slots, and
            ' positions are then renumbered from 1.
            DT_portee.Rows(rowIndex).Delete()
            Rafraichit_positions()
            Return True
        End If

    End Function

    ''' <summary>
    ''' Fills the grid from Enr_Portee, one row per slot from slot 1, stopping at the first empty
    ''' slot or after Nb_petits slots. It adds rows only beyond the one Portee_Load already added,
    ''' and leaves the cursor on the number cell of the last row.
    ''' </summary>
    Private Sub Prepare_ecran()
        Dim ligne As String
        Dim position As Short

        For position = 1 To Nb_petits
            If Enr_Portee(position) = 0 And position <> 0 Then
                Exit For
            End If

            If DT_portee.Rows.Count < position Then
                DT_portee.Rows.Add(DT_portee.NewRow)
            End If

            ' Only the short part of the number is shown: the rightmost LONGUEUR_CODE_PETIT digits
            ' for rabbits and 3 for other species, matching the MaxLength NUM_edit gets on that
            ' column.
            If ESPECE = "LAPINS" Then
                ligne = Microsoft.VisualBasic.Right(Enr_Portee(position).ToString, LONGUEUR_CODE_PETIT)
            Else
                ligne = Microsoft.VisualBasic.Right(Enr_Portee(position).ToString, 3)
            End If

            DT_portee.Rows(position - 1).Item(DT_portee.Columns(1)) = Val(ligne)

            If IDENTIFICATION_PUCE = True Then
                DT_portee.Rows(position - 1).Item(DT_portee.Columns(4)) = Enr_Portee.NumPuce(position)
            ElseIf PETITS_IDENTIFIES_AU_SEVRAGE = True Then
                DT_portee.Rows(position - 1).Item(DT_portee.Columns(4)) = Enr_Portee.MereAdoptive(position)
            Else
                DT_portee.Rows(position - 1).Item(DT_portee.Columns(4)) = 0
            End If

            If Enr_Portee.SexePetit(position) = "F" Then
                DT_portee.Rows(position - 1).Item(DT_portee.Columns(2)) = 2
            Else
                DT_portee.Rows(position - 1).Item(DT_portee.Columns(2)) = 1
            End If

            DT_portee.Rows(position - 1).Item(DT_portee.Columns(3)) = Enr_Portee.EtatPetit1(position)
            If Char.IsLetter(Enr_Portee.EtatPetit2(position)) Then
                DT_portee.Rows(position - 1).Item(DT_portee.Columns(3)) &= Enr_Portee.EtatPetit2(position)
            End If

            ' An empty state is shown as "V", the same default the State column has for new rows.
            If Trim(DT_portee.Rows(position - 1).Item(DT_portee.Columns(3))) = "" Then
                DT_portee.Rows(position - 1).Item(DT_portee.Columns(3)) = "V"
            End If

            If (Me.Tag = "SEVRAGE" And SAISIE_POIDS_PETIT_SEVRAGE = True) Or (Me.Tag = "MB" And SAISIE_POIDS_PETIT_MB = True) Then
                If ESPECE = "PORCS" Then
                    DT_portee.Rows(position - 1).Item(DT_portee.Columns(5)) = Trim(Str(Val(Enr_Portee.PoidsPetit(position) / 1000)))
                Else
                    DT_portee.Rows(position - 1).Item(DT_portee.Columns(5)) = Trim(Str(Val(Enr_Portee.PoidsPetit(position))))
                End If
            End If
        Next

        Rafraichit_positions()
        DG_portee.Focus()
        DG_portee.CurrentCell = New DataGridCell(DT_portee.Rows.Count - 1, 1)
    End Sub

    ''' <summary>
    ''' Looks for the mother in TPORTEE, slots 1 to MAXp, and on a match loads her record from the
    ''' MA file of the active date and band at that rank. When she is absent it returns False and
    ''' leaves Rang_lapine and Enr_Portee as they were.
    ''' </summary>
    Private Function Recherche_portee(ByVal NUM_lapine As Integer) As Boolean
        Dim I As Short
        Dim Present As Boolean = False

        I = 1
        Do While Not Present And I <= MAXp
            If NUM_lapine <> TPORTEE(I) Then
                I += 1
            Else
                Present = True
            End If
        Loop

        If Present Then
            Rang_lapine = I
            Enr_Portee = TypPorteeDetail2.GetInstance(REP_PSION & "MA" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE, I)
        End If

        Return Present
    End Function

    ''' <summary>
    ''' Returns the rank of the female in TSEVRAGE, slots 1 to MAX, or 0 when she is not there;
    ''' Controle_mere_adoptive treats 0 as an unknown mother.
    ''' </summary>
    Private Function Renvoie_rang_lapine(ByVal No_lapine As Integer) As Short
        Dim I As Short = 1
        Dim Present As Boolean = False

        'Récupère le rang de la laépine
        Do While Not Present And I <= MAX
            If No_lapine = TSEVRAGE(I).NumFemelle Then
                Present = True
            Else
                I += 1
            End If
        Loop

        If Present Then Return I Else Return 0
    End Function

    ''' <summary>
    ''' Writes 1, 2, 3 and so on into the Position column after rows are added or removed; the
    ''' column is made writable only for this.
    ''' </summary>
    Private Sub Rafraichit_positions()
        Dim M As Integer

        DT_portee.Columns(0).ReadOnly = False
        For M = 0 To DT_portee.Rows.Count - 1
            DT_portee.Rows(M).Item(0) = M + 1
        Next

        DT_portee.Columns(0).ReadOnly = True
    End Sub

    ''' <summary>
    ''' Saves the litter when the form closes. SORTIE_FORCEE is set first so a pending wait for a
    ''' serial weight ends. The record is written only when the "@" copy made at load exists, and
    ''' Maj records whether any of the 25 slots differs from that copy.
    ''' </summary>
    Private Sub Portee_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim N As Short
        Dim I As Short
        Dim T_portee As TypPorteeDetail2
        Dim Trouve As Boolean

        SORTIE_FORCEE = True

        If DT_portee.Rows.Count > 0 Then
            If (Me.Tag = "SEVRAGE" And SAISIE_POIDS_PETIT_SEVRAGE = True) Or (Me.Tag = "MB" And SAISIE_POIDS_PETIT_MB = True) Then
                ' Rows are normally saved only when the cursor leaves them, so the current row L
                ' is saved here. This happens when its weight is numeric, or otherwise when its
                ' column 4 is numeric or it is the only row with a numeric number.
                If IsNumeric(DT_portee.Rows(L).Item(5)) Then
                    Enregistre_ligne(L)
                End If
            ElseIf (Me.Tag = "SEVRAGE" And SAISIE_POIDS_PETIT_SEVRAGE = False) Or (Me.Tag = "MB" And SAISIE_POIDS_PETIT_MB = False) Then
                If IsNumeric(DT_portee.Rows(L).Item(4)) Or (DT_portee.Rows.Count = 1 And IsNumeric(DT_portee.Rows(L).Item(1))) Then
                    Enregistre_ligne(L)
                End If
            End If
        End If

        ' Outside SEVRAGE mode the litter is compacted: NB_NES_VIFS starts at the highest slot
        ' holding a number, then each empty slot below it is closed up by moving later slots down.
        ' Slots 5, 0, 7 become 5, 7 with NB_NES_VIFS at 2.
        If (Me.Tag <> "SEVRAGE") Then
            NB_NES_VIFS = 25
            Do While Enr_Portee(NB_NES_VIFS) = 0 And NB_NES_VIFS > 0
                NB_NES_VIFS -= 1
            Loop

            N = 1
            Do While (N <= NB_NES_VIFS - 1)
                If Enr_Portee(N) = 0 Then
                    Do While Enr_Portee(N) = 0
                        For I = N To NB_NES_VIFS - 1
                            Enr_Portee(I) = Enr_Portee(I + 1)
                            Enr_Portee.NumPuce(I) = Enr_Portee.NumPuce(I + 1)
                            Enr_Portee.MereAdoptive(I) = Enr_Portee.MereAdoptive(I + 1)
                            Enr_Portee.SexePetit(I) = Enr_Portee.SexePetit(I + 1)
                            Enr_Portee.PoidsPetit(I) = Enr_Portee.PoidsPetit(I + 1)
                            Enr_Portee.EtatPetit1(I) = Enr_Portee.EtatPetit1(I + 1)
                            Enr_Portee.EtatPetit2(I) = Enr_Portee.EtatPetit2(I + 1)
                        Next
                        Enr_Portee(NB_NES_VIFS) = 0
                        NB_NES_VIFS -= 1
                    Loop
                Else
                    N += 1
                End If
            Loop

            Enr_Portee.NbPetitsId = NB_NES_VIFS
            NB_ELIMINES = 0
            NB_MORTS1J = 0
            NB_ECRASES = 0

            ' "E" without "c" counts as eliminated, "M" and "Ec" as dead on the first day, and
            ' "Ec" also as crushed, so states V, M, Ec and E give 1 eliminated, 2 dead and 1
            ' crushed.
            For N = 1 To NB_NES_VIFS
                If Enr_Portee.EtatPetit1(N) = "E" And Enr_Portee.EtatPetit2(N) <> "c" Then
                    NB_ELIMINES += 1
                ElseIf Enr_Portee.EtatPetit1(N) = "M" Or (Enr_Portee.EtatPetit1(N) = "E" And Enr_Portee.EtatPetit2(N) = "c") Then
                    NB_MORTS1J += 1
                    If Enr_Portee.EtatPetit1(N) = "E" And Enr_Portee.EtatPetit2(N) = "c" Then
                        NB_ECRASES += 1
                    End If
                End If
            Next

            ' Code de l'operateur prend celui du menu principal
            Enr_Portee.CodeOperateur = CODE_OPERATEUR
        End If

        ' The "@" name drops the leading "M" of the MA name, so it is the copy Portee_Load makes,
        ' which holds the file as it was when that copy was first made.
        nom_fichier = "MA" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE
        If System.IO.File.Exists(REP_PSION & "@" & Mid(nom_fichier, 2)) Then
            T_portee = TypPorteeDetail2.GetInstance(REP_PSION & "@" & Mid(nom_fichier, 2), Rang_lapine)

            Trouve = False
            N = 1
            Do While Not Trouve And N <= 25
                ' The first differing field in any of the 25 slots marks the litter as updated.
                ' MODIF_PORTEE is set here and cleared by the weaning screen before it opens the grid.
                If T_portee(N) <> Enr_Portee(N) Then
                    Trouve = True
                ElseIf T_portee.NumPuce(N) <> Enr_Portee.NumPuce(N) Then
                    Trouve = True
                ElseIf T_portee.SexePetit(N) <> Enr_Portee.SexePetit(N) Then
                    Trouve = True
                ElseIf T_portee.EtatPetit1(N) <> Enr_Portee.EtatPetit1(N) Then
                    Trouve = True
                ElseIf T_portee.EtatPetit2(N) <> Enr_Portee.EtatPetit2(N) Then
                    Trouve = True
                ElseIf T_portee.PoidsPetit(N) <> Enr_Portee.PoidsPetit(N) Then
                    Trouve = True
                ElseIf T_portee.MereAdoptive(N) <> Enr_Portee.MereAdoptive(N) Then
                    Trouve = True
                Else
                    N += 1
                End If
            Loop

            If Trouve = True Then
                Enr_Portee.Maj = 1
                MODIF_PORTEE = True
            Else
                Enr_Portee.Maj = 0
            End If

            ' The record is written to the MA file at Rang_lapine whether or not it changed; only
            ' Maj reflects the comparison.
            Enr_Portee.PutInstance(REP_PSION & nom_fichier, Rang_lapine)

        End If
    End Sub

    ''' <summary>
    ''' Prepares the grid for the mode in Me.Tag, then loads the mother's litter. Column styles are
    ''' removed for columns the mode does not use, which is why grid column indexes are looked up
    ''' from the styles while DataTable columns keep fixed numbers.
    ''' </summary>
    Private Sub Portee_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim P As Short

        ' Marks the current work as the litter screen in the shared TRAVAIL_PUCE and Travail
        ' values.
        TRAVAIL_PUCE = "PORTEE"
        SORTIE_FORCEE = False

        Travail = "PORTEE"

        ' On the "CE" platform every control is moved down 25 pixels.
        If OS_PPC = "CE" Then
            For P = 0 To (Me.Controls.Count - 1)
                Me.Controls(P).Top += 25
            Next
        End If

        DT_portee = New DataTable("Portee")
        DT_portee.Columns.Add("Position")
        DT_portee.Columns.Add("NumPetit")
        DT_portee.Columns.Add("Sexe")
        DT_portee.Columns.Add("Etat")
        DT_portee.Columns.Add("Puce")
        ' The Poids column exists only in these weight-entry modes. Every access to Columns(5) is
        ' guarded by the same condition, and the grid has no cell for it otherwise.
        If (Me.Tag = "SEVRAGE" And SAISIE_POIDS_PETIT_SEVRAGE = True) Or (Me.Tag = "MB" And SAISIE_POIDS_PETIT_MB = True) Then
            DT_portee.Columns.Add("Poids")
        Else
            tableStyle.GridColumnStyles.Remove(poidsColStyle)
        End If

        ' Permet de remplir le tableau par defaut
        DT_portee.Columns(0).DefaultValue = "1"
        DT_portee.Columns(2).DefaultValue = "1"
        DT_portee.Columns(3).DefaultValue = "V"
        DG_portee.DataSource = DT_portee

        nom_fichier = "MA" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE
        ' ---- Sauvegarde fichier qui ne sera jamais effacé -----
        If System.IO.File.Exists(REP_PSION & "@" & Mid(nom_fichier, 2)) = False And System.IO.File.Exists(REP_PSION & nom_fichier) Then
            System.IO.File.Copy(REP_PSION & nom_fichier, REP_PSION & "@" & Mid(nom_fichier, 2))
        End If
        ' ------------------------------------------------------

        Num_puce_prec = 0

        ' Called before Recherche_portee scans TPORTEE for the mother.
        Fichier.Fichier_lire_tout_MA(nom_fichier)

        ' Outside SEVRAGE mode the Puce column stays only for chip identification; in SEVRAGE mode
        ' both Puce and Sexe stay only when young are identified at weaning.
        If Me.Tag <> "SEVRAGE" Then
            If Not IDENTIFICATION_PUCE Then
                tableStyle.GridColumnStyles.Remove(puceColStyle)
            End If
        Else
            If PETITS_IDENTIFIES_AU_SEVRAGE = False Then
                tableStyle.GridColumnStyles.Remove(puceColStyle)
                tableStyle.GridColumnStyles.Remove(sexeColStyle)
            End If
        End If

        L = 0
        C = 0

        No_mere = Val(NUM_lapine.Text)

        ' This first row is the one Prepare_ecran fills for slot 1, and it is the single starting
        ' row of a new litter.
        DT_portee.Rows.Add(DT_portee.NewRow) ' Ajoute une nouvelle ligne en fin de tableau

        ' En cas de fiche mere la portee contient tout le monde
        If Me.Tag <> "SEVRAGE" Then
            Nb_petits = 25
        Else
            Nb_petits = Val(formSevrage.NUM_sevres.Text)
        End If

        ' When young are identified at weaning, column 4 holds a mother number, headed "Nourrice"
        ' or "Mere" depending on ADOPTES_REINTEGRES_SOUS_LA_MERE.
        If PETITS_IDENTIFIES_AU_SEVRAGE Then
            If ADOPTES_REINTEGRES_SOUS_LA_MERE Then
                puceColStyle.HeaderText = "Nourrice"
            Else
                puceColStyle.HeaderText = "Mere"
            End If
        End If

        'Si nouvelle ou portee existante
        If Recherche_portee(No_mere) Then
            Prepare_ecran()
        Else
            ' In SEVRAGE mode a mother with no litter record closes the form at once, which runs
            ' Portee_Closing.
            If Me.Tag = "SEVRAGE" Then
                MessageBox.Show("Pas de petit a sevrer !")
                Me.Close()
            End If
        End If

        ' Forcer a la saisie du numero de la mere 
        If tableStyle.GridColumnStyles.Contains(puceColStyle) Then
            ' The first row's column 4 gets the mother's number whenever the Puce column is shown,
            ' replacing what Prepare_ecran put there.
            DT_portee.Rows(0).Item(DT_portee.Columns(4)) = No_mere
        End If

        ' Rows are added by Ajout_ligne only: the handheld's grid shows no new row.
        DT_portee.DefaultView.AllowNew = False
        DG_portee.Focus()

    End Sub

    ''' <summary>
    ''' Handles a tap on a cell. Sex toggles between 1 and 2, an empty cell becoming 2 since Val
    ''' gives 0 and 0 Mod 2 + 1 is 1 only for odd values, the state cycles through its codes,
    ''' position is ignored, and any other cell is edited through NUM_edit laid over it. L and C are
    ''' set here, so NUM_edit writes back into this cell.
    ''' </summary>
    Private Sub DG_portee_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DG_portee.Click
        If DG_portee.ClickType = DataGrid.HitTestType.Cell Then
            ' Coordonnée du Click de souris
            L = DG_portee.CurrentCell.RowNumber
            C = DG_portee.CurrentCell.ColumnNumber

            Select Case C
                Case tableStyle.GridColumnStyles.IndexOf(sexeColStyle)
                    DG_portee.Item(L, C) = (Val(DG_portee.Item(L, C).ToString) Mod 2) + 1
                Case tableStyle.GridColumnStyles.IndexOf(positionColStyle)
                    Return
                Case (tableStyle.GridColumnStyles.IndexOf(etatColStyle))
                    ' Pigs cycle V, M, Ec, E and back to V; other species V, M, E, V; any other
                    ' text becomes V. DG_portee_KeyDown uses the same cycle for Return.
                    If ESPECE = "PORCS" Then
                        Select Case DG_portee.Item(L, C).ToString
                            Case "V"
                                DG_portee.Item(L, C) = "M"
                            Case "M"
                                DG_portee.Item(L, C) = "Ec"
                            Case "Ec"
                                DG_portee.Item(L, C) = "E"
                            Case "E"
                                DG_portee.Item(L, C) = "V"
                            Case Else
                                DG_portee.Item(L, C) = "V"
                        End Select
                    Else
                        Select Case DG_portee.Item(L, C).ToString
                            Case "V"
                                DG_portee.Item(L, C) = "M"
                            Case "M"
                                DG_portee.Item(L, C) = "E"
                            Case "E"
                                DG_portee.Item(L, C) = "V"
                            Case Else
                                DG_portee.Item(L, C) = "V"
                        End Select
                    End If
                Case Else
                    ' The number column accepts as many characters as Prepare_ecran shows; other
                    ' columns accept up to 10.
                    If C = tableStyle.GridColumnStyles.IndexOf(numberColStyle) Then
                        If ESPECE = "LAPINS" Then
                            NUM_edit.MaxLength = LONGUEUR_CODE_PETIT
                        Else
                            NUM_edit.MaxLength = 3
                        End If
                    Else
                        NUM_edit.MaxLength = 10
                    End If
                    ' GetCellBounds is relative to the grid, so the grid's Top is added to place
                    ' the box on the form.
                    NUM_edit.Bounds = DG_portee.GetCellBounds(L, C)
                    NUM_edit.Top += DG_portee.Top
                    NUM_edit.Left += 1
                    If C = tableStyle.GridColumnStyles.IndexOf(puceColStyle) Then
                        NUM_edit.Width += 3
                        NUM_edit.Height -= 3
                    End If
                    NUM_edit.Text = DG_portee.Item(L, C).ToString
                    NUM_edit.Visible = True
                    NUM_edit.Focus()
            End Select
        End If

    End Sub

    ''' <summary>
    ''' When the cursor enters another row, row L is saved first and L then follows the cursor. On
    ''' the Poids column a weight is read from the serial scale into a temporary text box. DoEvents
    ''' keeps the form running until RecupSerie reports a weight or the form closes. A received
    ''' weight fills the cell and a row is added for the next young.
    ''' </summary>
    Private Sub DG_portee_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DG_portee.CurrentCellChanged
        Dim key_return As New KeyPressEventArgs(Chr(13))
        Dim txt As New TextBox
        Dim ver As Boolean

        If DG_portee.CurrentRowIndex <> L Then
            Enregistre_ligne(L)
            L = DG_portee.CurrentRowIndex
        End If

        ver = tableStyle.GridColumnStyles.IndexOf(poidsColStyle) = DG_portee.CurrentCell.ColumnNumber
        If ver Then
            C = DG_portee.CurrentCell.ColumnNumber

            RecupSerie.Lecture_serie(txt, FRM_menu.SEP_poids)
            Do While Not RecupSerie.POIDS_BIEN_RECU And Not SORTIE_FORCEE
                Application.DoEvents()
            Loop
            If txt.Text <> "" Then
                DG_portee.Item(DG_portee.CurrentCell.RowNumber, DG_portee.CurrentCell.ColumnNumber) = txt.Text
                RecupSerie.POIDS_BIEN_RECU = False

                RecupSerie.Fermer_lecture_serie(FRM_menu.SEP_poids)
                Ajout_ligne()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Escape closes the form, Return cycles the state or edits the cell, digits set the sex or
    ''' open the editor, and keys not handled here go to FRM_portee_KeyDown.
    ''' </summary>
    Private Sub DG_portee_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DG_portee.KeyDown
        Dim ICL As Integer = DG_portee.CurrentRowIndex
        Dim ICC As Integer = DG_portee.CurrentCell.ColumnNumber

        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
            Case Keys.Return
                Select Case ICC
                    Case tableStyle.GridColumnStyles.IndexOf(etatColStyle)

                        If ESPECE = "PORCS" Then
                            Select Case DG_portee.Item(ICL, ICC).ToString
                                Case "V"
                                    DG_portee.Item(ICL, ICC) = "M"
                                Case "M"
                                    DG_portee.Item(ICL, ICC) = "Ec"
                                Case "Ec"
                                    DG_portee.Item(ICL, ICC) = "E"
                                Case "E"
                                    DG_portee.Item(ICL, ICC) = "V"
                                Case Else
                                    DG_portee.Item(ICL, ICC) = "V"
                            End Select
                        Else
                            Select Case DG_portee.Item(ICL, ICC).ToString
                                Case "V"
                                    DG_portee.Item(ICL, ICC) = "M"
                                Case "M"
                                    DG_portee.Item(ICL, ICC) = "E"
                                Case "E"
                                    DG_portee.Item(ICL, ICC) = "V"
                                Case Else
                                    DG_portee.Item(ICL, ICC) = "V"
                            End Select
                        End If
                    Case Else
                        DG_portee_Click(sender, e)
                End Select
            Case Keys.Left
                C = DG_portee.CurrentCell.ColumnNumber
            Case Keys.Right
                Dim valide As Boolean
                ' Right adds a row only when the remembered column C equals the current one, that
                ' column is Puce or a filled Poids cell, and the row is below the NUM_max limit.
                ' With NUM_max 10, rows 0 to 8 can add one, so the grid holds at most 10 rows.
                ' Otherwise C follows the cursor.
                valide = C = ICC
                valide = valide And (C = tableStyle.GridColumnStyles.IndexOf(puceColStyle) Or _
                                     (ICC = tableStyle.GridColumnStyles.IndexOf(poidsColStyle) And _
                                     DG_portee.Item(ICL, ICC).ToString <> ""))
                If valide And ICL < Val(NUM_max.Text) - 1 Then
                    Ajout_ligne()
                Else
                    C = DG_portee.CurrentCell.ColumnNumber
                End If
                '------- Une touche numérique est enfoncée
            Case Keys.D0 To Keys.D9, Keys.Back
                Select Case ICC
                    Case tableStyle.GridColumnStyles.IndexOf(sexeColStyle)
                        Select Case e.KeyCode
                            ' Only 1 and 2 set the sex; other digits and Back leave it unchanged.
                            Case Keys.D1
                                DG_portee.Item(ICL, ICC) = 1
                            Case Keys.D2
                                DG_portee.Item(ICL, ICC) = 2
                        End Select
                    Case tableStyle.GridColumnStyles.IndexOf(positionColStyle)
                        Return
                    Case Else
                        DG_portee_Click(sender, e)
                End Select
            Case Else
                FRM_portee_KeyDown(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' Appends a row after row L, numbered L + 2, copying the mother number of row L and taking the
    ''' previous young's number plus one, so 7 is followed by 8. It writes into row L + 1, so L is
    ''' expected to be the last row. The cursor then moves to the new row's weight, Puce or state
    ''' cell.
    ''' </summary>
    Public Sub Ajout_ligne()
        DT_portee.Rows.Add(DT_portee.NewRow)

        DT_portee.Columns.Item("Position").ReadOnly = False
        DT_portee.Rows((L + 1)).Item(0) = L + 2
        DT_portee.Columns.Item("Position").ReadOnly = True

        ' Rempli la ligne avec la précédente
        DT_portee.Rows(L + 1).Item(1) = Val(DT_portee.Rows(L).Item(1)) + 1
        DT_portee.Rows(L + 1).Item(4) = Val(DT_portee.Rows(L).Item(4).ToString)

        DG_portee.Focus()
        If (Me.Tag = "SEVRAGE" And Thinit.SAISIE_POIDS_PETIT_SEVRAGE = True) Or (Me.Tag = "MB" And Thinit.SAISIE_POIDS_PETIT_MB = True) Then
            ' These are grid column numbers. 5 is the weight when no style has been removed; the
            ' Puce column, or the state column without it, is looked up.
            DG_portee.CurrentCell = New DataGridCell(L + 1, 5)
        ElseIf tableStyle.GridColumnStyles.Contains(puceColStyle) Then
            DG_portee.CurrentCell = New DataGridCell(L + 1, tableStyle.GridColumnStyles.IndexOf(puceColStyle))
        Else
            DG_portee.CurrentCell = New DataGridCell(L + 1, tableStyle.GridColumnStyles.IndexOf(etatColStyle))
        End If
        C = DG_portee.CurrentCell.ColumnNumber
    End Sub

    Private Sub NUM_edit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NUM_edit.KeyDown
        ' Return commits the text to cell (L, C), an empty box giving 0.
        If e.KeyCode = Keys.Return Then
            If NUM_edit.Text = "" Then
                NUM_edit.Text = 0
            End If

            DG_portee.Item(L, C) = NUM_edit.Text
            NUM_edit.Visible = False
            DG_portee.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            ' The cell's own text is put back, since hiding the editor commits it in LostFocus.
            NUM_edit.Text = DG_portee.Item(L, C).ToString
            NUM_edit.Visible = False
            DG_portee.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The young's short number is passed as shown in the grid, not the band-prefixed number stored
    ''' in Enr_Portee.
    ''' </summary>
    Private Sub MNU_sortie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MNU_sortie.Click
        Dim F_petit As FRM_sortie_petit

        'Pas possible s'il n'y a pas d'enregistrement ou si etat = V
        If Val(DG_portee.Item(DG_portee.CurrentRowIndex, tableStyle.GridColumnStyles.IndexOf(numberColStyle))) <> 0 And _
           Trim(DG_portee.Item(DG_portee.CurrentRowIndex, tableStyle.GridColumnStyles.IndexOf(etatColStyle)).ToString) <> "" And _
           DG_portee.Item(DG_portee.CurrentRowIndex, tableStyle.GridColumnStyles.IndexOf(etatColStyle)).ToString <> "V" Then
            F_petit = New FRM_sortie_petit

            F_petit.NUM_petit.Text = DG_portee.Item(DG_portee.CurrentRowIndex, tableStyle.GridColumnStyles.IndexOf(numberColStyle))
            F_petit.ShowDialog()
        End If
    End Sub

    Private Sub BUT_quitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_quitter.Click
        Me.Close() ' Envoie d'un message pour fermer la fenêtre
    End Sub

    ''' <summary>
    ''' Shared by the form and its header controls, and reached from the grid for keys it does not
    ''' handle itself: F2 opens the calculator and Escape closes through BUT_quitter_Click.
    ''' </summary>
    Private Sub FRM_portee_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, BUT_quitter.KeyDown, NUM_lapine.KeyDown, DAT_date.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Calc.ShowDialog()
            Case Keys.Escape
                BUT_quitter_Click(sender, e)
        End Select
    End Sub


    ''' <summary>
    ''' Hiding the box or moving focus away commits its text to cell (L, C), so after Return the
    ''' same text is written a second time.
    ''' </summary>
    Private Sub NUM_edit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_edit.LostFocus
        DG_portee.Item(L, C) = NUM_edit.Text
        NUM_edit.Visible = False
    End Sub

    Private Sub MNU_calculette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Calc.ShowDialog()
    End Sub
End Class

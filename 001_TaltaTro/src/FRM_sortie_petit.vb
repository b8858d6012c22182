' Keeps a record of each young animal's exit (type, cause, date, weights, days without eating,
' symptoms) in the shared 1-based array TSORTIEP, whose used length is MAX_SOp. Load fills the
' cause list and the type list from the list files and reads SORTIESP.DAT into the array. Leaving
' NUM_petit looks the number up and fills the screen from any record it has. Enregistre_ecran then
' adds a record or overwrites that one, and BUT_supprimer removes it by shifting. Closing writes
' the whole array back to SORTIESP.DAT, and Closed then empties it, so the file carries the data
' between openings.
Imports System.IO
Imports System.IO.Ports

Public Class FRM_sortie_petit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' iType_sortie_petit is the type index whose causes CBX_cause currently holds. iRang is the
    ''' 1-based rank in TSORTIEP of the number on screen, with 0 meaning it has no record.
    ''' </summary>
    Private iType_sortie_petit, iRang As Int16
    ''' <summary>
    ''' True when the number on screen has no record yet, so saving appends rather than overwrites.
    ''' </summary>
    Private AJOUT As Boolean

    Private Sub Enregistre_ecran()

        ' The rank is searched again here rather than taken from NUM_petit_LostFocus, so the
        ' add-or-modify choice matches the number as it stands at save time.
        iRang = Recherche_rang_petit(Val(NUM_petit.Text))
        If iRang = 0 Then
            AJOUT = True
        Else
            AJOUT = False
        End If

        If IsDate(ChaineToDate(DAT_sortie.Text)) Then

            ' A date is accepted only if it falls between 100 days back and now. A date in the
            ' future, or one 101 days old, is refused.
            If ChaineToDate(DAT_sortie.Text) > Date.Now Or ChaineToDate(DAT_sortie.Text) < Date.Now.AddDays(-100) Then
                MessageBox.Show("Date incoherente !")

            ElseIf AJOUT Then

                If Val(NUM_petit.Text) <> 0 Then

                    ' The array stays 1-based, with slot 0 unused. It grows by exactly one slot,
                    ' so MAX_SOp is both the new record's rank and the upper bound.
                    MAX_SOp += 1

                    ReDim Preserve TSORTIEP(MAX_SOp)
                    TSORTIEP(MAX_SOp) = New TypSortie

                    With TSORTIEP(MAX_SOp)

                        .CodeAnimal = Val(NUM_petit.Text)
                        .DateSortie = ChaineToDate(DAT_sortie.Text)
                        ' The type is stored as its index in CBX_type_sortie. That index depends
                        ' on which list files existed when the combo was built in Load.
                        .CodeTypeSortie = CBX_type_sortie.SelectedIndex
                        .CauseSortie = CType(CBX_cause.SelectedItem, ItemData).Value

                        If ESPECE = "PORCS" Then
                            ' For PORCS the kilos typed are stored as grams. For example, 12.5
                            ' typed becomes 12500, and NUM_petit_LostFocus divides by 1000 to show
                            ' it again.
                            .Poids = Val(NUM_poids.Text) * 1000
                            .Refus = Val(NUM_refus.Text) * 1000
                        Else
                            .Poids = Val(NUM_poids.Text)
                            .Refus = Val(NUM_refus.Text)
                        End If

                        .NbJNonConso = Val(NUM_nbJ_nonConso.Text)
                        .Diarrhee = (TBX_DExt.Text = "X")
                        .Malade = (TBX_malade.Text = "X")
                        .CodeOperateur = CODE_OPERATEUR

                    End With

                Else
                    MessageBox.Show("Veuillez saisir un numero de petit pour enregistrer sa sortie !")
                End If

            ElseIf MessageBox.Show("Voulez vraiment modifier cette sortie ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then

                ' Overwriting also sets building, room and cage to 0. The add branch does not set
                ' them.
                With TSORTIEP(iRang)

                    .CodeAnimal = Val(NUM_petit.Text)
                    .DateSortie = ChaineToDate(DAT_sortie.Text)
                    .CodeTypeSortie = CBX_type_sortie.SelectedIndex
                    .CauseSortie = CType(CBX_cause.SelectedItem, ItemData).Value
                    .NumBatiment = 0
                    .NumSalle = 0
                    .NumCage = 0

                    If ESPECE = "PORCS" Then
                        .Poids = Val(NUM_poids.Text) * 1000
                        .Refus = Val(NUM_refus.Text) * 1000
                    Else
                        .Poids = Val(NUM_poids.Text)
                        .Refus = Val(NUM_refus.Text)
                    End If

                    .NbJNonConso = Val(NUM_nbJ_nonConso.Text)
                    .Diarrhee = (TBX_DExt.Text = "X")
                    .Malade = (TBX_malade.Text = "X")
                    .CodeOperateur = CODE_OPERATEUR

                End With

            End If

            ' The screen is cleared whenever the date parses, including after a refused date or a
            ' declined modification. Only an unreadable date keeps the entries for correction.
            Prepare_ecran()

        Else
            MessageBox.Show("Date incorrecte !")
        End If

    End Sub

    Private Sub Prepare_ecran()

        NUM_petit.Text = 0
        ' MORT is chosen by name. If LSPMORTS.DAT was missing, IndexOf gives -1 and the combo is
        ' left with no selection.
        CBX_type_sortie.SelectedIndex = CBX_type_sortie.Items.IndexOf("MORT")
        CBX_cause.SelectedIndex = 0
        TBX_malade.Text = ""
        TBX_DExt.Text = ""
        NUM_poids.Text = ""
        NUM_refus.Text = ""
        NUM_nbJ_nonConso.Text = 0
        NUM_petit.Focus()

    End Sub

    ''' <summary>
    ''' Linear search over ranks 1 to MAX_SOp that returns the first match, or 0 when none matches.
    ''' For example, with codes 12, 40, 7, searching 40 returns 2 and searching 99 returns 0.
    ''' </summary>
    Private Function Recherche_rang_petit(ByVal No_petit As Integer) As Int16

        Dim i As Int16, Trouve As Boolean = False

        i = 0
        Do While Not Trouve And i < MAX_SOp

            i += 1

            If No_petit = CInt(TSORTIEP(i).CodeAnimal) Then
                Trouve = True
                Return i
            End If

        Loop

        Return 0

    End Function

    ''' <summary>
    ''' Returns the position in CBX_cause of the first item whose Value equals Cause, or -1. The
    ''' loop stops as soon as iRang is set, so i stays on the match.
    ''' </summary>
    Private Function Renvoie_rang_cause_petit(ByVal Cause As Int16) As Int16

        Dim i As Short = 0, iRang As Short = -1

        While i <= CBX_cause.Items.Count - 1 And iRang = -1

            If CType(CBX_cause.Items(i), ItemData).Value = Cause Then
                iRang = i
            Else
                i = i + 1
            End If

        End While

        Return iRang

    End Function

    Private Sub NUM_poids_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids.GotFocus

        ' Reading from the serial scale runs only while the weight field has focus, and
        ' NUM_poids_LostFocus closes it.
        Lecture_serie(NUM_poids, FRM_menu.SEP_poids)

    End Sub

    ''' <summary>
    ''' Escape closes the form, which goes through the Closing handler and so saves the data.
    ''' </summary>
    Private Sub Sortie_petit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DAT_sortie.KeyDown, NUM_petit.KeyDown, NUM_poids.KeyDown, NUM_refus.KeyDown, NUM_nbJ_nonConso.KeyDown, TBX_DExt.KeyDown, TBX_malade.KeyDown, Me.KeyDown

        Select Case e.KeyCode

            Case Keys.Up
                Controle_precedent(sender)

            Case Keys.Down
                Controle_suivant(sender)

            Case Keys.F2
                Calc.ShowDialog()

            Case Keys.Escape

                Me.Close()

        End Select

    End Sub

    Private Sub FRM_sortie_petit_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        ' Runs after Closing has written the file. It drops the records and leaves a single empty
        ' slot, so the next Load starts from the file alone.
        TSORTIEP = Nothing : TSORTIEP = New TypSortie(0) {}
        MAX_SOp = 0

    End Sub

    Private Sub FRM_sortie_petit_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        Dim F As BinaryWriter
        Dim I As Short, FISe As IO.FileInfo

        ' The exit of the young on screen is saved first, as the Escape key's comment says.
        If Val(NUM_petit.Text) <> 0 Then Enregistre_ecran()
        ' FileMode.Create truncates any existing file, so the file ends up holding exactly records
        ' 1 to MAX_SOp.
        F = New BinaryWriter(File.Open(REP_PSION & "SORTIESP.DAT", FileMode.Create, FileAccess.Write))

        For I = 1 To MAX_SOp
            TSORTIEP(I).PutInstance(F, I)
        Next I

        F.Close()

        If File.Exists(REP_PSION & "SORTIESP.DAT") Then
            FISe = New FileInfo(REP_PSION & "SORTIESP.DAT")
            ' An empty file means no records were written. The file is deleted and removed from
            ' the directory list instead of being registered.
            If FISe.Length = 0 Then
                File.Delete(REP_PSION & "SORTIESP.DAT")
                Supprime_dans_repertoire("SORTIESP.DAT")
            Else
                Met_a_jour_repertoire("SORTIESP.DAT")
            End If
        End If

    End Sub

    Private Sub FRM_sortie_petit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' On CE every control is moved down 25 pixels.
        If OS_PPC = "CE" Then
            Dim i As Integer

            For i = 0 To Me.Controls.Count - 1
                Me.Controls.Item(i).Top = Me.Controls.Item(i).Top + 25
            Next i
        End If

        If SUIVI_ESSAIS Then
            TBX_malade.Visible = True
            TBX_DExt.Visible = True
        End If

        BUT_supprimer.Visible = False

        Dim F As FileStream
        ' LSPMORTS.DAT must exist here, because FileMode.Open throws when the file is missing. The
        ' list file alternates lines: a cause name, then its number.
        F = File.Open(REP_PSION & "LSPMORTS.DAT", FileMode.Open, FileAccess.Read)

        Dim TForFich As StreamReader
        TForFich = New StreamReader(F)

        Dim Cause As String, NumCause As Int16

        CBX_cause.Items.Clear()
        Do While TForFich.Peek <> -1

            Cause = TForFich.ReadLine
            NumCause = Val(TForFich.ReadLine)
            CBX_cause.Items.Add(New ItemData(NumCause, Cause))

        Loop
        TForFich.Close()

        ' The cause list just loaded comes from LSPMORTS, so MORT's index in the combo built below
        ' records that the MORT causes are showing. TBX_type_sortie_LostFocus reloads causes only
        ' when the selected type differs from this value.
        iType_sortie_petit = If(File.Exists(REP_PSION & "LSPREFOR.DAT"), 1, 0)
        ' Types are added in a fixed order and only when their list file exists. That order fixes
        ' the CodeTypeSortie values and MORT's index.
        CBX_type_sortie.Items.Clear()
        If File.Exists(REP_PSION & "LSPREFOR.DAT") Then
            CBX_type_sortie.Items.Add("REFORME")
        End If
        If File.Exists(REP_PSION & "LSPMORTS.DAT") Then
            CBX_type_sortie.Items.Add("MORT")
        End If
        If File.Exists(REP_PSION & "LSPELIMI.DAT") Then
            CBX_type_sortie.Items.Add("ELIMINATION")
        End If

        ' Setting the index raises SelectedIndexChanged, which copies the type name into
        ' TBX_type_sortie.
        CBX_type_sortie.SelectedIndex = 0

        If File.Exists(REP_PSION & "SORTIESP.DAT") Then

            F = File.Open(REP_PSION & "SORTIESP.DAT", FileMode.Open, FileAccess.Read)

            Dim TSortie As BinaryReader
            TSortie = New BinaryReader(F)

            MAX_SOp = 0
            ' Records are read one at a time until the stream ends, each into a newly grown slot.
            ' Ranks therefore follow the order of the file.
            Do While F.Position < F.Length
                MAX_SOp += 1
                ReDim Preserve TSORTIEP(MAX_SOp)
                TSORTIEP(MAX_SOp) = TypSortie.GetInstance(TSortie, MAX_SOp)
            Loop

            TSortie.Close()

        End If

        ' The number is kept aside because Prepare_ecran sets it to 0.
        Dim Petit As String = NUM_petit.Text
        Prepare_ecran()
        ' A young handed over by the litter grid stays on screen.
        If Val(Petit) <> 0 Then NUM_petit.Text = Petit

        DAT_sortie.Text = Date.Now

    End Sub

    Private Sub CBX_type_sortie_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBX_type_sortie.SelectedIndexChanged

        ' The text box is the field the user moves through. The combo only holds the list and the
        ' current index.
        TBX_type_sortie.Text = CBX_type_sortie.SelectedItem.ToString

    End Sub

    Private Sub CBX_cause_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBX_cause.SelectedIndexChanged

        TBX_cause.Text = CBX_cause.SelectedItem.ToString

    End Sub

    Private Sub NUM_petit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_petit.LostFocus

        ' AJOUT and the delete button are reset on every exit from the field, so a number that is
        ' not found always counts as a new entry.
        AJOUT = True
        BUT_supprimer.Visible = False
        ' A blank or zero number leaves AJOUT true and the screen untouched.
        If Val(NUM_petit.Text) <> 0 Then

            iRang = Recherche_rang_petit(Val(NUM_petit.Text))
            If iRang <> 0 Then

                AJOUT = False

                ' The type is selected first, and its cause list is reloaded by calling
                ' TBX_type_sortie_LostFocus directly. Cause numbers are looked up only in the list
                ' now loaded, so the cause search must come after this reload.
                CBX_type_sortie.SelectedIndex = TSORTIEP(iRang).CodeTypeSortie
                TBX_type_sortie_LostFocus(sender, e)
                Dim Rang_cause As Int16 = Renvoie_rang_cause_petit(TSORTIEP(iRang).CauseSortie)
                ' A cause number not in the reloaded list leaves the first cause selected.
                If Rang_cause <> -1 Then CBX_cause.SelectedIndex = Rang_cause

                DAT_sortie.Text = TSORTIEP(iRang).DateSortie
                ' For PORCS the weights are stored in grams and shown in kilos, as typed.
                If ESPECE = "PORCS" Then
                    NUM_poids.Text = Trim(Str(TSORTIEP(iRang).Poids / 1000))
                    NUM_refus.Text = Trim(Str(TSORTIEP(iRang).Refus / 1000))
                Else
                    NUM_poids.Text = TSORTIEP(iRang).Poids
                    NUM_refus.Text = TSORTIEP(iRang).Refus
                End If
                NUM_nbJ_nonConso.Text = TSORTIEP(iRang).NbJNonConso

                If TSORTIEP(iRang).Diarrhee Then TBX_DExt.Text = "X" Else TBX_DExt.Text = ""

                If TSORTIEP(iRang).Malade Then TBX_malade.Text = "X" Else TBX_malade.Text = ""

                BUT_supprimer.Visible = True

            End If
        End If

    End Sub

    Private Sub TBX_type_sortie_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBX_type_sortie.KeyDown

        If e.KeyCode = Keys.Up Then Controle_precedent(sender)

        If e.KeyCode = Keys.Down Then Controle_suivant(sender)

        If e.KeyCode = Keys.Left Then
            If CMD_type_left.Visible Then
                CMD_type_left_Click(sender, e)
            End If
        End If

        If e.KeyCode = Keys.Right Then
            If CMD_type_right.Visible Then
                CMD_type_right_Click(sender, e)
            End If
        End If

        If e.KeyCode = Keys.Enter Then
            Controle_suivant(sender)
        End If

    End Sub

    Private Sub TBX_type_sortie_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBX_type_sortie.LostFocus

        ' The list is reloaded only when the selected type differs from the one whose causes are
        ' loaded. This avoids resetting the chosen cause on every exit from the field.
        If iType_sortie_petit <> CBX_type_sortie.SelectedIndex Then

            Dim F As FileStream

            ' The type's name gives its list file, as the combo holds only the types whose file
            ' exists.
            If CStr(CBX_type_sortie.SelectedItem) = "REFORME" Then
                F = File.Open(REP_PSION & "LSPREFOR.DAT", FileMode.Open, FileAccess.Read)
            ElseIf CStr(CBX_type_sortie.SelectedItem) = "MORT" Then
                F = File.Open(REP_PSION & "LSPMORTS.DAT", FileMode.Open, FileAccess.Read)
            Else
                F = File.Open(REP_PSION & "LSPELIMI.DAT", FileMode.Open, FileAccess.Read)
            End If

            Dim NomCause As String, NumCause As Short
            Dim TForFich As StreamReader
            TForFich = New StreamReader(F)

            CBX_cause.Items.Clear()
            Do While TForFich.Peek <> -1
                NomCause = TForFich.ReadLine
                ' The number line is converted to Short on assignment, before Val is applied.
                NumCause = TForFich.ReadLine
                CBX_cause.Items.Add(New ItemData(Val(NumCause), NomCause))
            Loop
            TForFich.Close()

            ' Changing the type always falls back to its first cause.
            CBX_cause.SelectedIndex = 0

            CMD_cause_left.Visible = False

            iType_sortie_petit = CBX_type_sortie.SelectedIndex
        End If

    End Sub

    Private Sub TBX_cause_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBX_cause.KeyDown

        If e.KeyCode = Keys.Up Then Controle_precedent(sender)

        If e.KeyCode = Keys.Down Then Controle_suivant(sender)

        If e.KeyCode = Keys.Left Then
            If CMD_cause_left.Visible Then
                CMD_cause_left_Click(sender, e)
            End If
        End If

        If e.KeyCode = Keys.Right Then
            If CMD_cause_right.Visible Then
                CMD_cause_right_Click(sender, e)
            End If
        End If

        If e.KeyCode = Keys.Enter Then
            Controle_suivant(sender)
        End If

    End Sub

    Private Sub TBX_DExt_malade_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBX_DExt.KeyPress, TBX_malade.KeyPress

        Dim TBXcourant As TextBox = CType(sender, TextBox)

        ' Character 13 is Enter. Each press toggles the field between "X" and empty, and "X" is
        ' what Enregistre_ecran stores as true.
        If Asc(e.KeyChar) = 13 Then
            If TBXcourant.Text = "X" Then
                TBXcourant.Text = ""
            Else
                TBXcourant.Text = "X"
            End If
        End If

    End Sub

    Private Sub BUT_supprimer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BUT_supprimer.Click

        If MessageBox.Show("Voulez-vous supprimer la sortie du petit " & NUM_petit.Text & " ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then

            BUT_supprimer.Visible = False

            ' Starts from the rank found in NUM_petit_LostFocus, which is at least 1 since the
            ' button is shown only then. Each later record moves one slot down, field by field.
            ' For example, with MAX_SOp 4 and rank 2, slot 3 moves to 2 and slot 4 moves to 3.
            Dim i As Int16 = iRang

            While i <= MAX_SOp - 1

                TSORTIEP(i).CodeAnimal = TSORTIEP(i + 1).CodeAnimal
                TSORTIEP(i).DateSortie = TSORTIEP(i + 1).DateSortie
                TSORTIEP(i).CodeTypeSortie = TSORTIEP(i + 1).CodeTypeSortie
                TSORTIEP(i).CauseSortie = TSORTIEP(i + 1).CauseSortie
                TSORTIEP(i).NumBatiment = TSORTIEP(i + 1).NumBatiment
                TSORTIEP(i).NumSalle = TSORTIEP(i + 1).NumSalle
                TSORTIEP(i).NumCage = TSORTIEP(i + 1).NumCage
                TSORTIEP(i).Poids = TSORTIEP(i + 1).Poids
                TSORTIEP(i).Refus = TSORTIEP(i + 1).Refus
                TSORTIEP(i).NbJNonConso = TSORTIEP(i + 1).NbJNonConso
                TSORTIEP(i).Diarrhee = TSORTIEP(i + 1).Diarrhee
                TSORTIEP(i).Malade = TSORTIEP(i + 1).Malade
                TSORTIEP(i).CodeOperateur = TSORTIEP(i + 1).CodeOperateur
                i += 1

            End While

            ' The last slot keeps a copy but lies beyond MAX_SOp, so Closing does not write it.
            MAX_SOp -= 1

            Prepare_ecran()

        End If

    End Sub

    Private Sub BUT_fermer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BUT_fermer.Click

        Me.Close()

    End Sub

    Private Sub CMD_type_left_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_type_left.Click

        ' Both arrow buttons wrap around. Left from the first type goes to the last, and right
        ' from the last goes to the first.
        If CBX_type_sortie.SelectedIndex > 0 Then
            CBX_type_sortie.SelectedIndex -= 1
        Else
            CBX_type_sortie.SelectedIndex = CBX_type_sortie.Items.Count - 1
        End If

    End Sub

    Private Sub CMD_type_right_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_type_right.Click

        If CBX_type_sortie.SelectedIndex < CBX_type_sortie.Items.Count - 1 Then
            CBX_type_sortie.SelectedIndex += 1
        Else
            CBX_type_sortie.SelectedIndex = 0
        End If

    End Sub

    Private Sub CMD_cause_left_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_cause_left.Click

        ' The cause list wraps the same way as the type list.
        If CBX_cause.SelectedIndex > 0 Then
            CBX_cause.SelectedIndex -= 1
        Else
            CBX_cause.SelectedIndex = CBX_cause.Items.Count - 1
        End If

    End Sub

    Private Sub CMD_cause_right_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_cause_right.Click

        If CBX_cause.SelectedIndex < CBX_cause.Items.Count - 1 Then
            CBX_cause.SelectedIndex += 1
        Else
            CBX_cause.SelectedIndex = 0
        End If

    End Sub

    Private Sub MNU_calculette_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click

        Call Calc.ShowDialog()

    End Sub

    Private Sub NUM_poids_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids.LostFocus

        ' Closes the serial reading opened in NUM_poids_GotFocus.
        Fermer_lecture_serie(FRM_menu.SEP_poids)

    End Sub
End Class

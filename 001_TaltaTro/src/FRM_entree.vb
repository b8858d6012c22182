''' <summary>
''' Records entries of females into the shared TENTREE array and the file ENTREES.DAT. Leaving the
''' number field looks the number up: a match loads the stored record for editing, otherwise a new
''' entry is prepared. Validation either appends the record or overwrites it in place, and writes
''' only that record with PutInstance. Deletion shifts the later records down and rewrites the whole
''' file. Rang and No_lapine are set when the number field loses focus, and the validate and delete
''' handlers read them afterwards; Me.Tag ("AJOUT" or "MODIF") tells validation which branch to
''' take.
''' </summary>
Public Class FRM_entree
    Inherits System.Windows.Forms.Form
#Region " variables"
    ''' <summary>
    ''' Index in TENTREE of the record loaded for editing, or 0 when the typed number matched none.
    ''' Set on leaving the number field and used by validation and deletion.
    ''' </summary>
    Dim Rang as Short
    ''' <summary>
    ''' Number typed in the number field, captured on leaving it, and shown in the delete
    ''' confirmation.
    ''' </summary>
    Dim No_lapine as Integer
#End Region

#Region " Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub
#End Region

#Region " routines generales"

    ''' <summary>
    ''' Linear search over slots 1 to MAX_EN; slot 0 is not searched. Returns the first matching
    ''' index, or 0. Example: with codes 10, 20, 30 in slots 1 to 3, searching 20 returns 2;
    ''' searching 40 stops with Rang = 4 and returns 0. With MAX_EN = 0 it returns 0 at once.
    ''' </summary>
    Function Renvoie_rang_lapine(ByVal No_lapine As Integer) As Integer
        Dim Rang As Short
        Dim Trouve As Boolean
        Rang = 1
        Trouve = False
        Do While Not Trouve And Rang <= MAX_EN
            If No_lapine = TENTREE(Rang).CodeAnimal Then
                Trouve = True
            Else
                Rang = Rang + 1
            End If
        Loop
        If Trouve Then
            Renvoie_rang_lapine = Rang
        Else
            Renvoie_rang_lapine = 0
        End If
    End Function
#End Region

#Region " evenements"
    ''' <summary>
    ''' Shared key handler for the form and several fields. Escape goes through CMD_Quitter_Click,
    ''' so it either abandons the current entry or closes, depending on the button caption. Up and
    ''' Down move focus. Enter advances only from controls whose runtime type name is NumericTextBox
    ''' or DateTextBox.
    ''' </summary>
    Private Sub Entree_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, NUM_lapine.KeyDown, NUM_batiment.KeyDown, NUM_cage.KeyDown, NUM_salle.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                CMD_Quitter_Click(sender, e)

            Case Keys.F2
                Calc.ShowDialog()

            Case Keys.Up
                Controle_precedent(sender)
            Case Keys.Down
                Controle_suivant(sender)
            Case Keys.Enter
                If sender.GetType.Name = "NumericTextBox" Or sender.GetType.Name = "DateTextBox" Then
                    Controle_suivant(sender)
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Runs after Closing. It empties the shared array down to one slot and zeroes the count, so
    ''' the next opening reloads everything from the file.
    ''' </summary>
    Private Sub FRM_entree_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        TENTREE = Nothing
        ReDim TENTREE(0)
        MAX_EN = 0
    End Sub
    ''' <summary>
    ''' An empty ENTREES.DAT is deleted and removed from the directory list. Otherwise the directory
    ''' entry is updated and the mean stored weight is shown. Example: weights 3000, 3500 and 4000
    ''' give "3500,0" or "3500.0", depending on the culture. The mean is in stored units, which are
    ''' grams for PORCS.
    ''' </summary>
    Private Sub FRM_entree_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim MOY As Double
        Dim I As Integer
        If System.IO.File.Exists(REP_PSION & "ENTREES.DAT") Then
            Dim Taille_f As New System.IO.FileInfo(REP_PSION & "ENTREES.DAT")
            If Taille_f.Length = 0 Then
                System.IO.File.Delete(REP_PSION & "ENTREES.DAT")
                Supprime_dans_repertoire("ENTREES.DAT")
            Else
                Met_a_jour_repertoire("ENTREES.DAT")
                ' Skips the mean when there are no records, which avoids dividing by zero.
                If MAX_EN = 0 Then Exit Sub
                MOY = 0.0
                For I = 1 To MAX_EN
                    MOY = MOY + TENTREE(I).PoidsFemelle
                Next I
                MessageBox.Show("Poids moyen : " & Format(MOY / MAX_EN, "0.0"))
            End If
        End If
    End Sub
    Private Sub FRM_entree_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Escape here closes the form directly, without the caption check done in
        ' CMD_Quitter_Click.
        If Asc(e.KeyChar) = CType(Keys.Escape, Integer) Then
            Me.Close()
        End If
    End Sub

    Private Sub FRM_entree_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Ct As Short
        ' On "CE" every control is moved 25 pixels down.
        If OS_PPC = "CE" Then
            For Ct = 0 To Me.Controls.Count - 1
                Me.Controls.Item(Ct).Top = Me.Controls.Item(Ct).Top + 25
            Next Ct
        End If
        ' The weight field shows only with this setting. Together with NOYAU_GP, it also decides
        ' which field's Enter key saves.
        If SAISIE_POIDS_LAPINE_INTRO Then
            LBL_poids.Visible = True
            NUM_poids.Visible = True
        Else
            LBL_poids.Visible = False
            NUM_poids.Visible = False
        End If
        If NOYAU_GP Then
            CHK_noyau_GP.Visible = True
        Else
            CHK_noyau_GP.Visible = False
        End If
        ' TENTREE must be loaded here, before any lookup made when leaving the number field.
        Lecture_fichier_batiments()
        Fichier_lire_tout_EN()
        DAT_date_naissance.Text = ToDate(Now)
        Me.CMD_supprimer.Visible = False
        ' With a single building, the field is hidden but still prefilled with NO_BATIMENT(1), so
        ' saved records carry that building.
        If NBR_BATIMENTS = 1 Then
            NUM_batiment.Visible = False
            LBL_batiment.Visible = False
            NUM_batiment.Text = CType(NO_BATIMENT(1), String)
        Else
            NUM_batiment.Visible = True
            LBL_batiment.Visible = True
        End If
        NUM_lapine.Focus()
    End Sub

    Private Sub NUM_lapine_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_lapine.TextChanged
        ' The caption set here is what CMD_Quitter_Click tests to choose between closing and
        ' abandoning the entry.
        If NUM_lapine.Text = "" Then
            CMD_quitter.Text = "&Quitter"
            CMD_valider.Visible = False
        Else
            CMD_quitter.Text = "&Abandon"
            CMD_valider.Visible = True
        End If
    End Sub
    Private Sub NUM_lapine_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_lapine.LostFocus
        ' Defaults to adding a record. Only a match in TENTREE switches to "MODIF", shows the
        ' delete button and fills the fields. Without a match, the other fields keep their current
        ' contents.
        Me.Tag = "AJOUT"
        CMD_supprimer.Visible = False
        If Val(NUM_lapine.Text) <> 0 Then
            Rang = Renvoie_rang_lapine(CType(NUM_lapine.Text, Integer))
            If Rang <> 0 Then
                Me.Tag = "MODIF"
                CMD_supprimer.Visible = True
                DAT_date_naissance.Text = TENTREE(Rang).DateNaissance
                NUM_batiment.Text = CType(TENTREE(Rang).NumBatiment, String)
                NUM_salle.Text = CType(TENTREE(Rang).NumSalle, String)
                NUM_cage.Text = CType(TENTREE(Rang).NumCage, String)
                ' A nonzero weight is shown. For PORCS it is converted from grams, so 1500
                ' displays as "1.5". A zero weight leaves the field empty.
                If TENTREE(Rang).PoidsFemelle Then
                    If ESPECE = "PORCS" Then
                        NUM_poids.Text = Trim(Str(TENTREE(Rang).PoidsFemelle / 1000))
                    Else
                        NUM_poids.Text = CType(TENTREE(Rang).PoidsFemelle, String)
                    End If
                Else
                    NUM_poids.Text = ""
                End If
                ' Noyau_GP is stored as -1 when checked and 0 otherwise.
                If TENTREE(Rang).Noyau_GP <> 0 Then
                    Me.CHK_noyau_GP.Checked = True
                Else
                    Me.CHK_noyau_GP.Checked = False
                End If
            End If
        End If

        ' Taken after the lookup, so it holds the typed number even when no record matched.
        No_lapine = CInt(Val(NUM_lapine.Text))
    End Sub
    Private Sub TXT_date_naissance_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DAT_date_naissance.KeyDown
        ' Enter saves from the date field only when neither the weight field nor the GP box is
        ' enabled, since the date is then the last field. Any other case goes to the shared
        ' handler.
        If SAISIE_POIDS_LAPINE_INTRO Or NOYAU_GP Or e.KeyCode <> Keys.Enter Then
            Entree_KeyDown(sender, e)
            Return
        End If
        CMD_valider_Click(sender, e)
        e.Handled = True
    End Sub

    Private Sub NUM_poids_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NUM_poids.KeyDown
        ' Enter saves from the weight field unless the GP box follows it.
        If e.KeyCode = Keys.Enter Then
            If NOYAU_GP Then
                Entree_KeyDown(sender, e)
                Return
            End If
            CMD_valider_Click(sender, e)
            e.Handled = True
        Else
            Entree_KeyDown(sender, e)
        End If
    End Sub

    Private Sub CHK_noyau_GP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CHK_noyau_GP.KeyDown
        ' The GP box is the last field, so Enter saves from it.
        If e.KeyCode = Keys.Enter Then
            CMD_valider_Click(sender, e)
            e.Handled = True
        End If
    End Sub
    Private Sub CMD_supprimer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_supprimer.Click
        Dim Reponse As System.Windows.Forms.DialogResult
        Dim I As Short
        ' Deletes the record at Rang, which was set the last time the number field lost focus.
        Reponse = MessageBox.Show("Voulez-vous supprimer l'entree de la mere " & No_lapine & " ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Select Case Reponse
            Case System.Windows.Forms.DialogResult.Yes
                ' Each later record moves down one slot over the one at Rang. Example: MAX_EN = 4
                ' and Rang = 2 copies slots 3 and 4 into 2 and 3, and the count becomes 3. Slot 4
                ' stays in the array but lies past the count.
                For I = Rang To MAX_EN - 1
                    TENTREE(I).CodeAnimal = TENTREE(I + 1).CodeAnimal
                    TENTREE(I).DateNaissance = TENTREE(I + 1).DateNaissance
                    TENTREE(I).NumBatiment = TENTREE(I + 1).NumBatiment
                    TENTREE(I).NumSalle = TENTREE(I + 1).NumSalle
                    TENTREE(I).NumCage = TENTREE(I + 1).NumCage
                    TENTREE(I).PoidsFemelle = TENTREE(I + 1).PoidsFemelle
                    TENTREE(I).Noyau_GP = TENTREE(I + 1).Noyau_GP
                    TENTREE(I).CodeOp = TENTREE(I + 1).CodeOp
                Next I
                MAX_EN = MAX_EN - 1
                ' Positions after Rang have changed, so the whole file is rewritten rather than a
                ' single record.
                Fichier_Ecrire_tout_EN()
                NUM_lapine.Text = ""
                DAT_date_naissance.Text = ToDate(Now)
                If NBR_BATIMENTS = 1 Then
                    NUM_batiment.Text = CStr(NO_BATIMENT(1))
                Else
                    NUM_batiment.Text = ""
                End If
                NUM_salle.Text = ""
                NUM_cage.Text = ""
                CMD_supprimer.Visible = False
                NUM_lapine.Focus()
        End Select
    End Sub

    Private Sub CMD_valider_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_valider.Click
        Dim Reponse As System.Windows.Forms.DialogResult
        ' A zero or non-numeric number is not saved; focus returns to the number field.
        If Val(NUM_lapine.Text) = 0 Then
            NUM_lapine.Focus()
            Exit Sub
        End If
        Reponse = MessageBox.Show("Tout est correct ?", "Sauvegarde", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If Reponse = System.Windows.Forms.DialogResult.No Then Exit Sub
        If Not IsDate(ChaineToDate(DAT_date_naissance.Text)) Then
            MessageBox.Show("Date incorrecte !")
            Exit Sub
        End If
        ' The date must lie between 1000 days ago and today. Example: tomorrow is rejected, and so
        ' is a date 1001 days back.
        If DateTime.Compare(ChaineToDate(DAT_date_naissance.Text), Now.Date) > 0 Or DateTime.Compare(ChaineToDate(DAT_date_naissance.Text), Now.AddDays(-1000).Date) < 0 Then
            MessageBox.Show("Date incoherente !")
            Exit Sub
        End If
        If Me.Tag = "AJOUT" Then
            ' The array grows by one slot, keeping its contents. The new index MAX_EN is also the
            ' record position passed to PutInstance.
            MAX_EN = MAX_EN + 1
            ReDim Preserve TENTREE(MAX_EN)
            TENTREE(MAX_EN) = New TypEntree
            TENTREE(MAX_EN).CodeAnimal = CType(Val(NUM_lapine.Text), Integer)
            TENTREE(MAX_EN).DateNaissance = ChaineToDate(DAT_date_naissance.Text)
            ' A zero cage means no location. Building, room and cage are all stored as 0, even if
            ' building and room were filled.
            If Val(NUM_cage.Text) = 0 Then
                TENTREE(MAX_EN).NumBatiment = 0
                TENTREE(MAX_EN).NumSalle = 0
                TENTREE(MAX_EN).NumCage = 0
            Else
                TENTREE(MAX_EN).NumBatiment = CType(Val(NUM_batiment.Text), Short)
                TENTREE(MAX_EN).NumSalle = CType(Val(NUM_salle.Text), Short)
                TENTREE(MAX_EN).NumCage = CType(Val(NUM_cage.Text), Short)
            End If
            If ESPECE = "PORCS" Then
                ' The weight is stored in grams: 1.5 gives 1500.
                TENTREE(MAX_EN).PoidsFemelle = CType(Val(NUM_poids.Text) * 1000, Integer)
            Else
                ' The typed weight is converted to Integer, so a fractional value is rounded.
                TENTREE(MAX_EN).PoidsFemelle = CType(Val(NUM_poids.Text), Integer)
            End If
            If Me.CHK_noyau_GP.Checked = True Then
                TENTREE(MAX_EN).Noyau_GP = -1
            Else
                TENTREE(MAX_EN).Noyau_GP = 0
            End If
            TENTREE(MAX_EN).CodeOp = CODE_OPERATEUR
            ' Only the new record is written, at position MAX_EN.
            TENTREE(MAX_EN).PutInstance(REP_PSION & "ENTREES.DAT", MAX_EN)
        Else
            ' Overwrites the record at Rang, including its number, with the field values, then
            ' writes it back at position Rang.
            TENTREE(Rang).CodeAnimal = CType(Val(NUM_lapine.Text), Integer)
            TENTREE(Rang).DateNaissance = ChaineToDate(DAT_date_naissance.Text)
            If Val(NUM_cage.Text) = 0 Then
                TENTREE(Rang).NumBatiment = 0
                TENTREE(Rang).NumSalle = 0
                TENTREE(Rang).NumCage = 0
            Else
                TENTREE(Rang).NumBatiment = CType(Val(NUM_batiment.Text), Short)
                TENTREE(Rang).NumSalle = CType(Val(NUM_salle.Text), Short)
                TENTREE(Rang).NumCage = CType(Val(NUM_cage.Text), Short)
            End If
            If ESPECE = "PORCS" Then
                TENTREE(Rang).PoidsFemelle = CType(Val(NUM_poids.Text) * 1000, Integer)
            Else
                TENTREE(Rang).PoidsFemelle = CType(Val(NUM_poids.Text), Integer)
            End If
            If Me.CHK_noyau_GP.Checked = True Then
                TENTREE(Rang).Noyau_GP = -1
            Else
                TENTREE(Rang).Noyau_GP = 0
            End If
            TENTREE(Rang).CodeOp = CODE_OPERATEUR
            TENTREE(Rang).PutInstance(REP_PSION & "ENTREES.DAT", Rang)
        End If

        ' These options prepare the next entry. Example: cage 12 becomes 13, and mother 105
        ' becomes 106. Clearing the number instead fires TextChanged, which restores "&Quitter"
        ' and hides validate.
        If CHK_inc_mere.Checked Then
            NUM_lapine.Text = CType(Val(NUM_lapine.Text) + 1, String)
        Else
            NUM_lapine.Text = ""
        End If
        If CHK_inc_cage.Checked Then
            NUM_cage.Text = CType(Val(NUM_cage.Text) + 1, String)
        Else
            NUM_cage.Text = ""
        End If
        NUM_poids.Text = ""
        CHK_noyau_GP.Checked = False
        CMD_supprimer.Visible = False
        NUM_lapine.Focus()
    End Sub

    Private Sub CMD_Quitter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_quitter.Click
        ' With "&Quitter" the form closes. With "&Abandon" the entry is cleared: emptying the
        ' number field fires TextChanged, which also hides the validate button.
        If Me.CMD_quitter.Text = "&Quitter" Then
            Me.Close()
        Else
            CMD_quitter.Text = "&Quitter"
            NUM_lapine.Text = ""
            NUM_cage.Text = ""
            NUM_poids.Text = ""
            NUM_lapine.Focus()
        End If
    End Sub
    Private Sub MNU_calculette_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        ' Opens the same calculator dialog as F2.
        Calc.ShowDialog()
    End Sub
    
#End Region

End Class

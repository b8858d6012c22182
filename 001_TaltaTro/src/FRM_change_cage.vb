' Lets the user record, edit or delete the cage change of a rabbit (lapine): its building, room
' and cage numbers and a change date. Entries live in the shared TCHANGE_CAGE collection and in
' CAGES.DAT. A new entry's record number comes from MAX_CA. Leaving the rabbit-number field looks
' up any existing entry and sets the form's Tag to "AJOUT" or "MODIF", which the Validate button
' reads to insert or replace. On save, the location is also written into the rabbit's record in
' IDENT.DAT when one is found, and on close an empty CAGES.DAT is deleted.
Option Explicit On 

Imports System.ComponentModel
Imports System.IO

Public Class FRM_change_cage

    ''' <summary>
    ''' 1-based position of the current rabbit's entry in TCHANGE_CAGE, 0 when none; after a save it
    ''' holds the IDENT index found by Recherche_rang_lapine instead.
    ''' </summary>
    Dim Rang As Short
    ''' <summary>
    ''' Rabbit number captured when the number field loses focus, used only in the delete
    ''' confirmation text.
    ''' </summary>
    Dim No_lapine As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' PROVENANCE is a shared global set while this form is active and cleared on close.
    ''' </summary>
    Private Sub FRM_change_cage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        PROVENANCE = "CHANGE_CAGE"
    End Sub

    Private Sub FRM_change_cage_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        PROVENANCE = ""
    End Sub

    ''' <summary>
    ''' Shared navigation for the plain input fields: Up/Down move between controls, F2 opens Calc
    ''' and Escape behaves like the Quit button.
    ''' </summary>
    Private Sub Change_cage_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, NUM_lapine.KeyDown, DAT_changement.KeyDown, NUM_salle.KeyDown, NUM_batiment.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Controle_precedent(CType(sender, Control))
                e.Handled = True
            Case Keys.Down, Keys.Return
                Controle_suivant(CType(sender, Control))
                e.Handled = True
            Case Keys.F2
                Calc.ShowDialog()
            Case Keys.Escape
                CMD_quitter_Click(sender, e)
        End Select
    End Sub

    Private Sub FRM_change_cage_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim InfoFichier As FileInfo

        ' ** Contrôle que le fichier existe bien et qu'il n'est pas vide
        '******************************************************

        If File.Exists(REP_PSION & "CAGES.DAT") Then
            InfoFichier = New FileInfo(REP_PSION & "CAGES.DAT")
            If InfoFichier.Length = 0 Then
                File.Delete(REP_PSION & "CAGES.DAT")
                Supprime_dans_repertoire("CAGES.DAT")
            Else
                Met_a_jour_repertoire("CAGES.DAT")
            End If
        End If

    End Sub

    Private Sub Num_cage_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NUM_cage.KeyDown
        ' Enter in the cage field saves at once instead of moving on; every other key gets the
        ' shared navigation.
        If e.KeyCode = Keys.Enter Then
            CMD_valider_Click(sender, e)
            e.Handled = True
        Else
            Change_cage_KeyDown(sender, e)
        End If
    End Sub

    Private Sub TBX_code_barre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBX_code_barre.TextChanged
        ' An 11-character scan splits as 3 building, 3 room, 5 cage digits, with Val dropping
        ' leading zeros: "00101200042" gives building 1, room 12, cage 42. The box is then cleared
        ' and focus moves to Validate.
        If TBX_code_barre.TextLength = 11 Then
            NUM_batiment.Text = CStr(Val(Strings.Left(TBX_code_barre.Text, 3)))
            NUM_salle.Text = CStr(Val(Mid(TBX_code_barre.Text, 4, 3)))
            NUM_cage.Text = CStr(Val(Mid(TBX_code_barre.Text, 7, 5)))
            TBX_code_barre.Text = ""
            CMD_valider.Focus()
        End If
    End Sub

    Private Sub TBX_code_barre_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBX_code_barre.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Controle_precedent(CType(sender, Control))
                e.Handled = True
            Case Keys.Down, Keys.Return
                Controle_suivant(CType(sender, Control))
                e.Handled = True
            Case Keys.F2
                Calc.ShowDialog()
            Case Keys.Escape
                CMD_quitter_Click(sender, e)
            Case Keys.Enter
                If Not NUM_salle.Visible And Not NUM_batiment.Visible Then
                    If IsNumeric(TBX_code_barre.Text) Then
                        NUM_cage.Text = CStr(Val(TBX_code_barre.Text))
                        TBX_code_barre.Text = ""
                        CMD_valider_Click(sender, e)
                    End If
                Else
                    Controle_suivant(CType(sender, Control))
                End If
        End Select
    End Sub

    Private Sub FRM_change_cage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Short

        ' On CE devices every control is moved down 25 pixels.
        If OS_PPC = "CE" Then
            For i = 0 To Controls.Count - 1
                Controls(i).Top += 25
            Next
        End If

        ' With a single building the field is hidden but still filled from NO_BATIMENT(1), so the
        ' non-zero check in CMD_valider_Click still passes.
        If NBR_BATIMENTS = 1 Then
            NUM_batiment.Visible = False
            LBL_batiment.Visible = False
            NUM_batiment.Text = CStr(NO_BATIMENT(1))
        Else
            NUM_batiment.Visible = True
            LBL_batiment.Visible = True
        End If

        Fichier_lire_tout_CA("CAGES.DAT")

        DAT_changement.Text = ToDate(Now)

        If DEPUIS_FICHE Then
            MNU_fiche.Enabled = False
        Else
            If File.Exists(REP_PSION & "IDENT.DAT") Then
                MNU_fiche.Enabled = True
            Else
                MNU_fiche.Enabled = False
            End If
        End If

        If UTILISATION_CODES_BARRES Then
            LBL_code_barre.Visible = True
            TBX_code_barre.Visible = True
        End If

        ' A rabbit number already present at load means the form was opened for one rabbit: its
        ' number and date are locked, its entry is shown, and focus goes to the first location
        ' input.
        If NUM_lapine.Text <> "" Then
            NUM_lapine.Enabled = False
            DAT_changement.Enabled = False
            Affiche_changement()

            If UTILISATION_CODES_BARRES Then
                TBX_code_barre.Focus()
            ElseIf NBR_BATIMENTS > 1 Then
                NUM_batiment.Focus()
            Else
                NUM_salle.Focus()
            End If
        Else
            NUM_lapine.Enabled = True
            NUM_lapine.Focus()
        End If

        If UNE_SEULE_SAISIE Then
            chkAuto.Visible = False
        End If
    End Sub

    Private Sub CMD_quitter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_quitter.Click
        ' The caption acts as a mode flag set by NUM_lapine_TextChanged: "&Quitter" closes the
        ' form, while "&Abandon" only clears the current entry and returns to the rabbit field.
        If CMD_quitter.Text = "&Quitter" Or UNE_SEULE_SAISIE Then
            Me.Close()
        Else
            CMD_quitter.Text = "&Quitter"
            CMD_valider.Visible = False
            NUM_lapine.Text = ""
            TBX_code_barre.Text = ""
            NUM_cage.Text = ""
            NUM_lapine.Focus()
        End If
    End Sub

    Private Sub CMD_supprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_supprimer.Click
        If MessageBox.Show("Voulez-vous supprimer le changement de la lapine " & CStr(No_lapine) & " ?", _
                            "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                            MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            ' Removing from the collection shifts later entries down one position. The count is
            ' decremented and the whole-file routine is called here, instead of a single-record
            ' write as on add or modify.
            TCHANGE_CAGE.Remove(Rang)
            MAX_CA = CType(MAX_CA - 1, Short)
            Fichier_Ecrire_tout_CA()

            If UNE_SEULE_SAISIE Then
                Me.Close()
            Else
                NUM_lapine.Text = ""
                DAT_changement.Text = ToDate(Now)
                ' After a deletion the cage number is advanced by one, ready for the next rabbit.
                NUM_cage.Text = CStr(Val(NUM_cage.Text) + 1)

                CMD_supprimer.Visible = False
                NUM_lapine.Focus()
            End If
        End If
    End Sub

    Private Sub CMD_valider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_valider.Click
        Dim FicheMere As TypFicheMere
        Dim NomFichMere As String
        Dim ChangeCage As TypChangeCage
        Dim ChangeCageMod As TypChangeCage

        ' With no rabbit number nothing is saved and only focus returns to the rabbit field.
        If Val(NUM_lapine.Text) <> 0 Then
            If MessageBox.Show("Tout est correct ?", "", MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Question, _
                        MessageBoxDefaultButton.Button1) = DialogResult.No Then
                Exit Sub
            End If

            ' Also accepts an 11-character barcode typed or scanned into the cage field, with the
            ' same 3/3/5 split as the barcode box.
            If NUM_cage.TextLength = 11 Then
                NUM_batiment.Text = CStr(Val(Strings.Left(NUM_cage.Text, 3)))
                NUM_salle.Text = CStr(Val(Mid(NUM_cage.Text, 4, 3)))
                NUM_cage.Text = CStr(Val(Mid(NUM_cage.Text, 7, 5)))
            End If

            If Val(NUM_cage.Text) = 0 Or Val(NUM_salle.Text) = 0 Or Val(NUM_batiment.Text) = 0 Then
                If NUM_batiment.Visible Then
                    MessageBox.Show("Le batiment, la salle et la cage doivent etre renseignes !")
                Else
                    MessageBox.Show("La salle et la cage doivent etre renseignees !")
                End If
                Exit Sub
            End If

            If IsDate(ChaineToDate(DAT_changement.Text)) Then
                ' Only dates from 100 days ago up to today are accepted.
                If ChaineToDate(DAT_changement.Text) > Now.Date Or ChaineToDate(DAT_changement.Text) < Now.AddDays(-100).Date Then
                    MessageBox.Show("Date incoherente !")
                    Exit Sub
                End If

                If Me.Tag = "AJOUT" Then
                    ' MAX_CA is raised before the write, so the new entry goes to record MAX_CA of
                    ' CAGES.DAT and is appended at the end of the collection.
                    MAX_CA = CType(MAX_CA + 1, Short)

                    ChangeCage = New TypChangeCage( _
                                CInt(NUM_lapine.Text), _
                                ChaineToDate(DAT_changement.Text), _
                                CShort(NUM_batiment.Text), _
                                CShort(NUM_salle.Text), _
                                CShort(NUM_cage.Text))

                    TCHANGE_CAGE.Add(ChangeCage, Nothing, Nothing, Nothing)
                    ChangeCage.PutInstance(REP_PSION & "CAGES.DAT", MAX_CA)
                Else
                    ' Rang is looked up again when it is 0.
                    If Rang = 0 Then
                        Rang = Renvoie_rang_lapine_chcage(CInt(NUM_lapine.Text))
                    End If

                    ChangeCageMod = New TypChangeCage( _
                                CInt(NUM_lapine.Text), _
                                ChaineToDate(DAT_changement.Text), _
                                CShort(NUM_batiment.Text), _
                                CShort(NUM_salle.Text), _
                                CShort(NUM_cage.Text))

                    ' Replaces the entry in place. After removing it, a Rang larger than the new
                    ' count means it was last, so the new entry is appended; otherwise it is
                    ' inserted before Rang. With 5 entries and Rang 2, the count drops to 4 and
                    ' the entry goes back to position 2. The file record at Rang is then
                    ' overwritten.
                    TCHANGE_CAGE.Remove(Rang)
                    If Rang > TCHANGE_CAGE.Count Then
                        TCHANGE_CAGE.Add(ChangeCageMod)
                    Else
                        TCHANGE_CAGE.Add(ChangeCageMod, Nothing, Rang, Nothing)
                    End If
                    ChangeCageMod.PutInstance(REP_PSION & "CAGES.DAT", Rang)
                End If

                ' ** Contrôle s'il s'agit d'une mère en activité
                '***********************************************************

                Rang = Recherche_rang_lapine(CInt(NUM_lapine.Text), "I")
                ' When the rabbit also has a record in IDENT.DAT, its building, room and cage are
                ' set to the new location. IDX_ident maps the index to the file record number.
                If Rang <> 0 Then
                    NomFichMere = REP_PSION & "IDENT.DAT"
                    FicheMere = TypFicheMere.GetInstance(NomFichMere, IDX_ident(Rang).Rang)
                    FicheMere.NumBatiment = CShort(NUM_batiment.Text)
                    FicheMere.NumSalle = CShort(NUM_salle.Text)
                    FicheMere.NumCage = CShort(NUM_cage.Text)
                    FicheMere.PutInstance(NomFichMere, IDX_ident(Rang).Rang)
                End If

                If UNE_SEULE_SAISIE Then
                    Me.Close()
                Else
                    ' With chkAuto ticked the cage number is advanced, 42 becoming 43, for
                    ' entering consecutive cages.
                    If chkAuto.Checked Then
                        NUM_cage.Text = CStr(Val(NUM_cage.Text) + 1)
                    Else
                        NUM_cage.Text = ""
                    End If

                    CMD_supprimer.Visible = False
                End If
            Else
                MessageBox.Show("Date incorrecte !")
                Exit Sub
            End If
        End If

        NUM_lapine.Focus()

    End Sub

    Private Sub NUM_lapine_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NUM_lapine.TextChanged

        ' Toggles Quit/Abandon and shows Validate only while a rabbit number is typed.
        If NUM_lapine.Text = "" Then
            CMD_quitter.Text = "&Quitter"
            CMD_valider.Visible = False
        Else
            CMD_quitter.Text = "&Abandon"
            CMD_valider.Visible = True
        End If

    End Sub

    Private Sub NUM_lapine_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_lapine.LostFocus
        Dim ChangeCage As New TypChangeCage

        ' Defaults to adding; an existing entry for this rabbit switches to "MODIF", fills the
        ' fields from it and shows Delete.
        Me.Tag = "AJOUT"

        If Val(NUM_lapine.Text) <> 0 Then
            Rang = Renvoie_rang_lapine_chcage(CInt(Val(NUM_lapine.Text)))
            If Rang <> 0 Then
                Me.Tag = "MODIF"
                ChangeCage = CType(TCHANGE_CAGE(Rang), TypChangeCage)
                NUM_batiment.Text = CStr(ChangeCage.NumBatiment)
                NUM_salle.Text = CStr(ChangeCage.NumSalle)
                NUM_cage.Text = CStr(ChangeCage.NumCage)
                DAT_changement.Text = CStr(ChangeCage.DateChangement)
                CMD_supprimer.Visible = True
            Else
                CMD_supprimer.Visible = False
            End If
        End If

        No_lapine = CInt(Val(NUM_lapine.Text))

    End Sub

    Private Sub MNU_calculette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Calc.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same lookup as the rabbit-field LostFocus handler, used at load. When no entry is found it
    ''' clears room and cage, while the building keeps its value, which may be the single-building
    ''' default. It uses CInt, so NUM_lapine must hold a valid integer.
    ''' </summary>
    Private Sub Affiche_changement()
        Dim ChangeCage As New TypChangeCage

        Me.Tag = "AJOUT"
        Rang = Renvoie_rang_lapine_chcage(CInt(NUM_lapine.Text))
        If Rang <> 0 Then
            Me.Tag = "MODIF"
            ChangeCage = CType(TCHANGE_CAGE(Rang), TypChangeCage)
            NUM_batiment.Text = CStr(ChangeCage.NumBatiment)
            NUM_salle.Text = CStr(ChangeCage.NumSalle)
            NUM_cage.Text = CStr(ChangeCage.NumCage)
            DAT_changement.Text = CStr(ChangeCage.DateChangement)
        Else
            NUM_salle.Text = ""
            NUM_cage.Text = ""
        End If
    End Sub

    Private Sub MNU_fiche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_fiche.Click
        Dim frmFiche As New FRM_fiche
        ' This local Rang hides the form-level field, so opening the record leaves the current
        ' entry's position unchanged.
        Dim Rang As Integer

        ' ** Contrôle si la lapine est une mère et alerte, si besoin
        '***********************************************************

        If Val(NUM_lapine.Text) = 0 Then
            MessageBox.Show("No de mere invalide !")
            Exit Sub
        End If

        ' Searches with "P", and IDX_portee gives the record number passed to FRM_fiche through
        ' ZLB_rang.
        Rang = Recherche_rang_lapine(CInt(NUM_lapine.Text), "P")
        If Rang <> 0 Then
            frmFiche.LBL_no_mere.Text = NUM_lapine.Text
            frmFiche.ZLB_rang.Text = Trim(Str(IDX_portee(Rang).Rang))
            frmFiche.ShowDialog()
        Else
            MessageBox.Show("Pas de fiche stockee pour cette mere !")
        End If
    End Sub

End Class

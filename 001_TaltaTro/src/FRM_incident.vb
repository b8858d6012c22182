''' <summary>
''' Lets the user add, change or delete incident records kept in the shared 1-based TINCIDENT array,
''' which holds MAX_INC entries and is stored in INCIDENT.DAT under REP_PSION. Activated calls
''' Fichier_lire_tout_IN and fills the cause list once, then rebuilds the operator list on every
''' activation. Rafraichir_ecran uses the number, date and cause as a lookup key: it sets Me.Tag to
''' "AJOUT" or "MODIF" and sets Rang, which CMD_valider_Click and CMD_supprimer_Click then rely on.
''' Validation writes one record, then, when IDENT.DAT exists, puts the date and cause code into one
''' of the ten dated slots of the matching TypFicheMere. Closing deletes an empty INCIDENT.DAT, and
''' Closed empties the shared array so the next opening reloads it.
''' </summary>
Public Class FRM_incident

    ''' <summary>
    ''' Earliest incident date CMD_valider_Click accepts. It is public so a caller can set it before
    ''' Load, and Load replaces it with now minus 15 days whenever toOldDate reports a negative
    ''' value for it.
    ''' </summary>
    Public Date_incident_minimum As Date
    ''' <summary>
    ''' 1-based index into TINCIDENT of the record on screen, or 0 when there is none.
    ''' Rafraichir_ecran sets it, and the delete and validate handlers read it. CMD_valider_Click
    ''' later reuses it for the IDENT.DAT lookup, so it stops pointing into TINCIDENT until
    ''' Rafraichir_ecran runs again.
    ''' </summary>
    Private Rang As Short
    ''' <summary>
    ''' Number captured by the last Rafraichir_ecran call and shown in the delete confirmation.
    ''' </summary>
    Private No_lapine As Integer
    Private EnrIncident As TypIncident
    ''' <summary>
    ''' Stays True until the first activation has filled CHO_incident, so that later activations do
    ''' not add the causes a second time.
    ''' </summary>
    Dim Rafraichir As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Looks up a record only when the number is nonzero, the date parses and a cause is selected.
    ''' Otherwise Tag, Rang and the delete button keep their previous values. For example, number 12
    ''' with a date and cause matching the third stored record gives Rang = 3 and Tag "MODIF", and
    ''' its quantity is filled in.
    ''' </summary>
    Private Sub Rafraichir_ecran()
        If Val(NUM_lapine.Text) <> 0 And IsDate(ChaineToDate(DAT_incident.Text)) And CHO_incident.SelectedIndex <> -1 Then
            Me.Tag = "AJOUT"
            Rang = Renvoie_rang_lapine_incident(Val(NUM_lapine.Text), _
                ChaineToDate(DAT_incident.Text), CType(CType(CHO_incident.SelectedItem, ItemData).Value, Short))
            If Rang <> 0 Then
                Me.Tag = "MODIF"
                Me.NUM_qte.Text = TINCIDENT(Rang).Quantite
                Dim Cause As Short
                Cause = TINCIDENT(Rang).CauseIncident
                ' Renvoie_rang_incident gives -1 when the stored cause code is not in the list,
                ' and then the selection is left as it is. Assigning a different index raises
                ' CHO_incident_SelectedIndexChanged, which runs this method again.
                Dim X As Short = Renvoie_rang_incident(Cause, CHO_incident.Items)
                If X <> -1 Then
                    Me.CHO_incident.SelectedIndex = X
                End If
                Me.CMD_supprimer.Visible = True
            Else
                Me.CMD_supprimer.Visible = False
            End If
        End If
        ' Updated even when the lookup was skipped, so the delete prompt always shows the number
        ' as it was typed.
        No_lapine = Val(NUM_lapine.Text)
    End Sub

    ''' <summary>
    ''' Shared key handler for most controls, also called from the TBX_incident and TBX_plan
    ''' handlers. Up and Down move focus through Controle_precedent and Controle_suivant, F2 opens
    ''' Calc, and Escape acts exactly like the quit button.
    ''' </summary>
    Private Sub Incident_KeyDown(ByVal sender As Object, _
           ByVal e As System.Windows.Forms.KeyEventArgs) _
           Handles MyBase.KeyDown, CMD_supprimer.KeyDown, DAT_incident.KeyDown, _
           NUM_lapine.KeyDown, NUM_qte.KeyDown, CMD_valider.KeyDown, CMD_quitter.KeyDown, _
           CHO_operateur.KeyDown, CMD_incident_left.KeyDown, CMD_incident_right.KeyDown, _
           CMD_plan_left.KeyDown, CMD_plan_right.KeyDown

        Select Case e.KeyCode
            Case Keys.Up
                Controle_precedent(CType(sender, System.Windows.Forms.Control))
            Case Keys.Down
                Controle_suivant(CType(sender, System.Windows.Forms.Control))
            Case Keys.Enter
                ' Enter moves focus only from controls whose runtime class name is exactly one of
                ' these three. A control of any other class, including a subclass with a different
                ' name, gets no move.
                If sender.GetType().Name = "NumericTextBox" Or _
                        sender.GetType().Name = "DateTextBox" Or _
                        sender.GetType().Name = "TextBox" Then
                    Controle_suivant(CType(sender, System.Windows.Forms.Control))
                End If
            Case Keys.F2
                Calc.ShowDialog()
            Case Keys.Escape
                Call CMD_quitter_Click(sender, e)
        End Select
    End Sub

    Private Sub FRM_incident_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        PROVENANCE = "INCIDENT"
        Dim I As Short
        ' The cause list is loaded only on the first activation and only while MAX_INC is 0. The
        ' Closed handler resets MAX_INC to 0, which makes a new instance of the form read the file
        ' again.
        If Rafraichir And MAX_INC = 0 Then
            Fichier_lire_tout_IN()
            For I = 1 To NB_CAUSES_INCIDENT
                ' The label is the text before the first "~", so "ABC~DEF" shows as "ABC". Every
                ' LST_INCID entry must contain "~": otherwise InStr returns 0 and Strings.Left is
                ' called with length -1, which raises an exception.
                Me.CHO_incident.Items.Add(New ItemData(LST_CODE_INCID(I), Strings.Left(LST_INCID(I), InStr(LST_INCID(I), "~") - 1)))
            Next I
            If NB_CAUSES_INCIDENT > 0 Then Me.CHO_incident.SelectedIndex = 0
            Rafraichir = False
        End If

        If NB_OPERATEURS = 0 Then
            Me.FRA_operateur.Visible = False
        Else
            ' Cleared first because this block runs on every activation. X takes the zero-based
            ' position of CODE_OPERATEUR, and stays 0 when that code is not found.
            Me.CHO_operateur.Items.Clear()
            Dim X As Short
            For I = 1 To NB_OPERATEURS
                Me.CHO_operateur.Items.Add(New ItemData(TCODE_OPERATEUR(I), TOPERATEUR(I)))
                If TCODE_OPERATEUR(I) = CODE_OPERATEUR Then X = I - 1
            Next I
            If NB_OPERATEURS > 0 Then
                ' When no operator was chosen yet, the first one is selected and its code is
                ' stored in CODE_OPERATEUR. With a single operator the frame is hidden, and with
                ' several the list gets focus.
                If CODE_OPERATEUR <> 0 Then
                    Me.CHO_operateur.SelectedIndex = X
                Else
                    Me.CHO_operateur.SelectedIndex = 0
                    CODE_OPERATEUR = TCODE_OPERATEUR(1)
                End If
                If NB_OPERATEURS = 1 Then
                    Me.FRA_operateur.Visible = False
                Else
                    Me.CHO_operateur.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub FRM_incident_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Leaves a one-element array and MAX_INC = 0, which is the state Activated checks for
        ' before reloading.
        TINCIDENT = Nothing
        ReDim TINCIDENT(0)
        MAX_INC = 0
        PROVENANCE = ""
    End Sub

    Private Sub FRM_incident_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Runs before Closed. An INCIDENT.DAT of zero length, for example after the last record
        ' was deleted, is removed from disk and passed to Supprime_dans_repertoire. Otherwise the
        ' file is passed to Met_a_jour_repertoire.
        If System.IO.File.Exists(REP_PSION & "INCIDENT.DAT") Then
            Dim info As New System.IO.FileInfo(REP_PSION & "INCIDENT.DAT")
            If info.Length = 0 Then
                System.IO.File.Delete(REP_PSION & "INCIDENT.DAT")
                Supprime_dans_repertoire("INCIDENT.DAT")
            Else
                Met_a_jour_repertoire("INCIDENT.DAT")
            End If
        End If
    End Sub

    Private Sub FRM_incident_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Positionne_ecran(Me)

        ' The menu entry is enabled only when the form was not opened with DEPUIS_FICHE set and
        ' IDENT.DAT exists.
        If DEPUIS_FICHE Then
            Me.MNU_fiche.Enabled = False
        Else
            If System.IO.File.Exists(REP_PSION & "IDENT.DAT") Then
                Me.MNU_fiche.Enabled = True
            Else
                Me.MNU_fiche.Enabled = False
            End If
        End If

        ' An empty field or "00:00:00" is taken as "no date" and replaced by today.
        If Me.DAT_incident.Text = "" Or Me.DAT_incident.Text = "00:00:00" Then
            Me.DAT_incident.Text = ToDate(Now)
        End If

        If toOldDate(Date_incident_minimum) < 0 Then
            Date_incident_minimum = DateAdd("d", -15, Now)
        End If

        ' The plan controls stay hidden until TBX_incident loses focus while the selected cause
        ' has plans.
        Me.TBX_plan.Visible = False
        Me.LBL_plan.Visible = False
        Me.CMD_plan_left.Visible = False
        Me.CMD_plan_right.Visible = False
        Me.CMD_supprimer.Visible = False

        Call Rafraichir_ecran()
        ' In single-entry mode the number cannot be changed. The date is also locked when
        ' Date_incident_minimum equals ToDate(Now).
        If UNE_SEULE_SAISIE Then
            Me.NUM_lapine.Enabled = False
            If Date_incident_minimum = ToDate(Now) Then
                Me.DAT_incident.Enabled = False
            End If
        End If
    End Sub

    Private Sub CHO_incident_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHO_incident.SelectedIndexChanged
        ' Shows the cause label, then looks up again, because changing the cause can switch the
        ' form between "AJOUT" and "MODIF".
        Me.TBX_incident.Text = CHO_incident.SelectedItem.ToString
        Call Rafraichir_ecran()
    End Sub

    Private Sub CHO_plan_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHO_plan.SelectedIndexChanged
        Me.TBX_plan.Text = CHO_plan.SelectedItem.ToString
    End Sub

    Private Sub CHO_operateur_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHO_operateur.LostFocus
        ' CODE_OPERATEUR is also set here as well as on selection change, because
        ' CMD_valider_Click stores the global value and not the combo's.
        CODE_OPERATEUR = CType(CType(CHO_operateur.SelectedItem, ItemData).Value, Short)
    End Sub

    Private Sub CHO_operateur_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHO_operateur.SelectedIndexChanged
        CODE_OPERATEUR = CType(CType(CHO_operateur.SelectedItem, ItemData).Value, Short)
    End Sub

    Private Sub NUM_lapine_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_lapine.TextChanged
        ' CMD_quitter_Click reads this caption to decide whether to close the form or only clear
        ' the entry.
        If NUM_lapine.Text = "" Then
            CMD_quitter.Text = "&Quitter"
            CMD_valider.Visible = False
        Else
            CMD_quitter.Text = "&Abandon"
            CMD_valider.Visible = True
        End If
    End Sub

    Private Sub NUM_lapine_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_lapine.LostFocus
        Rafraichir_ecran()
    End Sub

    Private Sub DAT_incident_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DAT_incident.LostFocus
        Rafraichir_ecran()
    End Sub

    ''' <summary>
    ''' Left and Right step through the causes using the arrow buttons, and only while those buttons
    ''' are visible. Navigation keys go to Incident_KeyDown. All other keys are marked handled.
    ''' </summary>
    Private Sub TBX_incident_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBX_incident.KeyDown
        If e.KeyCode = Keys.Left Then
            If CMD_incident_left.Visible Then CMD_incident_left_Click(sender, e)
        ElseIf e.KeyCode = Keys.Right Then
            If CMD_incident_right.Visible Then CMD_incident_right_Click(sender, e)
        ElseIf e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Escape Or _
            e.KeyCode = Keys.F2 Then
            Call Incident_KeyDown(sender, e)
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub TBX_incident_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBX_incident.LostFocus
        ' Runs only when ESPECE is "PORCS". LST_PLAN entries have the form "cause~plan" and must
        ' be grouped by cause. The first loop finds the first entry for the selected cause, and
        ' the second collects plans until the cause part changes. For example, with "A~p1",
        ' "B~p2", "B~p3", "C~p4" and B selected, the list becomes AUCUN, p2, p3.
        If CHO_incident.SelectedIndex <> -1 And ESPECE = "PORCS" Then
            CHO_plan.Items.Clear()
            ' "AUCUN" at index 0 stands for no plan. The index of the plan chosen is what is saved.
            CHO_plan.Items.Add("AUCUN")
            Dim I As Short = 1
            Dim Cause1, Cause2 As String
            Dim Trouve As Boolean = False
            While Not Trouve And I <= NB_PLANS
                Cause1 = Strings.Left(LST_PLAN(I), InStr(LST_PLAN(I), "~") - 1)
                If Cause1 = CHO_incident.SelectedItem.ToString Then
                    Trouve = True
                Else
                    I = I + 1
                End If
            End While
            If Trouve Then
                Trouve = False
                ' Starts again at the first matching entry, so that entry's plan is added too.
                While Not Trouve And I <= NB_PLANS
                    Cause1 = Strings.Left(LST_PLAN(I), InStr(LST_PLAN(I), "~") - 1)
                    Cause2 = Mid(LST_PLAN(I), InStr(LST_PLAN(I), "~") + 1)
                    If Cause1 <> CHO_incident.SelectedItem.ToString Then
                        Trouve = True
                    Else
                        CHO_plan.Items.Add(Cause2)
                        I = 1 + I
                    End If
                End While
                Me.TBX_plan.Visible = True
                Me.LBL_plan.Visible = True
                ' Right after Clear nothing is selected (index -1), so only the right arrow is
                ' shown. Pressing it selects index 0, "AUCUN".
                If CHO_plan.SelectedIndex > 0 Then Me.CMD_plan_left.Visible = True
                If CHO_plan.SelectedIndex <> CHO_plan.Items.Count - 1 Then Me.CMD_plan_right.Visible = True
            Else
                Me.TBX_plan.Visible = False
                Me.LBL_plan.Visible = False
                Me.CMD_plan_left.Visible = False
                Me.CMD_plan_right.Visible = False
            End If
        Else
            Me.TBX_plan.Visible = False
            Me.LBL_plan.Visible = False
            Me.CMD_plan_left.Visible = False
            Me.CMD_plan_right.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same key routing as TBX_incident_KeyDown, applied to the plan arrows.
    ''' </summary>
    Private Sub TBX_plan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBX_plan.KeyDown
        If e.KeyCode = Keys.Left Then
            If CMD_plan_left.Visible Then CMD_plan_left_Click(sender, e)
        ElseIf e.KeyCode = Keys.Right Then
            If CMD_plan_right.Visible Then CMD_plan_right_Click(sender, e)
        ElseIf e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Escape Or _
            e.KeyCode = Keys.F2 Then
            Call Incident_KeyDown(sender, e)
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub CMD_supprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_supprimer.Click
        ' The delete button is visible only after Rafraichir_ecran found a record, so Rang points
        ' at an existing entry here.
        If Windows.Forms.MessageBox.Show("Voulez-vous supprimer l'incident de la mere " & No_lapine & " ?", "", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

            ' Moves each later entry down one slot, one field at a time. For example, with MAX_INC
            ' = 5 and Rang = 2, entries 3, 4 and 5 move to 2, 3 and 4, and MAX_INC becomes 4. The
            ' array keeps its size, and the old last slot lies beyond MAX_INC.
            For I As Short = Rang To MAX_INC - 1
                TINCIDENT(I).CodeAnimal = TINCIDENT(I + 1).CodeAnimal
                TINCIDENT(I).DateIncident = TINCIDENT(I + 1).DateIncident
                TINCIDENT(I).Quantite = TINCIDENT(I + 1).Quantite
                TINCIDENT(I).CauseIncident = TINCIDENT(I + 1).CauseIncident
                TINCIDENT(I).PlanSanitaire = TINCIDENT(I + 1).PlanSanitaire
                TINCIDENT(I).CodeOperateur = TINCIDENT(I + 1).CodeOperateur
            Next
            MAX_INC = MAX_INC - 1
            ' The whole file is rewritten because every index after Rang has shifted, so
            ' single-record writes would leave the file out of step with the array.
            Fichier_Ecrire_tout_IN()
            If UNE_SEULE_SAISIE Then
                Close()
            Else
                Me.NUM_lapine.Text = ""
                Me.DAT_incident.Text = ToDate(Now)
                Me.NUM_qte.Text = ""
                Me.CMD_quitter.Text = "&Quitter"
                Me.CMD_supprimer.Visible = False
                Me.NUM_lapine.Focus()
            End If
        End If
    End Sub

    Private Sub CMD_valider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_valider.Click
        ' The date checks run in order: the text must parse; the date must be neither after today
        ' nor earlier than now minus 100 days; and it must not be before Date_incident_minimum.
        ' Only the last check resets the field to today.
        If Not IsDate(ChaineToDate(Me.DAT_incident.Text)) Then
            Windows.Forms.MessageBox.Show("Date incoherente !")
            Exit Sub
        ElseIf ChaineToDate(Me.DAT_incident.Text) > Now.Date Or _
                ChaineToDate(Me.DAT_incident.Text) < Now.AddDays(-100) Then
            Windows.Forms.MessageBox.Show("Date incoherente !")
            Exit Sub
        ElseIf CDate(Me.DAT_incident.Text) < Date_incident_minimum Then
            Windows.Forms.MessageBox.Show("Impossible de saisir si loin dans le passe !")
            Me.DAT_incident.Text = ToDate(Now)
            Exit Sub
        End If

        ' When the number is zero or not numeric, nothing is saved and only the focus is reset.
        If Val(NUM_lapine.Text) <> 0 Then
            If Windows.Forms.MessageBox.Show("Tout est correct ?", "", MessageBoxButtons.YesNo, _
                   MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            Dim DateIncident As Date
            DateIncident = ChaineToDate(Me.DAT_incident.Text)

            ' "AJOUT" appends at index MAX_INC + 1 and writes just that record to its own position
            ' in the file. "MODIF" overwrites entry Rang in place and keeps its CodeAnimal.
            If Me.Tag = "AJOUT" Then
                If CHO_incident.SelectedIndex <> -1 Then
                    MAX_INC = MAX_INC + 1
                    ReDim Preserve TINCIDENT(MAX_INC)
                    TINCIDENT(MAX_INC) = New TypIncident
                    TINCIDENT(MAX_INC).CodeAnimal = CInt(NUM_lapine.Text)
                    TINCIDENT(MAX_INC).DateIncident = ChaineToDate(DAT_incident.Text)
                    ' An empty quantity is stored as 0. A value outside the Short range makes
                    ' CShort raise an OverflowException.
                    TINCIDENT(MAX_INC).Quantite = CShort(Val(NUM_qte.Text))
                    TINCIDENT(MAX_INC).CauseIncident = CType(CType(CHO_incident.SelectedItem, ItemData).Value, Short)
                    If CHO_plan.SelectedIndex <> -1 Then
                        ' The index in the plan list is stored, where 0 is "AUCUN". When no plan
                        ' is selected, 0 is stored as well.
                        TINCIDENT(MAX_INC).PlanSanitaire = CShort(CHO_plan.SelectedIndex)
                    Else
                        TINCIDENT(MAX_INC).PlanSanitaire = 0
                    End If
                    TINCIDENT(MAX_INC).CodeOperateur = CODE_OPERATEUR
                    TINCIDENT(MAX_INC).PutInstance(REP_PSION & "INCIDENT.DAT", MAX_INC)
                Else
                    Windows.Forms.MessageBox.Show("Creer vos types d'incidents et renvoyer les parametres avant de pouvoir les saisir!")
                End If
            Else
                If CHO_incident.SelectedIndex <> -1 Then
                    TINCIDENT(Rang).DateIncident = ChaineToDate(DAT_incident.Text)
                    TINCIDENT(Rang).Quantite = CShort(Val(NUM_qte.Text))
                    TINCIDENT(Rang).CauseIncident = CType(CType(CHO_incident.SelectedItem, ItemData).Value, Short)
                    If CHO_plan.SelectedIndex <> -1 Then
                        TINCIDENT(Rang).PlanSanitaire = CShort(CHO_plan.SelectedIndex)
                    Else
                        TINCIDENT(Rang).PlanSanitaire = 0
                    End If
                    TINCIDENT(Rang).CodeOperateur = CODE_OPERATEUR
                    TINCIDENT(Rang).PutInstance(REP_PSION & "INCIDENT.DAT", Rang)
                Else
                    Windows.Forms.MessageBox.Show("Creer vos types d'incidents et renvoyer les parametres avant de pouvoir les saisir!")
                End If
            End If

            If System.IO.File.Exists(REP_PSION & "IDENT.DAT") Then
                ' Rang now holds the position returned by Recherche_rang_lapine, and
                ' IDX_ident(Rang).Rang gives the record number in IDENT.DAT.
                Rang = Recherche_rang_lapine(CInt(Val(NUM_lapine.Text)), "I")
                If Rang <> 0 Then
                    Dim _file As String = REP_PSION & "IDENT.DAT"
                    Dim Lapine As TypFicheMere = TypFicheMere.GetInstance(_file, CInt(IDX_ident(Rang).Rang))
                    Dim Rang2 As Short = 0
                    Dim Trouve As Boolean = False
                    ' Finds the first of the ten slots, numbered 0 to 9, whose date is on or after
                    ' the incident date. When every slot is earlier, nothing is written to the
                    ' record.
                    While Not Trouve And Rang2 < 10
                        If Lapine(Rang2) >= DateIncident Then
                            Trouve = True
                        Else
                            Rang2 = Rang2 + 1
                        End If
                    End While
                    If Trouve Then
                        Dim Rang_date As Short = Rang2
                        If Me.Tag = "AJOUT" Then
                            ' For a new incident, slots from Rang_date to 8 move up one place and
                            ' the old slot 9 is dropped. For example, Rang_date = 2 moves slots
                            ' 2–8 into 3–9. A modification overwrites the slot without shifting.
                            For Rang2 = 9 To Rang_date + 1 Step -1
                                Lapine(Rang2) = Lapine(Rang2 - 1)
                                Lapine.NumeroIncident(Rang2) = Lapine.NumeroIncident(Rang2 - 1)
                            Next
                        End If
                        Rang2 = 1
                        Trouve = False
                        ' The record is written only if the selected label is found among the
                        ' LST_INCID labels.
                        While Not Trouve And Rang2 <= NB_CAUSES_INCIDENT
                            If Strings.Left(LST_INCID(Rang2), InStr(LST_INCID(Rang2), "~") - 1) = CHO_incident.SelectedItem.ToString Then
                                Trouve = True
                            Else
                                Rang2 = Rang2 + 1
                            End If
                        End While
                        If Trouve Then
                            Lapine(Rang_date) = DateIncident
                            Lapine.NumeroIncident(Rang_date) = CType(CType(CHO_incident.SelectedItem, ItemData).Value, Short)
                            Lapine.PutInstance(_file, CInt(IDX_ident(Rang).Rang))
                        End If
                    End If
                End If

                ' Single-entry mode closes after saving. Otherwise the fields are cleared for the
                ' next entry.
                If UNE_SEULE_SAISIE Then
                    Close()
                Else
                    Me.NUM_lapine.Text = ""
                    Me.NUM_qte.Text = ""
                    Me.CMD_supprimer.Visible = False
                    Me.DAT_incident.Text = ToDate(Now)
                    Me.NUM_lapine.Focus()
                End If
            End If
        End If
        Me.NUM_lapine.Focus()
    End Sub

    Private Sub CMD_quitter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_quitter.Click
        ' The caption is "&Quitter" when the number is empty. Otherwise this button abandons the
        ' entry, and clearing NUM_lapine also fires NUM_lapine_TextChanged.
        If CMD_quitter.Text = "&Quitter" Or UNE_SEULE_SAISIE Then
            Close()
        Else
            CMD_quitter.Text = "&Quitter"
            Me.NUM_lapine.Text = ""
            Me.NUM_qte.Text = ""
            Me.NUM_lapine.Focus()
        End If
    End Sub

    Private Sub CMD_incident_left_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_incident_left.Click
        ' Wraps around: Left on the first cause selects the last one.
        If CHO_incident.SelectedIndex > 0 Then
            CHO_incident.SelectedIndex -= 1
        Else
            CHO_incident.SelectedIndex = CHO_incident.Items.Count - 1
        End If
    End Sub

    Private Sub CMD_incident_right_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_incident_right.Click
        ' Wraps around: Right on the last cause selects the first. An empty list is left as it is.
        If CHO_incident.SelectedIndex < CHO_incident.Items.Count - 1 Then
            CHO_incident.SelectedIndex += 1
        ElseIf CHO_incident.Items.Count > 0 Then
            CHO_incident.SelectedIndex = 0
        End If
    End Sub

    Private Sub CMD_plan_left_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_plan_left.Click
        ' The plan arrows do not wrap. Arrow visibility is recomputed after each step, so Left is
        ' hidden on "AUCUN" and Right is hidden on the last plan.
        Me.CHO_plan.SelectedIndex -= 1
        If CHO_plan.SelectedIndex = 0 Then
            Me.CMD_plan_left.Visible = False
        Else
            Me.CMD_plan_left.Visible = True
        End If
        If CHO_plan.SelectedIndex = CHO_plan.Items.Count - 1 Then
            Me.CMD_plan_right.Visible = False
        Else
            Me.CMD_plan_right.Visible = True
        End If
    End Sub

    Private Sub CMD_plan_right_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_plan_right.Click
        ' From no selection (-1) this selects index 0, "AUCUN", which hides Left.
        Me.CHO_plan.SelectedIndex += 1
        If CHO_plan.SelectedIndex = 0 Then
            Me.CMD_plan_left.Visible = False
        Else
            Me.CMD_plan_left.Visible = True
        End If
        If CHO_plan.SelectedIndex = CHO_plan.Items.Count - 1 Then
            Me.CMD_plan_right.Visible = False
        Else
            Me.CMD_plan_right.Visible = True
        End If
    End Sub

    Private Sub MNU_calculette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Calc.ShowDialog()
    End Sub

    Private Sub MNU_fiche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_fiche.Click
        ' Looks up the number with key "P" and passes the number and the IDX_portee record rank,
        ' as text, to a modal FRM_fiche.
        Dim Ecr_fiche As FRM_fiche = New FRM_fiche
        If Val(Me.NUM_lapine.Text) <> 0 Then
            Dim Rang_portee As Integer = Recherche_rang_lapine(CInt(Me.NUM_lapine.Text), "P")
            If Rang_portee <> 0 Then
                Ecr_fiche.LBL_no_mere.Text = Me.NUM_lapine.Text
                Ecr_fiche.ZLB_rang.Text = Trim(Str(IDX_portee(Rang_portee).Rang))
                Ecr_fiche.ShowDialog()
            Else
                Windows.Forms.MessageBox.Show("Pas de fiche stockee pour cette mere !")
            End If
        Else
            Windows.Forms.MessageBox.Show("No de mere invalide !")
            Exit Sub
        End If
    End Sub

End Class

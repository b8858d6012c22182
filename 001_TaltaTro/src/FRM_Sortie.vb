' Records how an animal leaves the herd: an exit type, a cause, a date and, unless hidden, a
' building, room and cage. Each entry goes into the shared TSORTIE array, which is saved as a
' whole; the matching mother record in IDENT.DAT is updated when that file exists. Load lists only
' the exit types whose cause file has lines. Picking a type runs Met_a_jour_ecran, which loads
' that type's causes and shows or hides the location fields. Typing an animal number runs
' Affiche_sortie, which sets Me.Tag to AJOUT or MODIF and sets the field Rang; validate and delete
' both rely on these.
Option Strict Off
Option Explicit On
Public Class FRM_sortie
	
	''' <summary>
	''' Earliest exit date that validation accepts. If the caller leaves it so that toOldDate is
	''' negative, Load sets it to 30 days before now. When it equals today in modification mode, the
	''' date field is locked.
	''' </summary>
	Public Date_sortie_minimum As Date
	''' <summary>
	''' Index in TSORTIE of the exit on screen. Affiche_sortie sets it, and it is 0 when the animal
	''' has no exit. A new entry sets it to MAX_SO, and CMD_supprimer_Click deletes from it.
	''' </summary>
	Dim Rang As Integer = 0
	
''' <summary>
''' Number of causes loaded for the current exit type. The two arrays below are 1-based, so element
''' 0 is never filled.
''' </summary>
Dim NB_CAUSES_SORTIE As Short
	Dim LST_SORTIE() As String
	Dim LST_CODE_SORTIE() As Integer
	Dim Bat_orig, Salle_orig, Cage_orig As Integer

	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	
	''' <summary>
	''' Starts in AJOUT mode and switches to MODIF when a nonzero rank is found. The stored type
	''' code 0/1/2 becomes a label, which is compared with each combo item after its two-character
	''' prefix ("2 MORT" gives "MORT").
	''' </summary>
	Private Sub Affiche_sortie()
		Me.Tag = "AJOUT"
		Rang = Renvoie_rang_lapine_sortie(CInt(NUM_lapine.Text))
		
		If Rang <> 0 Then
			Me.Tag = "MODIF"
			Dim I As Integer 'index de boucle
			
			Dim Stockage As String = "" 'Chaine pour la comparaison avec le type de sortie de la fiche
			
			Select Case TSORTIE(Rang).CodeTypeSortie
				Case 0
					Stockage = "REFORME"
				Case 1
					Stockage = "MORT"
				Case 2
					Stockage = "ELIMINATION"
			End Select
			
			Dim Trouve As Boolean
			Dim Position, Position_cause As Integer
			
			Trouve = False
			I = 0
			Do While Not Trouve And I < CBX_type_sortie.Items.Count
				If Mid(CBX_type_sortie.Items.Item(I).ToString, 3) = Stockage Then
					Trouve = True
				Else
					I = I + 1
				End If
			Loop
			
			If Trouve Then
				Position = I
				' Setting the index raises SelectedIndexChanged only if it changes. The explicit
				' Met_a_jour_ecran call below makes sure the causes for this type are loaded
				' before the cause is looked up. A repeated call does not reread the file, because
				' TYPE_SORTIE already matches.
				CBX_type_sortie.SelectedIndex = Position
				
				Met_a_jour_ecran()
				
				' The result is a 1-based position, or 0 when the code is not in the list. Under
				' Option Strict Off a nonzero value counts as True. Example: a code at LST index 3
				' selects combo index 2.
				Position_cause = CInt(Renvoie_rang_cause(TSORTIE(Rang).CauseSortie))
				If Position_cause Then
					CBX_cause.SelectedIndex = Position_cause - 1
				End If
				
				DAT_date_sortie.Text = CStr(TSORTIE(Rang).DateSortie)
				NUM_cage.Text = CStr(TSORTIE(Rang).NumCage)
				NUM_salle.Text = CStr(TSORTIE(Rang).NumSalle)
				NUM_batiment.Text = CStr(TSORTIE(Rang).NumBatiment)
				
				' The delete button appears only when an existing exit was found and its type is
				' among the offered types.
				CMD_supprimer.Visible = True
			Else
				CMD_supprimer.Visible = False
			End If
		Else
			CMD_supprimer.Visible = False
		End If
	End Sub
	
	''' <summary>
	''' With one building, its field stays hidden because Load has already filled it with
	''' NO_BATIMENT(1).
	''' </summary>
	Public Sub Affiche_cage()
		If NBR_BATIMENTS = 1 Then
			NUM_batiment.Visible = False
			LBL_batiment.Visible = False
		Else
			NUM_batiment.Visible = True
			LBL_batiment.Visible = True
		End If
		NUM_salle.Visible = True
		ZLB_salle.Visible = True
		NUM_cage.Visible = True
		ZLB_cage.Visible = True
	End Sub
	
	''' <summary>
	''' Hiding NUM_cage is the signal CMD_valider_Click uses to store building, room and cage as 0.
	''' </summary>
	Public Sub Masque_cage()
		NUM_batiment.Visible = False
		LBL_batiment.Visible = False
		NUM_salle.Visible = False
		ZLB_salle.Visible = False
		NUM_cage.Visible = False
		ZLB_cage.Visible = False
	End Sub
	
	''' <summary>
	''' The location is hidden when the automatic-exit flag for the selected type is set.
	''' </summary>
	Private Sub Met_a_jour_ecran()
		
		Affiche_causes_sortie(Me)
		
		' And binds tighter than Or, so each leading digit is tested only with its own flag: 1
		' with REFORME, 2 with MORT, 3 with ELIMINE.
		If Mid(CBX_type_sortie.Text, 1, 1) = "1" And SORTIE_AUTOMATIQUE_REFORME Or Mid(CBX_type_sortie.Text, 1, 1) = "3" And SORTIE_AUTOMATIQUE_ELIMINE Or Mid(CBX_type_sortie.Text, 1, 1) = "2" And SORTIE_AUTOMATIQUE_MORT Then
			Masque_cage()
		Else
			Affiche_cage()
		End If
	End Sub
	
    ''' <summary>
    ''' Linear search of LST_CODE_SORTIE from 1 to NB_CAUSES_SORTIE. The first match wins when codes
    ''' repeat. The position comes back as a String, so callers convert it.
    ''' </summary>
    Private Function Renvoie_rang_cause(ByVal Code As Integer) As String
        Dim I As Integer
        Dim Trouve As Boolean

        Trouve = False
        I = 1
        While Not Trouve And I <= NB_CAUSES_SORTIE
            If LST_CODE_SORTIE(I) = Code Then
                Trouve = True
            Else
                I = I + 1
            End If
        End While

        If Trouve Then
            Renvoie_rang_cause = CStr(I)
        Else
            Renvoie_rang_cause = CStr(0) 'n'existe pas !
        End If

    End Function
	
	''' <summary>
	''' TYPE_SORTIE holds the 0-based type whose causes are already loaded. The combo's leading
	''' digit minus 1 is compared with it. Example: "3 ELIMINATION" gives 2, and the file is reread
	''' only if TYPE_SORTIE is not 2. Load sets -1, so the first selection always loads.
	''' </summary>
	Public Sub Affiche_causes_sortie(ByRef Forme As FRM_sortie)
		
        Dim f As System.IO.FileStream = Nothing

        If Val(Mid(Forme.CBX_type_sortie.Text, 1, 1)) - 1 <> TYPE_SORTIE Then 
            Dim TEXTE As String
            TEXTE = Mid(Forme.CBX_type_sortie.Text, 1, 1)
            Select Case TEXTE
                Case "1"
                    TYPE_SORTIE = 0
                    f = System.IO.File.Open(REP_PSION + "LSTREFOR.DAT", IO.FileMode.Open, IO.FileAccess.Read)

                Case "2"
                    TYPE_SORTIE = 1
                    f = System.IO.File.Open(REP_PSION + "LSTMORTS.DAT", IO.FileMode.Open, IO.FileAccess.Read)

                Case "3"
                    TYPE_SORTIE = 2
                    f = System.IO.File.Open(REP_PSION + "LSTELIMI.DAT", IO.FileMode.Open, IO.FileAccess.Read)

            End Select

            ' Each cause file holds pairs of lines: a label, then its integer code. Both arrays
            ' grow by one per pair, and one combo item per pair carries both.
            Dim SR As New System.IO.StreamReader(f)

            Forme.CBX_cause.Items.Clear()
            NB_CAUSES_SORTIE = 0
            LST_SORTIE = Nothing
            LST_CODE_SORTIE = Nothing

            ReDim LST_SORTIE(1)
            ReDim LST_CODE_SORTIE(1)

            While SR.Peek <> -1

                NB_CAUSES_SORTIE = NB_CAUSES_SORTIE + 1

                ReDim Preserve LST_SORTIE(NB_CAUSES_SORTIE)
                ReDim Preserve LST_CODE_SORTIE(NB_CAUSES_SORTIE)

                LST_SORTIE(NB_CAUSES_SORTIE) = SR.ReadLine
                LST_CODE_SORTIE(NB_CAUSES_SORTIE) = CInt(SR.ReadLine)

                Forme.CBX_cause.Items.Add(New ItemData(LST_CODE_SORTIE(NB_CAUSES_SORTIE), LST_SORTIE(NB_CAUSES_SORTIE)))

            End While

            SR.Close()

        End If

    End Sub
	
	''' <summary>
	''' Shared key handling for the form and the numeric fields. Up and Down move focus. Enter
	''' advances only from text-type controls, which are matched by runtime type name. Escape acts
	''' like the Quitter/Abandon button, and F2 opens Calc.
	''' </summary>
	Private Sub Sortie_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, NUM_lapine.KeyDown, NUM_batiment.KeyDown, NUM_salle.KeyDown, NUM_cage.KeyDown
		
		Select Case e.KeyCode
			Case System.Windows.Forms.Keys.Up
				Controle_precedent(CType(sender, System.Windows.Forms.Control))
				
			Case System.Windows.Forms.Keys.Down
				Controle_suivant(CType(sender, System.Windows.Forms.Control))
				
			Case System.Windows.Forms.Keys.Enter
				If sender.GetType.Name = "NumericTextBox" Or sender.GetType.Name = "DateTextBox" Or sender.GetType.Name = "TextBox" Then
					Controle_suivant(CType(sender, System.Windows.Forms.Control))
				End If
				
			Case System.Windows.Forms.Keys.Escape
				
				CMD_quitter_Click(sender, e)
				
			Case System.Windows.Forms.Keys.F2
				
				Calc.ShowDialog()
		End Select
		
	End Sub
	
	''' <summary>
	''' Opens the mother's record sheet. The number must be nonzero and found in the "P" index. The
	''' local Rang hides the field, so the exit being edited is not disturbed.
	''' </summary>
	Private Sub MNU_fiche_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MNU_fiche.Click
		
		Dim FRM As New FRM_fiche
		
		If Val(NUM_lapine.Text) = 0 Then
			
			MessageBox.Show("No de mere invalide !")
			Exit Sub
			
		Else
			Dim Rang As Integer
			
			Rang = Recherche_rang_lapine(CInt(NUM_lapine.Text), "P")
			
			If Rang = 0 Then
				MessageBox.Show("Pas de fiche stockee pour cette mere !")
			Else
				FRM.LBL_no_mere.Text = NUM_lapine.Text
				FRM.ZLB_rang.Text = Trim(Str(IDX_portee(Rang).Rang))
				FRM.ShowDialog()
			End If
		End If
	End Sub
	
	Private Sub FRM_sortie_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		
		
		' Order matters here. TYPE_SORTIE is reset before any type is selected, and
		' Fichier_lire_tout_SO fills TSORTIE before Affiche_sortie searches it.
		Positionne_ecran(Me)
		
		If DEPUIS_FICHE Then
			MNU_fiche.Enabled = False
		Else
			If System.IO.File.Exists(REP_PSION & "IDENT.DAT") Then
				MNU_fiche.Enabled = True
			Else
				MNU_fiche.Enabled = False
			End If
		End If
		
		TYPE_SORTIE = -1
		
		If NBR_BATIMENTS = 1 Then
			NUM_batiment.Visible = False
			LBL_batiment.Visible = False
			NUM_batiment.Text = CStr(NO_BATIMENT(1))
		End If
		
		Fichier_lire_tout_SO()
		
		DAT_date_sortie.MaxDate = Now
		DAT_date_sortie.Text = ToDate(Now)
		
		If toOldDate(Date_sortie_minimum) < 0 Then
			Date_sortie_minimum = DateAdd("d", -30, Now)
		End If

		CMD_supprimer.Visible = False

		CBX_cause.Items.Clear()
		CBX_type_sortie.Items.Clear()
		
		Dim f As System.IO.FileStream
		
		' Each exit type is offered only if its cause file has at least one line. Only lines are
		' counted here; the causes themselves are loaded later, on selection.
		If GESTION_REFORME Then
			Dim Nbr As Integer = 0
			
            f = System.IO.File.Open(REP_PSION + "LSTREFOR.DAT", IO.FileMode.Open, IO.FileAccess.Read)
			
			Dim SR As New System.IO.StreamReader(f)
			While SR.Peek <> -1
				
				SR.ReadLine()
				Nbr = Nbr + 1
				
			End While
			
			SR.Close()
			
			If Nbr > 0 Then
				CBX_type_sortie.Items.Add("1 REFORME")
			End If
		End If
		
		If GESTION_MORT Then
			Dim Nbr As Integer = 0
			
            f = System.IO.File.Open(REP_PSION + "LSTMORTS.DAT", IO.FileMode.Open, IO.FileAccess.Read)
			
			Dim SR As New System.IO.StreamReader(f)
			CBX_cause.Items.Clear()
			While SR.Peek <> -1
				
				SR.ReadLine()
				Nbr = Nbr + 1
				
			End While
			
			SR.Close()
			
			If Nbr > 0 Then
				CBX_type_sortie.Items.Add("2 MORT")
			End If
		End If
		
		If GESTION_ELIMINATION Then
			Dim Nbr As Integer = 0
			If CBX_cause.Items.Count = 0 Then
                f = System.IO.File.Open(REP_PSION + "LSTELIMI.DAT", IO.FileMode.Open, IO.FileAccess.Read)

                Dim SR As New System.IO.StreamReader(f)
                CBX_cause.Items.Clear()
                While SR.Peek <> -1

                    SR.ReadLine()
                    Nbr = Nbr + 1

                End While

                SR.Close()

            End If

            If Nbr > 0 Then
                CBX_type_sortie.Items.Add("3 ELIMINATION")
            End If

        End If

        ' With no exit type available, the user is told to send the parameters from the PC, and
        ' the application exits.
        If CBX_type_sortie.Items.Count = 0 Then
            MessageBox.Show("Envoyez les parametres depuis le PC !")
            Application.Exit()
        End If
		
        ' Selecting the first type raises SelectedIndexChanged, which loads its causes and sets
        ' the location visibility.
        CBX_type_sortie.SelectedIndex = 0
        ' A number already filled in means the caller opened the form to modify. The number is
        ' locked and the existing exit is shown.
        If NUM_lapine.Text <> "" Then 'modif..
			NUM_lapine.Enabled = False
			If Date_sortie_minimum = CDate(ToDate(Now)) Then
				DAT_date_sortie.Enabled = False
			End If
			Affiche_sortie()
			TBX_type_sortie.Focus()
		Else 'saisie..
			NUM_lapine.Enabled = True
			NUM_lapine.Focus()
		End If
		
	End Sub
	
	''' <summary>
	''' TBX_type_sortie shows the label without its digit prefix. After each change the first cause
	''' of the newly loaded list is selected.
	''' </summary>
	Private Sub CBX_type_sortie_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBX_type_sortie.SelectedIndexChanged
		
		If CBX_type_sortie.SelectedIndex <> -1 Then
			TBX_type_sortie.Text = Mid(CBX_type_sortie.SelectedItem.ToString, 3)
			Met_a_jour_ecran()
		Else
			TBX_type_sortie.Text = ""
		End If

        CBX_cause.SelectedIndex = 0

    End Sub
	
	Private Sub CBX_cause_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBX_cause.SelectedIndexChanged
		
        If CBX_cause.SelectedIndex() <> -1 Then
            TBX_cause.Text = CBX_cause.SelectedItem.ToString
        Else
			TBX_cause.Text = ""
        End If
		
    End Sub
	
	Private Sub NUM_lapine_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_lapine.LostFocus
		
		If Val(NUM_lapine.Text) <> 0 Then
			Affiche_sortie()
		End If
		
	End Sub
	
	Private Sub NUM_lapine_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_lapine.TextChanged
		
		If NUM_lapine.Text = "" Then
			CMD_quitter.Text = "&Quitter"
			CMD_valider.Visible = False
		Else
			CMD_quitter.Text = "&Abandon"
			CMD_valider.Visible = True
		End If
		
	End Sub
	
	''' <summary>
	''' Left and Right cycle through the types through the arrow buttons, but only when those
	''' buttons are visible. Navigation, Enter, F2 and Escape go to Sortie_KeyDown. Every other key
	''' is marked handled.
	''' </summary>
	Private Sub TBX_type_sortie_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBX_type_sortie.KeyDown
		
		If e.KeyCode = Keys.Left Then
			
			If CMD_type_left.Visible Then
				CMD_type_left_Click(sender, e)
			End If
			
		ElseIf e.KeyCode = Keys.Right Then 
			
			If CMD_type_right.Visible Then
				CMD_type_right_Click(sender, e)
			End If
			
		Else
			
			Select Case e.KeyCode
				
				Case Keys.Up, Keys.Down
					
					Sortie_KeyDown(sender, e)
					
				Case Keys.Enter, Keys.F2
					
					Sortie_KeyDown(sender, e)
					
				Case Keys.Escape
					
					Sortie_KeyDown(sender, e)
					
				Case Else
					
					e.Handled = True
			End Select
		End If
		
	End Sub
	
	''' <summary>
	''' Same scheme as TBX_type_sortie_KeyDown, applied to the cause list.
	''' </summary>
	Private Sub TBX_cause_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBX_cause.KeyDown
		
		If e.KeyCode = Keys.Left Then
			
			If CMD_cause_left.Visible Then
				CMD_cause_left_Click(sender, e)
			End If
			
		ElseIf e.KeyCode = Keys.Right Then 
			
			If CMD_cause_right.Visible Then
				CMD_cause_right_Click(sender, e)
			End If
			
		Else
			
			Select Case e.KeyCode
				
				Case Keys.Up, Keys.Down
					
					Sortie_KeyDown(sender, e)
					
				Case Keys.Enter, Keys.F2
					
					Sortie_KeyDown(sender, e)
					
				Case Keys.Escape
					
					Sortie_KeyDown(sender, e)
					
				Case Else
					
					e.Handled = True
				
			End Select
			
		End If
		
	End Sub
	
	''' <summary>
	''' Enter in the date field validates the whole entry instead of moving focus.
	''' </summary>
	Private Sub DAT_date_sortie_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DAT_date_sortie.KeyDown
		
		If e.KeyCode = Keys.Enter Then
			
			CMD_valider_Click(sender, e)
			e.Handled = True
			
		Else
			
			Sortie_KeyDown(sender, e)
			
		End If
		
	End Sub
	
	''' <summary>
	''' Checks in order: a cause must be chosen, then the date must not be before
	''' Date_sortie_minimum. A date that is too early is reset to today. Nothing is saved unless the
	''' animal number is nonzero and the user confirms.
	''' </summary>
	Private Sub CMD_valider_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_valider.Click
		
		If CBX_cause.SelectedIndex = -1 Then
			MessageBox.Show("Choisissez une cause")
			Exit Sub
		End If
		
		If CDate(DAT_date_sortie.Text) < Date_sortie_minimum Then
			MessageBox.Show("Impossible de saisir si loin dans le passe !")
			DAT_date_sortie.Text = ToDate(Now)
			Exit Sub
		End If
		
		If Val(NUM_lapine.Text) <> 0 Then
		
			Dim Reponse As Integer
			Reponse = MessageBox.Show("Tout est correct ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
			
			If Reponse = MsgBoxResult.No Then
				Exit Sub
			End If
			
			' For a new exit, TSORTIE grows by one and the entry takes index MAX_SO, the last used
			' 1-based slot.
			If Me.Tag = "AJOUT" Then
				MAX_SO = MAX_SO + 1
				Rang = MAX_SO
				ReDim Preserve TSORTIE(MAX_SO)
				TSORTIE(Rang) = New TypSortie
	            TSORTIE(Rang).CodeAnimal = CInt(Val(NUM_lapine.Text))
	        End If

	        ' TSORTIE stores the type 0-based, while the IDENT record below stores it 1-based.
	        ' Example: "2 MORT" gives code 1 here and CauseSortie 2 there.
	        Select Case Mid(CBX_type_sortie.Text, 1, 1)
	            Case "1"
	                TSORTIE(Rang).CodeTypeSortie = 0
	            Case "2"
	                TSORTIE(Rang).CodeTypeSortie = 1

	            Case "3"
	                TSORTIE(Rang).CodeTypeSortie = 2
	        End Select

	        TSORTIE(Rang).CauseSortie = CShort(CType(CBX_cause.SelectedItem, ItemData).Value)
	        TSORTIE(Rang).DateSortie = ChaineToDate(DAT_date_sortie.Text)
	        TSORTIE(Rang).CodeOperateur = CODE_OPERATEUR

	        ' The location is cleared when Met_a_jour_ecran has hidden it; cleared fields give Val
	        ' 0, so building, room and cage are stored as 0.
	        If Not NUM_cage.Visible Then

	            NUM_batiment.Text = ""
	            NUM_salle.Text = ""
	            NUM_cage.Text = ""

	        End If

	        TSORTIE(Rang).NumBatiment = CShort(Val(NUM_batiment.Text))
	        TSORTIE(Rang).NumSalle = CShort(Val(NUM_salle.Text))
	        TSORTIE(Rang).NumCage = CShort(Val(NUM_cage.Text))
	        ' As in Load: with a single building, its hidden number stays filled for the next exit.
	        If NBR_BATIMENTS = 1 Then NUM_batiment.Text = CStr(NO_BATIMENT(1))

	        ' The whole array is rewritten, so both additions and modifications are persisted by
	        ' this one call.
	        Fichier_ecrire_tout_SO()

	        If System.IO.File.Exists(REP_PSION + "IDENT.DAT") Then
	            ' From here on Rang holds the animal's index in IDX_ident ("I"), not its TSORTIE
	            ' index.
	            Rang = Recherche_rang_lapine(CInt(NUM_lapine.Text), "I")
	            If Rang <> 0 Then

	                Dim Record As TypFicheMere = TypFicheMere.GetInstance(REP_PSION + "IDENT.DAT", CInt(IDX_ident(Rang).Rang))
	                Record.DateSortie = CDate(ToDate(CDate(DAT_date_sortie.Text)))
	                Select Case CBX_type_sortie.Text
	                    Case "1 REFORME"
	                        Record.CauseSortie = 1
	                    Case "2 MORT"
	                        Record.CauseSortie = 2
	                    Case "3 ELIMINATION"
	                        Record.CauseSortie = 3
	                End Select
	                Record.CauseSortiePrincipale = CShort(CType(CBX_cause.SelectedItem, ItemData).Value)

	                Record.PutInstance(REP_PSION + "IDENT.DAT", CInt(IDX_ident(Rang).Rang))

	            End If
	        End If

	        ' In entry mode the form is reset for the next animal. A form opened to modify one
	        ' exit closes instead.
	        If NUM_lapine.Enabled = True Then
	            NUM_lapine.Text = ""
	            CBX_cause.SelectedIndex = 0
	            CBX_type_sortie.SelectedIndex = 0
	        Else
	            Me.Close()
	        End If

		End If

        ' Tentative par VB de focaliser sur un control qui n'est pas visible !!!

        CMD_supprimer.Visible = False
		NUM_lapine.Focus()
		
	End Sub
	
	''' <summary>
	''' Closes when nothing is entered or when editing a given animal. Otherwise it abandons the
	''' current entry and refills the single building's number.
	''' </summary>
	Private Sub CMD_quitter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_quitter.Click
		
		If CMD_quitter.Text = "&Quitter" Or NUM_lapine.Enabled = False Then
			Me.Close()
		Else
			NUM_lapine.Text = ""
			If NBR_BATIMENTS = 1 Then
				NUM_batiment.Text = CStr(NO_BATIMENT(1))
			Else
				NUM_batiment.Text = ""
			End If
			NUM_salle.Text = ""
			NUM_cage.Text = ""
			NUM_lapine.Focus()
			CMD_supprimer.Visible = False
		End If
		
	End Sub
	
	''' <summary>
	''' Deletes the exit at Rang by shifting later entries down one place. Example: with MAX_SO 5
	''' and Rang 2, entries 3, 4 and 5 move to 2, 3 and 4, and MAX_SO becomes 4. The mother record
	''' then gets date fromOldDate(0) and cause 0.
	''' </summary>
	Private Sub CMD_supprimer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_supprimer.Click

        If MessageBox.Show("Voulez-vous supprimer cette sortie ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbYes Then

            Dim I As Integer
            For I = Rang To MAX_SO - 1
                TSORTIE(I) = TSORTIE(I + 1)
            Next
            MAX_SO = MAX_SO - 1

            Fichier_ecrire_tout_SO()

            If System.IO.File.Exists(REP_PSION + "IDENT.DAT") Then
                I = Recherche_rang_lapine(CInt(NUM_lapine.Text), "I")
                If I <> 0 Then
                    Dim Record As TypFicheMere = TypFicheMere.GetInstance(REP_PSION + "IDENT.DAT", CInt(IDX_ident(I).Rang))
                    Record.DateSortie = fromOldDate(0)
                    Record.CauseSortie = 0
                    Record.PutInstance(REP_PSION + "IDENT.DAT", CInt(IDX_ident(I).Rang))

                End If

            End If

        End If


        ' The form resets or closes whether or not the deletion was confirmed.
        If UNE_SEULE_SAISIE Then
            Me.Close()
        Else
            NUM_lapine.Text = ""
            CBX_cause.SelectedIndex = 0
            CBX_type_sortie.SelectedIndex = 0
            NUM_lapine.Focus()
            CMD_supprimer.Visible = False
        End If

    End Sub
	
	''' <summary>
	''' Moves to the previous type and wraps around. Example: with 3 types at index 0, it selects
	''' index 2.
	''' </summary>
	Private Sub CMD_type_left_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_type_left.Click
		
		If CBX_type_sortie.SelectedIndex > 0 Then
			CBX_type_sortie.SelectedIndex -= 1
		Else
			CBX_type_sortie.SelectedIndex = CBX_type_sortie.Items.Count - 1
		End If
		
	End Sub
	
	''' <summary>
	''' Moves to the next type and wraps from the last type back to the first.
	''' </summary>
	Private Sub CMD_type_right_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_type_right.Click
		
		If CBX_type_sortie.SelectedIndex = CBX_type_sortie.Items.Count - 1 Then
			CBX_type_sortie.SelectedIndex = 0
		Else
			CBX_type_sortie.SelectedIndex += 1
		End If
		
	End Sub
	
	''' <summary>
	''' Moves to the previous cause, wrapping from the first cause to the last.
	''' </summary>
	Private Sub CMD_cause_left_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_cause_left.Click
		
		If CBX_cause.SelectedIndex = 0 Then
			CBX_cause.SelectedIndex = CBX_cause.Items.Count - 1
		Else
			CBX_cause.SelectedIndex -= 1
		End If
		
	End Sub
	
	''' <summary>
	''' Moves to the next cause, wrapping from the last cause to the first.
	''' </summary>
	Private Sub CMD_cause_right_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_cause_right.Click
		
		If CBX_cause.SelectedIndex = CBX_cause.Items.Count - 1 Then
			CBX_cause.SelectedIndex = 0
		Else
			CBX_cause.SelectedIndex += 1
		End If
		
	End Sub
	
	''' <summary>
	''' Opens Calc, the same dialog F2 opens.
	''' </summary>
	Private Sub MNU_calculette_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Calc.ShowDialog()
	End Sub
	
End Class

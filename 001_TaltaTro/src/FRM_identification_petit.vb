' Lets the operator step through one record per mother of the active batch, editing her number,
' the count to wean and the count of identified young, with a detail dialog for the young
' themselves. On load it builds PETITS.xxx from BANDE xxx.DAT if that file is missing, copies it
' to the working file MA.xxx, and keeps an "@" copy of MA.xxx as a baseline. Each page change,
' jump or close first saves the screen through Enregistre_ecran, which compares the young against
' the baseline to set Maj and writes the record back to MA.xxx. On a confirmed close, if no record
' has Maj = 1, the working and baseline files are deleted. The shared state is iPage and TIDENT,
' indexed by page from 1 to MAX_ID.
Option Strict Off
Option Explicit On 

Imports System.IO
Partial Public Class FRM_identification_petit
#Region " Code généré par le Concepteur Windows Form "
	
	Public Sub New()
		MyBase.New()
		
		'Cet appel est requis par le Concepteur Windows Form.
		InitializeComponent()
		
		'Ajoutez une initialisation quelconque après l'appel InitializeComponent()
		
	End Sub
	
#End Region
	
	''' <summary>
	''' Holds "PETITS.xxx" only briefly during load, then "MA.xxx" for the rest of the form's life;
	''' the "@" prefix names its baseline copy.
	''' </summary>
	Dim nom_fichier As String
	Dim Rafraichir As Boolean
	
	''' <summary>
	''' The three boxes must hold numbers, because CInt and CShort raise an exception on non-numeric
	''' text.
	''' </summary>
	Private Sub Enregistre_ecran()
		
		TIDENT(iPage).NumFemelle = CInt(NUM_mere.Text)
		TIDENT(iPage).NbPetitsEleves = CShort(NUM_a_sevrer.Text)
		TIDENT(iPage).NbPetitsId = CShort(NUM_petits_id.Text)
		
		Dim fs As FileStream
		Dim BinRead As BinaryReader
		Dim oldtident As TypPorteeDetail2
		
		'petit_id est le suivant disponible
		For i As Short = CShort(Val(NUM_petits_id.Text) + 1) To 25
			TIDENT(iPage)(i) = 0
			TIDENT(iPage).SexePetit(i) = "M"c
			TIDENT(iPage).NumPuce(i) = 0
		Next i
		
		If System.IO.File.Exists(REP_PSION & "@" & nom_fichier) Then
			fs = File.Open(REP_PSION & "@" & nom_fichier, FileMode.Open, FileAccess.Read)
			BinRead = New BinaryReader(fs)
			
			' Reads the same page from the baseline, which holds the data as it stood when the
			' baseline was copied.
			oldtident = TypPorteeDetail2.GetInstance(BinRead, iPage)
			
			Dim trouve As Boolean = False
			Dim icnt As Short = 1
			' Compares only the first NbPetitsId young, on number, chip, sex and weight, and stops
			' at the first difference. If young 2's chip differs, the loop ends with icnt = 2.
			While Not trouve And icnt <= Val(NUM_petits_id.Text)
				If TIDENT(iPage)(icnt) <> oldtident(icnt) Then
					trouve = True
				ElseIf TIDENT(iPage).NumPuce(icnt) <> oldtident.NumPuce(icnt) Then 
					trouve = True
				ElseIf TIDENT(iPage).SexePetit(icnt) <> oldtident.SexePetit(icnt) Then 
					trouve = True
				ElseIf TIDENT(iPage).PoidsPetit(icnt) <> oldtident.PoidsPetit(icnt) Then
					trouve = True
				Else
					icnt = icnt + 1
				End If
			End While
			
			BinRead.Close()
			
			' Only young fields count, so changing just the mother number or the count to wean
			' leaves Maj at 0.
			If trouve Then
				TIDENT(iPage).Maj = 1
			Else
				TIDENT(iPage).Maj = 0
			End If
		Else
			' With no baseline file, the record is always treated as changed.
			TIDENT(iPage).Maj = 1
		End If
		
		TIDENT(iPage).CodeOperateur = CODE_OPERATEUR
		' Written to the working file, not the "@" baseline, at position iPage.
		TIDENT(iPage).PutInstance(REP_PSION & nom_fichier, iPage)
		
	End Sub
	''' <summary>
	''' Saves before moving so the current page's edits are kept; callers only reach it when the
	''' previous button is visible, so iPage stays at 1 or above.
	''' </summary>
	Private Sub Page_precedente()
		Enregistre_ecran()
		iPage = iPage - 1
		
		Prepare_ecran()
	End Sub
	Private Sub Page_suivante()

		Enregistre_ecran()
		iPage = iPage + 1
		Prepare_ecran()
	End Sub
	''' <summary>
	''' Building and room appear in the title only when the batch has more than one. With
	''' NB_BATIMENTS_BANDE = 2 and NB_SALLES_BANDE = 1 it reads "Identification bat 3 cage 12".
	''' </summary>
	Private Sub Prepare_ecran()
		Dim TITRE_FORM As String
		
		TITRE_FORM = "Identification"
		
		If NB_BATIMENTS_BANDE > 1 Then
			TITRE_FORM = TITRE_FORM & " bat " & TIDENT(iPage).NumBatiment
		End If
		If NB_SALLES_BANDE > 1 Then
			TITRE_FORM = TITRE_FORM & " salle " & TIDENT(iPage).NumSalle
		End If
		TITRE_FORM = TITRE_FORM & " cage " & TIDENT(iPage).NumCage
		
		LBL_titre_form.Text = TITRE_FORM
		
		NUM_mere.Text = CStr(TIDENT(iPage).NumFemelle)
		NUM_a_sevrer.Text = CStr(TIDENT(iPage).NbPetitsEleves)
		NUM_petits_id.Text = CStr(TIDENT(iPage).NbPetitsId)
		
		' Button visibility is what keeps paging within 1 to MAX_ID.
		If iPage > 1 Then
			CMD_precedent.Visible = True
			Me.Refresh()
		Else
			CMD_precedent.Visible = False
			Me.Refresh()
		End If
		
		If iPage < MAX_ID Then
			CMD_suivant.Visible = True
			Me.Refresh()
		Else
			CMD_suivant.Visible = False
			Me.Refresh()
		End If
		If NUM_a_sevrer.Visible = True Then
			NUM_a_sevrer.Focus()
		End If
		
	End Sub
	
	Private Sub FRM_identification_petit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' On "CE" every control moves down 25 pixels.
		If OS_PPC = "CE" Then
			Dim ictl As Short
			For ictl = 0 To Me.Controls.Count - 1
				Me.Controls(ictl).Top = Me.Controls(ictl).Top + 25
			Next
		End If
		
		Rafraichir = True
		
		PROVENANCE = "IDENTIFICATION PETIT"
		
		nom_fichier = "PETITS." & NO_BANDE_ACTIVE
		
		Dim fs As FileStream
		Dim fs2 As FileStream
		Dim BinRead As BinaryReader
		Dim BinWrite As BinaryWriter
		Dim i As Short
		Dim oldtident As TypPorteeDetail2
		Dim SMALL As Short
		Dim bisi As Short
		Dim TFEM As TypFemelle
		
		'si PETITS.xxx n'existe pas (la bande est nouvelle)
		If System.IO.File.Exists(REP_PSION & nom_fichier) = False Then
			fs = File.Open(REP_PSION & "BANDE" & NO_BANDE_ACTIVE & ".DAT", FileMode.Open, FileAccess.Read)
			BinRead = New BinaryReader(fs)
			
			fs2 = File.Open(REP_PSION & nom_fichier, FileMode.Create, FileAccess.Write)
			BinWrite = New BinaryWriter(fs2)
			
			i = 1
			SMALL = 0
			oldtident = New TypPorteeDetail2
			' Records are numbered by SMALL, counting only females with a nonzero number. If
			' female 2 of 3 is zero, records 1 and 2 hold females 1 and 3.
			While fs.Position < fs.Length 'pour chaque femelle
				
				TFEM = TypFemelle.GetInstance(BinRead, i)
				If TFEM.NumFemelle <> 0 Then
					SMALL = SMALL + 1
					oldtident.NumFemelle = TFEM.NumFemelle
					oldtident.NumBatiment = TFEM.NumBatiment
					oldtident.NumSalle = TFEM.NumSalle
					oldtident.NumCage = TFEM.NumCage
					
					oldtident.NbPetitsEleves = TFEM.NbSevrables
					oldtident.NbPetitsId = 0
					' Each of the 25 young slots starts as sex "M", chip 0, state "V" and second
					' state Chr(0).
					For bisi = 1 To 25
						oldtident(bisi) = 0
						oldtident.SexePetit(bisi) = "M"c
						oldtident.NumPuce(bisi) = 0
						oldtident.EtatPetit1(bisi) = "V"c
						oldtident.EtatPetit2(bisi) = Chr(0)
					Next bisi
					
					oldtident.PutInstance(BinWrite, SMALL)
					
				End If
				
				i = i + 1
			End While
			
			BinRead.Close()
			
			BinWrite.Close()
			
		End If
		'fin du controle de petits.xxx
		
		nom_fichier = "MA." & NO_BANDE_ACTIVE
		
		'si MA.xxx n'existe pas (la bande est nouvelle)
		If System.IO.File.Exists(REP_PSION & nom_fichier) = False Then
			' The working file starts as a copy of PETITS.xxx.
			If System.IO.File.Exists(REP_PSION & "PETITS." & NO_BANDE_ACTIVE) Then
				File.Copy(REP_PSION & "PETITS." & NO_BANDE_ACTIVE, REP_PSION & nom_fichier)
			End If
		End If
		
		Fichier_lire_tout_PE(nom_fichier)
		
		' The baseline is copied only when absent, so an older baseline is kept until a close with
		' no changes deletes it.
		If System.IO.File.Exists(REP_PSION & "@" & nom_fichier) = False Then
			File.Copy(REP_PSION & nom_fichier, REP_PSION & "@" & nom_fichier)
		End If
		
		iPage = 1
		Prepare_ecran()
	End Sub
	
	Private Sub FRM_identification_petit_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
		' Leaves a fresh two-element TIDENT and clears PROVENANCE.
		TIDENT = Nothing
		ReDim TIDENT(1)
		PROVENANCE = ""
	End Sub
	
	Private Sub FRM_identification_petit_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		
		Dim REP As Short
		' "No" cancels the close. "Yes" saves the current page, then checks the working file for
		' changed records.
		REP = MessageBox.Show("Voulez-vous quitter ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
		
		If REP = System.Windows.Forms.DialogResult.Yes Then
			Enregistre_ecran()
			
			If System.IO.File.Exists(REP_PSION & nom_fichier) Then
				Dim fs As FileStream
				Dim BinRead As BinaryReader
				Dim oldtident As TypPorteeDetail2
				Dim SMALL As Short
				fs = File.Open(REP_PSION & nom_fichier, FileMode.Open, FileAccess.Read)
				BinRead = New BinaryReader(fs)
				Dim trouve As Boolean = False
				
				SMALL = 0
				' Reads records in order and stops at the first with Maj = 1.
				While fs.Position < fs.Length And Not trouve
					SMALL = SMALL + 1
					oldtident = TypPorteeDetail2.GetInstance(BinRead, SMALL)
					If oldtident.Maj = 1 Then
						trouve = True
					End If
				End While
				BinRead.Close()
				
				' With nothing changed, both files are deleted, so the next opening copies MA.xxx
				' again from PETITS.xxx.
				If Not trouve Then 
					If System.IO.File.Exists(REP_PSION & "@" & nom_fichier) Then
						System.IO.File.Delete(REP_PSION & "@" & nom_fichier)
					End If
					System.IO.File.Delete(REP_PSION & nom_fichier)
				Else
					Fichier.Met_a_jour_repertoire(nom_fichier)
				End If
			End If
			
		Else
			e.Cancel = True
		End If
		
		
	End Sub
	''' <summary>
	''' Escape closes the form. Enter opens the young detail dialog when the count to wean is
	''' nonzero. Every other character is marked handled.
	''' </summary>
	Private Sub NUM_a_sevrer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_a_sevrer.KeyPress
		Dim touche_asc As Integer
		touche_asc = Asc(e.KeyChar)
		
		Select Case touche_asc
			Case 27
				Me.Close()
			Case 13
				'appel a la feuille de detail petit
				If Val(NUM_a_sevrer.Text) <> 0 Then
					Dim DET_petits1 As New FRM_petit_detail
					DET_petits1.TXT_sevres.Text = NUM_a_sevrer.Text
					DET_petits1.ShowDialog()
					' The identified count is replaced only when the dialog left a nonzero value
					' in TIDENT.
					If TIDENT(iPage).NbPetitsId <> 0 Then
						NUM_petits_id.Text = CStr(TIDENT(iPage).NbPetitsId)
					End If
					NUM_petits_id.Focus()
				End If
			Case Else
				e.Handled = True
		End Select
	End Sub
	Private Sub NUM_petits_id_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_petits_id.KeyPress
		Dim touche_asc As Integer
		touche_asc = Asc(e.KeyChar)
		
		Select Case touche_asc
			Case 27
				Me.Close()
			Case 13
				'appel a la feuille de detail petit
				If Val(NUM_a_sevrer.Text) <> 0 Then
					Dim DET_petits1 As New FRM_petit_detail
					DET_petits1.TXT_sevres.Text = NUM_a_sevrer.Text
					DET_petits1.ShowDialog()
					' Unlike the handler above, this copies the count even when it is zero.
					NUM_petits_id.Text = CStr(TIDENT(iPage).NbPetitsId)
				End If
			Case Else
				e.Handled = True
		End Select
	End Sub
	Private Sub CMD_allera_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_allera.Click
		Dim INPUT_bx1 As FRM_deplacer
		INPUT_bx1 = New FRM_deplacer
		' Saved first, because both branches may change iPage.
		Enregistre_ecran()
		If Not ALLERA_LAPINE Then
			INPUT_bx1.Text = "Aller a"
			If TIDENT(iPage).NumBatiment <> 0 Then
				INPUT_bx1.NUM_batiment.Text = CStr(TIDENT(iPage).NumBatiment)
			Else
				INPUT_bx1.NUM_batiment.Text = CStr(NO_BATIMENT_BANDE(1))
			End If
			If TIDENT(iPage).NumSalle <> 0 Then
				INPUT_bx1.NUM_salle.Text = CStr(TIDENT(iPage).NumSalle)
			Else
				INPUT_bx1.NUM_salle.Text = CStr(NO_SALLE_BANDE(1))
			End If
			INPUT_bx1.NUM_cage.Text = CStr(TIDENT(iPage).NumCage)
			INPUT_bx1.ShowDialog()
			' The move dialog returns the target page in Tag; "0" means stay.
			If INPUT_bx1.Tag <> "0" Then
				iPage = Val(INPUT_bx1.Tag)
				
				Prepare_ecran()
			End If
		Else
			Dim newpage As Integer
			Dim INPUT_bx1b As FRM_inputBx
			INPUT_bx1b = New FRM_inputBx
			INPUT_bx1b.LBL_question.Text = "No mere ?"
			INPUT_bx1b.ShowDialog()
			newpage = CInt(Val(INPUT_bx1b.NUM_valeur.Text))
			' An empty entry cancels without a message, while text that evaluates to 0 is
			' rejected.
			If INPUT_bx1b.NUM_valeur.Text = "" Then
				Exit Sub
			ElseIf newpage = 0 Then 
				MessageBox.Show("Entrez un no valide !")
				Exit Sub
			End If

			Dim FOUND As Boolean = False
			Dim i As Short = 1
			' Linear search over all pages; the first mother with that number wins.
			While (Not FOUND) And i <= MAX_ID
				If TIDENT(i).NumFemelle = newpage Then
					FOUND = True
				Else
					i = i + 1
				End If
			End While

			If FOUND = False Then
				MessageBox.Show("No mere inconnu !")
				Exit Sub
			Else
				iPage = i
			End If

			Prepare_ecran()
		End If
	End Sub

	Private Sub CMD_precedent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_precedent.Click
		Page_precedente()
	End Sub

	Private Sub CMD_suivant_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_suivant.Click
		Page_suivante()
	End Sub

	Private Sub FRM_identification_petit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, CMD_allera.KeyDown, CMD_precedent.KeyDown, NUM_mere.KeyDown, CMD_suivant.KeyDown, NUM_a_sevrer.KeyDown, NUM_petits_id.KeyDown
		Dim ctrl_type As String
		' Keeps the last segment of the type name, e.g. "System.Windows.Forms.Button" gives
		' "Button".
		ctrl_type = Mid(sender.GetType.ToString, InStrRev(sender.GetType.ToString, ".") + 1)
		' On buttons, Left and Right do nothing. On other controls they turn the page when the
		' matching button is visible.
		If ctrl_type = "Button" Or ctrl_type = "ButtonKeySensitive" Then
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
		Else
			Select Case e.KeyCode
				Case Keys.Up
					Controle_precedent(sender)
				Case Keys.Down
					Controle_suivant(sender)
				Case Keys.Left
					If CMD_precedent.Visible Then Page_precedente()
				Case Keys.Right
					If CMD_suivant.Visible Then Page_suivante()
				Case Keys.F2
					Calc.ShowDialog()
				Case Keys.Escape
					Me.Close()
			End Select
		End If
	End Sub
	
	Private Sub MNU_calculette_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
		Calc.ShowDialog()
	End Sub
	
End Class

' Edits the adoption list of the active band: each record ties a young's code to its adoptive
' mother, with an optional chip number and a weight. On the first activation the records are read
' from the band's file into the shared 1-based array TADOPTION, and the form opens on a blank
' entry after the last one. Every move to another record, and Escape from a field, first goes
' through Enregistre_ecran, which stores the screen into the array and the file. Only when that
' returns True does Prepare_ecran show the new page. Deleting a record rewrites the whole file,
' while moving a young to another mother shifts the later records down and rewrites the file from
' that point.
Imports System.IO

Public Class FRM_Adoption

    ''' <summary>
    ''' Number of records held in TADOPTION, at indexes 1 to Nb_a; the file holds the same records
    ''' in the same order.
    ''' </summary>
    Private Nb_a As Short
    Private Enr_adoption As TypAdoption
    ''' <summary>
    ''' "ADOPTION." followed by the active band number, opened under REP_PSION.
    ''' </summary>
    Private nom_fichier As String
    ''' <summary>
    ''' Index of the record on screen; Nb_a + 1 stands for the blank page where a new adoption is
    ''' typed.
    ''' </summary>
    Private Page As Short
    ''' <summary>
    ''' True until the file has been read once; Closed sets it back, so only the first activation
    ''' after opening reloads, and later ones, such as on return from a dialog, just redraw the
    ''' page.
    ''' </summary>
    Private Rafraichir As Boolean = True
    Private Recherche As Short

    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Returns True when the screen holds nothing to save, the user abandons it, or the record has
    ''' been stored; False keeps the user on the page. The navigation buttons and Escape in the
    ''' fields rely on this result.
    ''' </summary>
    Private Function Enregistre_ecran() As Boolean

        ' Each save stores its own record in TADOPTION.
        Enr_adoption = New TypAdoption
        ' Both numbers zero means an untouched page, which lets one leave without being asked
        ' anything.
        If Val(NUM_lapine.Text) = 0 And Val(NUM_baby.Text) = 0 Then 'ras
            Enregistre_ecran = True
            Exit Function
        End If

        Enr_adoption.DateAdoption = DATE_ACTIVE

        If Val(NUM_lapine.Text) = 0 Then
            If MessageBox.Show("Le no de mere est nul, on abandonne ?", "", _
             MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                Enregistre_ecran = True
                Exit Function
            Else
                ' Declining to abandon leaves the result at its default False, so the page stays
                ' open for the mother number to be typed.
                Exit Function
            End If
        End If
        Enr_adoption.NumFemelle = CInt(Val(NUM_lapine.Text))

        If IDENTIFICATION_PUCE Then
            If LBL_puce.Text <> "" Then
                Enr_adoption.NumPuce = CInt(LBL_puce.Text)
            Else
                Enr_adoption.NumPuce = CStr(0)
            End If
        Else
            Enr_adoption.NumPuce = CStr(0)
        End If

        ' A zero young number is only questioned on an existing record; on the blank page it is
        ' left unsaved without asking.
        If Val(NUM_baby.Text) = 0 Then
            If Page <= Nb_a Then
                If MessageBox.Show("Le no de petit est nul, on abandonne ?", "", _
                 MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                    Enregistre_ecran = False
                    Exit Function
                Else
                    Enregistre_ecran = True
                    Exit Function
                End If
            Else
                Enregistre_ecran = True
                Exit Function
            End If
        End If

        If ESPECE = "LAPINS" Then
            ' For rabbits the band number is put in front of the young's number as returned by
            ' Complete_gauche with width 4.
            Enr_adoption.CodeAnimal = CInt(NO_BANDE_ACTIVE & Complete_gauche(NUM_baby.Text, 4, "0"c))
        Else
            ' Otherwise the prefix is the band's first character, a "0", then its last two
            ' characters, followed by the young's number from Complete_gauche with width 3; band
            ' "123" gives the prefix "1023".
            Enr_adoption.CodeAnimal = CInt(Microsoft.VisualBasic.Left(NO_BANDE_ACTIVE, 1) & "0" & Microsoft.VisualBasic.Right(NO_BANDE_ACTIVE, 2) & Complete_gauche(NUM_baby.Text, 3, "0"c))
        End If

        If ESPECE = "PORCS" Then
            ' Pig weights are stored times 1000: 1.25 typed is kept as 1250, and Prepare_ecran
            ' divides by 1000 to show it again.
            Enr_adoption.Poids = Val(NUM_poids.Text) * 1000
        Else
            Enr_adoption.Poids = Val(NUM_poids.Text)
        End If

        ' Gère les doublons 
        Dim bw As BinaryWriter
        Dim f As FileStream
        Dim i As Short
        Dim No_recherche As Integer
        Dim No_petit_adopte As Short

        If ESPECE = "LAPINS" Then
            ' Str puts a leading space before a positive number, so the last four (or three)
            ' characters are the young's own digits; Recherche_petit then rebuilds the full code
            ' from them and the active band.
            No_recherche = CInt(Microsoft.VisualBasic.Right(Str(Enr_adoption.CodeAnimal), 4))
        Else
            No_recherche = CInt(Microsoft.VisualBasic.Right(Str(Enr_adoption.CodeAnimal), 3))
        End If
        ' 0 means the young is not yet in the list; otherwise it is the first index holding the
        ' same code.
        No_petit_adopte = Recherche_petit(No_recherche)
        If No_petit_adopte <> 0 Then
            ' Found under another index. If it is the same mother, this is a duplicate and nothing
            ' is saved. Otherwise, after confirmation, the old entry is removed by shifting later
            ' records down one, and the current page, moved with them when it came after, then
            ' takes the new data.
            If No_petit_adopte <> Page Then
                If TADOPTION(No_petit_adopte).NumFemelle = Enr_adoption.NumFemelle Then
                    MessageBox.Show("Cette adoption est deja enregistree !")
                    Enregistre_ecran = False
                    Exit Function
                Else
                    If MessageBox.Show("Ce petit est deja adopte sous la mere " & TADOPTION(No_petit_adopte).NumFemelle & ", voulez-vous changer cela ?", "", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Function
                    ' Moving records down one over the old entry keeps the array filled from 1 to
                    ' Nb_a.
                    For i = No_petit_adopte To Nb_a - 1
                        TADOPTION(i) = TADOPTION(i + 1)
                    Next
                    If Page > No_petit_adopte Then Page = CShort(Page - 1)
                    Nb_a = CShort(Nb_a - 1)
                    'on reecrit tout le fichier ADOPTION
                    f = File.Open(REP_PSION & nom_fichier, FileMode.Open, FileAccess.Write)
                    bw = New BinaryWriter(f)
                    For i = No_petit_adopte To Nb_a
                        TADOPTION(i).PutInstance(bw, i)
                    Next
                    ' 38 bytes a record: the last one, moved down, leaves the file.
                    f.SetLength(Nb_a * 38)
                    bw.Close()
                    ' The edited record is then written at Page by the common code below; from
                    ' the blank page, that is a new last record.
                    No_petit_adopte = Page
                    If Page > Nb_a Then Nb_a = Page
                End If
            Else
                ' Same index means this is the record being edited, so only a change of mother
                ' needs confirmation.
                If TADOPTION(No_petit_adopte).NumFemelle <> Enr_adoption.NumFemelle Then
                    If MessageBox.Show("Voulez-vous changer la mere adoptive de ce petit ?", "", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Function
                End If
            End If
        Else
            ' A new young typed on the blank page is appended: the count grows and the array is
            ' widened, keeping its contents, to hold the new last index.
            If Page > Nb_a Then
                Nb_a = CShort(Nb_a + 1)
                No_petit_adopte = Nb_a
                ReDim Preserve TADOPTION(No_petit_adopte)
            Else
                ' An existing page whose code is not found elsewhere is overwritten in place, for
                ' instance when its young number was changed.
                No_petit_adopte = Page
            End If
        End If

        ' The array entry and the record written to the file under the same index are updated
        ' together, keeping the two in step.
        TADOPTION(No_petit_adopte) = Enr_adoption
        TADOPTION(No_petit_adopte).PutInstance(REP_PSION & nom_fichier, No_petit_adopte)

        Enregistre_ecran = True
    End Function

    ''' <summary>
    ''' Fills the screen from TADOPTION(Page), or clears it for the blank page, and sets which
    ''' navigation buttons show so that clicks keep Page within 1 to Nb_a + 1.
    ''' </summary>
    Private Sub Prepare_ecran()
        Dim i As Short

        Me.Text = "Adoption " & CStr(Page)
        Recherche = 0
        If Page > Nb_a Then
            ' The mother number is kept from the previous page, so several young can be entered
            ' for the same mother one after another.
            NUM_baby.Text = CStr(0)
            NUM_poids.Text = ""
            LBL_puce.Text = ""
            If CInt(NUM_lapine.Text) = 0 Then
                NUM_lapine.Focus()
            Else
                NUM_baby.Focus()
            End If

            ' On the blank page there is nothing to delete and no record after it.
            CMD_suppr.Visible = False
            CMD_suiv.Visible = False
            CMD_dernier.Visible = False
            Refresh()
        Else
            NUM_lapine.Text = CStr(TADOPTION(Page).NumFemelle)
            ' The young's own number is the last four digits of the code for rabbits and the last
            ' three otherwise, as Enregistre_ecran builds it.
            NUM_baby.Text = CStr(CInt(Microsoft.VisualBasic.Right(CStr(TADOPTION(Page).CodeAnimal), If(ESPECE = "LAPINS", 4, 3))))
            LBL_puce.Text = Trim(Str(TADOPTION(Page).NumPuce))

            If TADOPTION(Page).Poids = 0 Then
                NUM_poids.Text = ""
            Else
                If ESPECE = "PORCS" Then
                    NUM_poids.Text = Trim(Str(TADOPTION(Page).Poids / 1000))
                Else
                    NUM_poids.Text = CStr(CInt(TADOPTION(Page).Poids))
                End If
            End If
            CMD_suppr.Visible = True
            ' Next stays visible on the last record because it leads to the blank page.
            CMD_suiv.Visible = True
            If Page < Nb_a Then
                CMD_dernier.Visible = True
            Else
                CMD_dernier.Visible = False
            End If
        End If
        ' Previous and First are hidden on page 1, so Page never drops below 1 by the buttons or
        ' by the Left key, which checks their visibility.
        If Page = 1 Then
            CMD_prec.Visible = False
            CMD_premier.Visible = False
            Refresh()
        Else
            CMD_prec.Visible = True
            CMD_premier.Visible = True
        End If

        ' Counts the records of the mother on screen, including the one shown; the warning comes
        ' only when the count is exactly 14.
        Dim NbPetit As Short = 0
        For i = 1 To Nb_a
            If TADOPTION(i).NumFemelle = CInt(NUM_lapine.Text) Then
                NbPetit = CShort(NbPetit + 1)
            End If
        Next
        ZLB_nb.Text = CStr(NbPetit)
        If NbPetit = 14 Then MessageBox.Show("Attention, il y a plus de 13 petits sous la mere !")

        ' A nonzero mother number counts as True, so focus goes to the young for the next entry.
        If CInt(NUM_lapine.Text) Then
            NUM_baby.Focus()
        Else
            NUM_lapine.Focus()
        End If
        Recherche = True
    End Sub
    'BUT : retourne 0 si pas trouve, sinon indice du tableau
    Private Function Recherche_petit(ByVal No_petit As Integer) As Short
        Dim Trouve As Short
        Dim No_recherche As Integer
        Dim i As Short
        If ESPECE = "LAPINS" Then
            No_recherche = CInt(NO_BANDE_ACTIVE & Complete_gauche(CStr(No_petit), 4, "0"c))
        Else
            No_recherche = CInt(Microsoft.VisualBasic.Left(NO_BANDE_ACTIVE, 1) & "0" & Microsoft.VisualBasic.Right(NO_BANDE_ACTIVE, 2) & Complete_gauche(CStr(No_petit), 3, "0"c))
        End If
        Trouve = False
        i = 1
        While Not Trouve And i <= Nb_a
            If No_recherche = TADOPTION(i).CodeAnimal Then
                Trouve = True
                Recherche_petit = i 'sauvegarde indice pour recherche ulterieure
            End If
            i = i + 1
        End While
    End Function

    Private Sub FRM_Adoption_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If Rafraichir = True Then
            Recherche = 0
            If IDENTIFICATION_PUCE Then
                LBL_puce.Visible = True
                LBL_captionPuce.Visible = True
            Else
                LBL_puce.Visible = False
                LBL_captionPuce.Visible = False
            End If
            TRAVAIL_PUCE = "ADOPTION"

            ' One file per band, its name ending with the active band number.
            nom_fichier = "ADOPTION." & NO_BANDE_ACTIVE
            NUM_lapine.Text = CStr(0) : NUM_baby.Text = CStr(0) : NUM_poids.Text = "" : Nb_a = 0
            If File.Exists(REP_PSION & nom_fichier) Then
                Dim f As FileStream
                f = File.Open(REP_PSION & nom_fichier, FileMode.Open, FileAccess.Read)

                Dim br As BinaryReader = New BinaryReader(f)
                TADOPTION(0) = New TypAdoption
                ' Records are read one after another until the end of the stream, each GetInstance
                ' call given the index it fills; an absent file leaves an empty list.
                While f.Position < f.Length
                    Nb_a = CShort(Nb_a + 1)
                    ReDim Preserve TADOPTION(Nb_a)
                    TADOPTION(Nb_a) = TypAdoption.GetInstance(br, Nb_a)
                End While
                br.Close()
            End If
            ' Opens on the blank page after the last record, ready for a new adoption.
            Page = CShort(Nb_a + 1)
            Met_a_jour_repertoire(nom_fichier)
            Rafraichir = False
        End If
        Call Prepare_ecran()
    End Sub

    ''' <summary>
    ''' A file left with no records after deletions is removed along with its entry through
    ''' Supprime_dans_repertoire; otherwise Met_a_jour_repertoire is called for it.
    ''' </summary>
    Private Sub FRM_Adoption_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If File.Exists(REP_PSION & nom_fichier) Then
            Dim f As FileInfo
            f = New FileInfo(REP_PSION & nom_fichier)
            If f.Length = 0 Then
                File.Delete(REP_PSION & nom_fichier)
                Call Supprime_dans_repertoire(nom_fichier)
            Else
                Call Met_a_jour_repertoire(nom_fichier)
            End If
        End If
        ' Makes the next activation reload the file.
        Rafraichir = True
    End Sub

    Private Sub FRM_Adoption_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Escape (27) closes the form only when the screen has been saved or abandoned.
        If Asc(e.KeyChar) = 27 Then
            If Enregistre_ecran() = True Then
                Me.Close()
            End If
        End If
    End Sub

    Private Sub FRM_Adoption_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Travail = "ADOPTION"
        Positionne_ecran(Me)
    End Sub

#Region "Clic Bouton"
    ''' <summary>
    ''' Saves the page first, then asks for a mother number and shows the first record of that
    ''' mother; a zero answer or an unknown mother leaves the current page shown.
    ''' </summary>
    Private Sub CMD_allera_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_allera.Click
        If Enregistre_ecran() Then
            Dim Valeur As String
            Dim i As Short
            Dim Trouve As Boolean
            Dim Dlg As New FRM_inputBx 'FRM d'input

            Dlg.LBL_question.Text = "No de mere ?"
            Dlg.ShowDialog()
            Valeur = Dlg.NUM_valeur.Text
            If Val(Valeur) <> 0 Then
                i = 1
                Trouve = False
                While Not Trouve And i <= Nb_a
                    If TADOPTION(i).NumFemelle = Val(Valeur) Then
                        Trouve = True
                    Else
                        i = CShort(i + 1)
                    End If
                End While
                If Trouve Then
                    Page = i
                    Prepare_ecran()
                End If
            End If
        End If
    End Sub
    Private Sub CMD_dernier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_dernier.Click
        If Enregistre_ecran() = True Then
            Page = Nb_a
            Prepare_ecran()
        End If
    End Sub
    Private Sub CMD_prec_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_prec.Click
        If Enregistre_ecran() = True Then
            Page = CShort(Page - 1)
            Prepare_ecran()
        End If
    End Sub
    Private Sub CMD_premier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_premier.Click
        If Enregistre_ecran() = True Then
            Page = 1
            Prepare_ecran()
        End If
    End Sub
    Private Sub CMD_suiv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_suiv.Click
        If Enregistre_ecran() = True Then
            Page = CShort(Page + 1)
            Prepare_ecran()
        End If
    End Sub
    ''' <summary>
    ''' Removes the current record, then recreates the whole file from the array. Page is left as it
    ''' is, so the screen then shows the record that followed, or the blank page when the last one
    ''' was deleted.
    ''' </summary>
    Private Sub CMD_suppr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_suppr.Click
        Dim i As Short
        If MessageBox.Show("Voulez-vous vraiment supprimer cette adoption ?", "", _
         MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            For i = Page To Nb_a - 1
                TADOPTION(i) = TADOPTION(i + 1)
            Next
            Nb_a = CShort(Nb_a - 1)
            File.Delete(REP_PSION & nom_fichier)
            Dim bw As BinaryWriter
            Dim f As FileStream

            f = File.Open(REP_PSION & nom_fichier, FileMode.Create, FileAccess.Write)
            bw = New BinaryWriter(f)
            For i = 1 To Nb_a
                TADOPTION(i).PutInstance(bw, i)
            Next
            bw.Close()
            Prepare_ecran()
        End If
    End Sub
    Private Sub NUM_baby_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_baby.GotFocus
        If IDENTIFICATION_PUCE Then
            Recherche = True
        End If
    End Sub

    Private Sub NUM_baby_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_baby.KeyPress
        If Asc(e.KeyChar) = 27 Then
            ' Escape saves only when a young number has been typed; with none it closes without
            ' saving.
            If Val(NUM_baby.Text) Then
                If Enregistre_ecran() = False Then
                    Exit Sub
                End If
            End If
            Me.Close()
        ElseIf Asc(e.KeyChar) = 13 Then
            NUM_poids.Focus()
        End If
    End Sub
    Private Sub NUM_baby_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_baby.LostFocus
        ' 1000 is turned into 0, which Enregistre_ecran treats as no young entered.
        If Val(NUM_baby.Text) = 1000 Then NUM_baby.Text = CStr(0)
    End Sub
    Private Sub NUM_lapine_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_lapine.KeyPress
        If Asc(e.KeyChar) = 27 Then
            If Val(NUM_baby.Text) Then
                If Enregistre_ecran() = False Then
                    Exit Sub
                End If
            End If
            Me.Close()
        ElseIf Asc(e.KeyChar) = 13 Then
            Call Controle_suivant(sender)
        End If
    End Sub

    Private Sub NUM_lapine_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_lapine.LostFocus
        ' Refreshes the count of young under the mother just typed, as Prepare_ecran does, without
        ' the warning.
        Dim NbPetit As Short = 0
        For i As Short = 1 To Nb_a
            If TADOPTION(i).NumFemelle = Val(NUM_lapine.Text) Then
                NbPetit = CShort(NbPetit + 1)
            End If
        Next
        ZLB_nb.Text = CStr(NbPetit)
    End Sub

    Private Sub NUM_poids_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids.GotFocus
        ' Lecture_serie is started on the weight field when it gets focus and Fermer_lecture_serie
        ' is called with the same FRM_menu.SEP_poids when it loses it, so the two calls bracket
        ' the time the field has focus.
        Call Lecture_serie(NUM_poids, My.Forms.FRM_menu.SEP_poids)
    End Sub


    Private Sub NUM_poids_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids.LostFocus
        Call Fermer_lecture_serie(My.Forms.FRM_menu.SEP_poids)
    End Sub
    Private Sub LBL_puce_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_puce.GotFocus
        If IDENTIFICATION_PUCE Then
            Recherche = True
        End If
    End Sub

    Private Sub LBL_puce_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_puce.LostFocus
        If LBL_puce.Text <> "" And Recherche Then
        End If
    End Sub
#End Region

#Region "Traitement des touches Clavier"
    Private Sub FRM_Adoption_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, CMD_suiv.KeyDown, CMD_prec.KeyDown, CMD_dernier.KeyDown, CMD_allera.KeyDown, CMD_suppr.KeyDown, NUM_lapine.KeyDown, NUM_baby.KeyDown, NUM_poids.KeyDown
        Dim Label As String 'gere le traitement des touches de deplacement
        ' The sender's type name after its last dot tells buttons from input fields.
        Label = Mid(sender.GetType.ToString, InStrRev(sender.GetType.ToString, ".") + 1)
        If Label = "Button" Or Label = "ButtonKeySensitive" Then
            Select Case e.KeyCode
                Case Keys.Up
                    Controle_precedent(sender)
                Case Keys.Down
                    Controle_suivant(sender)
                Case Keys.F2
                    Calc.ShowDialog()
                ' On a button, Escape closes at once without going through Enregistre_ecran.
                Case Keys.Escape
                    Me.Close()

            End Select
        Else
            Select Case e.KeyCode
                Case Keys.Up
                    Controle_precedent(sender)
                Case Keys.Down
                    Controle_suivant(sender)
                Case Keys.Right
                    ' Right and Left act as Next and Previous only when those buttons show, which
                    ' keeps Page within its range.
                    If CMD_suiv.Visible = True Then CMD_suiv_Click(sender, e)
                Case Keys.Left
                    If CMD_prec.Visible = True Then CMD_prec_Click(sender, e)
                Case Keys.F2
                    Calc.ShowDialog()
                Case Keys.Escape
                    ' As in the fields' KeyPress: the screen is saved or abandoned first. The
                    ' KeyPress never comes once the form has closed.
                    If Enregistre_ecran() Then Me.Close()
            End Select
        End If
    End Sub
#End Region

    Private Sub MNU_calculette_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Calc.ShowDialog()
    End Sub
End Class

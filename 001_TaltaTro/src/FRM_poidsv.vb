' Records a weight, and optionally a chip number, for each petit of the active band on the active
' date. On load, the band's petit codes are read from a LISTEP text file, and Fichier_lire_tout_PV
' runs when the dated PV file exists. The rest of the form works on the shared TPESEEV array,
' whose record count is MAX_PV. Leaving the code box checks the code and prefills any earlier
' weighing. Valider then rewrites or appends a single record in the PV file, Supprimer removes one
' and rewrites the whole file, and closing writes everything before resetting the shared state.
Option Explicit On 

Imports System.IO
Imports System.ComponentModel

Public Class FRM_poidsv

#Region "Déclaration des variables"

    ''' <summary>
    ''' One entry per line of the LISTEP file, including the final blank line that ends the read
    ''' loop.
    ''' </summary>
    Private Liste_petits() As String
    ''' <summary>
    ''' Count of entries in Liste_petits, held as a string and converted with CInt or CDbl at each
    ''' use; it counts the final blank entry too.
    ''' </summary>
    Private Nb_petits As String

#End Region

#Region "Code du bouton Calculette du menu"

    Private Sub MNU_calculette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click

        Calc.ShowDialog()

    End Sub

#End Region

#Region "Sauvegarde à la fermeture de la fenêtre"

    Private Sub FRM_poidsv_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing

        ' Both TPESEEV and MAX_PV must still hold the session's records here, so the write comes
        ' before they are cleared below.
        Fichier_Ecrire_tout_PV()
        ' The file goes on the list of files to send, as every other weighing screen's does.
        If MAX_PV Then Met_a_jour_repertoire("PV" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE)
        ' Clearing the shared array and count leaves no records behind for the next weighing
        ' screen, which reloads its own from disk.
        TPESEEV = Nothing
        MAX_PV = 0

    End Sub

#End Region

#Region "Chargement de la feuille"

    Private Sub FRM_poidsv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim f As FileStream
        Dim lect_fichier As StreamReader
        Dim i As Integer

        'Cas du Workspad
        If OS_PPC = "CE" Then

            ' On a CE system every control is moved down by 25.
            For i = 0 To Controls.Count - 1
                Controls(i).Top += 25
            Next

        End If

        ' Reading stops after the first empty line or at end of file, because ReadLine then
        ' returns Nothing, which VB compares as equal to "". So a file with two codes gives
        ' Nb_petits = 3, and the last entry never matches a lookup key.
        Nb_petits = CStr(0)
        If File.Exists(REP_PSION + "LISTEP" & NO_BANDE_ACTIVE & ".DAT") Then

            f = File.Open(REP_PSION + "LISTEP" & NO_BANDE_ACTIVE & ".DAT", FileMode.Open, FileAccess.Read)

            'Création du lecteur
            lect_fichier = New StreamReader(f)

            'Lecture des données
            Do
                ReDim Preserve Liste_petits(CInt(Nb_petits))
                Liste_petits(CInt(Nb_petits)) = lect_fichier.ReadLine
                Nb_petits = CStr(CDbl(Nb_petits) + 1)

            Loop While Liste_petits(CInt(CDbl(Nb_petits) - 1)) <> ""

            lect_fichier.Close()

        End If

        ' The chip fields appear only when chip identification is on and POSE_PUCE_MB is off;
        ' otherwise NUM_puce stays hidden and empty.
        If IDENTIFICATION_PUCE = True And POSE_PUCE_MB = False Then

            NUM_puce.Visible = True
            LBL_puce.Visible = True

        Else

            NUM_puce.Visible = False
            LBL_puce.Visible = False

        End If

        ' Reset before reading, so that MAX_PV is 0 when no PV file exists yet and every scan
        ' below finds nothing.
        MAX_PV = 0
        If File.Exists(REP_PSION + "PV" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE) = True Then

            Call Fichier_lire_tout_PV()

        End If

        NUM_petit.Enabled = True

    End Sub

#End Region

#Region "Contrôle avant la saisie"

    Private Sub NUM_petit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_petit.LostFocus

        Dim i As Integer
        Dim petit_trouve As Boolean

        ' An empty code skips all checks, so tabbing through the box does nothing.
        If NUM_petit.Text <> "" Then

            'Faire la maj automatique de la longueur des code petits en fonction de l'option dans le fichier ini
            If Len(NUM_petit.Text) < LONGUEUR_CODE_PETIT Then

                ' Runs only for codes shorter than LONGUEUR_CODE_PETIT, passing that length and
                ' '0' as the fill character.
                NUM_petit.Text = Complete_gauche(NUM_petit.Text, LONGUEUR_CODE_PETIT, "0"c)

            End If

            'Contrôle de l'existence du petit dans la bande
            i = 0
            petit_trouve = False
            Do While i < CDbl(Nb_petits) And petit_trouve = False

                ' Entries are stored as band number followed by petit code, so the key is built
                ' the same way here.
                If Liste_petits(i) = NO_BANDE(RANG_BANDE_ACTIVE) & NUM_petit.Text Then

                    petit_trouve = True

                Else

                    i = i + 1

                End If

            Loop

            If petit_trouve = False Then

                MessageBox.Show("Le petit n'existe pas dans cette bande !")
                NUM_petit.Text = ""
                NUM_poids.Text = ""
                NUM_petit.Focus()

            Else

                'Contrôle de l'existence du petit dans le fichier des pesés
                i = 0
                petit_trouve = False
                Do While i < MAX_PV And petit_trouve = False

                    ' The record key is the same concatenation converted to an integer; band "12"
                    ' with code "045" gives 12045.
                    If TPESEEV(i).NumPetit = CInt(NO_BANDE(RANG_BANDE_ACTIVE) & NUM_petit.Text) Then

                        petit_trouve = True
                        NUM_poids.Text = CStr(TPESEEV(i).PoidsPetit)
                        ' A chip value that Val reads as zero, such as blank or "0", is shown as
                        ' an empty box.
                        If Val(TPESEEV(i).NumPuce) <> 0 Then

                            NUM_puce.Text = TPESEEV(i).NumPuce

                        Else

                            NUM_puce.Text = ""

                        End If
                        ' Supprimer is offered only while a code with an existing weighing is
                        ' displayed; the other paths here and in Valider and Supprimer hide it
                        ' again.
                        BUT_supprimer.Visible = True

                    Else

                        i = i + 1

                    End If

                Loop

                If petit_trouve = False Then

                    NUM_poids.Text = ""
                    If BUT_supprimer.Visible = True Then

                        BUT_supprimer.Visible = False

                    End If

                End If

            End If

        End If

    End Sub

#End Region

#Region "Gestion des flèches et de la touche Entrer dans les contrôles"

    Private Sub FRM_poidsv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, NUM_petit.KeyDown, _
                                                                                                                  NUM_poids.KeyDown, _
                                                                                                                  BUT_valider.KeyDown, _
                                                                                                                  BUT_quitter.KeyDown, _
                                                                                                                  BUT_supprimer.KeyDown, _
                                                                                                                  NUM_puce.KeyDown

        Dim key As Keys

        key = e.KeyCode

        Select Case key
            ' Keys values: 38 is Up and 40 is Down, moving focus between controls; 27 is Escape,
            ' handled like the Quitter button.
            Case 38

                Call Controle_precedent(CType(sender, Control))

            Case 40

                Call Controle_suivant(CType(sender, Control))

            Case 113  'F2

                Calc.ShowDialog()

            Case 27

                Call BUT_quitter_Click(sender, e)

            ' Enter moves focus only from text-entry controls, matched by type name.
            Case 13

                If sender.GetType().Name = "NumericTextBox" Or _
                   sender.GetType().Name = "DateTextBox" Or _
                   sender.GetType().Name = "TextBox" Then

                    Call Controle_suivant(CType(sender, Control))

                End If

        End Select

    End Sub

#End Region

#Region "Bouton VALIDER sur le click"

    Private Sub BUT_valider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_valider.Click

        Dim fichier As FileStream
        Dim Ecr_binaire As BinaryWriter
        Dim i As Integer
        Dim Est_trouve As Boolean

        ' Both code and weight are required; otherwise the first missing one is reported and
        ' focused.
        If NUM_petit.Text <> "" And NUM_poids.Text <> "" Then

            'Balayage du fichier pour contrôle de la saisie
            Est_trouve = False
            i = 0
            Do While i < MAX_PV And Est_trouve = False

                If TPESEEV(i).NumPetit = CInt(NO_BANDE(RANG_BANDE_ACTIVE) & NUM_petit.Text) Then

                    'Petit déjà saisi, modification de son poids        
                    Est_trouve = True
                    ' The weight goes through CInt and then CShort, so a value above 32767 raises
                    ' an OverflowException.
                    TPESEEV(i).PoidsPetit = CShort(CInt(NUM_poids.Text))
                    ' An existing chip number is replaced only by one that Val reads as non-zero,
                    ' so leaving the box blank keeps the stored chip.
                    If Val(NUM_puce.Text) <> 0 Then

                        TPESEEV(i).NumPuce = NUM_puce.Text

                    End If

                    'Ouverture du fichier des pesées
                    fichier = File.Open(REP_PSION + "PV" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE, FileMode.OpenOrCreate, FileAccess.Write)
                    Ecr_binaire = New BinaryWriter(fichier)
                    ' Only this record is written, at its 1-based position i + 1, instead of
                    ' rewriting the whole file.
                    TPESEEV(i).PutInstance(Ecr_binaire, CInt(i + 1))
                    Ecr_binaire.Close()

                Else

                    i = i + 1

                End If

            Loop

            If Not (Est_trouve) Then

                'Ajout d'un petit au fichier
                ReDim Preserve TPESEEV(MAX_PV)
                TPESEEV(MAX_PV) = New TypPeseeInt(CInt(NO_BANDE(RANG_BANDE_ACTIVE) & NUM_petit.Text), NUM_puce.Text, CShort(CInt(NUM_poids.Text)), CShort(0))

                'Ouverture du fichier des pesées
                fichier = File.Open(REP_PSION + "PV" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE, FileMode.OpenOrCreate, FileAccess.Write)
                Ecr_binaire = New BinaryWriter(fichier)
                TPESEEV(MAX_PV).PutInstance(Ecr_binaire, CInt(MAX_PV + 1))
                Ecr_binaire.Close()

                ' The count is raised only after the write, so the record's index and file
                ' position are both derived from the old value.
                MAX_PV += CShort(1)

            End If

            NUM_petit.Text = ""
            NUM_poids.Text = ""
            NUM_puce.Text = ""

            If BUT_supprimer.Visible = True Then

                BUT_supprimer.Visible = False

            End If

            NUM_petit.Focus()

        Else

            'Contrôle de la saisie
            If NUM_petit.Text = "" Then

                MessageBox.Show("Veuillez saisir un numero de petit !")
                NUM_petit.Focus()

            ElseIf NUM_poids.Text = "" Then

                MessageBox.Show("Veuillez saisir un poids !")
                NUM_poids.Focus()

            End If

        End If

    End Sub

#End Region

#Region "Ouverture du port série"

    Private Sub NUM_poids_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids.GotFocus

        If MODELE_BALANCE <> "_Aucune" Then

            ' When a scale model is configured, entering the weight box starts reading the serial
            ' port into NUM_poids; NUM_poids_LostFocus closes it again.
            Call Lecture_serie(NUM_poids, FRM_menu.SEP_poids)

        End If

    End Sub

#End Region

#Region "Fermeture du port série"

    Private Sub NUM_poids_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids.LostFocus

        If MODELE_BALANCE <> "_Aucune" Then

            Call Fermer_lecture_serie(FRM_menu.SEP_poids)

        End If

    End Sub

#End Region

#Region "Bouton Quitter sur le click"

    Private Sub BUT_quitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_quitter.Click

        ' The caption is set by NUM_petit_TextChanged: "&Quitter" when no code is typed, so the
        ' form closes; otherwise the button abandons the current entry.
        If BUT_quitter.Text = "&Quitter" Then

            Me.Close()

        Else

            ' A complete entry is offered for validation before being discarded; an incomplete one
            ' is cleared without asking.
            If NUM_petit.Text <> "" And NUM_poids.Text <> "" Then

                If MessageBox.Show("Voulez-vous valider cette saisie ?", _
                                    "", _
                                    MessageBoxButtons.YesNo, _
                                    MessageBoxIcon.Question, _
                                    MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then

                    Call BUT_valider_Click(sender, e)

                End If

            End If

            NUM_petit.Text = ""
            NUM_poids.Text = ""

        End If

    End Sub

#End Region

#Region "Bouton Supprimer sur le click"

    Private Sub BUT_supprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_supprimer.Click

        Dim i, j As Integer
        Dim Est_trouve As Boolean

        'Balayage du fichier pour suppression du petit
        i = 0
        Est_trouve = False
        Do While i < MAX_PV And Est_trouve = False

            If TPESEEV(i).NumPetit = CInt(NO_BANDE(RANG_BANDE_ACTIVE) & NUM_petit.Text) Then

                Est_trouve = True

                ' Later records are shifted down one place to close the gap; deleting index 1 of 4
                ' copies indices 2 and 3 into 1 and 2.
                For j = i To MAX_PV - 2

                    TPESEEV(j) = TPESEEV(j + 1)

                Next

                MAX_PV -= CShort(1)
                ' After this ReDim the array still has MAX_PV + 1 slots, which is why every scan
                ' stops at MAX_PV rather than at the array length.
                ReDim Preserve TPESEEV(MAX_PV)

            Else

                i = i + 1

            End If

        Loop

        'Ecriture du fichier sur le disque
        If Est_trouve Then

            ' The records after the deleted one changed position, so the whole file is rewritten
            ' rather than one record.
            If File.Exists(REP_PSION + "PV" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE) Then

                Fichier_Ecrire_tout_PV()

            End If

        End If

        NUM_petit.Text = ""
        NUM_poids.Text = ""
        NUM_puce.Text = ""
        If BUT_supprimer.Visible = True Then

            BUT_supprimer.Visible = False

        End If

        NUM_petit.Focus()

    End Sub

#End Region

#Region "Modification du libellé du bouton Quitter en Abandon"

    ''' <summary>
    ''' The button caption follows the code box, and BUT_quitter_Click decides whether to close or
    ''' abandon by comparing against these exact strings.
    ''' </summary>
    Private Sub NUM_petit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_petit.TextChanged

        If NUM_petit.Text <> "" Then

            BUT_quitter.Text = "&Abandon"

        Else

            BUT_quitter.Text = "&Quitter"

        End If

    End Sub

#End Region

End Class

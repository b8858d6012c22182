''' <summary>
''' Lets an operator step through the young animals of the active band one at a time and record a
''' weight for each one. The weights are kept in a binary file whose name comes from the active date
''' and band number. On load the file is built from the band's PETITS file if it is missing, then
''' read into the shared Thinit.TPESEEINT array. Prepare_ecran shows that array for the current
''' Page, and Enregistre_ecran writes it back. Each page move, jump, Enter in the weight box, loss
''' of that box's focus and close saves the screen first, so a typed weight goes to the record it
''' was typed against.
''' </summary>
Public Class FRM_pesee_int

    'variables du module
    Dim Page As Int16
    ''' <summary>
    ''' Count of records loaded. Pages run from 1 to Nb_P, and array slot 0 is never used.
    ''' </summary>
    Dim Nb_P As Int16
    ''' <summary>
    ''' Scratch record reused while the file is built, and to hold the converted weight before it is
    ''' copied into the shared array.
    ''' </summary>
    Dim Enr_pesee_int As New TypPeseeInt
    Dim nom_fichier As String

    Private Sub Enregistre_ecran()

        ' Pig weights are stored as whole thousandths: typing 1.25 gives Val 1.25, times 1000, so
        ' 1250 is stored. Val reads a period as the decimal separator whatever the locale.
        If Thinit.ESPECE = "PORCS" Then
            Enr_pesee_int.PoidsPetit = Val(NUM_poids.Text) * 1000
        Else
            Enr_pesee_int.PoidsPetit = Val(NUM_poids.Text)
        End If
        Thinit.TPESEEINT(Page).PoidsPetit = Enr_pesee_int.PoidsPetit
        Thinit.TPESEEINT(Page).CodeOperateur = Thinit.CODE_OPERATEUR
        ' Only the weight and the operator code change here. The record goes back to PutInstance
        ' with its page index, so the file keeps the same order as the array.
        Thinit.TPESEEINT(Page).PutInstance(Thinit.REP_PSION & nom_fichier, Page)

    End Sub

    Private Sub Prepare_ecran()

        If Thinit.ESPECE = "LAPINS" Then
            ' Str puts a leading space before a positive number, and Trim removes it before the
            ' rightmost digits are kept. For a NumPetit of 5012007, species other than rabbits
            ' show "007".
            NUM_baby.Text = Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Trim(Microsoft.VisualBasic.Str(Thinit.TPESEEINT(Page).NumPetit)), Thinit.LONGUEUR_CODE_PETIT)
        Else
            NUM_baby.Text = Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Trim(Microsoft.VisualBasic.Str(Thinit.TPESEEINT(Page).NumPetit)), 3)
        End If
        NUM_puce.Text = Thinit.TPESEEINT(Page).NumPuce

        If Thinit.TPESEEINT(Page).PoidsPetit <> 0 Then
            If Thinit.ESPECE = "PORCS" Then
                ' Reverses the scaling done in Enregistre_ecran: 1250 becomes 1.25, and Str writes
                ' it with a period so Val can read it back.
                NUM_poids.Text = Microsoft.VisualBasic.Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Val(Thinit.TPESEEINT(Page).PoidsPetit) / 1000))
            Else
                NUM_poids.Text = Thinit.TPESEEINT(Page).PoidsPetit
            End If
        Else
            NUM_poids.Text = ""
        End If


        ' Button visibility doubles as the paging bound: the Left and Right keys in the KeyDown
        ' handler only page when the matching button is visible, which keeps Page within 1..Nb_P.
        If Page > 1 Then
            CMD_precedent.Visible = True
        Else
            CMD_precedent.Visible = False
            Refresh()
        End If

        If Page < Nb_P Then
            CMD_suivant.Visible = True
        Else
            CMD_suivant.Visible = False
            Refresh()
        End If

        If NUM_puce.Visible = True Then NUM_puce.Focus()

    End Sub

    Private Sub Page_precedente()

        ' Saving before Page changes keeps the weight on screen attached to the record it was
        ' typed for.
        Enregistre_ecran()
        Page -= 1
        Prepare_ecran()

    End Sub
    Private Sub Page_suivante()

        Enregistre_ecran()
        Page += 1
        Prepare_ecran()

    End Sub
    ''' <summary>
    ''' Linear search over pages 1..Nb_P that returns the first page whose NumPetit matches. A
    ''' result of 0 means not found, and it cannot be taken for a page because pages start at 1.
    ''' </summary>
    Private Function Recherche_petit(ByVal No_petit As Integer) As Int16

        Dim i As Int16
        Dim trouve As Boolean

        trouve = False
        For i = 1 To Nb_P
            If (No_petit = Thinit.TPESEEINT(i).NumPetit) And Not (trouve) Then
                trouve = True
                Return (i)
            End If
        Next
        Return (0)

    End Function
    Private Function Recherche_puce(ByVal Num_puce As Integer) As Int16

        Dim i As Int16
        Dim trouve As Boolean

        trouve = False
        For i = 1 To Nb_P
            If (Num_puce = Thinit.TPESEEINT(i).NumPuce) And Not (trouve) Then
                trouve = True
                Return (i)
            End If
        Next
        Return (0)

    End Function

    Private Sub Pesee_int_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, CMD_poids.KeyDown, NUM_puce.KeyDown, NUM_baby.KeyDown, NUM_poids.KeyDown, CMD_fermer.KeyDown, CMD_allera.KeyDown, CMD_precedent.KeyDown, CMD_suivant.KeyDown

        ' Keeps the type name after the last dot, so System.Windows.Forms.Button gives "Button".
        Dim Objet As String = Mid(sender.GetType.ToString, InStrRev(sender.GetType.ToString, ".") + 1) ' recuperation du Type de la control concernée

        ' On buttons, Left and Right do nothing. Only the other controls page with them.
        If Objet = "Button" Or Objet = "ButtonKeySensitive" Then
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
                    If CMD_precedent.Visible = True Then Page_precedente()
                Case Keys.Right
                    If CMD_suivant.Visible = True Then Page_suivante()
                Case Keys.F2
                    Calc.ShowDialog()
                Case Keys.Escape
                    Me.Close()
            End Select
        End If

    End Sub

    Private Sub FRM_pesee_int_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        Dim INFO As System.IO.FileInfo

        ' The weight on screen is saved as when Escape closes the screen.
        Enregistre_ecran()
        If System.IO.File.Exists(Thinit.REP_PSION & nom_fichier) Then
            INFO = New System.IO.FileInfo(Thinit.REP_PSION & nom_fichier)
            ' An empty file holds no weighing, so it is removed both from disk and from the
            ' directory listing.
            If INFO.Length = 0 Then 'il faut le virer du repertoire
                System.IO.File.Delete(Thinit.REP_PSION & nom_fichier)
                Supprime_dans_repertoire(nom_fichier)
            Else
                Met_a_jour_repertoire(nom_fichier)
            End If
        End If

    End Sub

    Private Sub FRM_pesee_int_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim fs As System.IO.FileStream
        Dim br As System.IO.BinaryReader
        Dim bw As System.IO.BinaryWriter
        Dim i As Int16


        Thinit.Travail = "PESEEINT" 'par precaution
        LBL_puce.Visible = True

        ' Name is "PI", the date as six digits in day, month, year order, a dot, then the band
        ' number.
        nom_fichier = "PI" & Format(Thinit.DATE_ACTIVE, "ddMMyy") & "." & Thinit.NO_BANDE_ACTIVE

        NUM_baby.Text = 0
        NUM_poids.Text = ""

        Nb_P = 0

        'Creation si possible du fichier
        If Not System.IO.File.Exists(Thinit.REP_PSION & nom_fichier) And System.IO.File.Exists(Thinit.REP_PSION & "PETITS." & Thinit.NO_BANDE_ACTIVE) Then

            fs = System.IO.File.Open(Thinit.REP_PSION & nom_fichier, System.IO.FileMode.Create, System.IO.FileAccess.Write)
            bw = New System.IO.BinaryWriter(fs)

            fs = System.IO.File.Open(Thinit.REP_PSION & "PETITS." & Thinit.NO_BANDE_ACTIVE, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            br = New System.IO.BinaryReader(fs)

            Dim np As Int16 = 0
            Dim XP As TypPorteeDetail2
            Dim k As Int16 = 0

            Nb_P = 0

            While fs.Position < fs.Length

                ' Each PETITS record is read as 25 slots. Each slot with a nonzero number becomes
                ' one weighing record, numbered in sequence across all records, so empty slots
                ' leave no gaps in the numbering.
                np = np + 1 ' On va sur le petit suivant lu dans le fichier
                XP = TypPorteeDetail2.GetInstance(br, np)
                k = 1
                Do
                    If Val(XP(k)) <> 0 Then
                        Enr_pesee_int = New TypPeseeInt
                        Nb_P = Nb_P + 1
                        Enr_pesee_int.NumPetit = XP(k)
                        Enr_pesee_int.NumPuce = XP.NumPuce(k)
                        Enr_pesee_int.PutInstance(bw, Nb_P)
                    End If
                    k += 1
                Loop Until k > 25

            End While

            bw.Close()
            br.Close()

        End If
        'Fin creation si possible du fichier
        If System.IO.File.Exists(Thinit.REP_PSION & nom_fichier) Then

            fs = System.IO.File.Open(Thinit.REP_PSION & nom_fichier, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            br = New System.IO.BinaryReader(fs)

            i = 0
            Thinit.TPESEEINT = Nothing

            ' Slot 0 stays empty and the array grows by one per record read, so record i lands in
            ' TPESEEINT(i).
            ReDim Thinit.TPESEEINT(1)
            While fs.Position < fs.Length
                i = i + 1
                ReDim Preserve Thinit.TPESEEINT(i)
                Thinit.TPESEEINT(i) = TypPeseeInt.GetInstance(br, i)
            End While

            Nb_P = i
            br.Close()

        Else
            ' With no file there is a single blank record at index 1 and Nb_P stays 0, so both
            ' paging buttons end up hidden.
            Thinit.TPESEEINT = Nothing
            ReDim Thinit.TPESEEINT(1)
            Thinit.TPESEEINT(1) = New TypPeseeInt
        End If

        'on ecrase le fichier repertoire avec le contenu du fichier binaire
        Met_a_jour_repertoire(nom_fichier)

        Page = 1
        Prepare_ecran()

    End Sub

    Private Sub CMD_allera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_allera.Click

        Dim Tampon As String
        Dim i As Int16
        Dim j As Integer
        Dim rep As New FRM_inputBx

        ' Saves before the prompt so that jumping to another petit does not lose the current
        ' weight.
        Enregistre_ecran()

        rep.LBL_question.Text = "No de petit ?"
        rep.ShowDialog()
        Tampon = rep.NUM_valeur.Text

        If Tampon = "" Then
            Exit Sub
        Else
            ' Val of non-numeric input is 0, so letters and zero are both rejected.
            If Val(Tampon) = 0 Then
                MessageBox.Show("Entrez un no valide !")
                Exit Sub
            End If
            ' Rebuilds the full petit number from the band. For rabbits the whole band number goes
            ' before the typed number, completed to 4 characters. For other species the prefix is
            ' the band's first character, a "0" and its last two characters, with the number
            ' completed to 3. Band "512" therefore gives the prefix "5012".
            If Thinit.ESPECE = "LAPINS" Then
                Tampon = Thinit.NO_BANDE_ACTIVE & Complete_gauche(Tampon, 4, "0"c)
            Else
                Tampon = Microsoft.VisualBasic.Left(Thinit.NO_BANDE_ACTIVE, 1) & "0" & Microsoft.VisualBasic.Right(Thinit.NO_BANDE_ACTIVE, 2) & Complete_gauche(Tampon, 3, "0"c)
            End If
            j = Val(Tampon)
            i = Recherche_petit(j)
            If i <> 0 Then
                Page = i
                Prepare_ecran()
            Else
                MessageBox.Show("Petit inconnu !")
            End If
        End If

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

    Private Sub NUM_baby_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_baby.KeyPress

        ' Escape saves only when a nonzero petit number is on screen, then closes. The Closing
        ' handler saves once more.
        If Asc(e.KeyChar) = 27 Then
            If Val(NUM_baby.Text) <> 0 Then
                Enregistre_ecran()
            End If
            Me.Close()
        End If

        ' Enter moves to the next control, not to the next page.
        If Asc(e.KeyChar) = 13 Then
            Controle_suivant(sender)
            Exit Sub
        End If

    End Sub

    Private Sub NUM_poids_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_poids.KeyPress

        If Asc(e.KeyChar) = 27 Then
            If Val(NUM_baby.Text) <> 0 Then
                Enregistre_ecran()
            End If
            Me.Close()
        Else
            ' Enter saves and, when there is a next page, moves to it. On the last page the weight
            ' is saved and the screen stays where it is.
            If Val(NUM_baby.Text) <> 0 Then
                If Asc(e.KeyChar) = 13 Then
                    Enregistre_ecran()
                    If CMD_suivant.Visible = True Then
                        Page_suivante()
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub NUM_poids_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids.LostFocus

        If Val(NUM_baby.Text) <> 0 Then
            Enregistre_ecran()
        End If

        ' Unless MODELE_BALANCE is "_Aucune", the serial reading started in NUM_poids_GotFocus is
        ' stopped when the weight box loses focus.
        If Thinit.MODELE_BALANCE <> "_Aucune" Then
            Fermer_lecture_serie(FRM_menu.SEP_poids)
        End If

    End Sub

    Private Sub MNU_calculette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click

        Calc.ShowDialog()

    End Sub

    Private Sub NUM_poids_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids.GotFocus

        ' Starts serial reading with NUM_poids and FRM_menu.SEP_poids each time the weight box
        ' takes focus. NUM_poids_LostFocus stops it again.
        If Thinit.MODELE_BALANCE <> "_Aucune" Then
            Lecture_serie(NUM_poids, FRM_menu.SEP_poids)
        End If

    End Sub

End Class

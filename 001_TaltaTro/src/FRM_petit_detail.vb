''' <summary>
''' Lets the user step through the young animals of page iPage of TIDENT one at a time, entering a
''' number, a sex code and, when chip identification is on, a chip number. Prepare_ecran loads the
''' slot at iRang into the fields and Enregistre_ecran writes them back; every move saves first,
''' then changes iRang and reloads, so edits are kept. iRang stays 0 until the first activation.
''' Closing after a Yes saves the current animal, packs the nonzero identifiers to the front of
''' slots 1 to 25 and stores their count in NbPetitsId.
''' </summary>
Public Class FRM_petit_detail

    ''' <summary>
    ''' Current animal position, 1-based once shown; 0 means the form has not yet been activated.
    ''' </summary>
    Dim iRang As Int16

    Private Sub Enregistre_ecran()
        ' Val turns the text into a number, so blank or non-numeric input becomes 0 and clears the
        ' slot below.
        NUM_petit.Text = Val(NUM_petit.Text)
        If CInt(NUM_petit.Text) <> 0 Then
            If ESPECE = "LAPINS" Then
                ' The identifier is the active band followed by the animal number zero-padded to
                ' LONGUEUR_CODE_PETIT digits.
                TIDENT(iPage)(iRang) = NO_BANDE_ACTIVE & ThChaine.Complete_gauche(NUM_petit.Text, LONGUEUR_CODE_PETIT, "0"c)
            Else
                ' For other species the band's first character, a "0" and its last two characters
                ' come before a three-digit number: band "123" with animal 7 gives "1023007".
                TIDENT(iPage)(iRang) = Strings.Left(NO_BANDE_ACTIVE, 1) & "0" & Strings.Right(NO_BANDE_ACTIVE, 2) & ThChaine.Complete_gauche(NUM_petit.Text, 3, "0"c)
            End If
            ' Only sex code 2 means female; any other value, blank included, is saved as male.
            If Val(NUM_Sexe_petit.Text) = 2 Then
                TIDENT(iPage).SexePetit(iRang) = "F"c
            Else
                TIDENT(iPage).SexePetit(iRang) = "M"c
            End If
            TIDENT(iPage).NumPuce(iRang) = Trim(NUM_puce.Text)
        Else
            ' A zero number clears only the identifier; this slot's sex and chip keep their old
            ' values, and the slot is dropped when the form closes.
            TIDENT(iPage)(iRang) = 0
        End If
    End Sub

    Private Sub Page_precedente()
        Enregistre_ecran()
        iRang = iRang - 1
        Prepare_ecran()
    End Sub

    Private Sub Page_suivante()
        Enregistre_ecran()
        iRang = iRang + 1
        Prepare_ecran()
    End Sub

    Private Sub Prepare_ecran()
        ' Position over the count typed in TXT_sevres, e.g. "Petit 3 / 8".
        LBL_titre_form.Text = "Petit " & iRang & " / " & TXT_sevres.Text
        Dim sTemp As String
        If ESPECE = "LAPINS" Then
            ' Str$ puts a leading space before a positive number, which Trim$ removes; only the
            ' trailing digits are shown, so 1023007 shows as "007" and an empty slot as "0".
            sTemp = Trim$(Strings.Right(Str$(TIDENT(iPage)(iRang)), LONGUEUR_CODE_PETIT))
        Else
            sTemp = Trim$(Strings.Right(Str$(TIDENT(iPage)(iRang)), 3))
        End If
        NUM_petit.Text = sTemp
        If TIDENT(iPage).SexePetit(iRang) = "F" Then
            NUM_Sexe_petit.Text = 2
        Else
            NUM_Sexe_petit.Text = 1
        End If
        NUM_puce.Text = Trim(TIDENT(iPage).NumPuce(iRang))
        ' Hiding the buttons at either end keeps iRang between 1 and the TXT_sevres count, because
        ' the keyboard paths check the same visibility before moving.
        If iRang > 1 Then
            CMD_precedent.Visible = True
            Me.Refresh()
        Else
            CMD_precedent.Visible = False
            Me.Refresh()
        End If
        If iRang < Val(TXT_sevres.Text) Then
            CMD_suivant.Visible = True
            Me.Refresh()
        Else
            CMD_suivant.Visible = False
            Me.Refresh()
        End If
        If NUM_petit.Visible Then
            NUM_petit.Focus()
        End If
    End Sub

    Private Sub FRM_petit_detail_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' The first activation starts at animal 1. Later ones, after the calculator or a No to
        ' the quit prompt, keep the screen as it is.
        If iRang = 0 Then
            iRang = 1
            Prepare_ecran()
        End If
    End Sub

    Private Sub FRM_petit_detail_Closing( _
        ByVal sender As Object, _
        ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim No_ligne As Int16
        Dim Col_ligne As Int16
        Dim iColonne As Int16

        ' Escape, Enter on the last field and the close button all end here; No cancels the close
        ' and the screen stays as it is.
        If MessageBox.Show("Voulez-vous quitter ?", "", _
            MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question, _
            MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            Enregistre_ecran()
            ' purge des colonnes vides
            iColonne = 0
            For No_ligne = 1 To 25
                If TIDENT(iPage)(No_ligne) <> 0 Then iColonne = iColonne + 1
            Next
            If iColonne <> 0 Then
                No_ligne = 1
                ' Each of the first iColonne slots that holds zero gets everything above it
                ' shifted down one, sex and chip included, until a nonzero identifier arrives; one
                ' always does because iColonne of them exist. For slots 0,5,0,7, slot 1 takes 5,
                ' then slot 2 takes 7.
                While No_ligne <= iColonne
                    While TIDENT(iPage)(No_ligne) = 0
                        For Col_ligne = No_ligne To 24
                            TIDENT(iPage)(Col_ligne) = TIDENT(iPage)(Col_ligne + 1)
                            TIDENT(iPage).SexePetit(Col_ligne) = TIDENT(iPage).SexePetit(Col_ligne + 1)
                            TIDENT(iPage).NumPuce(Col_ligne) = TIDENT(iPage).NumPuce(Col_ligne + 1)
                        Next
                    End While
                    No_ligne = No_ligne + 1
                End While
            End If
            TIDENT(iPage).NbPetitsId = iColonne
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub FRM_petit_detail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The Enter-key handlers rely on this visibility to decide whether the chip field is the
        ' last one.
        If IDENTIFICATION_PUCE = True Then
            NUM_puce.Visible = True
            LBL_puce.Visible = True
        Else
            NUM_puce.Visible = False
            LBL_puce.Visible = False
        End If
    End Sub

    Private Sub NUM_petit_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_petit.KeyPress
        ' Escape (27) asks to quit; Enter (13) moves on to the next field.
        If Asc(e.KeyChar) = 27 Then
            Me.Close()
        ElseIf Asc(e.KeyChar) = 13 Then
            Fichier.Controle_suivant(sender)
        End If
    End Sub

    Private Sub NUM_puce_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_puce.KeyPress
        If Asc(e.KeyChar) = 27 Then
            Me.Close()
        ElseIf Asc(e.KeyChar) = 13 Then
            ' Enter in the chip field moves to the next animal, or closes on the last one.
            If CMD_suivant.Visible Then
                Page_suivante()
            Else
                Me.Close()
            End If
        End If
    End Sub

    Private Sub NUM_Sexe_petit_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_Sexe_petit.KeyPress
        If Asc(e.KeyChar) = 27 Then
            Me.Close()
        ElseIf Asc(e.KeyChar) = 13 Then
            ' Without a visible chip field the sex field is the last one, so Enter advances or
            ' closes here.
            If NUM_puce.Visible Then
                Fichier.Controle_suivant(sender)
            ElseIf CMD_suivant.Visible Then
                Page_suivante()
            Else
                Me.Close()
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

    Private Sub FRM_petit_detail_KeyDown( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, _
                                                              CMD_fermer.KeyDown, _
                                                              CMD_suivant.KeyDown, _
                                                              NUM_petit.KeyDown, _
                                                              NUM_puce.KeyDown, _
                                                              NUM_Sexe_petit.KeyDown, _
                                                              CMD_precedent.KeyDown, _
                                                              TXT_sevres.KeyDown
        Dim cTypeCTRL As String
        ' Keeps only the short type name after the last dot, to tell buttons from input fields.
        cTypeCTRL = Mid$(sender.GetType.ToString, InStrRev(sender.GetType.ToString, ".") + 1)
        ' On buttons Left and Right are not handled; on input fields they page between animals,
        ' guarded by the same button visibility as the clicks.
        If cTypeCTRL = "Button" Or cTypeCTRL = "ButtonKeySensitive" Then
            Select Case e.KeyCode
                Case Keys.Up
                    Fichier.Controle_precedent(sender)
                Case Keys.Down
                    Fichier.Controle_suivant(sender)
                Case Keys.F2
                    ' The calculator is modal; returning reactivates the form, and Activated
                    ' leaves the screen alone because iRang is no longer 0.
                    Calc.ShowDialog()
                Case Keys.Escape
                    Me.Close()
            End Select
        Else
            Select Case e.KeyCode
                Case Keys.Up
                    Fichier.Controle_precedent(sender)
                Case Keys.Down
                    Fichier.Controle_suivant(sender)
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

''' <summary>
''' Lets the user pick a location (building, room and cage or pen) by typing it or scanning a
''' barcode, checks it against the building and room lists in Thinit, then looks it up in the record
''' table chosen by Thinit.PROVENANCE. The result is reported through Me.Tag: Load sets it to "0", a
''' successful lookup sets it to the 1-based index of the first matching record, and it goes back to
''' "0" on Escape or when the validated location equals the one shown when the form opened. The
''' *_avant boxes hold that starting location for the final comparison. Enter and both barcode paths
''' lead into BUT_valider_Click, which closes the form on every path that does not show an error
''' message.
''' </summary>
Public Class FRM_deplacer

    ''' <summary>
    ''' One handler serves the form and its four entry boxes, so sender is whichever of them raised
    ''' the key, and that control is what Up and Down hand to Controle_precedent and
    ''' Controle_suivant.
    ''' </summary>
    Private Sub Deplacer_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown, NUM_batiment.KeyDown, NUM_cage.KeyDown, TBX_code_barre.KeyDown, NUM_salle.KeyDown
        'rajout procedure fleches haut/bas
        Select Case e.KeyCode
            Case Keys.Up
                Controle_precedent(sender)
            Case Keys.Down
                Controle_suivant(sender)
            ' Escape forces Tag back to "0" so that closing here reports no move, even if a value
            ' was typed.
            Case Keys.Escape
                Me.Tag = "0"
                Me.Close()
            Case Keys.Enter
                'rajout procedure Enter
                If NUM_salle.Focused = True Or NUM_batiment.Focused = True Then
                    Controle_suivant(sender)
                ElseIf TBX_code_barre.Focused = True Then
                    ' A bare number in the barcode box is taken as a cage only when building and
                    ' room are both hidden, meaning Load has fixed them to the single entries of
                    ' their lists. Otherwise, or if the text is not numeric, Enter in this box
                    ' does nothing.
                    If NUM_salle.Visible = False And NUM_batiment.Visible = False Then
                        If IsNumeric(TBX_code_barre.Text) = True Then
                            ' Val turns, for example, "45" into 45. The box is cleared before
                            ' validating, so a failed lookup leaves it empty.
                            NUM_cage.Text = Val(TBX_code_barre.Text)
                            TBX_code_barre.Text = ""
                            ' The KeyEventArgs is passed as the plain EventArgs parameter, which
                            ' BUT_valider_Click never reads.
                            BUT_valider_Click(sender, e)
                        End If
                    End If
                Else
                    BUT_valider_Click(sender, e)
                End If
            Case Keys.F2
                Calc.ShowDialog()
        End Select


    End Sub

    Private Sub FRM_deplacer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' "0" is the default result, kept if the form is closed without a successful change.
        Me.Tag = "0"
        Positionne_ecran(Me)

        If Thinit.ESPECE = "PORCS" Then
            LBL_cage.Text = "Case :"
        Else
            LBL_cage.Text = "Cage :"
        End If

        ' The room box is shown only when the batch has several rooms. With one room it is filled
        ' from the first list entry and hidden.
        If Thinit.NB_SALLES_BANDE > 1 Then
            NUM_salle.Visible = True
            LBL_salle.Visible = True
        Else
            ' A room already set to a non-zero value is kept. Only an empty room (0) takes the
            ' default.
            If NUM_salle.Text = 0 Then
                NUM_salle.Text = Thinit.NO_SALLE_BANDE(1)
            End If
            NUM_salle.Visible = False
            LBL_salle.Visible = False
        End If
        If Thinit.NB_BATIMENTS_BANDE > 1 Then
            NUM_batiment.Visible = True
            NUM_batiment.Visible = True
        Else
            ' Same rule for the building: a non-zero preset value survives and 0 takes the first
            ' listed building.
            If NUM_batiment.Text = 0 Then
                NUM_batiment.Text = Thinit.NO_BATIMENT_BANDE(1)
            End If
            NUM_batiment.Visible = False
            LBL_batiment.Visible = False
        End If
        ' The snapshot is taken after the defaults above, so the closing comparison in
        ' BUT_valider_Click sees the filled-in values, not zeros.
        NUM_batiment_avant.Text = NUM_batiment.Text
        NUM_salle_avant.Text = NUM_salle.Text
        NUM_cage_avant.Text = NUM_cage.Text

        ' Initial focus goes to the first visible input in the order barcode, building, room,
        ' cage.
        If Thinit.UTILISATION_CODES_BARRES = True Then
            LBL_code_barre.Visible = True
            TBX_code_barre.Visible = True
            TBX_code_barre.Focus()
        ElseIf NUM_batiment.Visible = True Then
            NUM_batiment.Focus()
        ElseIf NUM_salle.Visible = True Then
            NUM_salle.Focus()
        Else
            NUM_cage.Focus()
        End If
    End Sub

    Private Sub NUM_cage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_cage.GotFocus
        ' Selecting the whole value means a typed digit replaces the old cage number instead of
        ' being appended.
        NUM_cage.SelectAll()
    End Sub

    Private Sub TBX_code_barre_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBX_code_barre.KeyUp
        ' An 11-character scan is split by position: characters 1 to 3 are the building, 4 to 6
        ' the room and 7 to 11 the cage. For example, "00100200045" gives "001", "002" and
        ' "00045", which Val later reads as 1, 2 and 45.
        If TBX_code_barre.TextLength = 11 Then
            NUM_batiment.Text = Strings.Left(TBX_code_barre.Text, 3)
            NUM_salle.Text = Mid$(TBX_code_barre.Text, 4, 3)
            NUM_cage.Text = Mid$(TBX_code_barre.Text, 7, 5)
            ' The scan is cleared first so that the next keystroke starts a fresh barcode,
            ' whatever the validation result.
            TBX_code_barre.Text = ""
            BUT_valider_Click(sender, New System.EventArgs)
        End If
    End Sub


    Private Sub BUT_valider_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BUT_valider.Click
        Dim i As Short
        Dim numb_batiment As Short
        Dim numb_salle As Short
        Dim numc_cage As Short
        Dim utb_change_cage As TypChangeCage

        ' Assigning a Val of 32768 or more to a Short would overflow, so such values are replaced
        ' by 0. For the building, that 0 then triggers the "incorrect" message below.
        If Val(NUM_batiment.Text) < 32768 Then
            numb_batiment = Val(NUM_batiment.Text)
        Else
            numb_batiment = 0
        End If
        If Val(NUM_salle.Text) < 32768 Then
            numb_salle = Val(NUM_salle.Text)
        Else
            numb_salle = 0
        End If
        If Val(NUM_cage.Text) < 32768 Then
            numc_cage = Val(NUM_cage.Text)
        Else
            numc_cage = 0
        End If

        If numb_batiment = 0 Then
            MessageBox.Show("No de batiment incorrect !")
            Exit Sub
        Else
            Dim ok As Boolean = False
            Dim i_bande As Short = 1
            ' Linear search of NO_BATIMENT_BANDE over indexes 1 to NB_BATIMENTS_BANDE. The loop
            ' stops at the first equal entry, and the building is accepted only if one exists.
            Do While Not ok And i_bande <= Thinit.NB_BATIMENTS_BANDE
                If numb_batiment = Thinit.NO_BATIMENT_BANDE(i_bande) Then ok = True Else i_bande = i_bande + 1
            Loop
            If ok = False Then
                MessageBox.Show("No de batiment inconnu !")
                Exit Sub
            End If
        End If

        ' The zero test reads the text, while the list search below uses the converted Short
        ' numb_salle.
        If Val(NUM_salle.Text) = 0 Then
            MessageBox.Show("No de salle incorrect !")
            Exit Sub
        Else
            Dim ok As Boolean = False
            Dim i_bande As Short = 1
            Do While Not ok And i_bande <= Thinit.NB_SALLES_BANDE
                If numb_salle = Thinit.NO_SALLE_BANDE(i_bande) Then ok = True Else i_bande = i_bande + 1
            Loop
            If ok = False Then
                MessageBox.Show("No de salle inconnu !")
                Exit Sub
            End If
        End If

        ' A zero cage is refused only when the cage box is visible.
        If Val(NUM_cage.Text) = 0 And NUM_cage.Visible = True Then
            If Thinit.ESPECE = "PORCS" Then
                MessageBox.Show("No de case incorrect !")
            Else
                MessageBox.Show("No de cage incorrect !")
            End If
            NUM_cage.Focus()
            Exit Sub
        End If


        ' Each recognised PROVENANCE scans its own table from index 1 for the first record whose
        ' cage, room and building all equal the entered ones. A miss shows the cage or pen message
        ' and returns to the cage box with the form still open.
        If Thinit.PROVENANCE = "SAILLIE" Then

            Dim ok As Boolean = False
            i = 1
            Do While Not ok And i <= Thinit.MAX

                If Thinit.TSAILLIE(i).NumCage = numc_cage And _
                        Thinit.TSAILLIE(i).NumSalle = numb_salle And _
                        Thinit.TSAILLIE(i).NumBatiment = numb_batiment Then
                    ok = True
                    ' Here and in the PALPATION branch, Tag receives the Short index itself, while
                    ' the later branches store it as text.
                    Me.Tag = i
                Else
                    i = i + 1
                End If
            Loop

            If ok = False Then
                If Thinit.ESPECE = "PORCS" Then
                    MessageBox.Show("No de case incorrect !")
                Else
                    MessageBox.Show("No de cage incorrect !")
                End If
                NUM_cage.Focus()
                Exit Sub
            End If
        ElseIf Thinit.PROVENANCE = "PALPATION" Then

            Dim ok As Boolean = False
            i = 1
            Do While Not ok And i <= Thinit.MAX

                If Thinit.TPALPATION(i).NumCage = numc_cage And _
                        Thinit.TPALPATION(i).NumSalle = numb_salle And _
                        Thinit.TPALPATION(i).NumBatiment = numb_batiment Then
                    ok = True
                    Me.Tag = i

                Else
                    i = i + 1
                End If
            Loop

            If ok = False Then
                If Thinit.ESPECE = "PORCS" Then
                    MessageBox.Show("No de case incorrect !")
                Else
                    MessageBox.Show("No de cage incorrect !")
                End If
                NUM_cage.Focus()
                Exit Sub
            End If
        ElseIf Thinit.PROVENANCE = "MISE-BAS" Then

            Dim ok As Boolean = False
            i = 1
            Do While Not ok And i <= Thinit.MAX

                If Thinit.TMISEBAS(i).NumCage = numc_cage And _
                        Thinit.TMISEBAS(i).NumSalle = numb_salle And _
                        Thinit.TMISEBAS(i).NumBatiment = numb_batiment Then
                    ok = True
                    ' Str prefixes a positive number with a space, so Str(7) is " 7" and Trim
                    ' leaves "7".
                    Me.Tag = Trim(Str(i))

                Else
                    i = i + 1
                End If
            Loop

            If ok = False Then
                If Thinit.ESPECE = "PORCS" Then
                    MessageBox.Show("No de case incorrect !")
                Else
                    MessageBox.Show("No de cage incorrect !")
                End If
                NUM_cage.Focus()
                Exit Sub
            End If
        ElseIf Thinit.PROVENANCE = "SEVRAGE" Then
            Dim ok As Boolean = False
            i = 1
            Do While Not ok And i <= Thinit.MAX

                If Thinit.TSEVRAGE(i).NumCage = numc_cage And _
                        Thinit.TSEVRAGE(i).NumSalle = numb_salle And _
                        Thinit.TSEVRAGE(i).NumBatiment = numb_batiment Then
                    ok = True
                    Me.Tag = Trim(Str(i))

                Else
                    i = i + 1
                End If
            Loop

            If ok = False Then
                If Thinit.ESPECE = "PORCS" Then
                    MessageBox.Show("No de case incorrect !")
                Else
                    MessageBox.Show("No de cage incorrect !")
                End If
                NUM_cage.Focus()
                Exit Sub
            End If
        ElseIf Thinit.PROVENANCE = "CHANGE_CAGE" Then
            Dim ok As Boolean = False
            i = 1
            ' For Each walks the whole TCHANGE_CAGE array, with no MAX bound. The counter i starts
            ' at 1 while the first element is at 0, so a match on element 0 yields Tag "1".
            For Each utb_change_cage In Thinit.TCHANGE_CAGE
                If utb_change_cage.NumCage = numc_cage And _
                        utb_change_cage.NumSalle = numb_salle And _
                        utb_change_cage.NumBatiment = numb_batiment Then
                    ok = True
                    Me.Tag = Trim(Str(i))
                    Exit For
                Else
                    i = i + 1
                End If
            Next utb_change_cage
            If ok = False Then
                If Thinit.ESPECE = "PORCS" Then
                    MessageBox.Show("No de case incorrect !")
                Else
                    MessageBox.Show("No de cage incorrect !")
                End If
                NUM_cage.Focus()
                Exit Sub
            End If
        ElseIf Thinit.PROVENANCE = "PESEE" Then
            Dim ok As Boolean = False
            i = 1
            ' Weighing tables are bounded by MAX_P rather than MAX.
            Do While Not ok And i <= Thinit.MAX_P

                If Thinit.TMESURE(i).NumCage = numc_cage And _
                        Thinit.TMESURE(i).NumSalle = numb_salle And _
                        Thinit.TMESURE(i).NumBatiment = numb_batiment Then
                    ok = True
                    Me.Tag = Trim(Str(i))

                Else
                    i = i + 1
                End If
            Loop

            If ok = False Then
                If Thinit.ESPECE = "PORCS" Then
                    MessageBox.Show("No de case incorrect !")
                Else
                    MessageBox.Show("No de cage incorrect !")
                End If
                NUM_cage.Focus()
                Exit Sub
            End If
        ElseIf Thinit.PROVENANCE = "PESEENG" Then
            Dim ok As Boolean = False
            i = 1
            Do While Not ok And i <= Thinit.MAX_P

                If Thinit.TPESEEENG(i).NumCage = numc_cage And _
                        Thinit.TPESEEENG(i).NumSalle = numb_salle And _
                        Thinit.TPESEEENG(i).NumBatiment = numb_batiment Then
                    ok = True
                    Me.Tag = Trim(Str(i))

                Else
                    i = i + 1
                End If
            Loop

            If ok = False Then
                If Thinit.ESPECE = "PORCS" Then
                    MessageBox.Show("No de case incorrect !")
                Else
                    MessageBox.Show("No de cage incorrect !")
                End If
                NUM_cage.Focus()
                Exit Sub
            End If
        ElseIf Thinit.PROVENANCE = "IDENTIFICATION PETIT" Then
            Dim ok As Boolean = False
            i = 1
            ' The identification table uses its own bound, MAX_ID.
            Do While Not ok And i <= Thinit.MAX_ID

                If Thinit.TIDENT(i).NumCage = numc_cage And _
                        Thinit.TIDENT(i).NumSalle = numb_salle And _
                        Thinit.TIDENT(i).NumBatiment = numb_batiment Then
                    ok = True
                    Me.Tag = Trim(Str(i))

                Else
                    i = i + 1
                End If
            Loop

            If ok = False Then
                If Thinit.ESPECE = "PORCS" Then
                    MessageBox.Show("No de case incorrect !")
                Else
                    MessageBox.Show("No de cage incorrect !")
                End If
                NUM_cage.Focus()
                Exit Sub
            End If
        ElseIf Thinit.PROVENANCE = "MORTCAGE" Then
            Dim ok As Boolean = False
            i = 1
            Do While Not ok And i <= Thinit.MAX

                If Thinit.TMORTCAGE(i).NumCage = numc_cage And _
                        Thinit.TMORTCAGE(i).NumSalle = numb_salle And _
                        Thinit.TMORTCAGE(i).NumBatiment = numb_batiment Then
                    ok = True
                    Me.Tag = Trim(Str(i))

                Else
                    i = i + 1
                End If
            Loop

            If ok = False Then
                If Thinit.ESPECE = "PORCS" Then
                    MessageBox.Show("No de case incorrect !")
                Else
                    MessageBox.Show("No de cage incorrect !")
                End If
                NUM_cage.Focus()
                Exit Sub
            End If
        ElseIf NUM_cage.Visible = False Then
            Me.Tag = "1"
        End If

        ' Any difference from the starting location closes with the index in Tag. For example, a
        ' form opened at 1/2/45 and validated at 1/3/45 closes on the room test.
        If numb_batiment <> Val(NUM_batiment_avant.Text) Then
            Me.Close()
        ElseIf numb_salle <> Val(NUM_salle_avant.Text) Then
            Me.Close()
        ElseIf numc_cage <> Val(NUM_cage_avant.Text) Then
            Me.Close()
        Else
            ' Validating the unchanged location reports no move, overriding any index just found.
            Me.Tag = "0"
            Me.Close()
        End If


    End Sub

    Private Sub BUT_annuler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BUT_annuler.Click
        ' Tag is still "0" here, because BUT_valider_Click changes it only on a path that also
        ' closes the form.
        Me.Close()
    End Sub

    Private Sub MNU_calculette_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        ' Same modal Calc dialog as F2 in the key handler.
        Calc.ShowDialog()
    End Sub
End Class

''' <summary>
''' Chooses the band and the working date before a band screen. The menu opens that screen only
''' when NO_BANDE_ACTIVE is not empty, so it is cleared on opening and set only by Valider.
''' </summary>
Public Class FRM_saisie_num_bande

    Private Sub FRM_saisie_num_bande_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim i As Integer

        NO_BANDE_ACTIVE = ""
        Positionne_ecran(Me)
        If NBR_BANDES = 0 Then
            MessageBox.Show("Aucune bande n'est chargee !")
            Me.Close()
            Exit Sub
        End If
        For i = 1 To NBR_BANDES
            CBX_bande.Items.Add(Str(NO_BANDE(i)))
        Next i
        DAT_date.Text = ToDate(Now)
    End Sub

    ''' <summary>
    ''' The date proposed is the band's planned date for the screen that follows, or today.
    ''' </summary>
    Private Sub CBX_bande_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBX_bande.SelectedIndexChanged
        Dim Rang As Integer = CBX_bande.SelectedIndex + 1
        Dim Date_prevue As Date = fromOldDate(0)

        If Rang < 1 Then Exit Sub
        Select Case CStr(Me.Tag)
            Case "SA"
                Date_prevue = DATE_SAILLIE(Rang)
            Case "PA"
                Date_prevue = DATE_PALPATION(Rang)
            Case "MB"
                Date_prevue = DATE_MISE_BAS(Rang)
            Case "SE"
                Date_prevue = DATE_SEVRAGE(Rang)
        End Select
        If Date_prevue = fromOldDate(0) Then Date_prevue = Now
        DAT_date.Text = ToDate(Date_prevue)
    End Sub

    Private Sub CMD_valider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_valider.Click
        If CBX_bande.SelectedIndex < 0 Then MessageBox.Show("Commencez par choisir une bande !") : Exit Sub
        If Not Est_une_date(DAT_date.Text) Then MessageBox.Show("Date incoherente !") : Exit Sub
        Dim Code As String = Renvoie_code_bande_3_car(NO_BANDE(CBX_bande.SelectedIndex + 1))
        ' Only the weighings of the band and of the gilts, and the stocks, do without the band's
        ' does (a band of fattening cages has none); Mort cage also reads the band's cage list.
        Select Case CStr(Me.Tag)
            Case "PO", "PP", "ST"
            Case Else
                If Not File.Exists(REP_PSION & "BANDE" & Code & ".DAT") Then MessageBox.Show("Fichier BANDE" & Code & ".DAT manquant !") : Exit Sub
                If CStr(Me.Tag) = "MC" And Not File.Exists(REP_PSION & "LCAGES." & Code) Then MessageBox.Show("Fichier LCAGES." & Code & " manquant !") : Exit Sub
        End Select

        RANG_BANDE_ACTIVE = CBX_bande.SelectedIndex + 1
        NO_BANDE_ACTIVE = Renvoie_code_bande_3_car(NO_BANDE(RANG_BANDE_ACTIVE))
        DATE_ACTIVE = ChaineToDate(DAT_date.Text)
        Me.Close()
    End Sub

    Private Sub CMD_abandon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_abandon.Click
        NO_BANDE_ACTIVE = ""
        Me.Close()
    End Sub

    Private Sub FRM_saisie_num_bande_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, CBX_bande.KeyDown, DAT_date.KeyDown, CMD_valider.KeyDown, CMD_abandon.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Calc.ShowDialog()
            Case Keys.Escape
                NO_BANDE_ACTIVE = ""
                Me.Close()
        End Select
    End Sub

    Private Sub MNU_calculette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Calc.ShowDialog()
    End Sub
End Class

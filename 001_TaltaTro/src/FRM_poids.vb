''' <summary>
''' Form for entering a litter weight and a doe weight, either by typing or from a scale. When
''' MODELE_BALANCE is not "_Aucune", focusing a weight field starts a serial read into that field
''' through FRM_menu.SEP_poids, and leaving the field closes that read. The form and the numeric
''' fields share one key handler for moving between fields, the calculator and closing.
''' </summary>
Public Class FRM_poids

    Dim Page As Short
    ''' <summary>
    ''' Set back to True when the form closes and cleared again on the next activation.
    ''' </summary>
    Private Rafraichir As Boolean = True 'Pour savoir si l'on doit rafraichir la page

    Private Sub NUM_poids_portee_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids_portee.GotFocus
        ' "_Aucune" means no scale, so the field is typed by hand.
        If MODELE_BALANCE <> "_Aucune" Then Lecture_serie(NUM_poids_portee, FRM_menu.SEP_poids)
    End Sub

    ''' <summary>
    ''' Enter moves forward like the down arrow, so values can be entered in sequence.
    ''' </summary>
    Private Sub Poids_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, NUM_poids_portee.KeyDown, NUM_poids_lapine.KeyDown, NUM_lapine.KeyDown
        Select Case e.KeyCode
            Case Keys.Up 'Flèche du haut
                Controle_precedent(CType(sender, Control))
            Case Keys.Down, Keys.Enter 'Flèche du bas
                Controle_suivant(CType(sender, Control))
            Case Keys.F2 'Calculette
                Calc.ShowDialog()
            Case Keys.Escape 'Quitte la standard
                Me.Close()
        End Select
    End Sub

    Private Sub FRM_poids_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        Travail = "POIDS"
        If Rafraichir Then Rafraichir = False
        ' Val turns a missing or non-numeric Tag into 0.
        Page = Val(Me.Tag)
    End Sub

    Private Sub FRM_poids_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Rafraichir = True
    End Sub

    Private Sub FRM_poids_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On CE every control moves down 25 pixels, so a control at Top 10 ends at 35.
        If OS_PPC = "CE" Then
            Dim i As Integer
            For i = 0 To Me.Controls.Count - 1
                Me.Controls.Item(i).Top += 25
            Next i

        End If
    End Sub

    Private Sub NUM_poids_lapine_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids_lapine.GotFocus
        ' Only the doe field sets QUEL_POIDS; focusing the litter field leaves it unchanged.
        QUEL_POIDS = 1
        If MODELE_BALANCE <> "_Aucune" Then Lecture_serie(NUM_poids_lapine, FRM_menu.SEP_poids)
    End Sub

    Private Sub BUT_annuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_annuler.Click
        Me.Close()
    End Sub

    Private Sub MNU_calculette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Calc.ShowDialog()
    End Sub

    'Ferme la connexion avec la balance
    Private Sub NUM_poids_lapine_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids_lapine.LostFocus
        If MODELE_BALANCE <> "_Aucune" Then Fermer_lecture_serie(FRM_menu.SEP_poids)
    End Sub


    Private Sub NUM_poids_portee_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUM_poids_portee.LostFocus
        ' Closes the port opened in GotFocus, so the next weight field can open it again.
        If MODELE_BALANCE <> "_Aucune" Then Fermer_lecture_serie(FRM_menu.SEP_poids)
    End Sub
End Class

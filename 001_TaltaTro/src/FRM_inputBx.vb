' A small prompt whose entered text is read from NUM_valeur after it closes; every exit simply
' closes the form, and only Cancel clears the text first, so an empty value signals cancellation.
Partial Public Class FRM_inputBx

    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        'Ajoutez la ligne d'initialisation à suivre après l'appel InitializeComponent()

    End Sub

    Private Sub BUT_ok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BUT_ok.Click
        Me.Close()
    End Sub

    Private Sub BUT_annuler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BUT_annuler.Click
        ' Clearing before closing is what lets the caller tell a cancel from a confirmed value.
        NUM_valeur.Text = ""
        Me.Close()
    End Sub

    Private Sub NUM_valeur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NUM_valeur.KeyPress
        ' Character code 13 is carriage return, so pressing Enter acts like OK and keeps the text.
        Select Case Asc(e.KeyChar)
            Case 13 'RETURN
                Me.Close()
        End Select

    End Sub

    Private Sub FRM_inputBx_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' Refocusing on each activation returns the cursor to the field after the Calc dialog
        ' closes.
        NUM_valeur.Focus()
    End Sub

    Private Sub FRM_inputBx_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        NUM_valeur.Focus()
    End Sub

    Private Sub MNU_calculette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Calc.ShowDialog()
    End Sub

    ''' <summary>
    ''' This handler is wired to the form and all three controls, so F2 and Escape work whichever
    ''' has focus; Escape closes without clearing the text.
    ''' </summary>
    Private Sub FRM_inputBx_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, BUT_ok.KeyDown, BUT_annuler.KeyDown, NUM_valeur.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Calc.ShowDialog()
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub
End Class

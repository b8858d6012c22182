''' <summary>
''' Shows a weight reading in NUM_poids by starting a serial read when the form loads and stopping
''' it when the form closes, with F2 or the menu opening Calc.
''' </summary>
Public Class FRM_aff_poids

    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

    End Sub

    Private Sub BUT_abandon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_abandon.Click
        ' Abandoning empties the field before closing, while Escape closes and leaves the shown
        ' value in place.
        NUM_poids.Text = ""
        Me.Close()
    End Sub

    Private Sub MNU_calculette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Calc.ShowDialog()
    End Sub

    Private Sub FRM_aff_poids_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        'fermer la lecture poids
        RecupSerie.Fermer_lecture_serie(FRM_menu.SEP_poids)
    End Sub

    ''' <summary>
    ''' Also wired to BUT_abandon so F2 and Escape still work while that button has focus.
    ''' </summary>
    Private Sub FRM_aff_poids_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, BUT_abandon.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Calc.ShowDialog()
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    Private Sub FRM_aff_poids_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'affichage des données poids
        NUM_poids.TextAlign = HorizontalAlignment.Center
        ' Paired with the Fermer_lecture_serie call on close, which takes the same
        ' FRM_menu.SEP_poids.
        RecupSerie.Lecture_serie(NUM_poids, FRM_menu.SEP_poids)
    End Sub
End Class

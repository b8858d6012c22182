' Shows a mother's litter history. On load it walks a chain of litter records in PORTEE.DAT,
' starting at the record number in ZLB_rang and following each record's next-record link until
' that link is 0. It adds one grid row per record. Only records with a nonzero birth count get
' count columns and add to the litter total shown in ZLB_portees. The mother number read at load
' is kept for the identity button, which opens FRM_infolap with it.
Imports System.IO
Partial Public Class FRM_fiche

    ''' <summary>
    ''' Set in Load from LBL_no_mere, so that label must be filled before the form is shown; Val
    ''' gives 0 for non-numeric text.
    ''' </summary>
    Private No_lapine As Integer

    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

    End Sub

    Private Sub FRM_fiche_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Positionne_ecran(Me)
        Me.No_lapine = Val(Trim(Me.LBL_no_mere.Text))

        Dim FicPortee As FileStream = File.Open(REP_PSION & "PORTEE.DAT", FileMode.Open, FileAccess.Read)
        Dim LecPortee As New BinaryReader(FicPortee)
        Dim FichePortee As TypFichPortee

        Dim NumBGLapine As Integer = Val(Me.ZLB_rang.Text)
        Dim NumLigne As Integer = 0
        Dim NbPortees As Integer = 0
        GRD_fiche.Columns.Add("No", 45, HorizontalAlignment.Left)
        GRD_fiche.Columns.Add("Nes", 45, HorizontalAlignment.Left)
        GRD_fiche.Columns.Add("Mts", 45, HorizontalAlignment.Left)
        GRD_fiche.Columns.Add("Elvs", 45, HorizontalAlignment.Left)
        GRD_fiche.Columns.Add("Sev", 45, HorizontalAlignment.Left)
        ' A starting record of 0 leaves the grid empty and shows "(0 portees)". Each pass adds
        ' exactly one row, so NumLigne always indexes the item just added.
        While NumBGLapine <> 0
            FichePortee = TypFichPortee.GetInstance(LecPortee, NumBGLapine)
            GRD_fiche.Items.Add(New ListViewItem(CStr(FichePortee.NumBande)))
            ' Records with no births, live or stillborn, show only the number column and do not
            ' count as a litter.
            If FichePortee.NbVifs + FichePortee.NbMortsNes <> 0 Then
                GRD_fiche.Items(NumLigne).SubItems.Add(Complete_gauche(CStr(FichePortee.NbVifs), 2, " "c))
                GRD_fiche.Items(NumLigne).SubItems.Add(Complete_gauche(CStr(FichePortee.NbMortsNes), 2, " "c))
                NbPortees += 1
                ' Raised count is live born plus adopted minus passed on minus eliminated, e.g. 8
                ' + 2 - 1 - 1 = 8.
                GRD_fiche.Items(NumLigne).SubItems.Add(Complete_gauche(CStr(FichePortee.NbVifs + FichePortee.NbAdoptes - FichePortee.NbPasses - FichePortee.NbElimines), 2, " "c))
                GRD_fiche.Items(NumLigne).SubItems.Add(Complete_gauche(CStr(FichePortee.NbSevres), 2, " "c))
            End If
            NumBGLapine = FichePortee.EnrSuivant
            NumLigne += 1
        End While
        Me.ZLB_portees.Text = "(" & CStr(NbPortees)
        ' Only exactly one litter takes the singular; zero uses the plural.
        If NbPortees = 1 Then
            Me.ZLB_portees.Text &= " portee)"
        Else
            Me.ZLB_portees.Text &= " portees)"

        End If
        LecPortee.Close()
    End Sub

    Private Sub BUT_identite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_identite.Click
        Dim NewForm As New FRM_infolap
        NewForm.LBL_titre_form.Text = "Infos mere"
        NewForm.LBL_no_mere.Text = Me.No_lapine
        NewForm.ShowDialog()
    End Sub

    Private Sub BUT_quitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_quitter.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The form and each of its controls share this handler, so F2 and Escape work whichever of
    ''' them has focus.
    ''' </summary>
    Private Sub FRM_fiche_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, GRD_fiche.KeyDown, BUT_quitter.KeyDown, BUT_identite.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Calc.ShowDialog()

            Case Keys.Escape
                Me.Close()

        End Select
    End Sub

    Private Sub MNU_calculette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Calc.ShowDialog()
    End Sub


End Class

' Displays one record read from IDENT.DAT and opens modal entry dialogs for it. Each time the form
' is activated, Rafraichit_infos finds the number shown in LBL_no_mere, loads the record into
' EnrFiche, and fills the fields. It turns exit, LSTSOUCH.DAT and incident codes into labels,
' using list files and the LST_CODE_INCID/LST_INCID tables. The incident arrow buttons step
' through CHO_incident and read that same EnrFiche. The menu handlers pass EnrFiche values to the
' dialogs and set the shared flags UNE_SEULE_SAISIE and DEPUIS_FICHE.
Option Strict On

Public Class FRM_infolap
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Record loaded by the latest successful refresh; the arrow buttons and the menu handlers all
    ''' read this copy rather than reloading the file.
    ''' </summary>
    Dim EnrFiche As TypFicheMere

    ''' <summary>
    ''' The same handler serves the form and five input controls, so F2 opens the calculator and Esc
    ''' closes the form from any of them.
    ''' </summary>
    Private Sub Infolap_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, NUM_cage.KeyDown, NUM_salle.KeyDown, DAT_date_sortie.KeyDown, TXT_incident.KeyDown, TXT_sortie.KeyDown
        Select Case e.KeyCode
            Case Keys.F2 'F2
                Calc.ShowDialog()
            Case Keys.Escape 'Esc
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Refreshing on every activation reloads the record after a modal dialog opened from the menu
    ''' closes and this form regains focus, so changes made there show up.
    ''' </summary>
    Private Sub FRM_infolap_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Rafraichit_infos()
    End Sub

    Public Sub Rafraichit_infos()
        Dim [lib] As String = ""
        Dim i As Short
        Dim trouve As Boolean
        Dim j As Short
        Dim num_cause As Short
        Dim fs As System.IO.FileStream
        Dim r As System.IO.StreamReader

        ' INCIDENT and CHANGE_CAGE disable only the cage menu, an empty value changes nothing, and
        ' any other value disables the whole actions menu.
        Select Case PROVENANCE
            Case Is = "INCIDENT"
                MNU_cage.Enabled = False
            Case Is = "CHANGE_CAGE"
                MNU_cage.Enabled = False
            Case Is = ""
                'rien

            Case Else
                MNU_actions.Enabled = False
        End Select

        ' Val yields 0 for text that does not start with a number.
        Dim num_lapine As Integer = CInt(Val(Trim(LBL_no_mere.Text)))

        j = recherche_rang_lapine(num_lapine, "I")

        ' When the search returns 0 nothing below runs, and every control keeps what the previous
        ' refresh put there. The age above is whole days from birth to today: for a birth 40 days
        ' ago it shows "(40 j)".
        If j <> 0 Then
            'On stocke la fiche mere dans EnrFiche
            EnrFiche = TypFicheMere.GetInstance(REP_PSION & "IDENT.DAT", idx_ident(j).Rang)

            'maj de l'age
            Me.LBL_age.Text = "(" & CStr(DateDiff("d", EnrFiche.dateNaissance, Today)) & " j)"
            Me.NUM_salle.Text = CStr(EnrFiche.NumSalle)
            Me.NUM_cage.Text = CStr(EnrFiche.NumCage)

            'Maj du poids a l'intro
            Me.TXT_poids_intro.Text = CStr(EnrFiche.PoidsIntro)

            ' Codes 1 to 3 only pick the label text. Any other value hides the exit controls, but
            ' the block below shows them again for every nonzero code.
            Select Case EnrFiche.CauseSortie
                Case 1
                    Me.LBL_date_sortie.Text = "Reformee le "
                Case 2
                    Me.LBL_date_sortie.Text = "Morte le "
                Case 3
                    Me.LBL_date_sortie.Text = "Eliminee le "
                Case Else
                    Me.TXT_sortie.Visible = False
                    Me.LBL_sortie.Visible = False
                    Me.DAT_date_sortie.Visible = False
                    Me.LBL_date_sortie.Visible = False
            End Select

            If EnrFiche.CauseSortie <> 0 Then
                Me.DAT_date_sortie.Visible = True
                Me.LBL_date_sortie.Visible = True
                Me.TXT_sortie.Visible = True
                Me.LBL_sortie.Visible = True
                Me.DAT_date_sortie.Text = CStr(EnrFiche.DateSortie)
                ' Code 1 reads LSTREFOR.DAT and 2 reads LSTMORTS.DAT. Every other nonzero code
                ' falls to LSTELIMI.DAT.
                Select Case EnrFiche.CauseSortie
                    Case Is = 1
                        fs = System.IO.File.Open(REP_PSION & "LSTREFOR.DAT", System.IO.FileMode.Open, System.IO.FileAccess.Read)
                    Case Is = 2
                        fs = System.IO.File.Open(REP_PSION & "LSTMORTS.DAT", System.IO.FileMode.Open, System.IO.FileAccess.Read)
                    Case Else
                        fs = System.IO.File.Open(REP_PSION & "LSTELIMI.DAT", System.IO.FileMode.Open, System.IO.FileAccess.Read)
                End Select

                r = New System.IO.StreamReader(fs)
                trouve = False
                ' The list file holds pairs of lines, a label then its numeric code. Reading stops
                ' at the first code equal to CauseSortiePrincipale (not CauseSortie). A code line
                ' that is not numeric makes CShort throw.
                Do While (r.Peek <> -1) And Not (trouve)
                    [lib] = r.ReadLine()
                    num_cause = CShort(r.ReadLine)
                    If num_cause = EnrFiche.CauseSortiePrincipale Then trouve = True
                Loop
                r.Close()

                ' On a miss [lib] still holds the last label read, so the text is cleared instead.
                If trouve Then
                    Me.TXT_sortie.Text = [lib]
                Else
                    Me.TXT_sortie.Text = ""
                End If
            End If

            ' The strain row appears only when the code is nonzero and the list file exists. It
            ' uses the same label/code line pairs as the exit lists.
            If EnrFiche.CodeSouche <> 0 And System.IO.File.Exists(REP_PSION & "LSTSOUCH.DAT") = True Then
                num_cause = CShort(EnrFiche.CodeSouche)
                trouve = False
                fs = System.IO.File.Open(REP_PSION & "LSTSOUCH.DAT", System.IO.FileMode.Open, System.IO.FileAccess.Read)
                r = New System.IO.StreamReader(fs)
                trouve = False
                Do While (r.Peek <> -1) And Not (trouve)
                    [lib] = r.ReadLine()
                    num_cause = CShort(r.ReadLine)
                    If num_cause = EnrFiche.CodeSouche Then trouve = True
                Loop
                r.Close()
                If trouve Then
                    Me.TXT_souche.Text = [lib]
                Else
                    Me.TXT_souche.Text = ""
                End If
                Me.TXT_souche.Visible = True
                Me.LBL_souche.Visible = True
            Else
                Me.TXT_souche.Visible = False
                Me.LBL_souche.Visible = False
            End If

            'recherche derniere cause d'incident
            'les causes d'incident ne peuvent pas etre modifiees
            'donc l'ordre a l'interieur du fichier ne peut etre modifie
            'donc le premier incident est le fichier est le dernier
            Me.TXT_incident.Visible = False
            Me.TBX_incident.Visible = False
            Me.LBL_incident.Visible = False
            Me.CHO_incident.Visible = False
            Me.LBL_date_incident.Visible = False
            Me.CMD_incident_left.Visible = False
            Me.CMD_incident_right.Visible = False
            ' Clearing first stops repeated activations from appending the same incidents again.
            CHO_incident.Items.Clear()

            Dim num_incident As Short
            ' The record has ten incident slots, and a zero code marks an empty one.
            For num_incident = 0 To 9
                If EnrFiche.NumeroIncident(num_incident) <> 0 Then
                    'on recherche le libelle de l incident
                    trouve = False
                    i = 0
                    ' The bound is inclusive, so LST_CODE_INCID must have at least
                    ' NB_CAUSES_INCIDENT + 1 entries. When the code is not listed, i ends at
                    ' NB_CAUSES_INCIDENT + 1 and trouve stays False.
                    While Not trouve And i <= NB_CAUSES_INCIDENT
                        If LST_CODE_INCID(i) = EnrFiche.NumeroIncident(num_incident) Then
                            trouve = True
                        Else
                            i += 1S
                        End If
                    End While

                    ' Every non-empty slot gets one item, known code or not.
                    CHO_incident.Items.Add(New ItemData(EnrFiche.NumeroIncident(num_incident), EnrFiche(num_incident).ToString))

                    ' Only the right arrow is shown, because the display starts at the first item.
                    ' With a single item, pressing it moves nothing.
                    Me.TXT_incident.Visible = True
                    Me.TBX_incident.Visible = True
                    Me.LBL_incident.Visible = True
                    Me.CHO_incident.Visible = True
                    Me.LBL_date_incident.Visible = True
                    Me.CMD_incident_right.Visible = True
                    ' Only slot 0 fills the initial selection and text. If slot 0 is empty, no
                    ' item is selected even when later slots hold incidents.
                    If num_incident = 0 Then
                        CHO_incident.SelectedIndex = 0
                        Me.TBX_incident.Text = EnrFiche(num_incident).ToString
                        If trouve Then
                            ' The label is the part of the table entry before the first "~", so
                            ' "ABC~XYZ" gives "ABC". An entry with no "~" makes InStr return 0,
                            ' and Left then gets -1 and throws.
                            Me.TXT_incident.Text = Microsoft.VisualBasic.Left(LST_INCID(i), InStr(LST_INCID(i), "~") - 1)
                        Else
                            Me.TXT_incident.Text = ""
                        End If
                    End If
                End If
            Next
        End If

    End Sub

    Private Sub FRM_infolap_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Positionne_ecran(Me)
    End Sub

    Private Sub CMD_quitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_quitter.Click
        Me.Close()
    End Sub

    Private Sub CMD_incident_left_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_incident_left.Click
        Dim num_cause As Short
        ' SelectedIndex is used directly as the slot index here and below. Items line up with
        ' slots only while the non-empty slots run contiguously from slot 0.
        If CHO_incident.SelectedIndex > 0 Then
            CHO_incident.SelectedIndex -= 1I

            Me.TBX_incident.Text = EnrFiche(CShort(CHO_incident.SelectedIndex)).ToString
            Me.CMD_incident_right.Visible = True
            If CHO_incident.SelectedIndex = 0 Then Me.CMD_incident_left.Visible = False
        End If
        ' The code is looked up even when the index did not move, which rewrites the same label.
        num_cause = CShort(EnrFiche.NumeroIncident(CShort(CHO_incident.SelectedIndex)))

        Dim i As Integer
        Dim trouve As Boolean = False
        i = 0
        While Not trouve And i <= NB_CAUSES_INCIDENT
            If LST_CODE_INCID(i) = num_cause Then
                trouve = True
            Else
                i += 1
            End If
        End While

        ' Unlike the refresh, a code missing from the table leaves the previous label in place
        ' instead of clearing it.
        If trouve Then
            TXT_incident.Text = Microsoft.VisualBasic.Left(LST_INCID(i), InStr(LST_INCID(i), "~") - 1)
        End If
    End Sub

    Private Sub CMD_incident_right_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_incident_right.Click
        Dim num_cause As Short
        ' This mirrors the left arrow: step forward unless already on the last item, then hide
        ' this button at the end.
        If CHO_incident.SelectedIndex < CHO_incident.Items.Count - 1 Then
            CHO_incident.SelectedIndex += 1I

            Me.TBX_incident.Text = EnrFiche(CShort(CHO_incident.SelectedIndex)).ToString
            Me.CMD_incident_left.Visible = True
            If CHO_incident.SelectedIndex = CHO_incident.Items.Count - 1 Then Me.CMD_incident_right.Visible = False
        End If
        ' As with the left arrow, the slot read is the one at the current SelectedIndex.
        num_cause = CShort(EnrFiche.NumeroIncident(CShort(CHO_incident.SelectedIndex)))

        Dim i As Integer
        Dim trouve As Boolean = False
        i = 0
        While Not trouve And i <= NB_CAUSES_INCIDENT
            If LST_CODE_INCID(i) = num_cause Then
                trouve = True
            Else
                i += 1
            End If
        End While

        If trouve Then
            TXT_incident.Text = Microsoft.VisualBasic.Left(LST_INCID(i), InStr(LST_INCID(i), "~") - 1)
        End If
    End Sub

    Private Sub MNU_incident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_incident.Click
        Dim modif_incident As New FRM_incident
        modif_incident.NUM_lapine.Text = CStr(EnrFiche.NumFemelle)
        modif_incident.DAT_incident.Text = CStr(DATE_ACTIVE)
        ' Both flags are shared state read elsewhere. Only DEPUIS_FICHE is reset after the dialog
        ' returns; UNE_SEULE_SAISIE stays True.
        UNE_SEULE_SAISIE = True
        DEPUIS_FICHE = True
        modif_incident.ShowDialog()
        ' ShowDialog blocks until the dialog closes, so the flag stays True for its whole
        ' lifetime.
        DEPUIS_FICHE = False
    End Sub

    Private Sub MNU_sortie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_sortie.Click
        Dim modif_sortie As New FRM_sortie
        ' The sortie dialog gets the record's number, cage, salle and batiment, while the incident
        ' and cage dialogs get only the number.
        modif_sortie.NUM_lapine.Text = CStr(EnrFiche.NumFemelle)
        modif_sortie.NUM_cage.Text = CStr(EnrFiche.NumCage)
        modif_sortie.NUM_salle.Text = CStr(EnrFiche.NumSalle)
        modif_sortie.NUM_batiment.Text = CStr(EnrFiche.NumBatiment)
        UNE_SEULE_SAISIE = True
        DEPUIS_FICHE = True
        modif_sortie.ShowDialog()
        DEPUIS_FICHE = False
    End Sub

    Private Sub MNU_cage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_cage.Click
        Dim modif_cage As New FRM_change_cage
        modif_cage.NUM_lapine.Text = CStr(EnrFiche.NumFemelle)

        ' Same flag sequence as the other menu dialogs, with DEPUIS_FICHE cleared once the modal
        ' call returns.
        UNE_SEULE_SAISIE = True
        DEPUIS_FICHE = True
        modif_cage.ShowDialog()
        DEPUIS_FICHE = False
    End Sub

    Private Sub MNU_calculette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Calc.ShowDialog()
    End Sub
End Class

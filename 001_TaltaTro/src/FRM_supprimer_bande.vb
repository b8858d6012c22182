' Lets the user pick a band from a combo box and delete it after a Yes/No confirmation. The combo
' is filled from NO_BANDE entries 1 to NBR_BANDES on each activation and again after a successful
' deletion, so a combo position plus one gives the band's rank in NO_BANDE. The deletion itself is
' done by Supprimer_bande. The form closes once NBR_BANDES reaches zero, F2 or the menu opens
' Calc, and Escape closes the form.
Imports System.Data.OleDb
Imports System.Convert

Public Class FRM_supprimer_bande


    ''' <summary>
    ''' Runs on each activation, so the list matches NO_BANDE as it is when the form comes to the
    ''' front. Str puts a leading space before a positive number, so band 12 shows as " 12".
    ''' </summary>
    Private Sub FRM_supprimer_bande_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim i As Integer
        With Me
            .CBX_bande.Items.Clear()
            For i = 1 To NBR_BANDES
                .CBX_bande.Items.Add(Str(NO_BANDE(i)))
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Wired to the form, the combo and both buttons, so F2 and Escape work whichever of them has
    ''' focus.
    ''' </summary>
    Private Sub FRM_supprimer_bande_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, CMD_supprimer.KeyDown, CBX_bande.KeyDown, CMD_abandon.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Calc.ShowDialog()
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    Private Sub FRM_supprimer_bande_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' When OS_PPC is "CE", every control on the form moves down by 25.
        If OS_PPC = "CE" Then
            Dim i As Integer
            For i = 0 To Me.Controls.Count - 1
                Me.Controls.Item(i).Top = Me.Controls.Item(i).Top + 25
            Next i
        End If
    End Sub

    Private Sub CMD_abandon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_abandon.Click
        Me.Close()
    End Sub
    Private Sub CMD_supprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_supprimer.Click
        If CBX_bande.Text = "" Then MessageBox.Show("Commencez par choisir une bande !") : Exit Sub

        ' Combo items are added in NO_BANDE order starting at index 1, which is why 1 is added to
        ' the zero-based SelectedIndex.
        RANG_BANDE_ACTIVE = CBX_bande.SelectedIndex + 1   'le rang
        ' NO_BANDE_ACTIVE is set before the confirmation, so it keeps its new value even if the
        ' user answers No. Example: band 1234 gives "1" & "34" = "134", and band 7 of a species
        ' other than PORCS gives "007".
        If ESPECE = "PORCS" Or Len(CStr(NO_BANDE(RANG_BANDE_ACTIVE))) > 3 Then
            NO_BANDE_ACTIVE = Microsoft.VisualBasic.Left(NO_BANDE(RANG_BANDE_ACTIVE), 1) & Microsoft.VisualBasic.Right(NO_BANDE(RANG_BANDE_ACTIVE), 2)
        Else
            NO_BANDE_ACTIVE = Complete_gauche(NO_BANDE(RANG_BANDE_ACTIVE), 3, "0") 'numbande en 3 caracteres
        End If
        If MessageBox.Show("On efface la bande " & NO_BANDE(RANG_BANDE_ACTIVE) & " ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            If Supprimer_bande(NO_BANDE(RANG_BANDE_ACTIVE), False) = True Then
                MessageBox.Show("Suppression effectuee !")
                ' NBR_BANDES is read again after the deletion. At zero the form closes; otherwise
                ' the combo is refilled the same way as on activation.
                If NBR_BANDES = 0 Then
                    Me.Close()
                Else
                    Dim i As Integer
                    Me.CBX_bande.Items.Clear()
                    For i = 1 To NBR_BANDES
                        Me.CBX_bande.Items.Add(Str(NO_BANDE(i)))
                    Next i
                End If
            End If
        End If
    End Sub

#Region "Options"
    Private Sub MNU_calculette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        Calc.ShowDialog()
    End Sub
#End Region
End Class

' Edits the stock of each silo for the active date and band, kept in the shared TSTOCK array and
' in a file under REP_PSION named ST plus the date as ddMMyy plus the band number. Load fills the
' silo list from LSTSILOS.DAT and reads the file's entries. Cherche_stock then picks the entry
' matching the shown silo and the opening or closing option, and Prepare_ecran shows it. Page
' holds that entry's index from 1 to MAX, or 0 for a new one. Valider appends a new entry,
' Enregistre_ecran writes the current one back, Supprimer removes it and rewrites the whole file,
' and closing saves pending input before asking to quit.
Imports System.ComponentModel
Imports System.IO
Public Class FRM_stock
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set while Prepare_ecran fills the controls, so the option change events it fires make
    ''' Cherche_stock return without moving Page.
    ''' </summary>
    Dim Pas_de_check As Boolean
    ''' <summary>
    ''' Index of the shown entry in TSTOCK, from 1 to MAX; 0 means a new entry not yet in the file.
    ''' </summary>
    Dim Page As Short
    ''' <summary>
    ''' Set by Valider on a fresh entry so Enregistre_ecran writes it even when the typed stock
    ''' equals the entry's initial stock.
    ''' </summary>
    Dim Nouvelle_page As Boolean
    Dim nomFichier As String

#Region " Code généré par le Concepteur Windows Form "

    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

    End Sub

#End Region

    Private Sub Enregistre_ecran()
        ' This nomFichier shadows the form's field of the same name.
        Dim ErSTOCK As Boolean, nomFichier As String
        ' An empty quantity saves nothing, even when the silo or the option has changed, and
        ' neither does a new entry (Page 0) until Valider gives it its place in the file.
        If NUM_stock.Text = "" Or Page = 0 Then Exit Sub
        ErSTOCK = False
        If TSTOCK(Page) Is Nothing Then
            ErSTOCK = True
        Else
            TSTOCK(Page).codeSilo = TBX_silo.Text
            If OPT_ouverture.Checked Then
                TSTOCK(Page).ouverture = 1
            Else
                TSTOCK(Page).ouverture = 0
            End If
            ' Only a changed quantity or a first save causes the write; a silo or option change
            ' alone stays in memory. For example, with 120 stored, typing 120 writes nothing,
            ' while typing 150 stores 150 and writes it.
            If CInt(NUM_stock.Text) <> TSTOCK(Page).stock Or Nouvelle_page Then
                TSTOCK(Page).stock = CInt(NUM_stock.Text)
                ErSTOCK = True
                Nouvelle_page = False
            End If
        End If
        If ErSTOCK Then
            nomFichier = "ST" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE
            ' The write is given the entry's index Page along with the path.
            TSTOCK(Page).PutInstance(REP_PSION & nomFichier, Page)
            Met_a_jour_repertoire(nomFichier)
        End If
    End Sub
    Private Sub Prepare_ecran()
        Dim i As Integer
        Dim silo As Boolean
        Pas_de_check = True
        LBL_titre_form.Text = "Stock Silo"
        If Page <> 0 Then
            i = 0 : silo = False
            ' The scan stops at the first list item equal to the entry's silo code.
            While silo = False And i < CHO_silo.Items.Count
                If CHO_silo.Items(i) = TSTOCK(Page).codeSilo Then
                    silo = True
                Else
                    i = i + 1
                End If
            End While
            ' An entry whose silo is not in the loaded list is shown blank, with no delete button.
            If silo Then
                If TSTOCK(Page).ouverture = 0 Then
                    OPT_fermeture.Checked = True
                Else
                    OPT_ouverture.Checked = True
                End If
                NUM_stock.Text = CStr(TSTOCK(Page).stock)
                CMD_supprimer.Visible = True
            Else
                NUM_stock.Text = ""
                CMD_supprimer.Visible = False
            End If
        Else
            NUM_stock.Text = ""
            CMD_supprimer.Visible = False
        End If
        Refresh()
        Pas_de_check = False
    End Sub

    Private Sub Stock_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, CMD_silo_right.KeyDown, CMD_silo_left.KeyDown, CMD_fermer.KeyDown, CMD_valider.KeyDown
        ' Marks every key handled, including keys outside the cases below.
        e.Handled = True
        Select Case e.KeyCode
            Case Keys.Up
                Controle_precedent(CType(sender, Control))
            Case Keys.Down, Keys.Enter
                Controle_suivant(CType(sender, Control))
            Case Keys.F2 : Calc.ShowDialog()
            ' Closing this way still goes through FRM_stock_Closing, with its save and
            ' confirmation.
            Case Keys.Escape : Me.Close()
        End Select
    End Sub

    Private Sub FRM_stock_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Drops the entries and leaves a two-slot array, indices 0 and 1, for the next user of
        ' TSTOCK.
        TSTOCK = Nothing
        ReDim TSTOCK(1)

        PROVENANCE = ""
    End Sub

    Private Sub FRM_stock_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' A new entry is appended only when both silo and stock are filled; an existing one has
        ' its changes saved.
        If Page = 0 Then
            If TBX_silo.Text <> "" And NUM_stock.Text <> "" Then CMD_valider_Click(sender, e)
        Else
            Enregistre_ecran()
        End If
        ' Answering No keeps the form open, but the save above has already happened.
        If MessageBox.Show("Voulez-vous quitter ?", "", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                MessageBoxDefaultButton.Button1) = DialogResult.No Then
            e.Cancel = True
        End If
    End Sub

    Private Sub FRM_stock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Positionne_ecran(Me)
        FRA_patience.Visible = True

        PROVENANCE = "STOCK"

        CHO_silo.Items.Clear()
        LBL_silo.Visible = True
        If File.Exists(REP_PSION & "LSTSILOS.DAT") Then
            Dim ligne As String, fluxFichier As FileStream
            fluxFichier = File.Open(REP_PSION & "LSTSILOS.DAT", FileMode.Open, FileAccess.Read)
            Dim lecture As New StreamReader(fluxFichier)
            ' Reads one silo code per line until the end of the stream.
            While lecture.Peek() <> -1
                ligne = lecture.ReadLine()
                CHO_silo.Items.Add(ligne)
            End While
            lecture.Close()

            ' Selecting the first silo fires CHO_silo_SelectedIndexChanged, which copies it into
            ' TBX_silo before the lookup below.
            If CHO_silo.Items.Count > 0 Then CHO_silo.SelectedIndex = 0
            ' The right arrow appears only when there is another silo to move to.
            If CHO_silo.Items.Count > 1 Then
                CMD_silo_right.Visible = True
            Else
                CMD_silo_right.Visible = False
            End If
        End If

        nomFichier = "ST" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE
        Fichier_lire_tout_ST(nomFichier)

        ' The screen opens on the first silo's stored entry, looked up as when the silo changes,
        ' or on a blank new entry.
        Page = 0
        ' Slot 0 is a blank entry, separate from the file's entries at 1 to MAX.
        TSTOCK(0) = New TypStock
        Cherche_stock()
        Prepare_ecran()

        FRA_patience.Visible = False
    End Sub

    Function Cherche_stock() As Boolean
        Dim i As Integer, silo As String, page_trouvee As Boolean
        ' Returns False while Prepare_ecran is filling the screen, leaving Page as it was.
        If Pas_de_check Then
            Cherche_stock = False
            Exit Function
        End If
        i = 0
        If TBX_silo.Text <> "" Then
            silo = TBX_silo.Text
            i = 1
            page_trouvee = False
            ' Scans entries 1 to MAX and keeps the first whose silo code and option both match.
            While Not page_trouvee And i <= MAX
                If TSTOCK(i).codeSilo = silo Then
                    If OPT_fermeture.Checked And TSTOCK(i).ouverture = 0 Then
                        page_trouvee = True
                    Else
                        ' CShort(True) is -1, so with the opening option checked, -1 And 1 gives
                        ' 1, which is true; unchecked gives 0 And anything, which is false.
                        If CShort(OPT_ouverture.Checked) And TSTOCK(i).ouverture Then
                            page_trouvee = True
                        Else
                            i = i + 1
                        End If
                    End If
                Else
                    i = i + 1
                End If
            End While
            If page_trouvee Then
                Cherche_stock = True
                Page = CShort(i)
            Else
                ' No match means the screen switches to a new entry.
                Page = 0
                Cherche_stock = False
            End If
        Else
            Page = 0
            Cherche_stock = False
        End If
    End Function

    Private Sub CHO_silo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHO_silo.SelectedIndexChanged
        ' Only copies the code; the lookup runs from the arrow buttons and the option handlers.
        TBX_silo.Text = CHO_silo.SelectedItem.ToString
    End Sub

    Private Sub OPT_fermeture_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_fermeture.CheckedChanged
        Cherche_stock()
        Prepare_ecran()
    End Sub

    Private Sub OPT_ouverture_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ouverture.CheckedChanged
        Cherche_stock()
        Prepare_ecran()
    End Sub

    Private Sub CMD_valider_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_valider.Click
        If TBX_silo.Text = "" Then MessageBox.Show("Le silo doit être défini !") : Exit Sub
        If NUM_stock.Text = "" Then MessageBox.Show("Le stock doit être saisi !") : Exit Sub
        ' A new entry grows TSTOCK by one slot and takes the last index; for example, MAX 3
        ' becomes 4 and the entry is saved at Page 4.
        If Page = 0 Then
            MAX = CShort(MAX + 1)
            Page = MAX
            ReDim Preserve TSTOCK(MAX)
            TSTOCK(MAX) = New TypStock
            Nouvelle_page = True
        End If
        Enregistre_ecran()
    End Sub

    Private Sub CMD_supprimer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_supprimer.Click
        Dim l As Integer

        ' Shifts each later entry down one place over the deleted one; the array keeps its length
        ' and only MAX shrinks.
        For l = Page To MAX - 1
            TSTOCK(l) = TSTOCK(l + 1)
        Next l
        MAX = CShort(MAX - 1)
        Fichier_ecrire_tout_ST("ST" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE)
        ' Page then moves to a remaining entry of the same silo and option, or to a new entry.
        Cherche_stock()
        Prepare_ecran()
    End Sub

    Private Sub CMD_fermer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_fermer.Click
        Me.Close()
    End Sub

    Private Sub CMD_silo_left_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_silo_left.Click
        ' At the first silo there is nothing to the left, and the arrow hides once index 0 is
        ' reached.
        If CHO_silo.SelectedIndex <= 0 Then Exit Sub
        CHO_silo.SelectedIndex -= 1
        CMD_silo_right.Visible = True
        If CHO_silo.SelectedIndex = 0 Then
            CMD_silo_left.Visible = False
        End If
        Cherche_stock()
        Prepare_ecran()
    End Sub

    Private Sub CMD_silo_right_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMD_silo_right.Click
        ' Mirrors the left arrow, bounded by the last list item.
        If CHO_silo.SelectedIndex >= CHO_silo.Items.Count - 1 Then Exit Sub
        CHO_silo.SelectedIndex += 1
        CMD_silo_left.Visible = True
        If CHO_silo.SelectedIndex = CHO_silo.Items.Count - 1 Then
            CMD_silo_right.Visible = False
        End If
        Cherche_stock()
        Prepare_ecran()
    End Sub

    Private Sub MNU_calculette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_calculette.Click
        ' Opens the same calculator as the F2 key.
        Calc.ShowDialog()
    End Sub

End Class

''' <summary>
''' Drives the birth form for band 2 dated 10/11/2026 and its litter grid, and checks the 68-byte
''' birth records in MB101126.002 and the young-detail records in MA101126.002. Both names join the
''' birth date as day, month and two-digit year with the band as extension; band 1 on 11/12/2026
''' likewise gives MB111226.001. Dans_la_grille builds the shared path into the grid, so each test
''' supplies only the grid actions and any extra messages. Fleche sends arrow keys to the grid the
''' way its cell editor passes them on.
''' </summary>
Public Class MiseBasTests

    Private Shared Function Detail(ByVal Rang As Integer) As TypPorteeDetail2
        ' Reads one young-detail record by rank from the litter file of band 2's 10/11/2026
        ' births.
        Return TypPorteeDetail2.GetInstance(Thinit.REP_PSION & "MA101126.002", Rang)
    End Function

    <Fact>
    Public Sub Mise_bas_enregistre_les_nes_de_la_premiere_mere()
        Donnees()
        Depuis_menu(Function(m) m.MNU_mise_bas,
                    Bande(2, "10/11/2026"),
                    Sur(Of FRM_saisie_mise_bas)(Sub(f)
                                                    f.NUM_nb_vifs.Text = "9"
                                                    f.NUM_nb_morts.Text = "1"
                                                    f.BUT_fermer.PerformClick()
                                                End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Dim Fichier As String = Thinit.REP_PSION & "MB101126.002"
        Dim Premiere As TypMise_bas = TypMise_bas.GetInstance(Fichier, 1)
        ' Three 68-byte records are expected. The first carries the typed counts, update flag 1
        ' and operator 1.
        Assert.Equal(3 * 68, Octets("MB101126.002").Length)
        Assert.Equal(9S, Premiere.NbNesVifs)
        Assert.Equal(1S, Premiere.NbNesMorts)
        Assert.Equal(1S, Premiere.Maj)
        Assert.Equal(1S, Premiere.CodeOperateur)
        Assert.Contains("MB101126.002", Lignes("REP.TXT"))
    End Sub

    ''' <summary>
    ''' The litter grid of band 2's first doe, opened from Mise-Bas with 9 born alive; its
    ''' messages, then the quit of Mise-Bas.
    ''' </summary>
    Private Shared Sub Dans_la_grille(ByVal Action As Action(Of FRM_portee), ByVal ParamArray Messages() As Etape)
        Dim Etapes As New List(Of Etape) From {Bande(2, "10/11/2026"),
            Sur(Of FRM_saisie_mise_bas)(Sub(f)
                                            f.NUM_nb_vifs.Text = "9"
                                            ' Opens the grid from the first doe's page, then
                                            ' closes Mise-Bas once the grid action is done.
                                            f.MNU_portee.PerformClick()
                                            f.BUT_fermer.PerformClick()
                                        End Sub),
            Sur(Of FRM_portee)(Action)}
        ' The callers' grid messages go before the quit prompt, which is always the last step.
        Etapes.AddRange(Messages)
        Etapes.Add(Message("Voulez-vous quitter ?", DialogResult.Yes))
        Depuis_menu(Function(m) m.MNU_mise_bas, Etapes.ToArray())
    End Sub

    <Fact>
    Public Sub La_grille_de_portee_enregistre_les_petits_de_la_mere()
        Donnees()
        Dans_la_grille(Sub(f)
                           ' Item takes row then column, so this is row 0, column 1, the young's
                           ' number; 5 is stored as 2005 for this band.
                           f.DG_portee.Item(0, 1) = "5"
                           f.DG_portee.Item(0, 2) = "2"
                           ' The added row takes the next number, 2006, before the first young is
                           ' renumbered to 7.
                           f.Ajout_ligne()
                           f.DG_portee.Item(1, 3) = "M"
                           ' Back on the first young, renumbered, then straight to Quitter.
                           f.DG_portee.CurrentCell = New DataGridCell(0, 1)
                           f.DG_portee.Item(0, 1) = "7"
                           ' A number typed in the editor, then given up with Escape.
                           Touche(f.DG_portee, Keys.D9)
                           f.NUM_edit.Text = "9"
                           Touche(f.NUM_edit, Keys.Escape)
                           f.BUT_quitter.PerformClick()
                       End Sub)
        Dim Mere As TypPorteeDetail2 = Detail(1)
        Assert.Equal(201, Mere.NumFemelle)
        ' Row 0 keeps 7, stored as 2007, because the 9 typed in the editor was given up with
        ' Escape; row 1 keeps 2006 with M in its first state column.
        Assert.Equal(2007, Mere(1))
        Assert.Equal("F"c, Mere.SexePetit(1))
        Assert.Equal(2006, Mere(2))
        Assert.Equal("M"c, Mere.EtatPetit1(2))
        Assert.Contains("MA101126.002", Lignes("REP.TXT"))
    End Sub

    ''' <summary>An arrow key in the grid's cell editor, which hands it to the grid.</summary>
    Private Shared Sub Fleche(ByVal Grille As MyDataGrid, ByVal Cle As Keys)
        ' Builds a WM_KEYDOWN message (0x100) for the grid's handle with the key as its wParam. It
        ' then calls the non-public ProcessKeyPreview through reflection, so the grid sees the key
        ' as if a child control had forwarded it.
        Dim Touche As System.Windows.Forms.Message = System.Windows.Forms.Message.Create(Grille.Handle, &H100, New IntPtr(Cle), IntPtr.Zero)
        GetType(MyDataGrid).GetMethod("ProcessKeyPreview", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Grille, New Object() {Touche})
    End Sub

    <Fact>
    Public Sub La_grille_de_portee_prend_trois_petits_au_clavier()
        Donnees()
        Dim Nb_lignes As Integer
        Dans_la_grille(Sub(f)
                           f.DG_portee.CurrentCell = New DataGridCell(0, 1)
                           f.DG_portee.Item(0, 1) = "5"
                           ' Right up to the last column, where it stops; each Right
                           ' more adds the next young.
                           For Each Cle As Keys In {Keys.Right, Keys.Right, Keys.Right, Keys.Right, Keys.Right, Keys.Right, Keys.Up}
                               Fleche(f.DG_portee, Cle)
                           Next
                           ' Counts rows through the grid's currency manager, so rows added by the
                           ' arrow keys are included.
                           Nb_lignes = f.DG_portee.BindingContext(f.DG_portee.DataSource).Count
                           f.BUT_quitter.PerformClick()
                       End Sub)
        Dim Mere As TypPorteeDetail2 = Detail(1)
        ' Three rows numbered 2005 to 2007 are expected after the Right presses past the last
        ' column and the final Up.
        Assert.Equal(3, Nb_lignes)
        Assert.Equal({2005, 2006, 2007}, {1, 2, 3}.Select(Function(i) Mere(i)).ToArray())
    End Sub

    <Fact>
    Public Sub La_grille_sans_puce_refuse_un_petit_saisi_deux_fois()
        Donnees()
        ' With the second ESPECE.DAT line set to 0, a second young also typed 5 must be refused as
        ' duplicate 2005.
        Ligne("ESPECE.DAT", 2, "0")
        Dans_la_grille(Sub(f)
                           f.DG_portee.Item(0, 1) = "5"
                           f.Ajout_ligne()
                           f.DG_portee.Item(1, 1) = "5"
                           f.BUT_quitter.PerformClick()
                       End Sub,
                       Message("Le no 2005 existe deja !"))
    End Sub
    <Fact>
    Public Sub Les_adoptes_proposes_suivent_le_rang_d_IA_de_la_mere()
        Donnees()
        ' With these two AELEVER.DAT lines, the adopted count proposed for band 1's first doe is
        ' expected to be 6 and the saved IA rank 2.
        Ligne("AELEVER.DAT", 1, "1")
        Ligne("AELEVER.DAT", 4, "6")
        Dim Adoptes As String = ""
        Depuis_menu(Function(m) m.MNU_mise_bas,
                    Bande(1, "11/12/2026"),
                    Sur(Of FRM_saisie_mise_bas)(Sub(f)
                                                    Adoptes = f.NUM_adoptes.Text
                                                    f.NUM_nb_vifs.Text = "8"
                                                    f.BUT_fermer.PerformClick()
                                                End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Assert.Equal("6", Adoptes)
        Assert.Equal(2S, TypMise_bas.GetInstance(Thinit.REP_PSION & "MB111226.001", 1).RangIA)
    End Sub

    <Fact>
    Public Sub Une_mere_d_une_autre_cage_echange_les_cages_en_gardant_l_operateur()
        Donnees()
        Dim Deplacee As TypMise_bas = Nothing
        Depuis_menu(Function(m) m.MNU_mise_bas,
                    Bande(2, "10/11/2026"),
                    Sur(Of FRM_saisie_mise_bas)(Sub(f)
                                                    f.NUM_lapine.Focus()
                                                    f.NUM_lapine.Text = "203"
                                                    f.NUM_nb_vifs.Focus()
                                                    ' Read while the form is still open, after focus has
                                                    ' left doe 203 typed on the first page. Record 3
                                                    ' already holds doe 201 with operator 0, so the
                                                    ' cages were swapped on file.
                                                    Deplacee = TypMise_bas.GetInstance(Thinit.REP_PSION & "MB101126.002", 3)
                                                    f.BUT_fermer.PerformClick()
                                                End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Assert.Equal(201, Deplacee.NumFemelle)
        Assert.Equal(0S, Deplacee.CodeOperateur)
    End Sub

    <Fact>
    Public Sub La_derniere_cage_verifie_aussi_la_mere_saisie_et_la_liste_est_videe_en_sortant()
        Donnees()
        Depuis_menu(Function(m) m.MNU_mise_bas,
                    Bande(2, "10/11/2026"),
                    Sur(Of FRM_saisie_mise_bas)(Sub(f)
                                                    f.NUM_nb_vifs.Text = "7"
                                                    ' Two Next presses reach the third page. There,
                                                    ' leaving the field after unknown doe 999 raises the
                                                    ' unknown-doe prompt, and answering No keeps doe 203
                                                    ' in record 3.
                                                    f.CMD_suivant.PerformClick()
                                                    f.CMD_suivant.PerformClick()
                                                    f.NUM_lapine.Focus()
                                                    f.NUM_lapine.Text = "999"
                                                    f.NUM_nb_vifs.Focus()
                                                    f.BUT_fermer.PerformClick()
                                                End Sub),
                    Message("No mere inconnu, on continue quand meme?", DialogResult.No),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Assert.Equal(203, TypMise_bas.GetInstance(Thinit.REP_PSION & "MB101126.002", 3).NumFemelle)
        ' Once the form has closed, Lapine_existe is expected to find no doe 201.
        Assert.Equal(0, Lapine_existe(201))
    End Sub
End Class

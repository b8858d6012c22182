Public Class CageTests

    <Fact>
    Public Sub Mort_cage_enregistre_les_morts_de_la_cage_et_ouvre_la_sortie_de_sa_mere()
        Donnees()
        Dim Sortie As String = ""
        Depuis_menu(Function(m) m.MNU_mort_cage,
                    Bande(1, "15/12/2026"),
                    Sur(Of FRM_mort_cage)(Sub(f)
                                              f.NUM_morts.Text = "2"
                                              f.MNU_sortie.PerformClick()
                                              f.CMD_fermer.PerformClick()
                                          End Sub),
                    Sur(Of FRM_sortie)(Sub(f)
                                           Sortie = f.NUM_lapine.Text
                                           f.Close()
                                       End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Dim Premiere As TypMortCage = TypMortCage.GetInstance(Thinit.REP_PSION & "MC151226.001", 1)
        Assert.Equal("101", Sortie)
        Assert.Equal(2S, Premiere.NbMorts)
        Assert.Equal(1S, Premiere.Maj)
        Assert.Equal(1S, Premiere.CodeOperateur)
        Assert.Contains("MC151226.001", Lignes("REP.TXT"))
    End Sub

    <Fact>
    Public Sub Cage_de_bande_place_une_mere_dans_une_cage_vide_et_passe_a_la_suivante()
        Donnees()
        Dim Titre As String = ""
        Depuis_menu(Function(m) m.MNU_cage_bande,
                    Bande(1, "15/12/2026"),
                    Sur(Of FRM_change_cage2)(Sub(f)
                                                 For i As Integer = 1 To 3
                                                     f.CMD_suivant.PerformClick()
                                                 Next
                                                 f.NUM_lapine.Text = "104"
                                                 f.CMD_suivant.PerformClick()
                                                 Titre = f.LBL_titre_form.Text
                                                 f.NUM_lapine.Text = "999"
                                                 f.CMD_suivant.PerformClick()
                                                 f.CMD_fermer.PerformClick()
                                             End Sub),
                    Message("No lapine inconnu, on continue quand meme ?", DialogResult.No),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Dim Cage As TypChangeCage = TypChangeCage.GetInstance(Thinit.REP_PSION & "CA151226.001", 4)
        Assert.EndsWith("cage 5", Titre)
        Assert.Equal(104, Cage.CodeAnimal)
        Assert.Equal(New Date(2026, 12, 15), Cage.DateChangement)
        Assert.Equal(1S, Cage.CodeOperateur)
        Assert.Contains("CA151226.001", Lignes("REP.TXT"))
    End Sub

    <Fact>
    Public Sub Cage_de_bande_une_mere_tapee_dans_une_cage_occupee_y_entre()
        Donnees()
        Depuis_menu(Function(m) m.MNU_cage_bande,
                    Bande(1, "15/12/2026"),
                    Sur(Of FRM_change_cage2)(Sub(f)
                                                 f.NUM_lapine.Text = "104"
                                                 f.CMD_suivant.PerformClick()
                                                 Frappe(f.NUM_lapine, Keys.Escape, ChrW(27))
                                             End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Dim Fichier As String = Thinit.REP_PSION & "CA151226.001"
        Assert.Equal(104, TypChangeCage.GetInstance(Fichier, 1).CodeAnimal)
        Assert.Equal(101, TypChangeCage.GetInstance(Fichier, 4).CodeAnimal)
        Assert.Contains("CA151226.001", Lignes("REP.TXT"))
    End Sub

    <Fact>
    Public Sub Cage_de_mere_enregistre_le_changement_et_met_sa_fiche_a_jour()
        Donnees()
        Dim Menu_fiche As Boolean
        Depuis_menu(Function(m) m.MNU_cage_mere,
                    Sur(Of FRM_change_cage)(Sub(f)
                                                Menu_fiche = f.MNU_fiche.Enabled
                                                f.NUM_lapine.Text = "101"
                                                f.NUM_salle.Text = "3"
                                                f.CMD_valider.PerformClick()
                                                f.NUM_lapine.Text = "102"
                                                f.NUM_salle.Text = "3"
                                                f.NUM_cage.Text = "7"
                                                f.CMD_valider.PerformClick()
                                                f.CMD_quitter.PerformClick()
                                                f.CMD_quitter.PerformClick()
                                            End Sub),
                    Message("Tout est correct ?", DialogResult.Yes),
                    Message("La salle et la cage doivent etre renseignees !"),
                    Message("Tout est correct ?", DialogResult.Yes))
        Assert.True(Menu_fiche)
        Dim Changement As TypChangeCage = TypChangeCage.GetInstance(Thinit.REP_PSION & "CAGES.DAT", 1)
        Assert.Equal(20, Octets("CAGES.DAT").Length)
        Assert.Equal(102, Changement.CodeAnimal)
        Assert.Equal(7S, Changement.NumCage)
        Assert.Equal(7S, Fiche(102).NumCage)
        Assert.Contains("CAGES.DAT", Lignes("REP.TXT"))
    End Sub

    <Fact>
    Public Sub Cage_de_mere_une_correction_est_ecrite_dans_le_fichier()
        Donnees()
        For Each Cage As String In {"7", "8"}
            Depuis_menu(Function(m) m.MNU_cage_mere,
                        Sur(Of FRM_change_cage)(Sub(f)
                                                    f.NUM_lapine.Text = "102"
                                                    f.NUM_lapine.Focus()
                                                    f.NUM_salle.Focus()
                                                    f.NUM_salle.Text = "3"
                                                    f.NUM_cage.Text = Cage
                                                    f.CMD_valider.PerformClick()
                                                    f.CMD_quitter.PerformClick()
                                                    f.CMD_quitter.PerformClick()
                                                End Sub),
                        Message("Tout est correct ?", DialogResult.Yes))
        Next
        Assert.Equal(20, Octets("CAGES.DAT").Length)
        Assert.Equal(8S, TypChangeCage.GetInstance(Thinit.REP_PSION & "CAGES.DAT", 1).NumCage)
    End Sub
End Class

''' <summary>
''' Drives the saillie and palpation screens through the main menu and checks the SA and PA files
''' they write for a band. Each test resets the data, picks a band and date, acts on the form and
''' answers each expected message in order. File names join a prefix, the band date as ddMMyy and
''' the band number, so band 1 on 15/01/2026 gives SA150126.001 and PA150126.001. Record checks read
''' ranks through TypSaillie and TypPalpation. Some tests check only which messages appear or what a
''' form shows.
''' </summary>
Public Class SailliePalpationTests

    <Fact>
    Public Sub Saillie_enregistre_les_males_des_meres_changees()
        Donnees()
        ' Male 777 goes to the first mother, and after Suivant 778 goes to the second.
        Depuis_menu(Function(m) m.MNU_saillie,
                    Bande(1, "15/01/2026"),
                    Sur(Of FRM_saillie)(Sub(f)
                                            f.NUM_male1.Text = "777"
                                            f.CMD_suivant.PerformClick()
                                            f.NUM_male1.Text = "778"
                                            f.CMD_fermer.PerformClick()
                                        End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Dim Fichier As String = Thinit.REP_PSION & "SA150126.001"
        ' The file holds 4 records of 50 bytes, the four ranks read below. Only the two mothers
        ' given a male get Maj 1, and the first also gets Insem 1.
        Assert.Equal(4 * 50, Octets("SA150126.001").Length)
        Assert.Equal(777, TypSaillie.GetInstance(Fichier, 1).NumMale1)
        Assert.Equal(778, TypSaillie.GetInstance(Fichier, 2).NumMale1)
        Assert.Equal(1S, TypSaillie.GetInstance(Fichier, 1).Insem)
        Assert.Equal(New Short() {1, 1, 0, 0}, {1, 2, 3, 4}.Select(Function(i) TypSaillie.GetInstance(Fichier, i).Maj).ToArray())
        Assert.Equal(1S, TypSaillie.GetInstance(Fichier, 2).CodeOperateur)
        Assert.Contains("SA150126.001", Lignes("REP.TXT"))
    End Sub

    <Fact>
    Public Sub Saillie_porcs_garde_le_poids_d_une_truie_de_220_kg()
        Dim Dossier As String = Donnees()
        Ligne("ESPECE.DAT", 1, "PORCS")
        Ligne("OPTIONS.DAT", 19, "Vrai")
        ' Band 12 is coded 112 for pigs, and the only band with a file.
        File.Copy(Dossier & "BANDE001.DAT", Dossier & "BANDE112.DAT")
        File.Copy(Dossier & "LISTE001.DAT", Dossier & "LISTE112.DAT")
        ' Today's date is used both for the band and the saillie date, so the file name cannot be
        ' fixed in advance.
        Depuis_menu(Function(m) m.MNU_saillie,
                    Bande(1, ToDate(Now)),
                    Sur(Of FRM_saillie)(Sub(f)
                                            f.DAT_saillie.Text = ToDate(Now)
                                            f.NUM_poids.Text = "220"
                                            f.CMD_fermer.PerformClick()
                                        End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        ' The file is found by its dated prefix; Single fails if none or more than one matches.
        Dim Nom As String = Directory.GetFiles(Dossier, "SA" & Format(Now, "ddMMyy") & ".*").Single()
        ' 220 kg typed is stored as 220 × 1000 = 220000 grams, beyond the range of a 16-bit field.
        Assert.Equal(220000, TypSaillie.GetInstance(Nom, 1).PoidsFemelle)
        Assert.Contains(Path.GetFileName(Nom), Lignes("REP.TXT"))
    End Sub

    <Fact>
    Public Sub Saillie_chercher_une_mere_hors_bande()
        Donnees()
        Depuis_menu(Function(m) m.MNU_saillie,
                    Bande(1, "15/01/2026"),
                    Sur(Of FRM_saillie)(Sub(f)
                                            ' Mother 999 is refused as outside band 1, and a No to
                                            ' the final confirmation must leave no SA file
                                            ' written.
                                            f.MNU_chercher.PerformClick()
                                            f.CMD_fermer.PerformClick()
                                        End Sub),
                    Sur(Of FRM_inputBx)(Sub(f)
                                            f.NUM_valeur.Text = "999"
                                            f.BUT_ok.PerformClick()
                                        End Sub),
                    Message("Ce no de mere ne fait pas partie de cette bande !"),
                    Message("Voulez-vous quitter ?", DialogResult.Yes),
                    Message("Confirmez-vous que vous avez sailli toutes les meres ?", DialogResult.No))
        Assert.False(File.Exists(Thinit.REP_PSION.Replace("\", "/") & "SA150126.001"))
    End Sub

    <Fact>
    Public Sub Saillie_avec_planning_propose_les_males_de_la_mere()
        Donnees()
        Ligne("OPTIONS.DAT", 8, "Vrai")
        Dim Premier As String = "", Suivant As String = ""
        Depuis_menu(Function(m) m.MNU_saillie,
                    Bande(1, "15/01/2026"),
                    Sur(Of FRM_saillie)(Sub(f)
                                            Premier = f.NUM_cbx_male.Text
                                            f.CMD_right.PerformClick()
                                            Suivant = f.NUM_cbx_male.Text & "/" & f.NUM_male1.Text
                                            f.CMD_fermer.PerformClick()
                                        End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Assert.Equal("501", Premier)
        Assert.Equal("502/502", Suivant)
    End Sub

    <Fact>
    Public Sub Palpation_enregistre_la_cause_et_marque_la_mere_en_saisie()
        Donnees()
        Dim Fichier As String = Thinit.REP_PSION & "PA150126.001"
        Dim Maj_en_saisie As Short
        Depuis_menu(Function(m) m.MNU_palpation,
                    Bande(1, "15/01/2026"),
                    Sur(Of FRM_palpation)(Sub(f)
                                              ' Result and cause at index 1 are saved on Suivant.
                                              ' Maj of record 1 is read while the form is still
                                              ' open and is already 1.
                                              f.CHO_resultat.SelectedIndex = 1
                                              f.CHO_cause.SelectedIndex = 1
                                              f.CMD_suivant.PerformClick()
                                              Maj_en_saisie = TypPalpation.GetInstance(Fichier, 1).Maj
                                              f.CMD_suivant.Focus()
                                              ' Mother 999 is typed on the second cage. A No to
                                              ' the unknown-mother question keeps 102 in record 2,
                                              ' and record 3 stays at Maj 0.
                                              f.NUM_lapine.Text = "999"
                                              f.CMD_suivant.PerformClick()
                                              f.CMD_fermer.PerformClick()
                                          End Sub),
                    Message("No mere inconnu, on continue quand meme ?", DialogResult.No),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Assert.Equal(1S, Maj_en_saisie)
        ' The saved cause is 2, one more than the list index 1.
        Assert.Equal(2S, TypPalpation.GetInstance(Fichier, 1).CauseNonPalpation)
        Assert.Equal(1S, TypPalpation.GetInstance(Fichier, 1).Maj)
        Assert.Equal(102, TypPalpation.GetInstance(Fichier, 2).NumFemelle)
        Assert.Equal(0S, TypPalpation.GetInstance(Fichier, 3).Maj)
        Assert.Contains("PA150126.001", Lignes("REP.TXT"))
    End Sub

    <Fact>
    Public Sub Palpation_fiche_sans_numero_de_mere_le_signale()
        Donnees()
        Depuis_menu(Function(m) m.MNU_palpation,
                    Bande(1, "15/01/2026"),
                    Sur(Of FRM_palpation)(Sub(f)
                                              ' An empty mother number makes the fiche menu report
                                              ' an invalid number; the expected messages are the
                                              ' only check.
                                              f.NUM_lapine.Text = ""
                                              f.MNU_fiche.PerformClick()
                                              f.CMD_fermer.PerformClick()
                                          End Sub),
                    Message("No de mere invalide !"),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
    End Sub

    <Fact>
    Public Sub Palpation_les_fleches_de_cause_s_arretent_aux_deux_bouts()
        Donnees()
        Dim Causes As New List(Of String)
        Depuis_menu(Function(m) m.MNU_palpation,
                    Bande(1, "15/01/2026"),
                    Sur(Of FRM_palpation)(Sub(f)
                                              ' From POSITIF back to NEGATIF, then every cause and
                                              ' one step past each end.
                                              If f.CMD_resultat_left.Visible Then f.CMD_resultat_left.PerformClick()
                                              f.CMD_resultat_right.PerformClick()
                                              Touche(f.TBX_cause, Keys.Left)
                                              Causes.Add(f.TBX_cause.Text)
                                              For Each Cause As Object In f.CHO_cause.Items
                                                  Touche(f.TBX_cause, Keys.Right)
                                              Next
                                              Causes.Add(f.TBX_cause.Text)
                                              f.CMD_fermer.PerformClick()
                                          End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        ' A left arrow on the first cause stays on VIDE. As many right arrows as there are causes
        ' go one past the end and stop on the last, DOUTEUSE.
        Assert.Equal({"VIDE", "DOUTEUSE"}, Causes)
    End Sub

    <Fact>
    Public Sub Palpation_une_mere_d_une_autre_cage_echange_les_cages_sans_changer_sa_fiche()
        Donnees()
        Dim Fichier As String = Thinit.REP_PSION & "PA150126.001"
        Dim Deplacee As TypPalpation = Nothing
        Depuis_menu(Function(m) m.MNU_palpation,
                    Bande(1, "15/01/2026"),
                    Sur(Of FRM_palpation)(Sub(f)
                                              ' Mother 103, from cage 3, typed on cage 1 swaps the
                                              ' two: record 1 holds 103 and record 3 holds 101
                                              ' with cage 3. Maj and CodeFamille of record 3 stay
                                              ' 0.
                                              f.NUM_lapine.Text = "103"
                                              f.CMD_suivant.PerformClick()
                                              Deplacee = TypPalpation.GetInstance(Fichier, 3)
                                              f.CMD_fermer.PerformClick()
                                          End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Assert.Equal(101, Deplacee.NumFemelle)
        Assert.Equal(3S, Deplacee.NumCage)
        Assert.Equal(0S, Deplacee.Maj)
        Assert.Equal(0S, Deplacee.CodeFamille)
        Assert.Equal(103, TypPalpation.GetInstance(Fichier, 1).NumFemelle)
    End Sub

    <Fact>
    Public Sub Palpation_fleche_droite_sur_la_derniere_mere_reste_sur_la_page()
        Donnees()
        Ligne("OPTIONS.DAT", 5, "Faux")
        Dim Titre As String = ""
        Depuis_menu(Function(m) m.MNU_palpation,
                    Bande(1, "15/01/2026"),
                    Sur(Of FRM_palpation)(Sub(f)
                                              While f.CMD_suivant.Visible
                                                  f.CMD_suivant.PerformClick()
                                              End While
                                              f.CHO_resultat.SelectedIndex = 1
                                              ' A right arrow on the result field there must keep
                                              ' the form on the same page, whose title still ends
                                              ' with Cage 5.
                                              Touche(f.TBX_resultat, Keys.Right)
                                              Titre = f.LBL_titre_form.Text
                                              f.CMD_fermer.PerformClick()
                                          End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Assert.EndsWith("Cage 5", Titre)
    End Sub

    <Fact>
    Public Sub Aller_a_marche_apres_un_changement_de_cage()
        Donnees()
        Dim Mere As String = ""
        Depuis_menu(Function(m) m.MNU_saillie,
                    Bande(1, "15/01/2026"),
                    Sur(Of FRM_saillie)(Sub(f)
                                            ' The cage menu's form is closed unchanged; the go-to
                                            ' button then takes cage 3 through FRM_deplacer and
                                            ' must show that cage's mother, 103.
                                            f.MNU_cage.PerformClick()
                                            f.CMD_allera.PerformClick()
                                            Mere = f.NUM_lapine.Text
                                            f.CMD_fermer.PerformClick()
                                        End Sub),
                    Sur(Of FRM_change_cage)(Sub(f) f.Close()),
                    Sur(Of FRM_deplacer)(Sub(f)
                                             f.NUM_cage.Text = "3"
                                             f.BUT_valider.PerformClick()
                                         End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes),
                    Message("Confirmez-vous", DialogResult.No))
        Assert.Equal("103", Mere)
    End Sub
End Class

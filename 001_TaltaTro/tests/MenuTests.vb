''' <summary>The start, the band chooser and the files list that every entry screen goes through.</summary>
Public Class MenuTests

    <Fact>
    Public Sub Le_menu_demarre_sur_les_donnees_et_s_ouvre_a_un_operateur()
        Dim Dossier As String = Donnees()
        ' "/My documents" is a link to "/My Documents" (start.sh, .ci/run).
        File.WriteAllText("/My Documents/CHEMIN.DAT", Thinit.REP_PSION & vbCrLf)
        Dim Avant, Apres As Boolean
        Jouer(Sub() Start.Main(),
              Sur(Of FRM_menu)(Sub(f)
                                   Avant = f.MNU_bande.Enabled
                                   f.CBX_operateur.SelectedIndex = 1
                                   Apres = f.MNU_bande.Enabled And f.MNU_mere.Enabled And f.MNU_petit.Enabled And f.MNU_options.Enabled _
                                       And f.MNU_saillie.Enabled And f.MNU_mort_cage.Enabled And f.MNU_adoption.Enabled
                                   Assert.True(File.Exists(Dossier & "TALTEVEL.ACT"))
                                   f.MNU_quitter.PerformClick()
                               End Sub))
        Assert.False(Avant)
        Assert.True(Apres)
        Assert.Equal(2, Thinit.CODE_OPERATEUR)
        Assert.False(File.Exists(Dossier & "TALTEVEL.ACT"))
    End Sub

    <Fact>
    Public Sub Le_choix_de_bande_propose_la_date_prevue_et_abandon_n_ouvre_rien()
        Donnees()
        Dim Jour As String = ""
        Thinit.NO_BANDE_ACTIVE = "002"
        Depuis_menu(Function(m) m.MNU_sevrage,
                    Sur(Of FRM_saisie_num_bande)(Sub(f)
                                                     f.CBX_bande.SelectedIndex = 0
                                                     Jour = f.DAT_date.Text
                                                     f.CMD_abandon.PerformClick()
                                                 End Sub))
        Assert.Equal("15/01/2027", Jour)
        Assert.Equal("", Thinit.NO_BANDE_ACTIVE)
        Assert.Empty(Directory.GetFiles(Thinit.REP_PSION.Replace("\", "/"), "SE*"))
    End Sub

    <Fact>
    Public Sub Le_choix_de_bande_refuse_une_bande_sans_lapines_et_reste_ouvert()
        Dim Dossier As String = Donnees()
        Depuis_menu(Function(m) m.MNU_mort_jour,
                    Bande(4, "15/12/2026"),
                    Message("Fichier BANDE012.DAT manquant !"),
                    Sur(Of FRM_saisie_num_bande)(Sub(f) f.CMD_abandon.PerformClick()))
        Assert.False(File.Exists(Dossier & "MJ.012"))
        Assert.Equal("", Thinit.NO_BANDE_ACTIVE)
    End Sub

    <Fact>
    Public Sub La_liste_des_fichiers_a_envoyer_perd_le_nom_retire()
        Dim Dossier As String = Donnees()
        File.WriteAllText(Dossier & "A.DAT", "x")
        File.WriteAllText(Dossier & "LONGNOM.DAT", "x")
        Met_a_jour_repertoire("LONGNOM.DAT")
        Met_a_jour_repertoire("A.DAT")
        Supprime_dans_repertoire("LONGNOM.DAT")
        Assert.Equal(New String() {"A.DAT"}, Lignes("REP.TXT"))
    End Sub
End Class

''' <summary>
''' Checks the weighing entries reached from the menu, where the chosen band decides the form. Band
''' 1 gives the doe and litter form, band 2 the identified young, band 3 the sale list and band 4
''' the fattening cages; pre-herd weighing has its own menu item. Each run picks a band and the date
''' 15/12/2026, types weights, and answers messages in the order they come. Records are then read
''' back by rank from files named with a two-letter prefix, the date as 151226 and the band number
''' as extension; Fichier prefixes those names with Thinit.REP_PSION. Several tests reopen the same
''' band and day to check that clearing one field leaves other saved records in place.
''' </summary>
Public Class PeseeTests

    Private Shared Function Fichier(ByVal Nom As String) As String
        Return Thinit.REP_PSION & Nom
    End Function

    <Fact>
    Public Sub Pesee_bande_simple_pese_les_meres()
        Donnees()
        Depuis_menu(Function(m) m.MNU_pesee_bande,
                    Bande(1, "15/12/2026"),
                    Sur(Of FRM_pesee_bande)(Sub(f)
                                                ' The first doe gets 4100. The second gets 4200 and
                                                ' a 500 litter weight with no young count, so the
                                                ' next Suivant brings the "cannot be 0" message
                                                ' before 8 young are typed.
                                                f.NUM_poids_lapine.Text = "4100"
                                                f.CMD_suivant.PerformClick()
                                                f.NUM_poids_lapine.Text = "4200"
                                                f.NUM_poids_portee.Text = "500"
                                                f.CMD_suivant.PerformClick()
                                                f.NUM_nb_petits.Text = "8"
                                                f.CMD_fermer.PerformClick()
                                            End Sub),
                    Message("Le nombre de petits ne peut être 0 !"),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        ' Each doe is read back at her own rank: 4100 at rank 1, 4200 and 8 young at rank 2.
        Assert.Equal(4100, TypMesure.GetInstance(Fichier("PO151226.001"), 1).PoidsFemelle)
        Assert.Equal(4200, TypMesure.GetInstance(Fichier("PO151226.001"), 2).PoidsFemelle)
        Assert.Equal(8S, TypMesure.GetInstance(Fichier("PO151226.001"), 2).NbPetits)
        Assert.Equal(1S, TypMesure.GetInstance(Fichier("PO151226.001"), 2).CodeOperateur)
        Assert.Contains("PO151226.001", Lignes("REP.TXT"))
        ' Reopened the same day, the first doe's weight cleared: the second one's is kept.
        Depuis_menu(Function(m) m.MNU_pesee_bande,
                    Bande(1, "15/12/2026"),
                    Sur(Of FRM_pesee_bande)(Sub(f)
                                                f.NUM_poids_lapine.Text = ""
                                                f.CMD_fermer.PerformClick()
                                            End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Assert.Equal(4200, TypMesure.GetInstance(Fichier("PO151226.001"), 2).PoidsFemelle)
        Assert.Contains("PO151226.001", Lignes("REP.TXT"))
    End Sub

    <Fact>
    Public Sub Pesee_bande_reste_ouverte_sur_une_portee_sans_petits()
        Donnees()
        Dim Ouvert As Boolean
        Depuis_menu(Function(m) m.MNU_pesee_bande,
                    Bande(1, "15/12/2026"),
                    Sur(Of FRM_pesee_bande)(Sub(f)
                                                f.NUM_poids_portee.Text = "500"
                                                f.CMD_fermer.PerformClick()
                                                ' Read right after the refused close: the form must
                                                ' still be showing, since the litter weight has no
                                                ' young count.
                                                Ouvert = f.Visible
                                                f.NUM_nb_petits.Text = "8"
                                                f.CMD_fermer.PerformClick()
                                            End Sub),
                    Message("Le nombre de petits ne peut être 0 !"),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Assert.True(Ouvert)
        ' Once 8 young are typed, the second close saves the litter weight and count at rank 1.
        Assert.Equal(500, TypMesure.GetInstance(Fichier("PO151226.001"), 1).PoidsPortee)
        Assert.Equal(8S, TypMesure.GetInstance(Fichier("PO151226.001"), 1).NbPetits)
    End Sub

    <Fact>
    Public Sub Pesee_bande_porcs_en_kilos_est_enregistree_en_grammes()
        Dim Dossier As String = Donnees()
        Ligne("ESPECE.DAT", 1, "PORCS")
        File.Copy(Dossier & "BANDE001.DAT", Dossier & "BANDE11.DAT")
        File.Copy(Dossier & "LISTE001.DAT", Dossier & "LISTE11.DAT")
        Depuis_menu(Function(m) m.MNU_pesee_bande,
                    Bande(1, "15/12/2026"),
                    Sur(Of FRM_pesee_bande)(Sub(f)
                                                f.NUM_poids_lapine.Text = "1,25"
                                                f.CMD_fermer.PerformClick()
                                            End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Assert.Equal(1250, TypMesure.GetInstance(Fichier("PO151226.011"), 1).PoidsFemelle)
    End Sub

    <Fact>
    Public Sub Pesee_bande_de_petits_identifies_pese_chaque_petit()
        Donnees()
        Depuis_menu(Function(m) m.MNU_pesee_bande,
                    Bande(2, "15/12/2026"),
                    Sur(Of FRM_pesee_int)(Sub(f)
                                              f.NUM_poids.Text = "60"
                                              f.CMD_suivant.PerformClick()
                                              f.NUM_poids.Text = "62"
                                              ' CMD_allera opens an input box where 99 is given,
                                              ' which brings the "unknown young" message.
                                              f.CMD_allera.PerformClick()
                                              f.CMD_fermer.PerformClick()
                                          End Sub),
                    Sur(Of FRM_inputBx)(Sub(f)
                                            f.NUM_valeur.Text = "99"
                                            f.BUT_ok.PerformClick()
                                        End Sub),
                    Message("Petit inconnu !"))
        ' The first weight, 60, goes to young 2011 at rank 1, and the second, 62, goes to rank 2.
        Assert.Equal(2011, TypPeseeInt.GetInstance(Fichier("PI151226.002"), 1).NumPetit)
        Assert.Equal(60S, TypPeseeInt.GetInstance(Fichier("PI151226.002"), 1).PoidsPetit)
        Assert.Equal(62S, TypPeseeInt.GetInstance(Fichier("PI151226.002"), 2).PoidsPetit)
        Assert.Equal(1S, TypPeseeInt.GetInstance(Fichier("PI151226.002"), 2).CodeOperateur)
        Assert.Contains("PI151226.002", Lignes("REP.TXT"))
    End Sub

    <Fact>
    Public Sub Pesee_de_petits_rouverte_le_meme_jour_enregistre_encore()
        Donnees()
        ' Two runs on the same day. The second weight, 64, replaces the first at rank 1 instead of
        ' being refused or appended.
        For Each Poids As String In {"60", "64"}
            Depuis_menu(Function(m) m.MNU_pesee_int,
                        Bande(2, "15/12/2026"),
                        Sur(Of FRM_pesee_int)(Sub(f)
                                                  f.NUM_poids.Text = Poids
                                                  f.CMD_fermer.PerformClick()
                                              End Sub))
        Next
        Assert.Equal(64S, TypPeseeInt.GetInstance(Fichier("PI151226.002"), 1).PoidsPetit)
    End Sub

    <Fact>
    Public Sub Pesee_de_petits_refusee_a_une_bande_sans_petits_identifies()
        Dim Dossier As String = Donnees()
        Depuis_menu(Function(m) m.MNU_pesee_int,
                    Bande(1, "15/12/2026"),
                    Message("Pas de petits identifies dans cette bande !"))
        ' Because band 1 is refused, no PI file is created at all.
        Assert.Empty(Directory.GetFiles(Dossier, "PI*"))
    End Sub

    <Fact>
    Public Sub Pesee_bande_en_vente_pese_les_petits_de_la_liste()
        Donnees()
        Depuis_menu(Function(m) m.MNU_pesee_bande,
                    Bande(3, "15/12/2026"),
                    Sur(Of FRM_poidsv)(Sub(f)
                                           For Each Petit As String In {"1", "2"}
                                               ' Focus moves between fields so that each typed
                                               ' value goes through the same leave handling as a
                                               ' user moving on.
                                               f.NUM_petit.Focus()
                                               f.NUM_petit.Text = Petit
                                               f.NUM_poids.Focus()
                                               ' Young 1 and 2 get 91 and 92. Young 1 is read back
                                               ' as number 3001, and 92 is expected at rank 2.
                                               f.NUM_poids.Text = "9" & Petit
                                               f.BUT_valider.PerformClick()
                                           Next
                                           f.BUT_quitter.PerformClick()
                                       End Sub))
        Assert.Equal(3001, TypPeseeInt.GetInstance(Fichier("PV151226.003"), 1).NumPetit)
        Assert.Equal(92S, TypPeseeInt.GetInstance(Fichier("PV151226.003"), 2).PoidsPetit)
        Assert.Contains("PV151226.003", Lignes("REP.TXT"))
    End Sub

    <Fact>
    Public Sub Pesee_engraissement_donne_le_poids_moyen_et_le_reporte_par_tete()
        Donnees()
        Depuis_menu(Function(m) m.MNU_pesee_bande,
                    Bande(4, "15/12/2026"),
                    Sur(Of FRM_pesee_eng)(Sub(f)
                                              ' Two cages weighing 20000 and 12000. CENG012.DAT is
                                              ' then expected to carry 2000 and 1500 as the
                                              ' previous weights of cages 1 and 2.
                                              f.NUM_poids_cage.Text = "20000"
                                              f.CMD_suivant.PerformClick()
                                              f.NUM_poids_cage.Text = "12000"
                                              f.CMD_fermer.PerformClick()
                                          End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes),
                    Message("Poids moyen cages"))
        Assert.Equal(20000.0, TypPeseeEng.GetInstance(Fichier("PG151226.012"), 1).PoidsCage)
        Assert.Equal(2000.0, TypPeseeEng.GetInstance(Fichier("CENG012.DAT"), 1).PoidsPrec)
        Assert.Equal(1500.0, TypPeseeEng.GetInstance(Fichier("CENG012.DAT"), 2).PoidsPrec)
        Assert.Contains("PG151226.012", Lignes("REP.TXT"))

        ' Reopened the same day, the first cage cleared and closed: the other weights stay.
        Depuis_menu(Function(m) m.MNU_pesee_bande,
                    Bande(4, "15/12/2026"),
                    Sur(Of FRM_pesee_eng)(Sub(f)
                                              f.NUM_poids_cage.Text = ""
                                              f.CMD_fermer.PerformClick()
                                          End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes),
                    Message("Poids moyen cages"))
        Assert.Equal(12000.0, TypPeseeEng.GetInstance(Fichier("PG151226.012"), 2).PoidsCage)
    End Sub

    <Fact>
    Public Sub Pesee_precheptel_donne_le_poids_moyen_des_lots()
        Donnees()
        Depuis_menu(Function(m) m.MNU_pesee_precheptel,
                    Bande(1, "15/12/2026"),
                    Sur(Of FRM_pesee_precheptel)(Sub(f)
                                                     ' Two lots of 10 head, weighing 30000 and 32000. The
                                                     ' head count of the second lot is checked at rank 2.
                                                     f.NUM_nb_petits.Text = "10"
                                                     f.NUM_poids_cage.Text = "30000"
                                                     f.CMD_suivant.PerformClick()
                                                     f.NUM_nb_petits.Text = "10"
                                                     f.NUM_poids_cage.Text = "32000"
                                                     f.CMD_fermer.PerformClick()
                                                 End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes),
                    Message("Poids moyen"))
        Assert.Equal(10S, TypPeseePrecheptel.GetInstance(Fichier("PP151226.001"), 2).Effectif)
        Assert.Contains("PP151226.001", Lignes("REP.TXT"))
    End Sub
End Class

''' <summary>
''' Drives the weaning screen from the menu and checks the weaning records it writes. The file names
''' carry the date as ddMMyy and the band as the suffix, so 15/01/2027 in band 1 gives SE150127.001.
''' Each test prepares data with Donnees and optional line edits, then lists the expected forms and
''' prompts for Depuis_menu in the order they should appear. The tests cover saving weaned counts
''' and the band male, a refused future date for pigs, weaning by cage without a file of young, room
''' filtering per band, the unknown-mother check and litter edits.
''' </summary>
Public Class SevrageTests

    <Fact>
    Public Sub Sevrage_enregistre_les_sevres_et_garde_le_male_de_la_bande()
        Donnees()
        Depuis_menu(Function(m) m.MNU_sevrage,
                    Bande(1, "15/01/2027"),
                    Sur(Of FRM_sevrage)(Sub(f)
                                            f.NUM_sevres.Text = "7"
                                            ' Suivant saves the first mother with 7 weaned and
                                            ' moves on. The record sheet asked for on the second
                                            ' mother is expected to be missing.
                                            f.CMD_suivant.PerformClick()
                                            f.MNU_fiche.PerformClick()
                                            f.CMD_fermer.PerformClick()
                                        End Sub),
                    Message("Pas de fiche stockee pour cette mere !"),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Dim Premier As TypSevrage = TypSevrage.GetInstance(Thinit.REP_PSION & "SE150127.001", 1)
        Assert.Equal(7S, Premier.NbSevres)
        Assert.Equal(501, Premier.NumMale)
        ' The band male 501 must be written in both records, not only the one edited.
        Assert.Equal(501, TypSevrage.GetInstance(Thinit.REP_PSION & "SE150127.001", 2).NumMale)
        Assert.Equal(1S, Premier.Maj)
        Assert.Equal(1S, Premier.CodeOperateur)
        Assert.Contains("SE150127.001", Lignes("REP.TXT"))
    End Sub

    <Fact>
    Public Sub Sevrage_porcs_reste_ouvert_sur_une_date_refusee()
        Dim Dossier As String = Donnees()
        Ligne("ESPECE.DAT", 1, "PORCS")
        ' The pig run is expected to work on band files with an 11 suffix, so the band 001 files
        ' are copied under those names, and the result is read from SE151226.11.
        File.Copy(Dossier & "BANDE001.DAT", Dossier & "BANDE11.DAT")
        File.Copy(Dossier & "LISTE001.DAT", Dossier & "LISTE11.DAT")
        File.Copy(Dossier & "LCAGES.001", Dossier & "LCAGES.11")
        Dim Ouvert As Boolean
        Depuis_menu(Function(m) m.MNU_sevrage,
                    Bande(1, "15/12/2026"),
                    Sur(Of FRM_sevrage)(Sub(f)
                                            f.NUM_sevres.Text = "9"
                                            f.DAT_date_sevrage.Text = Format(Now.AddDays(5), "dd/MM/yyyy")
                                            ' A date five days ahead must be refused while keeping
                                            ' the form open. Closing again with today's date is
                                            ' expected to show the last-record message and still
                                            ' save 9 weaned.
                                            f.CMD_fermer.PerformClick()
                                            Ouvert = f.Visible
                                            f.DAT_date_sevrage.Text = Format(Now, "dd/MM/yyyy")
                                            f.CMD_fermer.PerformClick()
                                        End Sub),
                    Message("Impossible de saisir dans le futur !"),
                    Message("Probleme lors du dernier enregistrement"),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Assert.True(Ouvert)
        Assert.Equal(9S, TypSevrage.GetInstance(Thinit.REP_PSION & "SE151226.11", 1).NbSevres)
    End Sub

    <Fact>
    Public Sub Sevrage_par_cage_d_une_bande_identifiee_sans_fichier_de_petits()
        Donnees()
        ' With these two lines set, closing at once must still write the first mother, 101, to
        ' SE150127.001 and must create no MA file for that date.
        Ligne("OPTIONS.DAT", 69, "Vrai")
        Ligne("BANDES.DAT", 7, "1")
        Depuis_menu(Function(m) m.MNU_sevrage,
                    Bande(1, "15/01/2027"),
                    Sur(Of FRM_sevrage)(Sub(f) f.CMD_fermer.PerformClick()),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Assert.Equal(101, TypSevrage.GetInstance(Thinit.REP_PSION & "SE150127.001", 1).NumFemelle)
        Assert.False(File.Exists(Thinit.REP_PSION.Replace("\", "/") & "MA150127.001"))
    End Sub

    <Fact>
    Public Sub Sevrage_ne_montre_que_les_salles_de_sa_bande()
        Donnees()
        Dim Titre As String = ""
        ' A palpation run on band 1 comes first, so the band 2 weaning title must not pick up a
        ' room from that earlier screen.
        Depuis_menu(Function(m) m.MNU_palpation,
                    Bande(1, "15/01/2026"),
                    Sur(Of FRM_palpation)(Sub(f) f.CMD_fermer.PerformClick()),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Depuis_menu(Function(m) m.MNU_sevrage,
                    Bande(2, "15/12/2026"),
                    Sur(Of FRM_sevrage)(Sub(f)
                                            Titre = f.LBL_titre_form.Text
                                            f.CMD_fermer.PerformClick()
                                        End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Assert.DoesNotContain("Salle", Titre)
    End Sub

    <Fact>
    Public Sub Sevrage_verifie_aussi_la_mere_retapee_sur_la_derniere_cage()
        Donnees()
        Depuis_menu(Function(m) m.MNU_sevrage,
                    Bande(1, "15/01/2027"),
                    Sur(Of FRM_sevrage)(Sub(f)
                                            ' Three Suivant clicks reach the last cage, where the
                                            ' mother is retyped as 999. The unknown-mother
                                            ' question must still come up, and answering No keeps
                                            ' 999 from being accepted.
                                            For i As Integer = 1 To 3
                                                f.CMD_suivant.PerformClick()
                                            Next
                                            f.NUM_lapine.Focus()
                                            f.NUM_lapine.Text = "999"
                                            f.NUM_sevres.Focus()
                                            f.CMD_fermer.PerformClick()
                                        End Sub),
                    Message("No mere inconnu, on continue quand meme ?", DialogResult.No),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
    End Sub
    <Fact>
    Public Sub Une_portee_modifiee_ne_change_pas_les_sevres_de_la_mere_suivante()
        Donnees()
        Dim Sevres As String = ""
        Depuis_menu(Function(m) m.MNU_sevrage,
                    Bande(2, "15/12/2026"),
                    Sur(Of FRM_sevrage)(Sub(f)
                                            f.CMD_suivant.PerformClick()
                                            f.CMD_suivant.PerformClick()
                                            ' Three rows in, the weaned field reads 8 after the
                                            ' foster mother is typed.
                                            f.NUM_sous_mere.Text = "6"
                                            Sevres = f.NUM_sevres.Text
                                            ' As left by the litter of an earlier doe.
                                            Thinit.MODIF_PORTEE = True
                                            ' Opening the litter screen with the flag raised must
                                            ' leave the weaned count alone, so both reads give 8.
                                            f.MNU_portee.PerformClick()
                                            Sevres &= "/" & f.NUM_sevres.Text
                                            f.CMD_fermer.PerformClick()
                                        End Sub),
                    Sur(Of FRM_portee)(Sub(f) f.BUT_quitter.PerformClick()),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Assert.Equal("8/8", Sevres)
    End Sub
End Class

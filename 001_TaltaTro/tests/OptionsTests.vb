''' <summary>
''' Drives the option screens from the main menu: band deletion, card erasing, scale choice, the
''' calculator, About and the scale test. It checks the data files and settings these screens
''' rewrite. One test calls the scale and reader list routines directly and round-trips them through
''' their files. The last test starts a second copy of the program under mono to check the startup
''' lock in TALTEVEL.ACT.
''' </summary>
Public Class OptionsTests

    <Fact>
    Public Sub Supprimer_une_bande_efface_ses_fichiers_meme_un_seul()
        Dim Dossier As String = Donnees()
        Depuis_menu(Function(m) m.MNU_supprimer_bande,
                    Sur(Of FRM_supprimer_bande)(Sub(f)
                                                    ' Delete with no band chosen gives the choose-a-band
                                                    ' message. Index 3 is band 12, whose files are
                                                    ' removed after two confirmations.
                                                    f.CMD_supprimer.PerformClick()
                                                    f.CBX_bande.SelectedIndex = 3
                                                    f.CMD_supprimer.PerformClick()
                                                    f.CMD_abandon.PerformClick()
                                                End Sub),
                    Message("Commencez par choisir une bande !"),
                    Message("On efface la bande 12 ?", DialogResult.Yes),
                    Message("Des fichiers sont presents pour cette bande", DialogResult.Yes),
                    Message("Suppression effectuee !"))
        Assert.False(File.Exists(Dossier & "CENG012.DAT"))
        ' Three bands of seven lines each remain, 21 lines, and the band count follows.
        Assert.Equal(3 * 7, Lignes("BANDES.DAT").Length)
        Assert.Equal(3S, Thinit.NBR_BANDES)
    End Sub

    <Fact>
    Public Sub Effacer_fiches_supprime_les_fiches_et_leurs_index()
        Dim Dossier As String = Donnees()
        Depuis_menu(Function(m) m.MNU_effacer_fiches,
                    Message("Etes-vous sur de vouloir effacer toutes les fiches ?", DialogResult.Yes),
                    Message("Ok, les fiches sont supprimees !"))
        For Each Nom As String In {"PORTEE.DAT", "IDENT.DAT", "PORTEE.IDX", "IDENT.IDX"}
            Assert.False(File.Exists(Dossier & Nom), Nom)
        Next
    End Sub

    <Fact>
    Public Sub Balance_enregistre_le_modele_choisi_ou_aucune()
        Donnees()
        For Each Modele As Integer In {2, 0}
            Depuis_menu(Function(m) m.MNU_balance,
                        Sur(Of FRM_Balance)(Sub(f)
                                                ' Model index 2 writes the nine lines that follow
                                                ' the first 52 of OPTIONS.DAT.
                                                f.CBX_modele.SelectedIndex = Modele
                                                f.BUT_valider.PerformClick()
                                            End Sub))
            If Modele = 2 Then
                Assert.Equal(New String() {"BAL2", "12", "12", "4800", "7", "E", "2", "0", "30"}, Lignes("OPTIONS.DAT").Skip(52).Take(9).ToArray())
            End If
        Next
        ' Choosing index 0 afterwards writes _Aucune in the same place and leaves the file at 79
        ' lines.
        Assert.Equal("_Aucune", Lignes("OPTIONS.DAT")(52))
        Assert.Equal(79, Lignes("OPTIONS.DAT").Length)
    End Sub

    <Fact>
    Public Sub Les_listes_de_balances_et_de_lecteurs_se_relisent_apres_reecriture()
        Donnees()
        Lecture_fichier_balances()
        ' Cuts the list to one scale and changes its kilo flag before writing, so the reread must
        ' show one scale, kilo flag 1 and port K.
        NB_BALANCES = 1
        TBALANCE(1).PeseeEnKg = 1
        Ecriture_fichier_balances()
        Lecture_fichier_balances()
        Assert.Equal(1, NB_BALANCES)
        Assert.Equal("K"c, TBALANCE(1).PortComm)
        Assert.Equal(1S, TBALANCE(1).PeseeEnKg)
        ' Index 0 stays empty because entries are used from 1. Writing two readers, then one,
        ' checks that the shorter write replaces the file. Editing the speed line before rereading
        ' checks that the speed comes from the file.
        TLECTEUR = {Nothing, New TypLecteur("LP1", 12, 9600, 8, "N"c, 1), New TypLecteur("LP2", 14, 4800, 7, "E"c, 2)}
        For Each Nombre As Integer In {2, 1}
            NB_LECTEURS = Nombre
            Ecriture_fichier_lecteurs()
        Next
        TLECTEUR = Nothing
        Ligne("LSTLPUCE.DAT", 3, "38400")
        Lecture_fichier_lecteurs()
        Assert.Equal(1, NB_LECTEURS)
        Assert.Equal("LP1", TLECTEUR(1).Modele)
        Assert.Equal(38400, TLECTEUR(1).Vitesse)
    End Sub

    <Fact>
    Public Sub Calculette_et_a_propos()
        Donnees()
        Dim Resultat As String = "", Seul_point As String = "", Version As String = ""
        Depuis_menu(Function(m) m.MNU_calculette,
                    Sur(Of Calc)(Sub(f)
                                     For Each Bouton As Button In {f.BUT_1, f.BUT_2, f.BUT_point}
                                         Bouton.PerformClick()
                                     Next
                                     ' Typed while the "." button has the focus.
                                     Touche(f.BUT_point, Keys.D5)
                                     For Each Bouton As Button In {f.BUT_plus, f.BUT_5, f.BUT_egal}
                                         Bouton.PerformClick()
                                     Next
                                     ' The sequence 1, 2, point, key 5, plus, 5, equals gives 12.5
                                     ' + 5, shown as 17,5 with a comma separator.
                                     Resultat = f.LBL_result.Text
                                     ' A lone separator before an operator counts as 0.
                                     For Each Bouton As Button In {f.BUT_clear, f.BUT_point, f.BUT_plus, f.BUT_4, f.BUT_egal}
                                         Bouton.PerformClick()
                                     Next
                                     Seul_point = f.LBL_result.Text
                                     f.Close()
                                 End Sub))
        Depuis_menu(Function(m) m.MNU_APropos,
                    Sur(Of FRM_APropos)(Sub(f)
                                            Version = f.LAB_version.Text
                                            f.CMD_fermer.PerformClick()
                                        End Sub))
        Assert.Equal("17,5", Resultat.Trim())
        Assert.Equal("4", Seul_point.Trim())
        Assert.Contains("Version 1.2.0", Version)
    End Sub

    <Fact>
    Public Sub Test_balance_s_ouvre_et_revient_au_menu()
        Donnees()
        Dim Ouvert As Boolean
        Depuis_menu(Function(m) m.MNU_test_balance,
                    Sur(Of FRM_aff_poids)(Sub(f)
                                              ' Captured inside the form: the weight field is
                                              ' visible once the scale test opens.
                                              Ouvert = f.NUM_poids.Visible
                                              f.BUT_abandon.PerformClick()
                                          End Sub))
        Assert.True(Ouvert)
    End Sub

    <Fact>
    Public Sub Un_second_demarrage_dans_les_30_secondes_est_refuse()
        Dim Dossier As String = Donnees()
        ' Points the program at the test data folder, then writes a busy lock stamped 5 seconds
        ' ago, inside the 30-second window.
        File.WriteAllText("/My Documents/CHEMIN.DAT", Thinit.REP_PSION & vbCrLf)
        Dim Verrou As String = "OCCUPE" & vbCrLf & CStr(toOldDate(Now.AddSeconds(-5))) & vbCrLf
        File.WriteAllText(Dossier & "TALTEVEL.ACT", Verrou)
        ' Started as its own process, as a second start is: its Application.Exit stays there.
        Dim Info As New Diagnostics.ProcessStartInfo("mono", "TaltaTro.exe") With {.WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory, .UseShellExecute = False}
        Using Programme As Diagnostics.Process = Diagnostics.Process.Start(Info)
            ' Exiting within 20 seconds counts as refused; otherwise the process is killed so it
            ' does not outlive the test.
            Dim Refuse As Boolean = Programme.WaitForExit(20000)
            If Not Refuse Then Programme.Kill()
            Assert.True(Refuse, "le second demarrage n'est pas refuse")
        End Using
        ' The refused start must leave the lock file exactly as it was written.
        Assert.Equal(Verrou, File.ReadAllText(Dossier & "TALTEVEL.ACT"))
    End Sub
End Class

''' <summary>
''' Checks the daily mortality entry and the menu's start-up handling of a pending NJ file, each on
''' a fresh Donnees() folder. The first test saves a day's counts and reads them from MJ.001. It
''' then reopens the same band and day to see the form refilled without the file growing. The second
''' test adds a band to BANDES.DAT and checks that simply building the menu turns NJ.134 into
''' MJ.134.
''' </summary>
Public Class MortJourTests

    <Fact>
    Public Sub Mort_jour_enregistre_les_comptes_du_jour_et_les_relit()
        Donnees()
        Depuis_menu(Function(m) m.MNU_mort_jour,
                    Bande(1, "15/01/2026"),
                    Sur(Of FRM_mort_bande)(Sub(f)
                                               f.NUM_morts.Text = "3"
                                               f.NUM_elimines.Text = "1"
                                               f.CMD_fermer.PerformClick()
                                           End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Dim Mesure As TypMort = TypMort.GetInstance(Thinit.REP_PSION & "MJ.001", 1)
        ' One day's record takes 54 bytes.
        Assert.Equal(54, Octets("MJ.001").Length)
        Assert.Equal(New Date(2026, 1, 15), Mesure.DateMesure)
        Assert.Equal(3S, Mesure.NbMorts)
        Assert.Equal(1S, Mesure.NbElimines)
        Assert.Equal(1S, Mesure.CodeOperateur)
        Assert.Contains("MJ.001", Lignes("REP.TXT"))

        Dim Relu As String = ""
        Depuis_menu(Function(m) m.MNU_mort_jour,
                    Bande(1, "15/01/2026"),
                    Sur(Of FRM_mort_bande)(Sub(f)
                                               Relu = f.NUM_morts.Text & "/" & f.NUM_elimines.Text
                                               f.CMD_fermer.PerformClick()
                                           End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Assert.Equal("3/1", Relu)
        ' The length is unchanged after the second run, so reopening the same day rewrote the
        ' record in place instead of appending a new one.
        Assert.Equal(54, Octets("MJ.001").Length)
    End Sub

    <Fact>
    Public Sub Le_menu_reporte_le_NJ_en_attente_d_une_bande_a_code_long()
        Dim Dossier As String = Donnees()
        ' Appends a band entry of seven lines whose code 1234 has four digits. Its files use the
        ' extension 134, the last three digits of that code.
        File.AppendAllText(Dossier & "BANDES.DAT", "1234" & vbCrLf & "46296" & vbCrLf & "0" & vbCrLf & "0" & vbCrLf & "0" & vbCrLf & "0" & vbCrLf & "0" & vbCrLf)
        File.Copy(Dossier & "BANDE001.DAT", Dossier & "BANDE134.DAT")
        File.WriteAllText(Dossier & "NJ.134", "nj")
        ' Creating and disposing the menu is the only action, so moving NJ.134 to MJ.134 happens
        ' during the menu's start-up.
        Jouer(Sub() Menu().Dispose())
        Assert.False(File.Exists(Dossier & "NJ.134"))
        Assert.Equal("nj", File.ReadAllText(Dossier & "MJ.134"))
    End Sub
End Class

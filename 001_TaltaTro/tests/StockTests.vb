''' <summary>
''' Runs the stock screen for band 1 on 15/12/2026 and checks ST151226.001. The file is made of
''' 14-byte records, each with a silo code, an opening flag and a quantity. Stock reads a record by
''' rank so each saved line can be compared. A session can add, replace or delete records, and
''' reopening the screen shows what was saved for the current silo.
''' </summary>
Public Class StockTests

    Private Shared Function Stock(ByVal Rang As Integer) As TypStock
        Return TypStock.GetInstance(Thinit.REP_PSION & "ST151226.001", Rang)
    End Function

    <Fact>
    Public Sub Stocks_enregistre_l_ouverture_et_la_fermeture_des_silos()
        Donnees()
        Depuis_menu(Function(m) m.MNU_stocks,
                    Bande(1, "15/12/2026"),
                    Sur(Of FRM_stock)(Sub(f)
                                          ' Valider saves opening 1200 on silo 1. The right arrow
                                          ' moves to silo 2, where closing 300 is saved.
                                          f.OPT_ouverture.Checked = True
                                          f.NUM_stock.Text = "1200"
                                          f.CMD_valider.PerformClick()
                                          f.CMD_silo_right.PerformClick()
                                          f.OPT_fermeture.Checked = True
                                          f.NUM_stock.Text = "300"
                                          f.CMD_valider.PerformClick()
                                          f.CMD_fermer.PerformClick()
                                      End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        ' Two records of 14 bytes; an opening has ouverture 1 and a closing 0.
        Assert.Equal(2 * 14, Octets("ST151226.001").Length)
        Assert.Equal("SILO 1", Stock(1).codeSilo)
        Assert.Equal(1S, Stock(1).ouverture)
        Assert.Equal(1200S, Stock(1).stock)
        Assert.Equal("SILO 2", Stock(2).codeSilo)
        Assert.Equal(0S, Stock(2).ouverture)
        Assert.Equal(300S, Stock(2).stock)
        Assert.Contains("ST151226.001", Lignes("REP.TXT"))

        ' Then: delete the second, Valider without quantity, and close with a quantity not yet
        ' validated, which closing appends.
        Depuis_menu(Function(m) m.MNU_stocks,
                    Bande(1, "15/12/2026"),
                    Sur(Of FRM_stock)(Sub(f)
                                          ' Record 2 changes from a SILO 2 closing of 300 to a
                                          ' SILO 1 closing of 5, so the file stays at 2 × 14 = 28
                                          ' bytes.
                                          f.CMD_silo_right.PerformClick()
                                          f.OPT_fermeture.Checked = True
                                          f.CMD_supprimer.PerformClick()
                                          f.CMD_silo_left.PerformClick()
                                          f.OPT_fermeture.Checked = True
                                          f.NUM_stock.Text = ""
                                          f.CMD_valider.PerformClick()
                                          f.NUM_stock.Text = "5"
                                          f.CMD_fermer.PerformClick()
                                      End Sub),
                    Message("Le stock doit être saisi !"),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Assert.Equal(2 * 14, Octets("ST151226.001").Length)
        Assert.Equal("SILO 1", Stock(1).codeSilo)
        Assert.Equal(1S, Stock(1).ouverture)
        Assert.Equal("SILO 1", Stock(2).codeSilo)
        Assert.Equal(0S, Stock(2).ouverture)
        Assert.Equal(5S, Stock(2).stock)
    End Sub

    <Fact>
    Public Sub Stocks_rouvert_montre_le_stock_du_silo_et_le_remplace()
        Donnees()
        Dim Montre As String = ""
        ' The second session first shows the 1200 saved by the first, then replaces it with 40000
        ' rather than adding a record, leaving one 14-byte record.
        For Each Quantite As String In {"1200", "40000"}
            Depuis_menu(Function(m) m.MNU_stocks,
                        Bande(1, "15/12/2026"),
                        Sur(Of FRM_stock)(Sub(f)
                                              Montre = f.NUM_stock.Text
                                              f.OPT_ouverture.Checked = True
                                              f.NUM_stock.Text = Quantite
                                              f.CMD_valider.PerformClick()
                                              f.CMD_fermer.PerformClick()
                                          End Sub),
                        Message("Voulez-vous quitter ?", DialogResult.Yes))
        Next
        Assert.Equal("1200", Montre)
        Assert.Equal(14, Octets("ST151226.001").Length)
        Assert.Equal(40000, Stock(1).stock)
    End Sub
End Class

''' <summary>
''' Drives the doe screens reached from the main menu: the record card, incidents, entries, exits
''' and renumbering. It checks the fixed-size records they append to INCIDENT.DAT (20 bytes),
''' ENTREES.DAT (26), SORTIES.DAT (36) and RENUM.DAT (8), and the doe cards read back through Fiche.
''' Each test prepares data with Donnees and sometimes edits one line of a settings file with Ligne.
''' It then hands Depuis_menu a menu item with form actions and the expected messages in the order
''' they appear. Values seen on the forms are captured into locals inside the actions and asserted
''' after the menu run.
''' </summary>
Public Class MereTests

    <Fact>
    Public Sub Fiche_montre_les_portees_et_la_carte_de_la_mere()
        Donnees()
        Dim Portees As String = "", Lignes_portees As Integer, Carte As String = ""
        ' Doe 101 has a stored card; doe 999 has none and must give the no-card message instead of
        ' opening FRM_fiche.
        For Each Mere As String In {"101", "999"}
            Dim Etapes As New List(Of Etape) From {
                Sur(Of FRM_saisie_num_lapine)(Sub(f)
                                                  f.NUM_lapine.Text = Mere
                                                  f.BUT_valider.PerformClick()
                                                  f.BUT_quitter.PerformClick()
                                              End Sub)}
            If Mere = "101" Then
                Etapes.Add(Sur(Of FRM_fiche)(Sub(f)
                                                 ' Captured while the card is open: the litter count
                                                 ' label and the grid rows, which are both expected
                                                 ' to show 2.
                                                 Portees = f.ZLB_portees.Text
                                                 Lignes_portees = f.GRD_fiche.Items.Count
                                                 f.BUT_identite.PerformClick()
                                                 f.BUT_quitter.PerformClick()
                                             End Sub))
                Etapes.Add(Sur(Of FRM_infolap)(Sub(f)
                                                   ' Joins the intro weight and the cage number so that
                                                   ' one assertion, 4000/1, checks both.
                                                   Carte = f.TXT_poids_intro.Text & "/" & f.NUM_cage.Text
                                                   f.CMD_quitter.PerformClick()
                                               End Sub))
            Else
                Etapes.Add(Message("Pas de fiche stockee pour cette mere !"))
            End If
            Depuis_menu(Function(m) m.MNU_fiche, Etapes.ToArray())
        Next
        Assert.Equal("(2 portees)", Portees)
        Assert.Equal(2, Lignes_portees)
        Assert.Equal("4000/1", Carte)
    End Sub

    <Fact>
    Public Sub Incident_enregistre_et_s_inscrit_en_tete_de_la_carte()
        Donnees()
        Depuis_menu(Function(m) m.MNU_incident,
                    Sur(Of FRM_incident)(Sub(f)
                                             f.NUM_lapine.Text = "102"
                                             ' Cause index 1 is expected back on the card as
                                             ' incident number 2.
                                             f.CHO_incident.SelectedIndex = 1
                                             f.NUM_qte.Text = "2"
                                             f.DAT_incident.Text = "01/01/2000"
                                             ' The year-2000 date is refused with the
                                             ' incoherent-date message and nothing is written; the
                                             ' second validate, with 05/12/2026, asks for
                                             ' confirmation instead.
                                             f.CMD_valider.PerformClick()
                                             f.DAT_incident.Text = "05/12/2026"
                                             f.CMD_valider.PerformClick()
                                             f.CMD_quitter.PerformClick()
                                             f.CMD_quitter.PerformClick()
                                         End Sub),
                    Message("Date incoherente !"),
                    Message("Tout est correct ?", DialogResult.Yes))
        Dim Carte As TypFicheMere = Fiche(102)
        ' A single 20-byte incident record.
        Assert.Equal(20, Octets("INCIDENT.DAT").Length)
        ' The new incident takes slot 0 of doe 102's card, and the entry dated 10/12/2026 with
        ' number 1 is expected after it in slot 1.
        Assert.Equal(New Date(2026, 12, 5), Carte(0))
        Assert.Equal(2S, Carte.NumeroIncident(0))
        Assert.Equal(New Date(2026, 12, 10), Carte(1))
        Assert.Equal(1S, Carte.NumeroIncident(1))
        Assert.Contains("INCIDENT.DAT", Lignes("REP.TXT"))
    End Sub

    <Fact>
    Public Sub Incident_sans_causes_ouvre_et_demande_de_les_creer()
        Dim Dossier As String = Donnees()
        ' Without the cause list file and with the cause count at 0, the form must still open and
        ' accept input.
        File.Delete(Dossier & "LSTINCID.DAT")
        ' As at a fresh start, before any cause list was read.
        Thinit.NB_CAUSES_INCIDENT = 0
        Depuis_menu(Function(m) m.MNU_incident,
                    Sur(Of FRM_incident)(Sub(f)
                                             f.CMD_incident_right.PerformClick()
                                             f.NUM_lapine.Text = "102"
                                             f.DAT_incident.Text = "05/12/2026"
                                             f.CMD_valider.PerformClick()
                                             f.CMD_quitter.PerformClick()
                                             f.CMD_quitter.PerformClick()
                                         End Sub),
                    Message("Tout est correct ?", DialogResult.Yes),
                    Message("Creer vos types d'incidents"))
        ' Even after the confirmation, no incident file is written when no cause exists; the form
        ' asks for causes to be created instead.
        Assert.False(File.Exists(Dossier & "INCIDENT.DAT"))
    End Sub

    <Fact>
    Public Sub Supprimer_un_incident_garde_l_operateur_de_l_autre()
        Donnees()
        ' Fills one incident for a doe: cause index 1, a chosen operator index, quantity 1 and
        ' date 10/12/2026, leaving focus on the date field.
        Dim Incident As Action(Of FRM_incident, String, Integer) =
            Sub(f, Mere, Operateur)
                f.NUM_lapine.Focus()
                f.NUM_lapine.Text = Mere
                f.CHO_incident.SelectedIndex = 1
                f.CHO_operateur.SelectedIndex = Operateur
                f.NUM_qte.Text = "1"
                f.DAT_incident.Text = "10/12/2026"
                f.DAT_incident.Focus()
            End Sub
        Depuis_menu(Function(m) m.MNU_incident,
                    Sur(Of FRM_incident)(Sub(f)
                                             Incident(f, "101", 0)
                                             f.CMD_valider.PerformClick()
                                             Incident(f, "102", 1)
                                             f.CMD_valider.PerformClick()
                                             ' Refilling doe 101's incident brings it back, so
                                             ' Delete and its prompt act on that record.
                                             Incident(f, "101", 0)
                                             f.CMD_supprimer.PerformClick()
                                             f.CMD_quitter.PerformClick()
                                         End Sub),
                    Message("Tout est correct ?", DialogResult.Yes),
                    Message("Tout est correct ?", DialogResult.Yes),
                    Message("Voulez-vous supprimer l'incident de la mere 101 ?", DialogResult.Yes))
        Dim Reste As TypIncident = TypIncident.GetInstance(Thinit.REP_PSION & "INCIDENT.DAT", 1)
        ' Only doe 102's 20-byte record remains, and its operator index 1 is still stored as code
        ' 2 after the other record is removed.
        Assert.Equal(20, Octets("INCIDENT.DAT").Length)
        Assert.Equal(102, Reste.CodeAnimal)
        Assert.Equal(2S, Reste.CodeOperateur)
    End Sub

    <Fact>
    Public Sub Entree_de_porcs_en_kilos_puis_supprimee_laisse_l_autre_entiere()
        Dim Dossier As String = Donnees()
        ' With the species set to PORCS, the weights are typed in kilos.
        Ligne("ESPECE.DAT", 1, "PORCS")
        Dim Supprimer As Boolean
        Depuis_menu(Function(m) m.MNU_entrees,
                    Sur(Of FRM_entree)(Sub(f)
                                           ' The third pair retypes 555 with no weight. The loop
                                           ' stops once focus has left the doe number, so Delete
                                           ' then acts on the entry found for 555.
                                           For Each Cochette As String() In {({"555", "120"}), ({"556", "130"}), ({"555", ""})}
                                               f.NUM_lapine.Focus()
                                               f.NUM_lapine.Text = Cochette(0)
                                               f.DAT_date_naissance.Focus()
                                               If Cochette(1) = "" Then Exit For
                                               f.DAT_date_naissance.Text = "01/06/2026"
                                               f.NUM_poids.Text = Cochette(1)
                                               f.CMD_valider.PerformClick()
                                           Next
                                           ' Captured before the click, to show that Delete is
                                           ' offered for an existing entry.
                                           Supprimer = f.CMD_supprimer.Visible
                                           f.CMD_supprimer.PerformClick()
                                           f.CMD_quitter.PerformClick()
                                       End Sub),
                    Message("Tout est correct ?", DialogResult.Yes),
                    Message("Tout est correct ?", DialogResult.Yes),
                    Message("Voulez-vous supprimer l'entree de la mere 555 ?", DialogResult.Yes),
                    Message("Poids moyen"))
        Dim Reste As TypEntree = TypEntree.GetInstance(Thinit.REP_PSION & "ENTREES.DAT", 1)
        Assert.True(Supprimer)
        ' One 26-byte entry remains, for 556, with 130 kg stored as 130000.
        Assert.Equal(26, Octets("ENTREES.DAT").Length)
        Assert.Equal(556, Reste.CodeAnimal)
        Assert.Equal(130000, Reste.PoidsFemelle)
    End Sub

    <Fact>
    Public Sub Entree_enregistre_la_nouvelle_mere_et_l_operateur()
        Donnees()
        Depuis_menu(Function(m) m.MNU_entrees,
                    Sur(Of FRM_entree)(Sub(f)
                                           f.NUM_lapine.Text = "555"
                                           f.DAT_date_naissance.Text = "01/06/2026"
                                           f.NUM_salle.Text = "1"
                                           f.NUM_cage.Text = "12"
                                           f.NUM_poids.Text = "4100"
                                           f.CMD_valider.PerformClick()
                                           f.CMD_quitter.PerformClick()
                                           f.CMD_quitter.PerformClick()
                                       End Sub),
                    Message("Tout est correct ?", DialogResult.Yes),
                    Message("Poids moyen"))
        Dim Entree As TypEntree = TypEntree.GetInstance(Thinit.REP_PSION & "ENTREES.DAT", 1)
        ' A rabbit weight of 4100 is stored as typed, with no kilo scaling.
        Assert.Equal(26, Octets("ENTREES.DAT").Length)
        Assert.Equal(555, Entree.CodeAnimal)
        Assert.Equal(12S, Entree.NumCage)
        Assert.Equal(4100S, Entree.PoidsFemelle)
        Assert.Equal(1S, Entree.CodeOp)
        Assert.Contains("ENTREES.DAT", Lignes("REP.TXT"))
    End Sub

    <Fact>
    Public Sub Sortie_par_mort_garde_la_cage_et_marque_la_carte_de_la_mere()
        Donnees()
        Depuis_menu(Function(m) m.MNU_sorties,
                    Sur(Of FRM_sortie)(Sub(f)
                                           f.NUM_lapine.Text = "101"
                                           ' Exit type index 1 is expected as code 1, but cause
                                           ' index 1 as code 2.
                                           f.CBX_type_sortie.SelectedIndex = 1
                                           f.CBX_cause.SelectedIndex = 1
                                           f.DAT_date_sortie.Text = "14/12/2026"
                                           f.NUM_cage.Text = "3"
                                           f.CMD_valider.PerformClick()
                                           f.CMD_quitter.PerformClick()
                                           f.CMD_quitter.PerformClick()
                                       End Sub),
                    Message("Tout est correct ?", DialogResult.Yes))
        Dim Sortie As TypSortie = TypSortie.GetInstance(Thinit.REP_PSION & "SORTIES.DAT", 1)
        ' One 36-byte exit record, keeping the typed cage 3.
        Assert.Equal(36, Octets("SORTIES.DAT").Length)
        Assert.Equal(101, Sortie.CodeAnimal)
        Assert.Equal(1S, Sortie.CodeTypeSortie)
        Assert.Equal(2S, Sortie.CauseSortie)
        Assert.Equal(3S, Sortie.NumCage)
        ' The exit also dates doe 101's card and sets its cause, while doe 102's card keeps cause
        ' 0.
        Assert.Equal(New Date(2026, 12, 14), Fiche(101).DateSortie)
        Assert.Equal(2S, Fiche(101).CauseSortie)
        Assert.Equal(0S, Fiche(102).CauseSortie)
        Assert.Contains("SORTIES.DAT", Lignes("REP.TXT"))
    End Sub

    <Fact>
    Public Sub Sortie_garde_le_type_l_operateur_et_le_batiment_apres_un_abandon()
        Donnees()
        Depuis_menu(Function(m) m.MNU_sorties,
                    Sur(Of FRM_sortie)(Sub(f)
                                           f.NUM_lapine.Text = "103"
                                           ' Typing doe 103 and quitting once gives up that entry
                                           ' without closing the form. The two exits that follow
                                           ' fill only a date, so type, operator and building come
                                           ' from what the form keeps after the abandon.
                                           f.CMD_quitter.PerformClick()
                                           For Each Mere As String In {"101", "102"}
                                               f.NUM_lapine.Text = Mere
                                               f.DAT_date_sortie.Text = "14/12/2026"
                                               f.CMD_valider.PerformClick()
                                           Next
                                           f.CMD_quitter.PerformClick()
                                       End Sub),
                    Message("Tout est correct ?", DialogResult.Yes),
                    Message("Tout est correct ?", DialogResult.Yes))
        For Rang As Integer = 1 To 2
            Dim Sortie As TypSortie = TypSortie.GetInstance(Thinit.REP_PSION & "SORTIES.DAT", Rang)
            ' Both records are expected with type 0, operator 1 and building 1, and each doe's
            ' card with cause 1.
            Assert.Equal(0S, Sortie.CodeTypeSortie)
            Assert.Equal(1S, Sortie.CodeOperateur)
            Assert.Equal(1S, Sortie.NumBatiment)
            Assert.Equal(1S, Fiche(Sortie.CodeAnimal).CauseSortie)
        Next
    End Sub

    <Fact>
    Public Sub Sortie_sans_reforme_recharge_les_causes_du_type_choisi()
        Donnees()
        ' With the second OPTIONS.DAT line set to Faux, switching the type from 0 to 1 must reload
        ' the causes for type 1, whose first item is expected to be CHETIVE.
        Ligne("OPTIONS.DAT", 2, "Faux")
        Dim Cause As String = ""
        Depuis_menu(Function(m) m.MNU_sorties,
                    Sur(Of FRM_sortie)(Sub(f)
                                           f.CBX_type_sortie.SelectedIndex = 0
                                           f.CBX_type_sortie.SelectedIndex = 1
                                           Cause = f.CBX_cause.Items(0).ToString
                                           f.CMD_quitter.PerformClick()
                                       End Sub))
        Assert.Equal("CHETIVE", Cause)
    End Sub

    <Fact>
    Public Sub Renumerotation_valide_par_entree_et_refuse_le_meme_numero()
        Donnees()
        Depuis_menu(Function(m) m.MNU_renum,
                    Sur(Of FRM_renum)(Sub(f)
                                          f.NUM_lapine.Text = "101"
                                          f.NUM_new.Text = "101"
                                          ' Enter with the same number gives the identical-number
                                          ' message and saves nothing; Enter with 1101 asks for
                                          ' confirmation.
                                          Touche(f.NUM_new, Keys.Enter)
                                          f.NUM_new.Text = "1101"
                                          Touche(f.NUM_new, Keys.Enter)
                                          f.CMD_quitter.PerformClick()
                                      End Sub),
                    Message("Le nouveau numero est identique à l'ancien !"),
                    Message("Tout est correct ?", DialogResult.Yes))
        Dim Octets_renum() As Byte = Octets("RENUM.DAT")
        Assert.Equal(8, Octets_renum.Length)
        ' RENUM.DAT holds one 8-byte record: the old number as a 32-bit integer at offset 0 and
        ' the new one at offset 4, read with BitConverter in the machine's byte order.
        Assert.Equal(101, BitConverter.ToInt32(Octets_renum, 0))
        Assert.Equal(1101, BitConverter.ToInt32(Octets_renum, 4))
        Assert.Contains("RENUM.DAT", Lignes("REP.TXT"))
    End Sub
End Class

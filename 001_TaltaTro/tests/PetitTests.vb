''' <summary>
''' Drives the screens for identifying young animals and for recording their exits, starting from
''' the main menu, and checks what those screens leave on disk. Each test calls Donnees first,
''' optionally edits a data line, then gives Depuis_menu a menu item and a list of steps: a band
''' choice, actions on a given form, and message boxes with the button to press. The steps are
''' listed in the order the screens and prompts are expected to appear. Results are then read back
''' through the record types' GetInstance, the raw bytes from Octets, or the lines of REP.TXT.
''' </summary>
Public Class PetitTests

    <Fact>
    Public Sub Identification_enregistre_les_numeros_et_sexes_des_petits()
        Donnees()
        Depuis_menu(Function(m) m.MNU_identification_petit,
                    Bande(1, "15/12/2026"),
                    Sur(Of FRM_identification_petit)(Sub(f)
                                                         ' Enter in the count field is expected to open the
                                                         ' detail form handled by the next step. Escape
                                                         ' afterwards starts the quit prompts answered at the
                                                         ' end.
                                                         Frappe(f.NUM_a_sevrer, Keys.Enter, ChrW(13))
                                                         Touche(f.NUM_a_sevrer, Keys.Escape)
                                                     End Sub),
                    Sur(Of FRM_petit_detail)(Sub(f)
                                                 ' Sex code 2 is expected to come back as 'F' and
                                                 ' code 1 as 'M', and a typed number gains the band:
                                                 ' 5 in band 1 is stored as 1005.
                                                 f.NUM_petit.Text = "5"
                                                 f.NUM_Sexe_petit.Text = "2"
                                                 f.CMD_suivant.PerformClick()
                                                 f.NUM_petit.Text = "6"
                                                 f.NUM_Sexe_petit.Text = "1"
                                                 f.CMD_fermer.PerformClick()
                                             End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        ' MA.001 carries the band number as its suffix, and GetInstance reads its record 1, the
        ' first mother, asserted as 101.
        Dim Mere As TypPorteeDetail2 = TypPorteeDetail2.GetInstance(Thinit.REP_PSION & "MA.001", 1)
        Dim Brut() As Byte = Octets("MA.001")
        Assert.Equal(101, Mere.NumFemelle)
        ' The young numbers are also read straight from the file bytes, independently of the
        ' record type: young i is an Int32 at offset 24 + 4×i, so young 1 is at byte 28 and young
        ' 2 at byte 32.
        Assert.Equal(1005, BitConverter.ToInt32(Brut, 24 + 4 * 1))
        Assert.Equal(1006, BitConverter.ToInt32(Brut, 24 + 4 * 2))
        Assert.Equal("F"c, Mere.SexePetit(1))
        Assert.Equal("M"c, Mere.SexePetit(2))
        Assert.Equal(1S, Mere.Maj)
        ' Writing MA.001 must also add its name to REP.TXT.
        Assert.Contains("MA.001", Lignes("REP.TXT"))
    End Sub

    <Fact>
    Public Sub Identification_garde_un_petit_saisi_apres_une_case_vide_et_les_puces()
        Donnees()
        Dim Puce_page_2 As String = ""
        Depuis_menu(Function(m) m.MNU_identification_petit,
                    Bande(2, "15/12/2026"),
                    Sur(Of FRM_identification_petit)(Sub(f)
                                                         ' Moving to the next mother first sends the entries
                                                         ' to record 2 of MA.002, whose mother is asserted as
                                                         ' 202.
                                                         f.CMD_suivant.PerformClick()
                                                         Frappe(f.NUM_a_sevrer, Keys.Enter, ChrW(13))
                                                         Touche(f.NUM_a_sevrer, Keys.Escape)
                                                     End Sub),
                    Sur(Of FRM_petit_detail)(Sub(f)
                                                 f.NUM_puce.Text = "250001"
                                                 f.CMD_suivant.PerformClick()
                                                 ' Reads the chip field on page 2 before typing into
                                                 ' it, to show that page 1's chip 250001 is not
                                                 ' carried over.
                                                 Puce_page_2 = f.NUM_puce.Text
                                                 f.NUM_puce.Text = "250002"
                                                 f.CMD_suivant.PerformClick()
                                                 ' The second Suivant leaves page 3 empty, and 24
                                                 ' goes on page 4. The asserts expect the empty page
                                                 ' to be skipped, so 24 becomes the third young
                                                 ' (2024) and NbPetitsId is 3, not 4.
                                                 f.CMD_suivant.PerformClick()
                                                 f.NUM_petit.Text = "24"
                                                 f.CMD_fermer.PerformClick()
                                             End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Dim Mere As TypPorteeDetail2 = TypPorteeDetail2.GetInstance(Thinit.REP_PSION & "MA.002", 2)
        Assert.Equal("", Puce_page_2)
        Assert.Equal(202, Mere.NumFemelle)
        Assert.Equal({2011, 2012, 2024}, {1, 2, 3}.Select(Function(i) Mere(i)).ToArray())
        Assert.Equal({"250001", "250002"}, {1, 2}.Select(Function(i) Mere.NumPuce(i).Trim()).ToArray())
        Assert.Equal(3S, Mere.NbPetitsId)
    End Sub

    <Fact>
    Public Sub Identification_aller_a_une_mere_par_son_numero()
        Donnees()
        Ligne("OPTIONS.DAT", 70, "Vrai")
        Dim Mere As String = ""
        Depuis_menu(Function(m) m.MNU_identification_petit,
                    Bande(1, "15/12/2026"),
                    Sur(Of FRM_identification_petit)(Sub(f)
                                                         ' Each click opens the input box handled by one of
                                                         ' the three FRM_inputBx steps below, in order. 0 is
                                                         ' rejected as invalid and 40000 as an unknown
                                                         ' mother, and only 103 moves the screen to that
                                                         ' mother.
                                                         f.CMD_allera.PerformClick()
                                                         f.CMD_allera.PerformClick()
                                                         f.CMD_allera.PerformClick()
                                                         Mere = f.NUM_mere.Text
                                                         Touche(f.NUM_a_sevrer, Keys.Escape)
                                                     End Sub),
                    Sur(Of FRM_inputBx)(Sub(f)
                                            f.NUM_valeur.Text = "0"
                                            f.BUT_ok.PerformClick()
                                        End Sub),
                    Message("Entrez un no valide !"),
                    Sur(Of FRM_inputBx)(Sub(f)
                                            f.NUM_valeur.Text = "40000"
                                            f.BUT_ok.PerformClick()
                                        End Sub),
                    Message("No mere inconnu !"),
                    Sur(Of FRM_inputBx)(Sub(f)
                                            f.NUM_valeur.Text = "103"
                                            f.BUT_ok.PerformClick()
                                        End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Assert.Equal("103", Mere)
    End Sub

    <Fact>
    Public Sub Sortie_de_petit_enregistree_relue_puis_supprimee()
        Donnees()
        Depuis_menu(Function(m) m.MNU_sorties_petits,
                    Sur(Of FRM_sortie_petit)(Sub(f)
                                                 f.NUM_petit.Text = "7005"
                                                 ' Index 1 in the cause list is asserted to be stored
                                                 ' as cause code 2.
                                                 f.CBX_cause.SelectedIndex = 1
                                                 f.NUM_poids.Text = "50"
                                                 f.BUT_fermer.PerformClick()
                                             End Sub))
        Dim Sortie As TypSortie = TypSortie.GetInstance(Thinit.REP_PSION & "SORTIESP.DAT", 1)
        ' 36 bytes means the file holds exactly one exit record.
        Assert.Equal(36, Octets("SORTIESP.DAT").Length)
        Assert.Equal(7005, Sortie.CodeAnimal)
        Assert.Equal(2S, Sortie.CauseSortie)
        Assert.Equal(50, Sortie.Poids)
        Assert.Contains("SORTIESP.DAT", Lignes("REP.TXT"))

        Dim Poids As String = ""
        Dim Autre As Boolean
        Depuis_menu(Function(m) m.MNU_sorties_petits,
                    Sur(Of FRM_sortie_petit)(Sub(f)
                                                 ' Each focus change off NUM_petit makes the form
                                                 ' look up the typed young. 7005 reloads its saved
                                                 ' weight of 50, while 7009 has no exit, so the
                                                 ' delete button stays hidden.
                                                 f.NUM_petit.Focus()
                                                 f.NUM_petit.Text = "7005"
                                                 f.NUM_poids.Focus()
                                                 Poids = f.NUM_poids.Text
                                                 f.NUM_petit.Focus()
                                                 f.NUM_petit.Text = "7009"
                                                 f.NUM_poids.Focus()
                                                 Autre = f.BUT_supprimer.Visible
                                                 f.NUM_petit.Focus()
                                                 f.NUM_petit.Text = "7005"
                                                 f.NUM_poids.Focus()
                                                 ' Deleting the only exit, after the confirmation
                                                 ' below, is expected to remove SORTIESP.DAT
                                                 ' altogether rather than leave it empty.
                                                 f.BUT_supprimer.PerformClick()
                                                 f.BUT_fermer.PerformClick()
                                             End Sub),
                    Message("Voulez-vous supprimer la sortie du petit 7005 ?", DialogResult.Yes))
        Assert.Equal("50", Poids)
        Assert.False(Autre)
        ' Backslashes in REP_PSION are turned into forward slashes before the existence check.
        Assert.False(File.Exists(Thinit.REP_PSION.Replace("\", "/") & "SORTIESP.DAT"))
    End Sub

    <Fact>
    Public Sub Sortie_de_petit_sans_reforme_prend_les_causes_du_type_choisi()
        Dim Dossier As String = Donnees()
        ' With LSPREFOR.DAT deleted, the cause list must follow the exit type chosen with the
        ' Right arrow, and this type is asserted to select PETIT POIDS.
        File.Delete(Dossier & "LSPREFOR.DAT")
        Dim Cause As String = ""
        Depuis_menu(Function(m) m.MNU_sorties_petits,
                    Sur(Of FRM_sortie_petit)(Sub(f)
                                                 f.NUM_petit.Focus()
                                                 f.NUM_petit.Text = "7005"
                                                 f.TBX_type_sortie.Focus()
                                                 Touche(f.TBX_type_sortie, Keys.Right)
                                                 f.TBX_cause.Focus()
                                                 Cause = f.CBX_cause.SelectedItem.ToString
                                                 ' Clearing the days field before closing must save
                                                 ' NbJNonConso as 0.
                                                 f.NUM_nbJ_nonConso.Text = ""
                                                 f.BUT_fermer.PerformClick()
                                             End Sub))
        Assert.Equal("PETIT POIDS", Cause)
        Assert.Equal(0S, TypSortie.GetInstance(Thinit.REP_PSION & "SORTIESP.DAT", 1).NbJNonConso)
    End Sub

    <Fact>
    Public Sub Sortie_de_porcelet_modifiee_garde_son_poids_en_grammes()
        Donnees()
        ' Switches the species to pigs, where the weight is typed in kilograms but kept in grams.
        Ligne("ESPECE.DAT", 1, "PORCS")
        ' Session 1 records 15 for young 7005. Session 2 reopens the same exit unchanged and
        ' confirms the modification. The weight must still be 15000 and not 15000000, so re-saving
        ' must not convert it a second time.
        For Each Session As Integer In {1, 2}
            Dim Etapes As New List(Of Etape) From {
                Sur(Of FRM_sortie_petit)(Sub(f)
                                             f.NUM_petit.Focus()
                                             f.NUM_petit.Text = "7005"
                                             f.NUM_poids.Focus()
                                             If Session = 1 Then
                                                 f.CBX_cause.SelectedIndex = 1
                                                 f.NUM_poids.Text = "15"
                                             End If
                                             f.BUT_fermer.PerformClick()
                                         End Sub)}
            If Session = 2 Then Etapes.Add(Message("Voulez vraiment modifier cette sortie ?", DialogResult.Yes))
            Depuis_menu(Function(m) m.MNU_sorties_petits, Etapes.ToArray())
        Next
        Assert.Equal(15000, TypSortie.GetInstance(Thinit.REP_PSION & "SORTIESP.DAT", 1).Poids)
    End Sub

    <Fact>
    Public Sub La_grille_de_portee_ouvre_la_sortie_du_petit_choisi()
        Donnees()
        Dim Petit As String = ""
        Depuis_menu(Function(m) m.MNU_mise_bas,
                    Bande(2, "10/11/2026"),
                    Sur(Of FRM_saisie_mise_bas)(Sub(f)
                                                    f.NUM_nb_vifs.Text = "9"
                                                    f.MNU_portee.PerformClick()
                                                    f.BUT_fermer.PerformClick()
                                                End Sub),
                    Sur(Of FRM_portee)(Sub(f)
                                           ' Puts young 5 in the first row and marks it M in the
                                           ' state column. That column is found through IndexOf on
                                           ' the table style, not by a fixed index.
                                           f.DG_portee.Item(0, 1) = "5"
                                           f.DG_portee.Item(0, f.tableStyle.GridColumnStyles.IndexOf(f.etatColStyle)) = "M"
                                           ' The exit form is expected to open on the young from
                                           ' the grid, so NUM_petit reads "5". Setting it to 0
                                           ' afterwards keeps that young's exit from being saved
                                           ' before the form closes.
                                           f.MNU_sortie.PerformClick()
                                           f.BUT_quitter.PerformClick()
                                       End Sub),
                    Sur(Of FRM_sortie_petit)(Sub(f)
                                                 Petit = f.NUM_petit.Text
                                                 f.NUM_petit.Text = "0"
                                                 f.BUT_fermer.PerformClick()
                                             End Sub),
                    Message("Voulez-vous quitter ?", DialogResult.Yes))
        Assert.Equal("5", Petit)
    End Sub
End Class

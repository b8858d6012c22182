''' <summary>
''' Drives the adoption form from the main menu and checks what it writes to band 1's ADOPTION.001,
''' where each adoption takes a 38-byte record. Each test prepares data with Donnees, then gives
''' Depuis_menu a menu item and an ordered list of steps. The steps are the band choice, actions on
''' FRM_Adoption, and the message boxes expected with their answers, listed in the order the form is
''' expected to show them. Adoption reads one record back by rank, so the assertions check the
''' stored fields rather than what the form displays.
''' </summary>
Public Class AdoptionTests

    ''' <summary>
    ''' Reads the adoption record at the given rank from ADOPTION.001 in the data folder
    ''' Thinit.REP_PSION.
    ''' </summary>
    Private Shared Function Adoption(ByVal Rang As Integer) As TypAdoption
        Return TypAdoption.GetInstance(Thinit.REP_PSION & "ADOPTION.001", Rang)
    End Function

    <Fact>
    Public Sub Adoption_enregistre_parcourt_et_supprime_les_petits_adoptes()
        Donnees()
        Depuis_menu(Function(m) m.MNU_adoption,
                    Bande(1, "15/12/2026"),
                    Sur(Of FRM_Adoption)(Sub(f)
                                             f.NUM_lapine.Text = "101"
                                             ' The young's number cleared then typed, and no weight.
                                             f.NUM_baby.Focus()
                                             f.NUM_baby.Text = ""
                                             f.NUM_lapine.Focus()
                                             f.NUM_baby.Text = "25"
                                             Touche(f.NUM_baby, Keys.Escape)
                                         End Sub))
        ' The young saved with no weight typed is expected to be stored with weight 0.
        Assert.Equal(0S, Adoption(1).Poids)
        Dim Parcours As String = ""
        Dim Deux As Integer
        Depuis_menu(Function(m) m.MNU_adoption,
                    Bande(1, "15/12/2026"),
                    Sur(Of FRM_Adoption)(Sub(f)
                                             f.NUM_lapine.Text = "101"
                                             f.NUM_baby.Text = "26"
                                             f.NUM_poids.Text = "55"
                                             ' From the unsaved page for young 26, Previous shows
                                             ' 25, Next shows 26 and First shows 25 again, which
                                             ' gives the expected trace 25/26/25.
                                             f.CMD_prec.PerformClick()
                                             Parcours = f.NUM_baby.Text
                                             f.CMD_suiv.PerformClick()
                                             Parcours &= "/" & f.NUM_baby.Text
                                             f.CMD_premier.PerformClick()
                                             Parcours &= "/" & f.NUM_baby.Text
                                             ' Taken while both adoptions exist, so it should be
                                             ' two 38-byte records, 76 bytes.
                                             Deux = Octets("ADOPTION.001").Length
                                             ' Deletes the record shown after First, young 25. The
                                             ' one left at rank 1 is then young 26 with weight 55,
                                             ' which the assertions expect stored as code 10026.
                                             f.CMD_suppr.PerformClick()
                                             Touche(f.NUM_baby, Keys.Escape)
                                         End Sub),
                    Message("Voulez-vous vraiment supprimer cette adoption ?", DialogResult.Yes))
        Assert.Equal("25/26/25", Parcours)
        Assert.Equal(2 * 38, Deux)
        Assert.Equal(38, Octets("ADOPTION.001").Length)
        Assert.Equal(101, Adoption(1).NumFemelle)
        Assert.Equal(10026, Adoption(1).CodeAnimal)
        Assert.Equal(55S, Adoption(1).Poids)
        Assert.Equal(New Date(2026, 12, 15), Adoption(1).DateAdoption)
        ' Writing the adoption file also lists its name in REP.TXT.
        Assert.Contains("ADOPTION.001", Lignes("REP.TXT"))
    End Sub

    <Fact>
    Public Sub Adoption_de_porcelet_garde_les_decimales_du_poids()
        Dim Dossier As String = Donnees()
        ' Renames species 1 to PORCS and copies band 1's files to BANDE11 and LISTE11. The saved
        ' adoption is then read from ADOPTION.11 rather than ADOPTION.001.
        Ligne("ESPECE.DAT", 1, "PORCS")
        File.Copy(Dossier & "BANDE001.DAT", Dossier & "BANDE11.DAT")
        File.Copy(Dossier & "LISTE001.DAT", Dossier & "LISTE11.DAT")
        ' Saved as a scale gives it, then shown again and saved once more.
        For Each Poids As String In {"2.5", ""}
            Depuis_menu(Function(m) m.MNU_adoption,
                        Bande(1, "15/12/2026"),
                        Sur(Of FRM_Adoption)(Sub(f)
                                                 ' On the second pass nothing is typed: Left brings
                                                 ' back the adoption saved on the first pass before
                                                 ' Escape.
                                                 If Poids = "" Then
                                                     Touche(f.NUM_baby, Keys.Left)
                                                 Else
                                                     f.NUM_lapine.Text = "101"
                                                     f.NUM_baby.Text = "25"
                                                     f.NUM_poids.Text = Poids
                                                 End If
                                                 Touche(f.NUM_baby, Keys.Escape)
                                             End Sub))
        Next
        ' The pig weight is stored in thousandths, so 2.5 becomes 2500, and it must still be 2500
        ' after the record has been shown and saved a second time.
        Assert.Equal(2500S, TypAdoption.GetInstance(Thinit.REP_PSION & "ADOPTION.11", 1).Poids)
    End Sub

    <Fact>
    Public Sub Un_petit_change_de_mere_depuis_la_page_vierge_reste_au_fichier()
        Donnees()
        ' Fills the doe, the young and a weight of 60 for one adoption.
        Dim Adopte As Action(Of FRM_Adoption, String, String) =
            Sub(f, Mere, Petit)
                f.NUM_lapine.Text = Mere
                f.NUM_baby.Text = Petit
                f.NUM_poids.Text = "60"
            End Sub
        Depuis_menu(Function(m) m.MNU_adoption,
                    Bande(1, "15/12/2026"),
                    Sur(Of FRM_Adoption)(Sub(f)
                                             Adopte(f, "101", "5")
                                             Touche(f.NUM_baby, Keys.Escape)
                                         End Sub))
        ' Second session: young 6 goes under doe 102, then Left, Right and Right move back and
        ' forward to a blank page. There young 5, already saved under doe 101, is typed for doe
        ' 102.
        Depuis_menu(Function(m) m.MNU_adoption,
                    Bande(1, "15/12/2026"),
                    Sur(Of FRM_Adoption)(Sub(f)
                                             Adopte(f, "102", "6")
                                             Touche(f.NUM_baby, Keys.Left)
                                             Touche(f.NUM_baby, Keys.Right)
                                             Touche(f.NUM_baby, Keys.Right)
                                             Adopte(f, "102", "5")
                                             ' Leaving the page raises the already-adopted prompt,
                                             ' and answering Yes is expected to move the young to
                                             ' doe 102.
                                             Touche(f.NUM_baby, Keys.Left)
                                         End Sub),
                    Message("Ce petit est deja adopte sous la mere 101", DialogResult.Yes),
                    Sur(Of FRM_Adoption)(Sub(f)
                                             Touche(f.NUM_baby, Keys.Right)
                                             Touche(f.NUM_baby, Keys.Right)
                                             Adopte(f, "102", "7")
                                             Touche(f.NUM_baby, Keys.Escape)
                                         End Sub))
        ' Three 38-byte records are expected, so young 5 was moved rather than duplicated, and
        ' rank 2 holds young 5 now under doe 102.
        Assert.Equal(3 * 38, Octets("ADOPTION.001").Length)
        Assert.Equal({10006, 10005, 10007}, {1, 2, 3}.Select(Function(i) Adoption(i).CodeAnimal).ToArray())
        Assert.Equal(102, Adoption(2).NumFemelle)
    End Sub

    <Fact>
    Public Sub Adoption_refuse_un_doublon_et_propose_d_abandonner_une_mere_nulle()
        Donnees()
        ' The same young twice on doe 101, then onto doe 0.
        For Essai As Integer = 1 To 3
            ' Try 1 saves young 25 under doe 101. Try 2 repeats it, gets the duplicate message,
            ' then leaves through young 0 and Escape. Try 3 uses doe 0 and accepts giving up.
            Dim Mere As String = If(Essai < 3, "101", "0")
            Dim Etapes As New List(Of Etape) From {Bande(1, "15/12/2026"),
                Sur(Of FRM_Adoption)(Sub(f)
                                         f.NUM_lapine.Text = Mere
                                         f.NUM_baby.Text = "25"
                                         f.NUM_poids.Text = "60"
                                         Touche(f.NUM_baby, Keys.Escape)
                                     End Sub)}
            If Essai = 2 Then
                Etapes.Add(Message("Cette adoption est deja enregistree !"))
                Etapes.Add(Sur(Of FRM_Adoption)(Sub(f)
                                                    f.NUM_baby.Text = "0"
                                                    Touche(f.NUM_baby, Keys.Escape)
                                                End Sub))
            End If
            If Essai = 3 Then Etapes.Add(Message("Le no de mere est nul, on abandonne ?", DialogResult.Yes))
            Depuis_menu(Function(m) m.MNU_adoption, Etapes.ToArray())
        Next
        ' Only the first try writes, so a single 38-byte record remains.
        Assert.Equal(38, Octets("ADOPTION.001").Length)
    End Sub
End Class

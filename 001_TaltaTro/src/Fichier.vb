''' <summary>
''' Loads and saves the application's data files under the folder held in REP_PSION, and keeps their
''' contents in module-wide arrays and counters that the rest of the program reads and changes.
''' Lecture_chemin_fichiers must run first to set REP_PSION, then Lecture_fichier_parametres fills
''' the option globals. The Fichier_lire_tout_* routines fill 1-based record arrays and their
''' counters; the matching write routines rebuild a file from its array, or delete the file when the
''' counter is zero. REP.TXT lists written files and is kept in step by Met_a_jour_repertoire and
''' Supprime_dans_repertoire. Compare_fichiers flags records that differ from a saved copy, and date
''' converters and focus helpers complete the module.
''' </summary>
Module Fichier
    ''' <summary>
    ''' Builds day/month/year text with fixed zero padding, so the result does not depend on the
    ''' current culture's date pattern. A day of 5 becomes "05" and a year of 987 becomes "0987".
    ''' The time of day is ignored.
    ''' </summary>
    Public Function ToDate(ByVal Ma_date As Date) As String
        Return Format(Ma_date.Day, "00") & "/" & Format(Ma_date.Month, "00") & "/" & Format(Ma_date.Year, "0000")
    End Function

    ''' <summary>
    ''' Hour is 0 to 23, so the text is on a 24-hour clock. Hour 9, minute 5, second 0 gives
    ''' "09:05:00". Milliseconds are dropped.
    ''' </summary>
    Public Function ToTime(ByVal Ma_date As Date) As String
        Return Format(Ma_date.Hour, "00") & ":" & Format(Ma_date.Minute, "00") & ":" & Format(Ma_date.Second, "00")
    End Function

    ''' <summary>
    ''' Joins the two fixed formats with one space, giving "dd/MM/yyyy HH:mm:ss" shaped text
    ''' whatever the culture.
    ''' </summary>
    Public Function ToDateTime(ByVal Ma_date As Date) As String
        Return ToDate(Ma_date) & " " & ToTime(Ma_date)
    End Function

    ''' <summary>
    ''' Callers pass dates written with "/" separators. The slashes are swapped for the current
    ''' culture's separator so that IsDate, which parses by the current culture, accepts the text;
    ''' the day and month order is still the culture's. Returns False for any text IsDate rejects.
    ''' </summary>
    Public Function Est_une_date(ByVal Chaine As String) As Boolean
        Dim Chaine_modif As String
        Dim Separateur_actuel As String
        ' Read on each call, so a change of culture while running is picked up.
        Separateur_actuel = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator
        Chaine_modif = Replace(Chaine, "/", Separateur_actuel)
        If IsDate(Chaine_modif) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Applies the same separator swap as Est_une_date and converts the text. Text that is not a
    ''' date gives Date_vide, which is never assigned and so holds the default Date value
    ''' (Date.MinValue); callers can test for that value instead of catching an exception.
    ''' </summary>
    Public Function ChaineToDate(ByVal Chaine As String) As Date
        Dim Chaine_modif As String
        Dim Date_vide As Date
        Dim Separateur_actuel As String
        Separateur_actuel = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator
        ' Checking first keeps CType from throwing InvalidCastException on text that is not a
        ' date.
        If Est_une_date(Chaine) = True Then
            Chaine_modif = Replace(Chaine, "/", Separateur_actuel)
            Return CType(Chaine_modif, Date)
        Else
            Return Date_vide
        End If
    End Function

    ''' <summary>
    ''' Turns a day count, possibly fractional, into a Date by adding it to a fixed tick origin. The
    ''' .Date at the end discards the time of day of the result. Values so large that the result
    ''' leaves the Date range make AddDays throw ArgumentOutOfRangeException.
    ''' </summary>
    Public Function fromOldDate(ByVal oldDate As Double) As Date
        ' The origin is held as a raw tick count; toOldDate uses the same constant, so the two
        ' stay inverse only while both match.
        Dim myDate As New Date(599264352000000000)
        myDate = myDate.AddDays(oldDate)
        Return myDate.Date
    End Function

    ''' <summary>
    ''' Inverse of fromOldDate: the tick difference from the same origin is divided by ticks per day
    ''' (10,000,000 per second times 3600 times 24, that is 864,000,000,000). The fraction is kept,
    ''' so a date 36 hours after the origin gives 1.5, and dates before the origin give negative
    ''' numbers. The result is exactly 0 only at the origin moment.
    ''' </summary>
    Public Function toOldDate(ByVal myDate As Date) As Double
        Dim oldDate As New Date(599264352000000000)
        Dim ldate As Double

        ' In Visual Basic "/" is floating division, so the Long difference becomes a Double
        ' without truncation.
        ldate = CDbl((myDate.Ticks - oldDate.Ticks) / 10000000 / 3600 / 24)

        Return ldate
    End Function


    ''' <summary>
    ''' Compares the working file sFile1 with the saved copy sFile2, record by record, as the record
    ''' type chosen by Quoi ("SAILLIE", "PALPATION", "MISE-BAS" or "SEVRAGE"). Each record judged
    ''' changed gets Maj = 1 and is written back into the working file under the same record number.
    ''' Returns True when nothing was flagged, False when files differ in length or any record was
    ''' flagged. For MISE-BAS it also appends cage-change records to a "CA" file beside sFile1.
    ''' </summary>
    Public Function Compare_fichiers(ByVal sFile1 As String, ByVal sFile2 As String, ByVal Quoi As String) As Boolean
        Dim Fichier_de_travail As System.IO.FileStream
        Dim Fichier_sauvegarde As System.IO.FileStream
        Dim Lecteur As System.IO.BinaryReader
        Dim Lecteur_sauvegarde As System.IO.BinaryReader

        Dim Enreg_saillie As TypSaillie
        Dim Enreg_saillie_sauvegarde As TypSaillie
        Dim Enreg_mise_bas As TypMise_bas
        Dim Enreg_mise_bas_sauvegarde As TypMise_bas
        Dim Enreg_sevrage As TypSevrage
        Dim Enreg_sevrage_sauvegarde As TypSevrage
        Dim Enreg_palpation As TypPalpation
        Dim Enreg_palpation_sauvegarde As TypPalpation
        Dim Enreg_CA As New TypChangeCage
        Dim pos_2point As Integer

        Dim Nom_fichier_CA As String
        Dim Num_enreg As Integer
        Dim Num_enreg_CA As Integer

        Dim Identique As Boolean

        Dim sauveg As System.IO.BinaryWriter

        Dim Modif As Boolean
        Dim Saillie_bien As Boolean

        ' Identique starts True and any flagged record clears it; Saillie_bien is cleared by an
        ' unchanged SAILLIE record whose Insem is 0, and is only used for the confirmation prompt
        ' at the end.
        Identique = True
        Num_enreg = 0
        Saillie_bien = True
        Num_enreg_CA = 0

        ' Both files are opened with FileMode.Open, so a missing file throws FileNotFoundException
        ' to the caller. ReadWrite on the working file lets sauveg rewrite records through the
        ' same stream.
        Fichier_de_travail = System.IO.File.Open(sFile1, IO.FileMode.Open, IO.FileAccess.ReadWrite)
        Fichier_sauvegarde = System.IO.File.Open(sFile2, IO.FileMode.Open, IO.FileAccess.ReadWrite)

        ' Builds the cage-change file name: the folder part up to the last "\" is kept and the
        ' first two characters of the file name are replaced with "CA". For "\dir\MB123.DAT" the
        ' slash is at 5, Left gives "\dir\", Mid from 8 gives "123.DAT", so the name is
        ' "\dir\CA123.DAT".
        pos_2point = InStrRev(sFile1, "\")

        Nom_fichier_CA = Left(sFile1, pos_2point) & "CA" & Mid(sFile1, pos_2point + 3)

        ' Files of different length are reported as changed at once, without any record being
        ' read, flagged or written, and without the confirmation prompt.
        If Fichier_de_travail.Length <> Fichier_sauvegarde.Length Then
            Fichier_de_travail.Close()
            Fichier_sauvegarde.Close()
            Return False
        End If

        Lecteur = New System.IO.BinaryReader(Fichier_de_travail)
        Lecteur_sauvegarde = New System.IO.BinaryReader(Fichier_sauvegarde)

        ' The writer shares the working file's stream with Lecteur, so flagged records land in
        ' sFile1; the saved copy is only read.
        sauveg = New System.IO.BinaryWriter(Fichier_de_travail)

        ' The loop ends only when the record reads and writes have moved the working stream to its
        ' end; Quoi must match one of the Case branches for that to happen.
        While Fichier_de_travail.Position < Fichier_de_travail.Length

            ' Record numbers count from 1 and are the same in both files, so record k of the
            ' working file is always compared with record k of the saved copy.
            Num_enreg = Num_enreg + 1

            Select Case Quoi
                Case "SAILLIE"
                    Enreg_saillie = TypSaillie.GetInstance(Lecteur, Num_enreg)
                    Enreg_saillie_sauvegarde = TypSaillie.GetInstance(Lecteur_sauvegarde, Num_enreg)

                    Modif = False

                    ' Fields are tested in a fixed order and the first difference decides; the
                    ' later fields are only looked at when the date and Insem are both equal.
                    If Enreg_saillie_sauvegarde.DateSaillie <> Enreg_saillie.DateSaillie Then
                        Modif = True
                    ElseIf Enreg_saillie_sauvegarde.Insem <> Enreg_saillie.Insem Then
                        Modif = True
                    Else
                        ' Reached only when the date and Insem are unchanged; an Insem of 0 here
                        ' clears Saillie_bien, which later suppresses the confirmation question.
                        If Enreg_saillie.Insem = 0 Then
                            Saillie_bien = False
                        End If
                        If Enreg_saillie_sauvegarde.NumMale1 <> Enreg_saillie.NumMale1 Then
                            Modif = True
                        ElseIf Enreg_saillie_sauvegarde.NumMale2 <> Enreg_saillie.NumMale2 Then
                            Modif = True
                        ElseIf Enreg_saillie_sauvegarde.NumMale3 <> Enreg_saillie.NumMale3 Then
                            Modif = True
                        ElseIf Enreg_saillie_sauvegarde.PoidsFemelle <> Enreg_saillie.PoidsFemelle Then
                            Modif = True
                        ElseIf Enreg_saillie_sauvegarde.ConcentrationSPZ <> Enreg_saillie.ConcentrationSPZ Then
                            Modif = True
                        End If
                    End If

                    ' A record with NumFemelle 0 is never written and never clears Identique, even
                    ' when its fields differ.
                    If Modif And Enreg_saillie.NumFemelle <> 0 Then
                        Enreg_saillie.Maj = 1
                        Identique = False
                        Enreg_saillie.PutInstance(sauveg, Num_enreg)
                    End If


                Case "PALPATION"
                    Enreg_palpation = TypPalpation.GetInstance(Lecteur, Num_enreg)
                    Enreg_palpation_sauvegarde = TypPalpation.GetInstance(Lecteur_sauvegarde, Num_enreg)

                    Modif = False

                    ' Only the non-palpation cause and the female number are compared for this
                    ' record type.
                    If Enreg_palpation_sauvegarde.CauseNonPalpation <> Enreg_palpation.CauseNonPalpation Or Enreg_palpation_sauvegarde.NumFemelle <> Enreg_palpation.NumFemelle Then
                        Modif = True
                    End If

                    ' The Maj = 0 in the Else branch is set on the in-memory copy only; nothing is
                    ' written for an unflagged record.
                    If Modif And Enreg_palpation.NumFemelle <> 0 Then
                        Enreg_palpation.Maj = 1
                        Identique = False
                        Enreg_palpation.PutInstance(sauveg, Num_enreg)
                    Else
                        Enreg_palpation.Maj = 0
                    End If


                Case "MISE-BAS"
                    Enreg_mise_bas = TypMise_bas.GetInstance(Lecteur, Num_enreg)
                    Enreg_mise_bas_sauvegarde = TypMise_bas.GetInstance(Lecteur_sauvegarde, Num_enreg)

                    Modif = False

                    ' A new, non-zero female number in a litter record also records a cage change:
                    ' one TypChangeCage built from the litter's female, operator, building, room
                    ' and cage, dated with DateMiseBas, is written to Nom_fichier_CA under
                    ' Num_enreg_CA, which starts at 1 for each call.
                    If Enreg_mise_bas.NumFemelle <> Enreg_mise_bas_sauvegarde.NumFemelle And Enreg_mise_bas.NumFemelle <> 0 Then
                        Num_enreg_CA = Num_enreg_CA + 1

                        Enreg_CA.CodeAnimal = Enreg_mise_bas.NumFemelle
                        Enreg_CA.CodeOperateur = Enreg_mise_bas.CodeOperateur
                        Enreg_CA.DateChangement = Enreg_mise_bas.DateMiseBas
                        Enreg_CA.NumBatiment = Enreg_mise_bas.NumBatiment
                        Enreg_CA.NumSalle = Enreg_mise_bas.NumSalle
                        Enreg_CA.NumCage = Enreg_mise_bas.NumCage

                        Enreg_CA.PutInstance(Nom_fichier_CA, Num_enreg_CA)

                        Modif = True
                    ElseIf Enreg_mise_bas_sauvegarde.NbNesMorts + Enreg_mise_bas_sauvegarde.NbNesVifs <> Enreg_mise_bas.NbNesMorts + Enreg_mise_bas.NbNesVifs Then
                        Modif = True
                    ElseIf Enreg_mise_bas.NbNesMorts + Enreg_mise_bas.NbNesVifs <> 0 Then
                        If Enreg_mise_bas_sauvegarde.NbNesMorts <> Enreg_mise_bas.NbNesMorts Then
                            Modif = True
                        ElseIf Enreg_mise_bas_sauvegarde.NbNesVifs <> Enreg_mise_bas.NbNesVifs Then
                            Modif = True
                        ElseIf Enreg_mise_bas_sauvegarde.NbElimines <> Enreg_mise_bas.NbElimines Then
                            Modif = True
                        ElseIf Enreg_mise_bas_sauvegarde.NbMorts1j <> Enreg_mise_bas.NbMorts1j Then
                            Modif = True
                        ElseIf Enreg_mise_bas_sauvegarde.NbEcr1j <> Enreg_mise_bas.NbEcr1j Then
                            Modif = True
                        ElseIf Enreg_mise_bas_sauvegarde.NbMo <> Enreg_mise_bas.NbMo Then
                            Modif = True
                        ElseIf Enreg_mise_bas_sauvegarde.NbW1j <> Enreg_mise_bas.NbW1j Then
                            Modif = True
                        ElseIf Enreg_mise_bas_sauvegarde.NbAdoptes <> Enreg_mise_bas.NbAdoptes Then
                            Modif = True
                        ElseIf Enreg_mise_bas_sauvegarde.NbPasses <> Enreg_mise_bas.NbPasses Then
                            Modif = True
                        ElseIf Enreg_mise_bas_sauvegarde.PoidsFemelle <> Enreg_mise_bas.PoidsFemelle Then
                            Modif = True
                        ElseIf Enreg_mise_bas_sauvegarde.PoidsPortee <> Enreg_mise_bas.PoidsPortee Then
                            Modif = True
                        ElseIf toOldDate(Enreg_mise_bas_sauvegarde.DateMiseBas) <> 0 And (Enreg_mise_bas_sauvegarde.DateMiseBas <> Enreg_mise_bas.DateMiseBas) Then
                            Modif = True
                        End If

                    End If

                    ' Unlike the other record types, a flagged litter record is written even when
                    ' NumFemelle is 0, with Maj set to 0 in that case.
                    If Modif Then
                        Identique = False
                        If Enreg_mise_bas.NumFemelle <> 0 Then
                            Enreg_mise_bas.Maj = 1
                        ElseIf Enreg_mise_bas.NumFemelle = 0 Then
                            Enreg_mise_bas.Maj = 0
                        End If
                        Enreg_mise_bas.PutInstance(sauveg, Num_enreg)
                    End If
                Case "SEVRAGE"
                    Enreg_sevrage = TypSevrage.GetInstance(Lecteur, Num_enreg)
                    Enreg_sevrage_sauvegarde = TypSevrage.GetInstance(Lecteur_sauvegarde, Num_enreg)
                    Modif = False

                    ' Weaning counts and weights are compared in order; the first difference flags
                    ' the record, which is then written with Maj = 1 whatever its female number.
                    If Enreg_sevrage_sauvegarde.NbSousMere <> Enreg_sevrage.NbSousMere Then
                        Modif = True
                    ElseIf Enreg_sevrage_sauvegarde.NbSevres <> Enreg_sevrage.NbSevres Then
                        Modif = True
                    ElseIf Enreg_sevrage_sauvegarde.NbTatoues <> Enreg_sevrage.NbTatoues Then
                        Modif = True
                    ElseIf Enreg_sevrage_sauvegarde.NbEliminesSevrage <> Enreg_sevrage.NbEliminesSevrage Then
                        Modif = True
                    ElseIf Enreg_sevrage_sauvegarde.PoidsFemelle <> Enreg_sevrage.PoidsFemelle Then
                        Modif = True
                    ElseIf Enreg_sevrage_sauvegarde.PoidsPortee <> Enreg_sevrage.PoidsPortee Then
                        Modif = True
                    ElseIf toOldDate(Enreg_sevrage_sauvegarde.DateSevrage) <> 0 And (Enreg_sevrage_sauvegarde.DateSevrage <> Enreg_sevrage.DateSevrage) Then
                        Modif = True
                    End If

                    If Modif Then
                        Enreg_sevrage.Maj = 1
                        Identique = False
                        Enreg_sevrage.PutInstance(sauveg, Num_enreg)
                    End If
            End Select

        End While

        ' Both streams are closed before any message box appears.
        Fichier_de_travail.Close()
        Fichier_sauvegarde.Close()

        ' When the mating file shows no change and no unchanged record had Insem 0, the user is
        ' asked to confirm; answering Yes returns False, so the caller treats the file as changed,
        ' while No keeps True.
        If Quoi = "SAILLIE" And Identique And Saillie_bien Then
            If MessageBox.Show("Confirmez-vous que vous avez sailli toutes les meres ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                Identique = False
            End If
        End If

        Return Identique

    End Function

    ''' <summary>
    ''' Reads the first byte and writes the same byte back at position 0, so the content is
    ''' unchanged but the file receives a write. An empty file makes ReadByte throw
    ''' EndOfStreamException.
    ''' </summary>
    Public Sub Touch(ByVal path As String)
        Dim Fichier_de_travail As System.IO.FileStream
        Dim BReader As System.IO.BinaryReader
        Dim BWriter As System.IO.BinaryWriter

        Dim myByte As Byte

        Fichier_de_travail = System.IO.File.Open(path, IO.FileMode.Open, IO.FileAccess.ReadWrite)

        BReader = New System.IO.BinaryReader(Fichier_de_travail)
        BWriter = New System.IO.BinaryWriter(Fichier_de_travail)

        myByte = BReader.ReadByte()
        ' ReadByte moved the position to 1, so it is reset before writing.
        Fichier_de_travail.Position = 0
        BWriter.Write(myByte)

        BWriter.Close()
        BReader.Close()
    End Sub
    '' Fonctions portages

    Public Function Lecture_fichier_bandes() As Boolean
        ' Loads LSTBDE.DAT as one entry per line, then BANDES.DAT as groups of seven lines: band
        ' code, five day counts (start, mating, palpation, birth, weaning) and a litter
        ' identification. A group is kept only when BANDE or CENG followed by its three-character
        ' code exists with a non-zero size. Returns True when at least one group was kept, False
        ' when none or when BANDES.DAT is missing; any exception shows a message and exits the
        ' application.
        Dim Nom As String
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.StreamReader
        Dim Une_donnee As String
        Dim Nb_bandes As Integer
        Dim FichierInfo As IO.FileInfo

        Try
            ' NO_BANDE_STOCK is filled from index 1; index 0 is never set here.
            NB_BANDES_STOCKS = 0

            If System.IO.File.Exists(REP_PSION & "LSTBDE.DAT") Then
                Fichier = System.IO.File.Open(REP_PSION & "LSTBDE.DAT", IO.FileMode.Open, IO.FileAccess.Read)
                Lecteur = New System.IO.StreamReader(Fichier)

                Do While Lecteur.Peek <> -1
                    NB_BANDES_STOCKS = NB_BANDES_STOCKS + 1
                    ReDim Preserve NO_BANDE_STOCK(NB_BANDES_STOCKS)
                    NO_BANDE_STOCK(NB_BANDES_STOCKS) = Lecteur.ReadLine()
                Loop
                Lecteur.Close()
            End If

            ' Reset before the file test, so a missing BANDES.DAT leaves NBR_BANDES at 0 while the
            ' band arrays keep their old contents.
            NBR_BANDES = 0

            If System.IO.File.Exists(REP_PSION & "BANDES.DAT") Then
                Nb_bandes = 0
                ' Set to -1 once any group is dropped, which later triggers a rewrite of
                ' BANDES.DAT without the dropped groups.
                Dim si_effacement As Integer = 0

                Fichier = System.IO.File.Open(REP_PSION & "BANDES.DAT", IO.FileMode.Open, IO.FileAccess.Read)
                Lecteur = New System.IO.StreamReader(Fichier)

                Do While Lecteur.Peek <> -1
                    Nom = Trim(Lecteur.ReadLine()) 'On vérifie que le fichier de la liste existe
                    Dim Nom2 As String

                    ' Same rule as Renvoie_code_bande_3_car. For PORCS every code uses its first
                    ' character and last two: "1234" gives "134", and even "12" gives "1" & "12" =
                    ' "112". For other species only codes longer than 3 are cut this way; shorter
                    ' ones go to Complete_gauche with length 3 and "0"c.
                    If ESPECE = "PORCS" Then
                        Nom2 = Left(Nom, 1) & Right(Nom, 2)
                    ElseIf Len(Nom) > 3 Then
                        Nom2 = Left(Nom, 1) & Right(Nom, 2)
                    Else
                        Nom2 = Complete_gauche(Nom, 3, "0"c)
                    End If

                    If System.IO.File.Exists(REP_PSION & "BANDE" & Nom2 & ".DAT") Then
                        FichierInfo = New IO.FileInfo(REP_PSION & "BANDE" & Nom2 & ".DAT")
                        ' FileInfo.Length is a Long used as a condition, so any non-zero size is
                        ' True and an empty file counts as missing.
                        If FichierInfo.Length Then
                            Nb_bandes = Nb_bandes + 1
                            ReDim Preserve NO_BANDE(Nb_bandes)
                            ReDim Preserve DATE_DEBUT(Nb_bandes)
                            ReDim Preserve DATE_SAILLIE(Nb_bandes)
                            ReDim Preserve DATE_PALPATION(Nb_bandes)
                            ReDim Preserve DATE_MISE_BAS(Nb_bandes)
                            ReDim Preserve DATE_SEVRAGE(Nb_bandes)
                            ReDim Preserve IDENTIFICATION_PORTEE(Nb_bandes)
                            ' Val reads the leading number, so "007" is stored as 7; leading zeros
                            ' from the file are lost and the later rewrite writes 7.
                            NO_BANDE(Nb_bandes) = Trim(Val(Nom))

                            'Lecture de la date de début
                            Une_donnee = Lecteur.ReadLine()
                            ' The remaining dates pass the text straight to fromOldDate's Double
                            ' parameter; both this CType and that implicit conversion follow the
                            ' current culture's decimal separator. Text that is not numeric throws
                            ' and ends in the Catch.
                            DATE_DEBUT(Nb_bandes) = fromOldDate(CType(Une_donnee, Double))
                            'Lecture de la date de saillie
                            Une_donnee = Lecteur.ReadLine()
                            DATE_SAILLIE(Nb_bandes) = fromOldDate(Une_donnee)
                            'Lecture de la date de palpation
                            Une_donnee = Lecteur.ReadLine()
                            DATE_PALPATION(Nb_bandes) = fromOldDate(Une_donnee)
                            'Lecture de la date de mise bas
                            Une_donnee = Lecteur.ReadLine()
                            DATE_MISE_BAS(Nb_bandes) = fromOldDate(Une_donnee)
                            'Lecture de la date de sevrage
                            Une_donnee = Lecteur.ReadLine()
                            DATE_SEVRAGE(Nb_bandes) = fromOldDate(Une_donnee)
                            'Lecture de l'identification de portee
                            Une_donnee = Lecteur.ReadLine()
                            IDENTIFICATION_PORTEE(Nb_bandes) = Une_donnee
                        Else
                            ' The six data lines are still read even though they are discarded, so
                            ' the next ReadLine lands on the next group's code line; removing
                            ' these reads would misalign every following group.
                            si_effacement = -1
                            'Lecture de la date de début 
                            Une_donnee = Lecteur.ReadLine()
                            'Lecture de la date de saillie
                            Une_donnee = Lecteur.ReadLine()
                            'Lecture de la date de palpation
                            Une_donnee = Lecteur.ReadLine()
                            'Lecture de la date de mise bas
                            Une_donnee = Lecteur.ReadLine()
                            'Lecture de la date de sevrage
                            Une_donnee = Lecteur.ReadLine()
                            'Lecture de l'identification de portee
                            Une_donnee = Lecteur.ReadLine()
                            ' Removes the Liste file for that code; the group itself disappears
                            ' from memory and from BANDES.DAT on the rewrite below.
                            System.IO.File.Delete(REP_PSION & "Liste" & Nom2 & ".DAT") ' effacement du fichier
                        End If
                    ElseIf System.IO.File.Exists(REP_PSION & "CENG" & Nom2 & ".DAT") Then
                        FichierInfo = New IO.FileInfo(REP_PSION & "CENG" & Nom2 & ".DAT")
                        If FichierInfo.Length Then
                            Nb_bandes = Nb_bandes + 1
                            ReDim Preserve NO_BANDE(Nb_bandes)
                            ReDim Preserve DATE_DEBUT(Nb_bandes)
                            ReDim Preserve DATE_SAILLIE(Nb_bandes)
                            ReDim Preserve DATE_PALPATION(Nb_bandes)
                            ReDim Preserve DATE_MISE_BAS(Nb_bandes)
                            ReDim Preserve DATE_SEVRAGE(Nb_bandes)
                            ReDim Preserve IDENTIFICATION_PORTEE(Nb_bandes)
                            ' Same handling as the BANDE branch, for a band known only by its CENG
                            ' file.
                            NO_BANDE(Nb_bandes) = Val(Nom)

                            'Lecture de la date de début
                            Une_donnee = Lecteur.ReadLine()
                            DATE_DEBUT(Nb_bandes) = fromOldDate(CType(Une_donnee, Double))
                            'Lecture de la date de saillie
                            Une_donnee = Lecteur.ReadLine()
                            DATE_SAILLIE(Nb_bandes) = fromOldDate(Une_donnee)
                            'Lecture de la date de palpation
                            Une_donnee = Lecteur.ReadLine()
                            DATE_PALPATION(Nb_bandes) = fromOldDate(Une_donnee)
                            'Lecture de la date de mise bas
                            Une_donnee = Lecteur.ReadLine()
                            DATE_MISE_BAS(Nb_bandes) = fromOldDate(Une_donnee)
                            'Lecture de la date de sevrage
                            Une_donnee = Lecteur.ReadLine()
                            DATE_SEVRAGE(Nb_bandes) = fromOldDate(Une_donnee)
                            'Lecture de l'identification de portee
                            Une_donnee = Lecteur.ReadLine()
                            IDENTIFICATION_PORTEE(Nb_bandes) = Une_donnee
                        Else
                            si_effacement = -1
                            'Lecture de la date de début 
                            Une_donnee = Lecteur.ReadLine()
                            'Lecture de la date de saillie
                            Une_donnee = Lecteur.ReadLine()
                            'Lecture de la date de palpation
                            Une_donnee = Lecteur.ReadLine()
                            'Lecture de la date de mise bas
                            Une_donnee = Lecteur.ReadLine()
                            'Lecture de la date de sevrage
                            Une_donnee = Lecteur.ReadLine()
                            'Lecture de l'identification de portee
                            Une_donnee = Lecteur.ReadLine()
                            System.IO.File.Delete(REP_PSION & "BANDE" & Nom2 & ".DAT") ' effacement du fichier

                        End If
                    Else

                        ' Neither file exists: the group is skipped, its lines consumed, and the
                        ' rewrite flag set.
                        si_effacement = -1

                        'Lecture de la date de début 
                        Une_donnee = Lecteur.ReadLine()
                        'Lecture de la date de saillie
                        Une_donnee = Lecteur.ReadLine()
                        'Lecture de la date de palpation
                        Une_donnee = Lecteur.ReadLine()
                        'Lecture de la date de mise bas
                        Une_donnee = Lecteur.ReadLine()
                        'Lecture de la date de sevrage
                        Une_donnee = Lecteur.ReadLine()
                        'Lecture de l'identification de portee
                        Une_donnee = Lecteur.ReadLine()
                    End If
                Loop
                Lecteur.Close()
                ' NBR_BANDES must be set before the rewrite, since Ecriture_fichier_bandes writes
                ' exactly NBR_BANDES groups.
                NBR_BANDES = Nb_bandes
                If si_effacement <> 0 Then Ecriture_fichier_bandes()
                If Nb_bandes = 0 Then
                    Return False
                End If
                Return True
            End If
            Return False
        Catch ex As Exception
            ' Any failure in either file, such as a short file making ReadLine return Nothing or a
            ' date line that is not a number, lands here and closes the application.
            MessageBox.Show("Le fichier des bandes est endommage, contactez votre support technique !")
            Application.[Exit]()
        End Try
    End Function


    ''' <summary>
    ''' Rewrites BANDES.DAT from scratch (FileMode.Create truncates) in the seven-line layout
    ''' Lecture_fichier_bandes reads: code, five dates as day counts through toOldDate, then the
    ''' litter identification, for indexes 1 to NBR_BANDES.
    ''' </summary>
    Public Sub Ecriture_fichier_bandes()
        Dim Fichier As System.IO.FileStream
        Dim Ecrivain As System.IO.StreamWriter
        Dim Cpt As Integer

        Fichier = System.IO.File.Open(REP_PSION & "BANDES.DAT", IO.FileMode.Create, IO.FileAccess.Write)
        Ecrivain = New System.IO.StreamWriter(Fichier)

        For Cpt = 1 To NBR_BANDES
            Ecrivain.WriteLine(NO_BANDE(Cpt))
            ' The dates were stored through fromOldDate, which drops the time of day, so reading
            ' then rewriting gives back the day, not any fraction that was in the file.
            Ecrivain.WriteLine(toOldDate(DATE_DEBUT(Cpt)))
            Ecrivain.WriteLine(toOldDate(DATE_SAILLIE(Cpt)))
            Ecrivain.WriteLine(toOldDate(DATE_PALPATION(Cpt)))
            Ecrivain.WriteLine(toOldDate(DATE_MISE_BAS(Cpt)))
            Ecrivain.WriteLine(toOldDate(DATE_SEVRAGE(Cpt)))
            Ecrivain.WriteLine(IDENTIFICATION_PORTEE(Cpt))
        Next
        Ecrivain.Close()
    End Sub

    ''' <summary>
    ''' Sets REP_PSION, the folder that every file name is appended to directly, so it must end with
    ''' "\". The folder is saved to CHEMIN.DAT only when OPTIONS.DAT is found there. Otherwise
    ''' TALTEVEL.ACT is deleted and the application exits.
    ''' </summary>
    Public Function Lecture_chemin_fichiers() As Integer
        ' REP_PSION comes from CHEMIN.DAT in a fixed folder when that file exists; otherwise the
        ' first existing storage root in a fixed order is chosen and a taltatro subfolder is
        ' created under it when absent.
        Dim Fichier As System.IO.FileStream
        Dim myStreamReader As System.IO.StreamReader

        Try
            ' A default before OPTIONS.DAT is read; Lecture_fichier_parametres overwrites it from
            ' the file.
            NB_TERM = 1

            If System.IO.File.Exists("\My Documents\CHEMIN.DAT") = True Then
                Fichier = System.IO.File.Open("\My Documents\CHEMIN.DAT", IO.FileMode.Open, IO.FileAccess.Read)
                myStreamReader = New System.IO.StreamReader(Fichier)
                ' Only the first line is used. An empty CHEMIN.DAT makes ReadLine return Nothing,
                ' which Visual Basic string comparison treats as equal to "", so it takes the
                ' error branch below.
                REP_PSION = myStreamReader.ReadLine()

                myStreamReader.Close()
            Else
                REP_PSION = ""

                ' Each fallback sets REP_PSION with a trailing "\", as every later file name is
                ' appended to it directly.
                If System.IO.Directory.Exists("\backup") Then
                    If Not System.IO.Directory.Exists("\backup\taltatro") Then
                        System.IO.Directory.CreateDirectory("\backup\taltatro")
                    End If
                    REP_PSION = "\backup\taltatro\"
                ElseIf System.IO.Directory.Exists("\iPAQ File Store") Then
                    If Not System.IO.Directory.Exists("\IPAQ File Store\taltatro") Then
                        System.IO.Directory.CreateDirectory("\IPAQ File Store\taltatro")
                    End If
                    REP_PSION = "\IPAQ File Store\taltatro\"
                Else
                    If Not System.IO.Directory.Exists("\DiskOnChip") Then
                        System.IO.Directory.CreateDirectory("\DiskOnChip\taltatro")
                    End If
                    REP_PSION = "\DiskOnChip\taltatro\"
                End If

            End If

            If REP_PSION <> "" Then
                If System.IO.File.Exists(REP_PSION & "OPTIONS.DAT") = True Then
                    ' Saving the chosen folder lets later starts read CHEMIN.DAT instead of
                    ' probing the storage roots again.
                    Fichier = System.IO.File.Open("\My documents\CHEMIN.DAT", IO.FileMode.Create, IO.FileAccess.Write)
                    Dim ecrit As System.IO.StreamWriter
                    ecrit = New System.IO.StreamWriter(Fichier)
                    ecrit.WriteLine(REP_PSION)
                    ecrit.Close()
                Else
                    MessageBox.Show("Il faut envoyer les paramètres depuis le PC !")
                    If System.IO.File.Exists(REP_PSION & "TALTEVEL.ACT") = True Then
                        System.IO.File.Delete(REP_PSION & "TALTEVEL.ACT")
                    End If
                    Application.[Exit]()
                End If
            Else
                MessageBox.Show("Il faut envoyer les paramètres depuis le PC !")
                If System.IO.File.Exists(REP_PSION & "TALTEVEL.ACT") = True Then
                    System.IO.File.Delete(REP_PSION & "TALTEVEL.ACT")
                End If
                Application.[Exit]()
            End If

        Catch ex As Exception
            MessageBox.Show("ATTENTION, LE FICHIER CHEMIN.DAT EST INCORRECT, VOUS DEVEZ RENVOYER LES OPTIONS DEPUIS LE PC !")
            MessageBox.Show(ex.ToString())
            If System.IO.File.Exists(REP_PSION & "TALTEVEL.ACT") = True Then
                System.IO.File.Delete(REP_PSION & "TALTEVEL.ACT")
            End If
            Application.[Exit]()
        End Try
    End Function

    ''' <summary>
    ''' Reads OPTIONS.DAT one line per option in a fixed order that must match
    ''' Ecriture_fichier_parametres line for line: adding or moving an option in one method without
    ''' the other shifts every later value. Flags are True only for "Vrai" or "True"; any other
    ''' text, including "Faux", gives False. Returns -1 on success; a missing file shows a message
    ''' and exits, and any exception shows a warning and exits.
    ''' </summary>
    Public Function Lecture_fichier_parametres() As Integer
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.StreamReader
        Dim Une_donnee As String

        Try

            NB_TERM = 1

            If System.IO.File.Exists(REP_PSION & "OPTIONS.DAT") Then
                Fichier = System.IO.File.Open(REP_PSION & "OPTIONS.DAT", IO.FileMode.Open, IO.FileAccess.Read)
                Lecteur = New System.IO.StreamReader(Fichier)

                Une_donnee = Lecteur.ReadLine()
                ' Text lines such as this one go to the global by implicit conversion; a line that
                ' cannot be converted to the global's type throws and ends in the Catch.
                LONGUEUR_CODE_BANDE = Une_donnee
                Une_donnee = Lecteur.ReadLine()
                GESTION_REFORME = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                GESTION_MORT = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                GESTION_ELIMINATION = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                GESTION_PALPATION = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                GESTION_INCIDENTS = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                INDIQUER_MALE_SAILLIE = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                PLANNING_ACCOUPLEMENT = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                CREATION_AUTOMATIQUE_MALE = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                INDIQUER_SACHET_SAILLIE = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                INDIQUER_CONCENTRATION_SPZ = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                MODE_SAISIE_MB = Une_donnee
                Une_donnee = Lecteur.ReadLine()
                DATE_MB_VARIABLE = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                DATE_SEVRAGE_VARIABLE = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                VISUALISER_MALE_MB = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                SUIVI_PORTEE = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                MODE_SUIVI_PORTEE = Une_donnee
                Une_donnee = Lecteur.ReadLine()
                SAISIE_POIDS_LAPINE_INTRO = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                SAISIE_POIDS_LAPINE_SAILLIE = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                SAISIE_POIDS_LAPINE_MB = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                SAISIE_POIDS_PORTEE_1J = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                SAISIE_POIDS_LAPINE_21J = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                SAISIE_POIDS_PORTEE_21J = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                SAISIE_POIDS_LAPINE_SEVRAGE = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                SAISIE_POIDS_PORTEE_SEVRAGE = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                SAISIE_POIDS_PETIT_MB = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                SAISIE_POIDS_PETIT_SEVRAGE = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                SAISIE_OBSERVATIONS = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                MODE_SAISIE_CHANGEMENT_CAGE = Une_donnee
                Une_donnee = Lecteur.ReadLine()
                SUIVI_ELIMINES_SEVRAGE = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                SUIVI_MORTALITES_CAGE = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                SUIVI_ENGRAISSEMENT = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                ENGRAISSEMENT_PAR_PARC = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                RELEVE_TEMPERATURE = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                RELEVE_COMPTEUR_EAU = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                SORTIE_AUTOMATIQUE_MORT = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                SORTIE_AUTOMATIQUE_REFORME = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                SORTIE_AUTOMATIQUE_ELIMINE = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                SUIVI_REPRODUCTEURS = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                SAISIE_VENDUS1J_BANDE = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                SUIVI_SOINS = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                MODE_SUIVI_MORTALITE = Une_donnee
                Une_donnee = Lecteur.ReadLine()
                ' A file with fewer lines makes ReadLine return Nothing: flag tests then give
                ' False, but calls like Trim on Nothing throw and end in the Catch, which asks for
                ' the options to be resent.
                MODELE_LECTEUR = Trim(Une_donnee)
                Une_donnee = Lecteur.ReadLine()
                PORT_LECTEUR = Une_donnee.Trim()
                Une_donnee = Lecteur.ReadLine()
                ' Appending "" turns Nothing from a missing line into an empty string before the
                ' conversion.
                LONGUEUR_MESSAGE_LECTEUR = Une_donnee & ""
                Une_donnee = Lecteur.ReadLine()
                VITESSE_LECTEUR = Une_donnee & ""
                Une_donnee = Lecteur.ReadLine()
                NB_BITS_LECTEUR = Une_donnee & ""
                Une_donnee = Lecteur.ReadLine()
                PARITE_LECTEUR = Une_donnee.Trim()
                Une_donnee = Lecteur.ReadLine()
                NB_STOPS_LECTEUR = Une_donnee & ""
                Une_donnee = Lecteur.ReadLine()
                SUIVI_ESSAIS = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                PESEE_EN_KG = (Une_donnee = "Vrai" Or Une_donnee = "True")
                ' MAXPOIDS is a weight ceiling in the weighing unit: 15 when weights are entered
                ' in kilograms, 15000 otherwise, which is the same 15 kg expressed in grams. For
                ' LAPINS it is 15000 whatever PESEE_EN_KG says.
                If ESPECE = "LAPINS" Then
                    MAXPOIDS = 15000
                ElseIf PESEE_EN_KG Then
                    MAXPOIDS = 15
                Else
                    MAXPOIDS = 15000
                End If
                Une_donnee = Lecteur.ReadLine()
                PORT_PSION = (Une_donnee)
                Une_donnee = Lecteur.ReadLine()
                MODELE_BALANCE = Une_donnee.Trim()
                Une_donnee = Lecteur.ReadLine()
                ' Val with & "" never throws: an empty or missing line gives 0, and text is read
                ' up to its first non-numeric character.
                LONGUEUR_MESSAGE_BALANCE = Val(Une_donnee & "")
                Une_donnee = Lecteur.ReadLine()
                LONGUEUR_MESSAGE_BALANCE_INSTABLE = Val(Une_donnee & "")
                Une_donnee = Lecteur.ReadLine()
                VITESSE_BALANCE = CType(Val(Une_donnee & ""), Long)
                Une_donnee = Lecteur.ReadLine()
                NB_BITS_BALANCE = CType(Val(Une_donnee & ""), Integer)
                Une_donnee = Lecteur.ReadLine()
                PARITE_BALANCE = Une_donnee & ""
                Une_donnee = Lecteur.ReadLine()
                NB_STOPS_BALANCE = CType(Val(Une_donnee & ""), Integer)
                Une_donnee = Lecteur.ReadLine()
                ' Stored as a number rather than Vrai/Faux: any non-zero value, such as "1", gives
                ' True, while "0" or an empty line gives False. Ecriture_fichier_parametres writes
                ' 0 or 1 to match.
                RECUP_AUTO = If(Val(Une_donnee & "") = 0, False, True)
                Une_donnee = Lecteur.ReadLine()
                PORTEE_MAX = Val(Une_donnee & "")
                Une_donnee = Lecteur.ReadLine()
                UTILISATION_CODES_BARRES = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                CENTRE_INSEMINATION = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                GESTION_FAMILLES = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                NOYAU_GP = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                NB_A_ELEVER_PROPOSE = Une_donnee
                Une_donnee = Lecteur.ReadLine()
                SAISIE_CHANGEMENT_CAGE_PALPATION = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                SAISIE_CHANGEMENT_CAGE_MB = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                SAISIE_CHANGEMENT_CAGE_SEVRAGE = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                ALLERA_LAPINE = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                DUREE_PALPATION = Une_donnee
                Une_donnee = Lecteur.ReadLine()
                DUREE_GESTATION = Une_donnee
                Une_donnee = Lecteur.ReadLine()
                DUREE_LACTATION = Une_donnee
                Une_donnee = Lecteur.ReadLine()
                ' Replaces the default of 1 set at the start of this method.
                NB_TERM = Une_donnee
                Une_donnee = Lecteur.ReadLine()
                ESSAIS_INDIVIDUALISABLES = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                PETITS_IDENTIFIES_AU_SEVRAGE = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                ADOPTES_REINTEGRES_SOUS_LA_MERE = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Une_donnee = Lecteur.ReadLine()
                LONGUEUR_CODE_PETIT = Une_donnee
                Une_donnee = Lecteur.ReadLine()
                CODE_NUMERIQUE = (Une_donnee = "Vrai" Or Une_donnee = "True")
                Lecteur.Close()

                Dim jour As String
                Dim annee As String

                ' jour receives the major and annee the minor part of the OS version. OS_PPC
                ' becomes "CE" only for 5.0 and 6.0; every other combination, including 4.x, 5.2
                ' and 6.2, gives "MOB". Positionne_ecran reads this value.
                jour = System.Environment.OSVersion.Version.Major.ToString()
                annee = System.Environment.OSVersion.Version.Minor.ToString()


                If jour = "4" Then
                    OS_PPC = "MOB"
                ElseIf jour = "5" Then
                    If annee = "0" Then
                        OS_PPC = "CE"
                    ElseIf annee = "2" Then
                        OS_PPC = "MOB"
                    Else
                        OS_PPC = "MOB"
                    End If
                ElseIf jour = "6" Then
                    If annee = "0" Then
                        OS_PPC = "CE"
                    ElseIf annee = "2" Then
                        OS_PPC = "MOB"
                    Else
                        OS_PPC = "MOB"
                    End If
                Else
                    OS_PPC = "MOB"
                End If

                ' -1 is True as an Integer, and is the only explicit return value of this method.
                Return -1

            Else
                MessageBox.Show("Il faut lancer le transfert sur le PC !")
                Application.[Exit]()
            End If
        Catch ex As Exception
            MessageBox.Show("ATTENTION, LE FICHIER DES PARAMETRES A CHANGE, VOUS DEVEZ RENVOYER LES OPTIONS DEPUIS LE PC !")
            Application.[Exit]()
        End Try
    End Function


    ''' <summary>
    ''' Writes every option back to OPTIONS.DAT, truncating the old file, in exactly the order
    ''' Lecture_fichier_parametres reads them. Flags are written as "Vrai" or "Faux", which read
    ''' back as True and False.
    ''' </summary>
    Public Sub Ecriture_fichier_parametres()
        Dim Fichier As System.IO.FileStream
        Dim Ecrivain As System.IO.StreamWriter

        Fichier = System.IO.File.Open(REP_PSION & "OPTIONS.DAT", IO.FileMode.Create, IO.FileAccess.Write)
        Ecrivain = New System.IO.StreamWriter(Fichier)

        ' Text and numeric options are written with their default string form, which the reader
        ' converts back by implicit conversion.
        Ecrivain.WriteLine(LONGUEUR_CODE_BANDE)
        If GESTION_REFORME Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If GESTION_MORT Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If GESTION_ELIMINATION Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If GESTION_PALPATION Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If GESTION_INCIDENTS Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If INDIQUER_MALE_SAILLIE Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If PLANNING_ACCOUPLEMENT Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If CREATION_AUTOMATIQUE_MALE Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If INDIQUER_SACHET_SAILLIE Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If INDIQUER_CONCENTRATION_SPZ Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        Ecrivain.WriteLine(MODE_SAISIE_MB)
        If DATE_MB_VARIABLE Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If DATE_SEVRAGE_VARIABLE Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If VISUALISER_MALE_MB Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If SUIVI_PORTEE Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        Ecrivain.WriteLine(MODE_SUIVI_PORTEE)
        If SAISIE_POIDS_LAPINE_INTRO Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If SAISIE_POIDS_LAPINE_SAILLIE Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If SAISIE_POIDS_LAPINE_MB Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If SAISIE_POIDS_PORTEE_1J Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If SAISIE_POIDS_LAPINE_21J Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If SAISIE_POIDS_PORTEE_21J Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If SAISIE_POIDS_LAPINE_SEVRAGE Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If SAISIE_POIDS_PORTEE_SEVRAGE Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If SAISIE_POIDS_PETIT_MB Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If SAISIE_POIDS_PETIT_SEVRAGE Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If SAISIE_OBSERVATIONS Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        Ecrivain.WriteLine(MODE_SAISIE_CHANGEMENT_CAGE)
        If SUIVI_ELIMINES_SEVRAGE Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If SUIVI_MORTALITES_CAGE Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If SUIVI_ENGRAISSEMENT Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If ENGRAISSEMENT_PAR_PARC Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If RELEVE_TEMPERATURE Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If RELEVE_COMPTEUR_EAU Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If SORTIE_AUTOMATIQUE_MORT Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If SORTIE_AUTOMATIQUE_REFORME Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If SORTIE_AUTOMATIQUE_ELIMINE Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If SUIVI_REPRODUCTEURS Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If SAISIE_VENDUS1J_BANDE Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If SUIVI_SOINS Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        Ecrivain.WriteLine(MODE_SUIVI_MORTALITE)
        Ecrivain.WriteLine(MODELE_LECTEUR)
        Ecrivain.WriteLine(PORT_LECTEUR)
        Ecrivain.WriteLine(LONGUEUR_MESSAGE_LECTEUR)
        Ecrivain.WriteLine(VITESSE_LECTEUR)
        Ecrivain.WriteLine(NB_BITS_LECTEUR)
        Ecrivain.WriteLine(PARITE_LECTEUR)
        Ecrivain.WriteLine(NB_STOPS_LECTEUR)
        If SUIVI_ESSAIS Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If PESEE_EN_KG Then
            Ecrivain.WriteLine("Vrai")
        Else : Ecrivain.WriteLine("Faux")
        End If
        Ecrivain.WriteLine(PORT_PSION)
        Ecrivain.WriteLine(MODELE_BALANCE)
        Ecrivain.WriteLine(LONGUEUR_MESSAGE_BALANCE)
        Ecrivain.WriteLine(LONGUEUR_MESSAGE_BALANCE_INSTABLE)
        Ecrivain.WriteLine(VITESSE_BALANCE)
        Ecrivain.WriteLine(NB_BITS_BALANCE)
        Ecrivain.WriteLine(PARITE_BALANCE)
        Ecrivain.WriteLine(NB_STOPS_BALANCE)
        ' RECUP_AUTO is written as 0 or 1 because the reader tests it with Val, not against
        ' "Vrai".
        If RECUP_AUTO = False Then
            Ecrivain.WriteLine(0)
        Else
            Ecrivain.WriteLine(1)
        End If
        Ecrivain.WriteLine(PORTEE_MAX)
        If UTILISATION_CODES_BARRES Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If CENTRE_INSEMINATION Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If GESTION_FAMILLES Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If NOYAU_GP Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        Ecrivain.WriteLine(NB_A_ELEVER_PROPOSE)
        If SAISIE_CHANGEMENT_CAGE_PALPATION Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If SAISIE_CHANGEMENT_CAGE_MB Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If SAISIE_CHANGEMENT_CAGE_SEVRAGE Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If ALLERA_LAPINE Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        Ecrivain.WriteLine(DUREE_PALPATION)
        Ecrivain.WriteLine(DUREE_GESTATION)
        Ecrivain.WriteLine(DUREE_LACTATION)
        ' NB_TERM is written so the next read of OPTIONS.DAT restores it over the default of 1.
        Ecrivain.WriteLine(NB_TERM)
        If ESSAIS_INDIVIDUALISABLES Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If PETITS_IDENTIFIES_AU_SEVRAGE Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        If ADOPTES_REINTEGRES_SOUS_LA_MERE Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        Ecrivain.WriteLine(LONGUEUR_CODE_PETIT)
        If CODE_NUMERIQUE Then
            Ecrivain.WriteLine("Vrai")
        Else
            Ecrivain.WriteLine("Faux")
        End If
        ' Closing the writer flushes the buffered lines and closes the file stream under it.
        Ecrivain.Close()
    End Sub

    ''' <summary>
    ''' Reads LISTE plus the active band code as pairs of lines: TNO_LAPINE(1, k) gets the female
    ''' number and TNO_LAPINE(2, k) the value paired with it, for k from 1 to NB_LAPINES. Row 0 and
    ''' column 0 are unused. When the file is missing, NB_LAPINES and TNO_LAPINE keep their previous
    ''' contents.
    ''' </summary>
    Public Sub Fichier_lire_liste_lapines()
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.StreamReader

        If System.IO.File.Exists(REP_PSION & "LISTE" & NO_BANDE_ACTIVE & ".DAT") Then
            Fichier = System.IO.File.Open(REP_PSION & "LISTE" & NO_BANDE_ACTIVE & ".DAT", IO.FileMode.Open, IO.FileAccess.Read)
            Lecteur = New System.IO.StreamReader(Fichier)
            NB_LAPINES = 0
            ReDim TNO_LAPINE(2, 1)
            Do While Lecteur.Peek <> -1
                NB_LAPINES = NB_LAPINES + 1
                ' ReDim Preserve may only change the last dimension, which is why the entry count
                ' sits in the second index.
                ReDim Preserve TNO_LAPINE(2, NB_LAPINES)
                TNO_LAPINE(1, NB_LAPINES) = CInt(Lecteur.ReadLine())
                TNO_LAPINE(2, NB_LAPINES) = CInt(Lecteur.ReadLine())
            Loop

            Lecteur.Close()

        End If
    End Sub

    ''' <summary>
    ''' Binary search over TNO_LAPINE(1, 1..NB_LAPINES), returning the paired value from row 2, or 0
    ''' when absent. The list must be sorted ascending numerically when CODE_NUMERIQUE is set, and
    ''' by the text of the numbers otherwise. A female whose paired value is 0 cannot be told apart
    ''' from a missing one.
    ''' </summary>
    Public Function Lapine_existe(ByVal No_lapine As Integer) As Integer
        Dim deb As Integer
        Dim fin As Integer
        Dim pos As Integer
        Dim trouve As Boolean
        trouve = False
        If CODE_NUMERIQUE Then
            deb = 1
            fin = NB_LAPINES
            While fin >= deb And trouve = False
                ' Int floors the midpoint. With [3, 8, 12, 20, 31] and 20: deb 1, fin 5, pos 3
                ' holds 12, so deb 4; pos Int(4.5) = 4 holds 20 and the search stops.
                pos = CInt(Int((fin + deb) / 2))

                If (TNO_LAPINE(1, pos) - No_lapine) > 0 Then
                    fin = pos - 1
                ElseIf (TNO_LAPINE(1, pos) - No_lapine) < 0 Then
                    deb = pos + 1
                Else
                    trouve = True
                End If
            End While
            If trouve Then
                Return TNO_LAPINE(2, pos)
            End If
        Else
            deb = 1
            fin = NB_LAPINES
            While fin >= deb And trouve = False
                pos = CInt(Int((fin + deb) / 2))

                ' Text comparison orders "100" before "20", so this branch only finds entries when
                ' the file is sorted in that text order.
                If CStr(TNO_LAPINE(1, pos)) > CStr(No_lapine) Then
                    fin = pos - 1
                ElseIf CStr(TNO_LAPINE(1, pos)) < CStr(No_lapine) Then
                    deb = pos + 1
                Else
                    trouve = True
                End If
            End While
            If trouve Then
                Return TNO_LAPINE(2, pos)
            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Loads one building per line into NO_BATIMENT(1..NBR_BATIMENTS). Returns True whenever
    ''' LSTBATIM.DAT exists, even when it is empty and the count stays 0.
    ''' </summary>
    Public Function Lecture_fichier_batiments() As Boolean
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.StreamReader

        NBR_BATIMENTS = 0

        If System.IO.File.Exists(REP_PSION & "LSTBATIM.DAT") Then
            Fichier = System.IO.File.Open(REP_PSION & "LSTBATIM.DAT", IO.FileMode.Open, IO.FileAccess.Read)
            Lecteur = New System.IO.StreamReader(Fichier)

            Do While Lecteur.Peek <> -1
                NBR_BATIMENTS = NBR_BATIMENTS + 1
                ReDim Preserve NO_BATIMENT(NBR_BATIMENTS)
                NO_BATIMENT(NBR_BATIMENTS) = Lecteur.ReadLine()
            Loop
            Lecteur.Close()
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Reads AELEVER.DAT: a first line that equals 1 sets CALCULE_RANG_IA, then exactly 25 lines go
    ''' to NB_A_ELEVER(1..25). The array is not resized here, so it must already reach index 25. A
    ''' non-numeric or missing line makes CShort throw to the caller.
    ''' </summary>
    Public Function Lecture_nb_a_elever() As Boolean
        Dim Cpt As Integer
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.StreamReader

        If System.IO.File.Exists(REP_PSION & "AELEVER.DAT") Then

            Fichier = System.IO.File.Open(REP_PSION & "AELEVER.DAT", IO.FileMode.Open, IO.FileAccess.Read)
            Lecteur = New System.IO.StreamReader(Fichier)
            CALCULE_RANG_IA = (CShort(Lecteur.ReadLine()) = 1)
            For Cpt = 1 To 25
                NB_A_ELEVER(Cpt) = CShort(Lecteur.ReadLine())
            Next
            Lecteur.Close()
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' "PORTEE" loads PORTEE.IDX into IDX_portee and NB_FICHES_PO; any other value loads IDENT.IDX
    ''' into IDX_ident and NB_FICHES_ID. Entries start at index 1. A missing file sets the count to
    ''' 0 but leaves the array as it was, and the binary searches below only look up to the count.
    ''' </summary>
    Public Sub Lecture_index(ByVal quoi As String)
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.BinaryReader
        Dim Num_Donnee As Short

        Num_Donnee = 0
        If quoi = "PORTEE" Then
            If System.IO.File.Exists(REP_PSION & "PORTEE.IDX") Then
                Fichier = System.IO.File.Open(REP_PSION & "PORTEE.IDX", IO.FileMode.Open, IO.FileAccess.Read)
                Lecteur = New System.IO.BinaryReader(Fichier)

                Do While Fichier.Position < Fichier.Length
                    Num_Donnee = Num_Donnee + 1
                    ReDim Preserve IDX_portee(Num_Donnee)
                    IDX_portee(Num_Donnee) = TypIdx.GetInstance(Lecteur, Num_Donnee)
                Loop
                Lecteur.Close()
            End If
            NB_FICHES_PO = Num_Donnee
        Else
            If System.IO.File.Exists(REP_PSION & "IDENT.IDX") Then
                Fichier = System.IO.File.Open(REP_PSION & "IDENT.IDX", IO.FileMode.Open, IO.FileAccess.Read)
                Lecteur = New System.IO.BinaryReader(Fichier)

                Do While Fichier.Position < Fichier.Length
                    Num_Donnee = Num_Donnee + 1
                    ReDim Preserve IDX_ident(Num_Donnee)
                    IDX_ident(Num_Donnee) = TypIdx.GetInstance(Lecteur, Num_Donnee)
                Loop
                Lecteur.Close()
            End If
            NB_FICHES_ID = Num_Donnee
        End If

    End Sub
    ''' <summary>
    ''' Reads LSTOPER.DAT as pairs of lines, code then name, into TCODE_OPERATEUR and TOPERATEUR
    ''' from index 1. Both arrays are reset first, so a missing file leaves empty lists and
    ''' NB_OPERATEURS at 0.
    ''' </summary>
    Public Sub Lecture_liste_operateurs()
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.StreamReader
        Dim Cpt, Cpt_sauvegarde As Integer

        Cpt_sauvegarde = 0

        ReDim TOPERATEUR(1)
        ReDim TCODE_OPERATEUR(1)

        NB_OPERATEURS = 0

        If System.IO.File.Exists(REP_PSION & "LSTOPER.DAT") Then
            Fichier = System.IO.File.Open(REP_PSION & "LSTOPER.DAT", IO.FileMode.Open, IO.FileAccess.Read)
            Lecteur = New System.IO.StreamReader(Fichier)

            Cpt = 0
            Do While Lecteur.Peek <> -1
                Cpt = Cpt + 1
                ReDim Preserve TCODE_OPERATEUR(Cpt)
                TCODE_OPERATEUR(Cpt) = Lecteur.ReadLine()

                ReDim Preserve TOPERATEUR(Cpt)
                TOPERATEUR(Cpt) = Lecteur.ReadLine()

            Loop

            NB_OPERATEURS = Cpt

            Lecteur.Close()
        End If
    End Sub

    ''' <summary>
    ''' Gives the three-character band code used in file names. "1234" becomes "134" (first
    ''' character plus last two); for PORCS "12" becomes "112"; other short codes go to
    ''' Complete_gauche with length 3 and "0"c.
    ''' </summary>
    Public Function Renvoie_code_bande_3_car(ByVal Code_bande As String) As String
        If (ESPECE = "PORCS") Or (Len(Code_bande) > 3) Then
            Return Left(Code_bande, 1) & Right(Code_bande, 2)

        Else
            Return Complete_gauche(Code_bande, 3, "0"c)
        End If
    End Function
    ''' <summary>
    ''' Linear search of the operator names from index 0 to NB_OPERATEURS; the first name that
    ''' matches returns its code, so a repeated name always resolves to its first entry. An unknown
    ''' name gives 0.
    ''' </summary>
    Public Function Renvoie_code_operateur(ByVal Operateur As String) As Short
        Dim Cpt As Short
        Dim Trouve As Boolean

        Cpt = 0
        Trouve = False

        While Not Trouve And Cpt <= NB_OPERATEURS
            If TOPERATEUR(Cpt) = Operateur Then
                Trouve = True
            Else
                Cpt = Cpt + 1
            End If
        End While

        If Trouve Then
            Return TCODE_OPERATEUR(Cpt)
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Reads LSTINCID.DAT as pairs of lines, label then code, into LST_INCID and LST_CODE_INCID
    ''' from index 1. Only LST_INCID is reset before the file test, so when the file is missing
    ''' LST_CODE_INCID and NB_CAUSES_INCIDENT keep their previous values.
    ''' </summary>
    Public Sub Lecture_causes_incident()
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.StreamReader
        Dim Cpt As Integer

        ReDim LST_INCID(0)

        If System.IO.File.Exists(REP_PSION & "LSTINCID.DAT") Then
            Fichier = System.IO.File.Open(REP_PSION & "LSTINCID.DAT", IO.FileMode.Open, IO.FileAccess.Read)
            Lecteur = New System.IO.StreamReader(Fichier)

            Cpt = 0
            Do While Lecteur.Peek() <> -1
                Cpt = Cpt + 1

                ReDim Preserve LST_INCID(Cpt)
                ReDim Preserve LST_CODE_INCID(Cpt)
                LST_INCID(Cpt) = Lecteur.ReadLine()
                LST_CODE_INCID(Cpt) = Lecteur.ReadLine()
            Loop
            Lecteur.Close()

            NB_CAUSES_INCIDENT = Cpt
        End If
    End Sub

    ''' <summary>
    ''' Same pair layout as Lecture_causes_incident, for LSTFAMIL.DAT: label then code, into
    ''' LST_FAMILLE and LST_CODE_FAMILLE, with NB_FAMILLES set only when the file exists.
    ''' </summary>
    Public Sub Lecture_familles()
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.StreamReader
        Dim Cpt As Integer

        ReDim LST_FAMILLE(0)

        If System.IO.File.Exists(REP_PSION & "LSTFAMIL.DAT") Then
            Fichier = System.IO.File.Open(REP_PSION & "LSTFAMIL.DAT", IO.FileMode.Open, IO.FileAccess.Read)
            Lecteur = New System.IO.StreamReader(Fichier)

            Cpt = 0
            Do While Lecteur.Peek() <> -1
                Cpt = Cpt + 1

                ReDim Preserve LST_FAMILLE(Cpt)
                ReDim Preserve LST_CODE_FAMILLE(Cpt)
                LST_FAMILLE(Cpt) = Lecteur.ReadLine()
                LST_CODE_FAMILLE(Cpt) = Lecteur.ReadLine()
            Loop
            Lecteur.Close()

            NB_FAMILLES = Cpt
        End If
    End Sub

    ''' <summary>
    ''' "I" searches the IDENT index; any other value searches the PORTEE index. Both return a
    ''' 1-based position, or 0 when not found, and both need Lecture_index to have loaded the index
    ''' first.
    ''' </summary>
    Public Function Recherche_rang_lapine(ByVal No_lapine As Integer, ByVal Quel_Index As String) As Short
        If Quel_Index = "I" Then
            Return Recherche_rang_lapine_ident(No_lapine)
        Else
            Return Recherche_rang_lapine_portee(No_lapine)
        End If
    End Function

    ''' <summary>
    ''' Binary search of IDX_ident(1..NB_FICHES_ID) by NumFemelle, which must be sorted ascending.
    ''' Returns the first position the search lands on, or 0.
    ''' </summary>
    Public Function Recherche_rang_lapine_ident(ByVal No_lapine As Integer) As Short
        Dim deb As Short
        Dim fin As Short
        Dim pos As Short
        Dim val1 As Integer
        Dim resultat As Short
        deb = 1
        fin = NB_FICHES_ID
        resultat = 0
        While fin >= deb And resultat = 0
            ' CType to Short rounds half to even, unlike the Int floor in Lapine_existe: deb 1,
            ' fin 4 gives 2.5, rounded to 2; deb 2, fin 5 gives 3.5, rounded to 4. Both stay
            ' within deb and fin, so the range still shrinks each pass. Short positions limit the
            ' index to 32767 entries.
            pos = CType((fin + deb) / 2, Short)
            val1 = IDX_ident(pos).NumFemelle
            If val1 = No_lapine Then
                resultat = pos
            ElseIf val1 > No_lapine Then
                fin = pos - 1
            Else
                deb = pos + 1
            End If
        End While
        Return resultat
    End Function

    ''' <summary>
    ''' Same binary search on IDX_portee, but since several entries can share a NumFemelle it then
    ''' walks back to the first one of the run, so callers always get the lowest position for that
    ''' female.
    ''' </summary>
    Public Function Recherche_rang_lapine_portee(ByVal No_lapine As Integer) As Short
        Dim deb As Short
        Dim fin As Short
        Dim pos As Short
        Dim val1 As Long
        Dim resultat As Short
        deb = 1
        fin = NB_FICHES_PO
        resultat = 0
        While fin >= deb And resultat = 0
            pos = CType((fin + deb) / 2, Short)
            val1 = IDX_portee(pos).NumFemelle
            If val1 = No_lapine Then
                resultat = pos
            ElseIf val1 > No_lapine Then
                fin = pos - 1
            Else
                deb = pos + 1
            End If
        End While
        ' With NumFemelle values [4, 7, 7, 7, 9] and 7, the search stops at 3; the walk moves to 2
        ' and 1, stops at 1 because 4 differs, and the +1 returns 2. If the run starts at position
        ' 1 the walk ends at 0, and the +1 returns 1.
        If resultat Then
            Dim fini As Boolean = False
            Do
                If resultat > 0 Then
                    If IDX_portee(resultat).NumFemelle <> val1 Then
                        fini = True
                    Else
                        resultat = resultat - 1
                    End If
                End If
            Loop Until fini Or resultat = 0

            resultat = resultat + 1

        End If
        Return resultat
    End Function

    ''' <summary>
    ''' Linear scan of IDX_ident(1..NB_FICHES_ID) for the first entry whose building, room and cage
    ''' all match; returns its position or 0. Works on unsorted data, unlike the searches by female
    ''' number.
    ''' </summary>
    Public Function Recherche_rang_cage_lapine(ByVal Code_batiment As Short, ByVal Code_salle As Short, ByVal Code_cage As Short) As Short
        Dim Cpt As Integer
        Dim R As Short
        R = 0
        Cpt = 1
        Do While R = 0 And Cpt <= NB_FICHES_ID
            If Code_batiment = IDX_ident(Cpt).Code_batiment And Code_salle = IDX_ident(Cpt).Code_salle And Code_cage = IDX_ident(Cpt).Code_cage Then
                R = CType(Cpt, Short)
            Else
                Cpt = Cpt + 1
            End If
        Loop

        Return R

    End Function

    ''' <summary>
    ''' Linear search of TSORTIE(1..MAX_SO) by CodeAnimal; the first match's position is returned, 0
    ''' when none.
    ''' </summary>
    Public Function Renvoie_rang_lapine_sortie(ByVal No_lapine As Integer) As Short
        Dim Cpt As Short
        Dim Trouve As Boolean

        Cpt = 1
        Trouve = False
        While Not Trouve And Cpt <= MAX_SO
            If No_lapine = TSORTIE(Cpt).CodeAnimal Then
                Trouve = True
            Else
                Cpt = Cpt + 1
            End If
        End While
        If Trouve Then
            Return Cpt
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Same linear search over TRENUM(1..MAX_RE); returns the first match's position, or 0.
    ''' </summary>
    Public Function Renvoie_rang_lapine_renum(ByVal No_lapine As Integer) As Short
        Dim Cpt As Short
        Dim Trouve As Boolean

        Cpt = 1
        Trouve = False
        While Not Trouve And Cpt <= MAX_RE
            If No_lapine = TRENUM(Cpt).CodeAnimal Then
                Trouve = True
            Else
                Cpt = Cpt + 1
            End If
        End While
        If Trouve Then
            Return Cpt
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' TCHANGE_CAGE is a collection indexed from 0, but Cpt starts at 1, so the item at list index
    ''' 0 gives 1. That matches the record numbers Fichier_Ecrire_tout_CA gives each item. Returns 0
    ''' when the animal is not found.
    ''' </summary>
    Public Function Renvoie_rang_lapine_chcage(ByVal No_lapine As Integer) As Short
        Dim Cp As TypChangeCage
        Dim Cpt As Short
        Dim Trouve As Boolean

        Cpt = 1
        Trouve = False
        For Each Cp In TCHANGE_CAGE
            If No_lapine = Cp.CodeAnimal Then
                Trouve = True
                Exit For
            Else
                Cpt = Cpt + 1
            End If
        Next
        If Trouve Then
            Return Cpt
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Returns the 0-based position of the first combo box item whose Value equals the cause, or
    ''' -1. Every item is cast to ItemData, so an item of another type throws InvalidCastException.
    ''' </summary>
    Public Function Renvoie_rang_incident(ByVal Cause_incident As Short, ByRef Liste_incidents As ComboBox.ObjectCollection) As Short
        Dim Cpt As Short
        Dim Trouve As Boolean

        Cpt = 0
        Trouve = False

        While Not Trouve And Cpt < Liste_incidents.Count
            If CType(Liste_incidents(Cpt), ItemData).Value = Cause_incident Then
                Trouve = True
            Else
                Cpt = Cpt + 1
            End If
        End While
        If Trouve Then
            Return Cpt
        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' An incident matches only when the animal, the date and the cause all agree, so the same
    ''' animal can hold several incidents. Returns the first match among TINCIDENT(1..MAX_INC), or
    ''' 0.
    ''' </summary>
    Public Function Renvoie_rang_lapine_incident(ByVal No_lapine As Integer, ByVal Date_incident As Date, ByVal Code_incident As Short) As Short
        Dim Cpt As Short
        Dim Trouve As Boolean

        Cpt = 1
        Trouve = False
        While Not Trouve And Cpt <= MAX_INC
            If No_lapine = TINCIDENT(Cpt).CodeAnimal And Date_incident = TINCIDENT(Cpt).DateIncident And Code_incident = TINCIDENT(Cpt).CauseIncident Then
                Trouve = True
            Else
                Cpt = Cpt + 1
            End If
        End While
        If Trouve Then
            Return Cpt
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Walks backward through the collection's child order, wrapping from index 0 to the last
    ''' child, and focuses the first TextBox or Button that is enabled and visible. The walk stops
    ''' when it comes back to Controle itself, so it covers at most one full cycle. GetChildIndex
    ''' throws ArgumentException when Controle is not in the collection.
    ''' </summary>
    <Obsolete("Utiliser la methode avec uniquement sender en argument")> _
    Sub Controle_precedent(ByVal Liste_controle As Control.ControlCollection, ByVal Controle As Control)
        'Permet de naviguer de controle enable en controle enable dans le sens invers
        'Les label etc ... ne sont pas pris en compte
        Dim trouve As Boolean = False
        Dim pos As Short

        Dim ctrl As Control

        pos = Liste_controle.GetChildIndex(Controle)
        trouve = False
        Do While Not trouve

            pos = pos - 1
            If pos < 0 Then pos = Liste_controle.Count - 1

            ctrl = Liste_controle(pos)

            If TypeOf ctrl Is TextBox Or TypeOf ctrl Is Button Then
                If ctrl.Enabled And ctrl.Visible Then
                    ctrl.Focus()
                    trouve = True
                End If
            End If
            If ctrl.Equals(Controle) Then
                trouve = True
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Works from tab order rather than child order. It climbs Parent until it reaches the Form,
    ''' then looks only at the form's direct Controls; controls inside containers are not
    ''' considered. Among visible, enabled, TabStop controls it picks the largest TabIndex below the
    ''' current one, or wraps to the largest overall.
    ''' </summary>
    Public Sub Controle_precedent(ByVal Controle As Control)
        Dim trouve As Boolean = False
        Dim ctrl As Control
        Dim Prt As Control = Controle
        Dim num_tab_controle_courant As Integer
        Dim num_tab As Integer
        Dim max_precedent As Integer
        Dim max As Integer

        max_precedent = -1
        max = -1

        num_tab_controle_courant = Controle.TabIndex

        If Not TypeOf Controle Is Form Then
            Do
                Prt = Prt.Parent
            Loop Until TypeOf Prt Is Form
        End If

        For Each ctrl In Prt.Controls
            num_tab = ctrl.TabIndex
            If num_tab > max And ctrl.Visible And ctrl.Enabled And ctrl.TabStop Then
                max = num_tab
            End If
            ' With eligible tab indexes 1, 3 and 6, a current index of 3 selects 1; a current
            ' index of 1 has nothing below it, so the wrap picks 6.
            If num_tab > max_precedent And num_tab < num_tab_controle_courant And ctrl.Visible And ctrl.Enabled And ctrl.TabStop Then
                max_precedent = num_tab
            End If

        Next

        ' If no control is eligible at all, max is still -1, no TabIndex matches in the loop
        ' below, and focus does not move.
        If max_precedent = -1 Then
            max_precedent = max
        End If

        ' Visible and Enabled are not checked again here; when controls share a TabIndex, the
        ' first one in collection order gets the focus.
        For Each ctrl In Prt.Controls
            If ctrl.TabIndex = max_precedent And ctrl.TabStop Then
                ctrl.Focus()
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Forward version of the other Controle_precedent taking a collection: steps through child
    ''' order with Mod to wrap past the last child, focuses the first enabled, visible TextBox or
    ''' Button, and stops after one full cycle back to Controle.
    ''' </summary>
    <Obsolete("Utiliser la methode avec uniquement sender en argument")> _
    Public Sub Controle_suivant(ByVal Liste_controle As Control.ControlCollection, ByVal Controle As Control)
        'Permet de naviguer de controle enable en controle enable
        'Les label etc ... ne sont pas pris en compte

        Dim trouve As Boolean = False
        Dim pos As Short
        Dim ctrl As Control

        pos = Liste_controle.GetChildIndex(Controle)
        trouve = False
        Do While Not trouve

            pos = pos + 1
            ctrl = Liste_controle(pos Mod Liste_controle.Count)

            If TypeOf ctrl Is TextBox Or TypeOf ctrl Is Button Then
                If ctrl.Enabled And ctrl.Visible Then
                    ctrl.Focus()
                    trouve = True
                End If
            End If
            If ctrl.Equals(Controle) Then
                trouve = True
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Forward counterpart of Controle_precedent(Controle): picks the smallest TabIndex above the
    ''' current one among visible, enabled, TabStop direct children of the form, or wraps to the
    ''' smallest overall. With 1, 3 and 6, a current index of 6 wraps to 1. The 10000 starting value
    ''' means controls with a TabIndex of 10000 or more are never chosen.
    ''' </summary>
    Public Sub Controle_suivant(ByVal Controle As Control)
        Dim trouve As Boolean = False
        Dim ctrl As Control
        Dim Prt As Control = Controle
        Dim num_tab_controle_courant As Integer
        Dim num_tab As Integer
        Dim min_suivant As Integer
        Dim min As Integer

        min_suivant = 10000
        min = 10000

        num_tab_controle_courant = Controle.TabIndex

        If Not TypeOf Controle Is Form Then
            Do
                Prt = Prt.Parent
            Loop Until TypeOf Prt Is Form
        End If

        For Each ctrl In Prt.Controls
            num_tab = ctrl.TabIndex
            If num_tab < min And ctrl.Visible And ctrl.Enabled And ctrl.TabStop Then
                min = num_tab
            End If
            If num_tab < min_suivant And num_tab > num_tab_controle_courant And ctrl.Visible And ctrl.Enabled And ctrl.TabStop Then
                min_suivant = num_tab
            End If

        Next

        If min_suivant = 10000 Then
            min_suivant = min
        End If

        For Each ctrl In Prt.Controls
            If ctrl.TabIndex = min_suivant And ctrl.TabStop Then
                ctrl.Focus()
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Removes a band: returns False when Bande is not in NO_BANDE(1..NBR_BANDES). Otherwise it
    ''' deletes the files tied to the active band, closes the gap in the band arrays, rewrites
    ''' BANDES.DAT (or deletes it and sets RIEN when no band remains), and returns True. The file
    ''' matching uses NO_BANDE_ACTIVE, not Bande.
    ''' </summary>
    Public Function Supprimer_bande(ByVal Bande As Short, ByVal Automatique As Boolean) As Boolean
        Dim Cpt As Short
        Dim FichiersBandes() As String
        Dim FichierASuppr() As String
        Dim NbFichierASuppr As Short
        Dim Nom_Fichier As String = ""
        Dim Fait As Boolean
        Dim Trouve As Boolean
        Dim pos As Short

        Trouve = False
        Cpt = 1
        While Not Trouve And Cpt <= NBR_BANDES
            If NO_BANDE(Cpt) = Bande Then
                Trouve = True
            Else
                Cpt = Cpt + 1
            End If
        End While

        If Not Trouve Then Return False

        pos = Cpt

        ' GetFiles returns full paths, so the tests below look at the end of the whole path and at
        ' the text before its first ".".
        FichiersBandes = System.IO.Directory.GetFiles(REP_PSION)
        NbFichierASuppr = 0
        ReDim FichierASuppr(0)

        For Cpt = 0 To FichiersBandes.Length - 1
            If InStr(FichiersBandes(Cpt), ".") Then

                ' With NO_BANDE_ACTIVE "123", "MJ.123" matches on its last three characters and
                ' "BANDE123.DAT" on the three characters before the dot.
                If Right(FichiersBandes(Cpt), 3) = NO_BANDE_ACTIVE Or Right(Left(FichiersBandes(Cpt), InStr(FichiersBandes(Cpt), ".") - 1), 3) = NO_BANDE_ACTIVE Then
                    ReDim Preserve FichierASuppr(NbFichierASuppr)
                    FichierASuppr(NbFichierASuppr) = FichiersBandes(Cpt)
                    NbFichierASuppr = NbFichierASuppr + 1
                End If
            End If
        Next

        If NbFichierASuppr > 0 Then
            Fait = False
            ' In manual mode, any matched file whose name does not start with PETITS, PUCES,
            ' LCAGES, LSALLES or SB makes the user confirm; answering No returns False before any
            ' file is deleted. Automatic mode skips the question.
            If Not Automatique Then
                Cpt = 0
                While Cpt < FichierASuppr.Length And Not Fait
                    Nom_Fichier = Mid(FichierASuppr(Cpt), InStrRev(FichierASuppr(Cpt), "\") + 1)

                    If Not (UCase(Left(Nom_Fichier, 6)) = "PETITS" Or UCase(Left(Nom_Fichier, 5)) = "PUCES" Or _
                             UCase(Left(Nom_Fichier, 6)) = "LCAGES" Or _
                             UCase(Left(Nom_Fichier, 7)) = "LSALLES" Or _
                             UCase(Left(Nom_Fichier, 6)) = "LCAGES" Or _
                             UCase(Left(Nom_Fichier, 2)) = "SB") Then
                        Fait = True
                    Else
                        Cpt = Cpt + 1
                    End If
                End While
            End If

            If Fait Then
                If MessageBox.Show("Des fichiers sont presents pour cette bande, voulez-vous vraiment la supprimer ?", "Attention !", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                    Return False
                End If
            End If

            ' Each deleted file is also removed from the REP.TXT list so that list never names a
            ' file that is gone.
            For Cpt = 0 To FichierASuppr.Length - 1
                System.IO.File.Delete(FichierASuppr(Cpt))
                Supprime_dans_repertoire(System.IO.Path.GetFileName(FichierASuppr(Cpt)))
            Next
        End If

        ' Shifts every later band down one slot; the old last slot is left as a copy but falls
        ' outside the new NBR_BANDES.
        For Cpt = pos To NBR_BANDES - 1
            NO_BANDE(Cpt) = NO_BANDE(Cpt + 1)
            DATE_DEBUT(Cpt) = DATE_DEBUT(Cpt + 1)
            DATE_SAILLIE(Cpt) = DATE_SAILLIE(Cpt + 1)
            DATE_PALPATION(Cpt) = DATE_PALPATION(Cpt + 1)
            DATE_MISE_BAS(Cpt) = DATE_MISE_BAS(Cpt + 1)
            DATE_SEVRAGE(Cpt) = DATE_SEVRAGE(Cpt + 1)
            IDENTIFICATION_PORTEE(Cpt) = IDENTIFICATION_PORTEE(Cpt + 1)
        Next

        NBR_BANDES = NBR_BANDES - 1

        If NBR_BANDES > 0 Then
            Ecriture_fichier_bandes()
        Else
            System.IO.File.Delete(REP_PSION & "BANDES.DAT")
            RIEN = True
        End If

        If System.IO.File.Exists(REP_PSION & "BANDE" & NO_BANDE_ACTIVE & ".DAT") Then
            System.IO.File.Delete(REP_PSION & "BANDE" & NO_BANDE_ACTIVE & ".DAT")
        End If

        If System.IO.File.Exists(REP_PSION & "LISTE" & NO_BANDE_ACTIVE & ".DAT") Then  'efface aussi la liste 
            System.IO.File.Delete(REP_PSION & "LISTE" & NO_BANDE_ACTIVE & ".DAT")
        End If
        Return True
    End Function

    ''' <summary>
    ''' Rewrites CAGES.DAT from the TCHANGE_CAGE collection, numbering records 1, 2, 3 in list
    ''' order, when MAX_CA is non-zero; otherwise deletes the file. The number of records written
    ''' follows the collection, not MAX_CA.
    ''' </summary>
    Public Sub Fichier_Ecrire_tout_CA()
        Dim sauveg As System.IO.BinaryWriter
        Dim Fichier As System.IO.FileStream
        Dim Cpt As Integer
        Dim Change_cage As New TypChangeCage

        If MAX_CA Then
            Fichier = System.IO.File.Open(REP_PSION & "CAGES.DAT", IO.FileMode.Create, IO.FileAccess.Write)
            sauveg = New System.IO.BinaryWriter(Fichier)
            Cpt = 0
            For Each Change_cage In TCHANGE_CAGE
                Cpt = Cpt + 1
                Change_cage.PutInstance(sauveg, Cpt)
            Next
            sauveg.Close()
        Else
            If System.IO.File.Exists(REP_PSION & "CAGES.DAT") Then
                System.IO.File.Delete(REP_PSION & "CAGES.DAT")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rewrites ENTREES.DAT from TENTREE(1..MAX_EN), or deletes it when MAX_EN is 0. Unlike the SO
    ''' and RE writers, it does not update REP.TXT.
    ''' </summary>
    Public Sub Fichier_Ecrire_tout_EN()
        Dim sauveg As System.IO.BinaryWriter
        Dim Fichier As System.IO.FileStream
        Dim Cpt As Integer

        If MAX_EN Then
            Fichier = System.IO.File.Open(REP_PSION & "ENTREES.DAT", IO.FileMode.Create, IO.FileAccess.Write)
            sauveg = New System.IO.BinaryWriter(Fichier)
            For Cpt = 1 To MAX_EN
                TENTREE(Cpt).PutInstance(sauveg, Cpt)
            Next
            sauveg.Close()
        Else
            If System.IO.File.Exists(REP_PSION & "ENTREES.DAT") Then
                System.IO.File.Delete(REP_PSION & "ENTREES.DAT")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rewrites INCIDENT.DAT from TINCIDENT(1..MAX_INC), or deletes it when MAX_INC is 0.
    ''' </summary>
    Public Sub Fichier_Ecrire_tout_IN()
        Dim sauveg As System.IO.BinaryWriter
        Dim Fichier As System.IO.FileStream
        Dim Cpt As Integer

        If MAX_INC Then
            Fichier = System.IO.File.Open(REP_PSION & "INCIDENT.DAT", IO.FileMode.Create, IO.FileAccess.Write)
            sauveg = New System.IO.BinaryWriter(Fichier)
            For Cpt = 1 To MAX_INC
                TINCIDENT(Cpt).PutInstance(sauveg, Cpt)
            Next
            sauveg.Close()
        Else
            If System.IO.File.Exists(REP_PSION & "INCIDENT.DAT") Then
                System.IO.File.Delete(REP_PSION & "INCIDENT.DAT")
            End If
        End If
    End Sub

    ''' <summary>
    ''' The deaths file is per band: "MJ." followed by the active band code, rewritten from
    ''' TMORT(1..MAX_MJ) or deleted when MAX_MJ is 0.
    ''' </summary>
    Public Sub Fichier_Ecrire_tout_MJ()
        Dim sauveg As System.IO.BinaryWriter
        Dim Fichier As System.IO.FileStream
        Dim Cpt As Integer

        If MAX_MJ Then
            Fichier = System.IO.File.Open(REP_PSION & "MJ." & NO_BANDE_ACTIVE, IO.FileMode.Create, IO.FileAccess.Write)
            sauveg = New System.IO.BinaryWriter(Fichier)
            For Cpt = 1 To MAX_MJ
                TMORT(Cpt).PutInstance(sauveg, Cpt)
            Next
            sauveg.Close()
        Else
            If System.IO.File.Exists(REP_PSION & "MJ." & NO_BANDE_ACTIVE) Then
                System.IO.File.Delete(REP_PSION & "MJ." & NO_BANDE_ACTIVE)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Besides rewriting or deleting SORTIES.DAT, keeps its name in REP.TXT: added after a write,
    ''' removed after a delete.
    ''' </summary>
    Public Sub Fichier_ecrire_tout_SO()
        Dim sauveg As System.IO.BinaryWriter
        Dim Fichier As System.IO.FileStream
        Dim Cpt As Integer

        If MAX_SO Then
            Fichier = System.IO.File.Open(REP_PSION & "SORTIES.DAT", IO.FileMode.Create, IO.FileAccess.Write)
            sauveg = New System.IO.BinaryWriter(Fichier)
            For Cpt = 1 To MAX_SO
                TSORTIE(Cpt).PutInstance(sauveg, Cpt)
            Next
            sauveg.Close()
            Met_a_jour_repertoire("SORTIES.DAT")
        Else
            If System.IO.File.Exists(REP_PSION & "SORTIES.DAT") Then
                System.IO.File.Delete(REP_PSION & "SORTIES.DAT")
            End If
            Supprime_dans_repertoire("SORTIES.DAT")
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as Fichier_ecrire_tout_SO, for RENUM.DAT and TRENUM(1..MAX_RE), including the
    ''' REP.TXT update.
    ''' </summary>
    Public Sub Fichier_ecrire_tout_RE()
        Dim sauveg As System.IO.BinaryWriter
        Dim Fichier As System.IO.FileStream
        Dim Cpt As Integer

        If MAX_RE Then
            Fichier = System.IO.File.Open(REP_PSION & "RENUM.DAT", IO.FileMode.Create, IO.FileAccess.Write)
            sauveg = New System.IO.BinaryWriter(Fichier)
            For Cpt = 1 To MAX_RE
                TRENUM(Cpt).PutInstance(sauveg, Cpt)
            Next
            sauveg.Close()
            Met_a_jour_repertoire("RENUM.DAT")
        Else
            If System.IO.File.Exists(REP_PSION & "RENUM.DAT") Then
                System.IO.File.Delete(REP_PSION & "RENUM.DAT")
            End If
            Supprime_dans_repertoire("RENUM.DAT")
        End If
    End Sub

    ''' <summary>
    ''' The file name is "PV", six digits of day, month and two-digit year from DATE_ACTIVE, a dot
    ''' and the band code, so each day and band has its own file. The old file is deleted first and
    ''' recreated only when MAX_PV is non-zero.
    ''' </summary>
    Public Sub Fichier_Ecrire_tout_PV()
        Dim sauveg As System.IO.BinaryWriter
        Dim Fichier As System.IO.FileStream
        Dim Cpt As Integer

        If System.IO.File.Exists(REP_PSION & "PV" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE) Then 'effacement du pv
            System.IO.File.Delete(REP_PSION & "PV" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE)
        End If
        If MAX_PV Then
            Fichier = System.IO.File.Open(REP_PSION & "PV" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE, IO.FileMode.Create, IO.FileAccess.Write)
            sauveg = New System.IO.BinaryWriter(Fichier)
            For Cpt = 1 To MAX_PV
                ' TPESEEV is filled from index 0 by Fichier_lire_tout_PV, so element Cpt - 1 is
                ' written as record Cpt.
                TPESEEV(Cpt - 1).PutInstance(sauveg, Cpt)
            Next
            sauveg.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reloads TCHANGE_CAGE from the named file and resets the band's building and room lists. When
    ''' SAISIE_CHANGEMENT_CAGE_MB is set or ALLERA_LAPINE is off, it also collects the distinct
    ''' non-zero buildings and rooms in first-seen order. Only FileNotFoundException is caught;
    ''' other errors reach the caller.
    ''' </summary>
    Public Sub Fichier_lire_tout_CA(ByVal Nom_fichier As String)
        Dim change_cage As New TypChangeCage
        Dim Lecteur As System.IO.BinaryReader

        NB_SALLES_BANDE = 0
        NB_BATIMENTS_BANDE = 0
        ReDim NO_BATIMENT_BANDE(1)
        ReDim NO_SALLE_BANDE(1)
        TCHANGE_CAGE.Clear()
        Try
            Dim Fichier As System.IO.FileStream
            Fichier = System.IO.File.Open(REP_PSION & Nom_fichier, IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
            Lecteur = New System.IO.BinaryReader(Fichier)
            MAX_CA = 0
            Do While Fichier.Position < Fichier.Length
                MAX_CA = MAX_CA + 1
                change_cage = TypChangeCage.GetInstance(Lecteur, MAX_CA)

                TCHANGE_CAGE.Add(change_cage)
                ' Buildings 2, 5, 2 and 0 across four records give NO_BATIMENT_BANDE = [2, 5] and
                ' NB_BATIMENTS_BANDE = 2; a 0 is skipped and a repeat is found by the linear
                ' search.
                If SAISIE_CHANGEMENT_CAGE_MB Or (ALLERA_LAPINE = False) Then
                    If change_cage.NumBatiment Then ' Initialisation des tableaux
                        Dim Cpt As Integer
                        Dim Trouve As Boolean

                        Trouve = False
                        Cpt = 1
                        Do While Not Trouve And Cpt <= NB_BATIMENTS_BANDE
                            If change_cage.NumBatiment = NO_BATIMENT_BANDE(Cpt) Then
                                Trouve = True
                            Else
                                Cpt = Cpt + 1
                            End If

                        Loop
                        If Not Trouve Then
                            NB_BATIMENTS_BANDE = NB_BATIMENTS_BANDE + 1
                            ReDim Preserve NO_BATIMENT_BANDE(NB_BATIMENTS_BANDE)
                            NO_BATIMENT_BANDE(NB_BATIMENTS_BANDE) = change_cage.NumBatiment
                        End If
                    End If
                    If change_cage.NumSalle Then
                        Dim Cpt As Integer
                        Dim Trouve As Boolean

                        Trouve = False
                        Cpt = 1
                        Do While Not Trouve And Cpt <= NB_SALLES_BANDE
                            If change_cage.NumSalle = NO_SALLE_BANDE(Cpt) Then
                                Trouve = True
                            Else
                                Cpt = Cpt + 1
                            End If
                        Loop
                        If Not Trouve Then
                            NB_SALLES_BANDE = NB_SALLES_BANDE + 1
                            ReDim Preserve NO_SALLE_BANDE(NB_SALLES_BANDE)
                            NO_SALLE_BANDE(NB_SALLES_BANDE) = change_cage.NumSalle
                        End If
                    End If
                End If
            Loop
            Lecteur.Close()
        Catch ex As System.IO.FileNotFoundException
            MessageBox.Show("Le fichier " & Nom_fichier & " est inexistant")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads TENTREE(1..MAX_EN) only when ENTREES.DAT exists; otherwise MAX_EN and TENTREE keep
    ''' their previous contents.
    ''' </summary>
    Public Sub Fichier_lire_tout_EN()
        Dim Lecteur As System.IO.BinaryReader

        If System.IO.File.Exists(REP_PSION & "ENTREES.DAT") Then
            Dim Fichier As System.IO.FileStream
            Fichier = System.IO.File.Open(REP_PSION & "ENTREES.DAT", IO.FileMode.Open, IO.FileAccess.Read)
            Lecteur = New System.IO.BinaryReader(Fichier)
            MAX_EN = 0
            ReDim TENTREE(0)
            Do While Fichier.Position < Fichier.Length
                MAX_EN = MAX_EN + 1
                ReDim Preserve TENTREE(MAX_EN)
                TENTREE(MAX_EN) = TypEntree.GetInstance(Lecteur, MAX_EN)
            Loop
            Lecteur.Close()
        End If
    End Sub

    ''' <summary>
    ''' Same as Fichier_lire_tout_EN for INCIDENT.DAT, except that slot 0 holds a fresh empty
    ''' TypIncident after loading.
    ''' </summary>
    Public Sub Fichier_lire_tout_IN()
        Dim Lecteur As System.IO.BinaryReader

        If System.IO.File.Exists(REP_PSION & "INCIDENT.DAT") Then
            Dim Fichier As System.IO.FileStream
            Fichier = System.IO.File.Open(REP_PSION & "INCIDENT.DAT", IO.FileMode.Open, IO.FileAccess.Read)
            Lecteur = New System.IO.BinaryReader(Fichier)
            MAX_INC = 0
            ReDim TINCIDENT(0)
            TINCIDENT(0) = New TypIncident
            Do While Fichier.Position < Fichier.Length
                MAX_INC = MAX_INC + 1
                ReDim Preserve TINCIDENT(MAX_INC)
                TINCIDENT(MAX_INC) = TypIncident.GetInstance(Lecteur, MAX_INC)
            Loop
            Lecteur.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reads TypPorteeDetail2 records but keeps only each NumFemelle, in TPORTEE(1..MAXp). The file
    ''' must exist, as FileMode.Open throws otherwise.
    ''' </summary>
    Public Sub Fichier_lire_tout_MA(ByVal Nom_fichier As String)
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.BinaryReader

        Fichier = System.IO.File.Open(REP_PSION & Nom_fichier, IO.FileMode.Open, IO.FileAccess.Read)
        Lecteur = New System.IO.BinaryReader(Fichier)
        MAXp = 0
        ReDim TPORTEE(1)
        Do While Fichier.Position < Fichier.Length
            MAXp = MAXp + 1
            ReDim Preserve TPORTEE(MAXp)
            Dim Portee_detail As TypPorteeDetail2
            Portee_detail = TypPorteeDetail2.GetInstance(Lecteur, MAXp)
            TPORTEE(MAXp) = Portee_detail.NumFemelle
        Loop
        Lecteur.Close()
    End Sub

    ''' <summary>
    ''' Loads TMISEBAS(1..MAX) and, when SAISIE_CHANGEMENT_CAGE_MB is set or ALLERA_LAPINE is off,
    ''' the distinct buildings and rooms. MAX is shared with the PA, MC, SA, SE and ST readers and
    ''' with Fichier_ecrire_tout_ST, so it always counts the file loaded last.
    ''' </summary>
    Public Sub Fichier_lire_tout_MB(ByVal nom_fichier As String)
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.BinaryReader

        NB_SALLES_BANDE = 0
        NB_BATIMENTS_BANDE = 0

        Fichier = System.IO.File.Open(REP_PSION & nom_fichier, IO.FileMode.Open, IO.FileAccess.Read)
        Lecteur = New System.IO.BinaryReader(Fichier)
        MAX = 0
        ReDim NO_BATIMENT_BANDE(1)
        ReDim NO_SALLE_BANDE(1)
        Do While Fichier.Position < Fichier.Length

            MAX = MAX + 1
            ReDim Preserve TMISEBAS(MAX)
            TMISEBAS(MAX) = TypMise_bas.GetInstance(Lecteur, MAX)
            If SAISIE_CHANGEMENT_CAGE_MB Or (ALLERA_LAPINE = False) Then
                If TMISEBAS(MAX).NumBatiment Then ' Initialisation des tableaux
                    Dim Cpt As Integer
                    Dim Trouve As Boolean

                    Trouve = False
                    Cpt = 1
                    Do While Not Trouve And Cpt <= NB_BATIMENTS_BANDE
                        If TMISEBAS(MAX).NumBatiment = NO_BATIMENT_BANDE(Cpt) Then
                            Trouve = True
                        Else
                            Cpt = Cpt + 1
                        End If
                    Loop
                    If Not Trouve Then
                        NB_BATIMENTS_BANDE = NB_BATIMENTS_BANDE + 1
                        ReDim Preserve NO_BATIMENT_BANDE(NB_BATIMENTS_BANDE)
                        NO_BATIMENT_BANDE(NB_BATIMENTS_BANDE) = TMISEBAS(MAX).NumBatiment
                    End If
                End If
                If TMISEBAS(MAX).NumSalle Then
                    Dim Cpt As Integer
                    Dim Trouve As Boolean

                    Trouve = False
                    Cpt = 1
                    Do While Not Trouve And Cpt <= NB_SALLES_BANDE
                        If TMISEBAS(MAX).NumSalle = NO_SALLE_BANDE(Cpt) Then
                            Trouve = True
                        Else
                            Cpt = Cpt + 1
                        End If
                    Loop
                    If Not Trouve Then
                        NB_SALLES_BANDE = NB_SALLES_BANDE + 1
                        ReDim Preserve NO_SALLE_BANDE(NB_SALLES_BANDE)
                        NO_SALLE_BANDE(NB_SALLES_BANDE) = TMISEBAS(MAX).NumSalle
                    End If
                End If
            End If

        Loop
        Lecteur.Close()
    End Sub

    ''' <summary>
    ''' Same as Fichier_lire_tout_MB for TPALPATION, with the building and room lists gated by
    ''' SAISIE_CHANGEMENT_CAGE_PALPATION or ALLERA_LAPINE being off.
    ''' </summary>
    Public Sub Fichier_lire_tout_PA(ByVal nom_fichier As String)
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.BinaryReader

        NB_SALLES_BANDE = 0
        NB_BATIMENTS_BANDE = 0

        Fichier = System.IO.File.Open(REP_PSION & nom_fichier, IO.FileMode.Open, IO.FileAccess.Read)
        Lecteur = New System.IO.BinaryReader(Fichier)
        MAX = 0
        ReDim TPALPATION(0)
        ReDim NO_BATIMENT_BANDE(1)
        ReDim NO_SALLE_BANDE(1)
        Do While Fichier.Position < Fichier.Length
            MAX = MAX + 1
            ReDim Preserve TPALPATION(MAX)
            TPALPATION(MAX) = TypPalpation.GetInstance(Lecteur, MAX)
            If SAISIE_CHANGEMENT_CAGE_PALPATION Or (ALLERA_LAPINE = False) Then
                If TPALPATION(MAX).NumBatiment Then ' Initialisation des tableaux
                    Dim Cpt As Short
                    Dim Trouve As Boolean

                    Trouve = False
                    Cpt = 1
                    Do While Not Trouve And Cpt <= NB_BATIMENTS_BANDE
                        If TPALPATION(MAX).NumBatiment = NO_BATIMENT_BANDE(Cpt) Then
                            Trouve = True
                        Else
                            Cpt = Cpt + 1
                        End If
                    Loop
                    If Not Trouve Then
                        NB_BATIMENTS_BANDE = NB_BATIMENTS_BANDE + 1
                        ReDim Preserve NO_BATIMENT_BANDE(NB_BATIMENTS_BANDE)
                        NO_BATIMENT_BANDE(NB_BATIMENTS_BANDE) = TPALPATION(MAX).NumBatiment
                    End If
                End If
                If TPALPATION(MAX).NumSalle Then
                    Dim Cpt As Short ' Initialisation des tableaux
                    Dim Trouve As Boolean

                    Trouve = False
                    Cpt = 1
                    Do While Not Trouve And Cpt <= NB_SALLES_BANDE
                        If TPALPATION(MAX).NumSalle = NO_SALLE_BANDE(Cpt) Then
                            Trouve = True
                        Else
                            Cpt = Cpt + 1
                        End If
                    Loop
                    If Not Trouve Then
                        NB_SALLES_BANDE = NB_SALLES_BANDE + 1
                        ReDim Preserve NO_SALLE_BANDE(NB_SALLES_BANDE)
                        NO_SALLE_BANDE(NB_SALLES_BANDE) = TPALPATION(MAX).NumSalle
                    End If
                End If
            End If
        Loop
        Lecteur.Close()
    End Sub

    ''' <summary>
    ''' Loads TSTOCK(1..MAX) when the file exists; a missing file leaves MAX at 0 and an empty
    ''' TSTOCK.
    ''' </summary>
    Public Sub Fichier_lire_tout_ST(ByVal nom_fichier As String)
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.BinaryReader

        MAX = 0
        ReDim TSTOCK(0)
        If System.IO.File.Exists(REP_PSION & nom_fichier) Then

            Fichier = System.IO.File.Open(REP_PSION & nom_fichier, IO.FileMode.Open, IO.FileAccess.Read)
            Lecteur = New System.IO.BinaryReader(Fichier)

            Do While Fichier.Position < Fichier.Length
                MAX = MAX + 1
                ReDim Preserve TSTOCK(MAX)
                TSTOCK(MAX) = TypStock.GetInstance(Lecteur, MAX)
            Loop
            Lecteur.Close()
        End If
    End Sub

    ''' <summary>
    ''' Relies on the shared MAX still counting TSTOCK, so no other reader that sets MAX may run
    ''' between loading and saving the stock. Writes the file and adds it to REP.TXT, or deletes it
    ''' and removes it from REP.TXT when MAX is 0.
    ''' </summary>
    Public Sub Fichier_ecrire_tout_ST(ByVal nom_fichier As String)
        Dim sauveg As System.IO.BinaryWriter
        Dim Fichier As System.IO.FileStream
        Dim Cpt As Integer

        If MAX Then
            Fichier = System.IO.File.Open(REP_PSION & nom_fichier, IO.FileMode.Create, IO.FileAccess.Write)
            sauveg = New System.IO.BinaryWriter(Fichier)
            For Cpt = 1 To MAX
                TSTOCK(Cpt).PutInstance(sauveg, Cpt)
            Next
            sauveg.Close()
            Met_a_jour_repertoire(nom_fichier)
        Else
            If System.IO.File.Exists(REP_PSION & nom_fichier) Then
                System.IO.File.Delete(REP_PSION & nom_fichier)
            End If
            Supprime_dans_repertoire(nom_fichier)
        End If
    End Sub
    ''' <summary>
    ''' Loads TIDENT(1..MAX_ID) from TypPorteeDetail2 records and always builds the distinct
    ''' building and room lists, with no option gating them.
    ''' </summary>
    Public Sub Fichier_lire_tout_PE(ByVal nom_fichier As String)
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.BinaryReader

        NB_SALLES_BANDE = 0
        NB_BATIMENTS_BANDE = 0
        Fichier = System.IO.File.Open(REP_PSION & nom_fichier, IO.FileMode.Open, IO.FileAccess.Read)
        Lecteur = New System.IO.BinaryReader(Fichier)
        ReDim NO_BATIMENT_BANDE(1)
        ReDim NO_SALLE_BANDE(1)
        MAX_ID = 0
        Do While Fichier.Position < Fichier.Length
            MAX_ID = MAX_ID + 1
            ReDim Preserve TIDENT(MAX_ID)
            TIDENT(MAX_ID) = TypPorteeDetail2.GetInstance(Lecteur, MAX_ID)
            If TIDENT(MAX_ID).NumBatiment Then ' Initialisation des tableaux
                Dim Cpt As Integer

                Dim Trouve As Boolean

                Trouve = False
                Cpt = 1
                Do While Not Trouve And Cpt <= NB_BATIMENTS_BANDE
                    If TIDENT(MAX_ID).NumBatiment = NO_BATIMENT_BANDE(Cpt) Then
                        Trouve = True
                    Else
                        Cpt = Cpt + 1
                    End If
                Loop
                If Not Trouve Then
                    NB_BATIMENTS_BANDE = NB_BATIMENTS_BANDE + 1
                    ReDim Preserve NO_BATIMENT_BANDE(NB_BATIMENTS_BANDE)
                    NO_BATIMENT_BANDE(NB_BATIMENTS_BANDE) = TIDENT(MAX_ID).NumBatiment
                End If
            End If
            If TIDENT(MAX_ID).NumSalle Then
                Dim Cpt2 As Integer

                Dim Trouve As Boolean

                Trouve = False
                Cpt2 = 1
                Do While Not Trouve And Cpt2 <= NB_SALLES_BANDE
                    If TIDENT(MAX_ID).NumSalle = NO_SALLE_BANDE(Cpt2) Then
                        Trouve = True
                    Else
                        Cpt2 = Cpt2 + 1
                    End If
                Loop
                If Not Trouve Then
                    NB_SALLES_BANDE = NB_SALLES_BANDE + 1
                    ReDim Preserve NO_SALLE_BANDE(NB_SALLES_BANDE)
                    NO_SALLE_BANDE(NB_SALLES_BANDE) = TIDENT(MAX_ID).NumSalle
                End If
            End If
        Loop
        Lecteur.Close()
    End Sub
    ''' <summary>
    ''' Loads TPESEEENG into MAX_P and stops at the first record whose NumCage is 0: that record is
    ''' not counted and nothing after it is read. Cages 4, 9, 0, 7 give MAX_P = 2, while the array
    ''' still holds the zero-cage record at index 3.
    ''' </summary>
    Public Sub Fichier_lire_tout_PENG(ByVal nom_fichier As String)
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.BinaryReader

        NB_SALLES_BANDE = 0
        NB_BATIMENTS_BANDE = 0
        ReDim NO_BATIMENT_BANDE(1)
        ReDim NO_SALLE_BANDE(1)
        Fichier = System.IO.File.Open(REP_PSION & nom_fichier, IO.FileMode.Open, IO.FileAccess.Read)
        Lecteur = New System.IO.BinaryReader(Fichier)
        MAX_P = 0
        ReDim TPESEEENG(1)
        Do While Fichier.Position < Fichier.Length
            MAX_P = MAX_P + 1
            ReDim Preserve TPESEEENG(MAX_P)
            TPESEEENG(MAX_P) = TypPeseeEng.GetInstance(Lecteur, MAX_P)
            If TPESEEENG(MAX_P).NumCage Then
                If TPESEEENG(MAX_P).NumBatiment Then ' Initialsiation des tableaux
                    Dim Cpt As Integer

                    Dim Trouve As Boolean

                    Trouve = False
                    Cpt = 1
                    Do While Not Trouve And Cpt <= NB_BATIMENTS_BANDE
                        If TPESEEENG(MAX_P).NumBatiment = NO_BATIMENT_BANDE(Cpt) Then
                            Trouve = True
                        Else
                            Cpt = Cpt + 1
                        End If
                    Loop
                    If Not Trouve Then
                        NB_BATIMENTS_BANDE = NB_BATIMENTS_BANDE + 1
                        ReDim Preserve NO_BATIMENT_BANDE(NB_BATIMENTS_BANDE)
                        NO_BATIMENT_BANDE(NB_BATIMENTS_BANDE) = TPESEEENG(MAX_P).NumBatiment
                    End If
                End If
                If TPESEEENG(MAX_P).NumSalle Then
                    Dim Cpt2 As Integer

                    Dim Trouve As Boolean

                    Trouve = False
                    Cpt2 = 1
                    Do While Not Trouve And Cpt2 <= NB_SALLES_BANDE
                        If TPESEEENG(MAX_P).NumSalle = NO_SALLE_BANDE(Cpt2) Then
                            Trouve = True
                        Else
                            Cpt2 = Cpt2 + 1
                        End If
                    Loop
                    If Not Trouve Then
                        NB_SALLES_BANDE = NB_SALLES_BANDE + 1
                        ReDim Preserve NO_SALLE_BANDE(NB_SALLES_BANDE)
                        NO_SALLE_BANDE(NB_SALLES_BANDE) = TPESEEENG(MAX_P).NumSalle
                    End If
                End If
            Else
                MAX_P = MAX_P - 1
                Exit Do
            End If
        Loop
        Lecteur.Close()
    End Sub

    ''' <summary>
    ''' Loads TPESEEPRECH(1..n) and returns n; the count is stored nowhere else, so the caller must
    ''' keep it. The function declares no return type, so the count comes back as Object.
    ''' </summary>
    Public Function Fichier_lire_tout_PPRECH(ByVal nom_fichier As String)
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.BinaryReader

        Fichier = System.IO.File.Open(REP_PSION & nom_fichier, IO.FileMode.Open, IO.FileAccess.Read)
        Lecteur = New System.IO.BinaryReader(Fichier)
        Dim MAX_Prech As Integer = 0
        ReDim TPESEEPRECH(1)
        Do While Fichier.Position < Fichier.Length
            MAX_Prech = MAX_Prech + 1
            ReDim Preserve TPESEEPRECH(MAX_Prech)
            TPESEEPRECH(MAX_Prech) = TypPeseePrecheptel.GetInstance(Lecteur, MAX_Prech)
        Loop
        Lecteur.Close()
        Return MAX_Prech
    End Function

    ''' <summary>
    ''' Loads TMESURE into MAX_P, which it shares with Fichier_lire_tout_PENG. Buildings and rooms
    ''' are collected only when ALLERA_LAPINE is off.
    ''' </summary>
    Public Sub Fichier_lire_tout_PO(ByVal nom_fichier As String)
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.BinaryReader

        NB_SALLES_BANDE = 0
        NB_BATIMENTS_BANDE = 0
        ReDim NO_BATIMENT_BANDE(1)
        ReDim NO_SALLE_BANDE(1)
        Fichier = System.IO.File.Open(REP_PSION & nom_fichier, IO.FileMode.Open, IO.FileAccess.Read)
        Lecteur = New System.IO.BinaryReader(Fichier)
        MAX_P = 0
        ReDim TMESURE(1)
        Do While Fichier.Position < Fichier.Length
            MAX_P = MAX_P + 1
            ReDim Preserve TMESURE(MAX_P)
            TMESURE(MAX_P) = TypMesure.GetInstance(Lecteur, MAX_P)
            If Not ALLERA_LAPINE Then
                If TMESURE(MAX_P).NumBatiment Then ' Initialsiation des tableaux
                    Dim Cpt As Short
                    Dim Trouve As Boolean

                    Trouve = False
                    Cpt = 1
                    Do While Not Trouve And Cpt <= NB_BATIMENTS_BANDE
                        If TMESURE(MAX_P).NumBatiment = NO_BATIMENT_BANDE(Cpt) Then
                            Trouve = True
                        Else
                            Cpt = Cpt + 1
                        End If
                    Loop
                    If Not Trouve Then
                        NB_BATIMENTS_BANDE = NB_BATIMENTS_BANDE + 1
                        ReDim Preserve NO_BATIMENT_BANDE(NB_BATIMENTS_BANDE)
                        NO_BATIMENT_BANDE(NB_BATIMENTS_BANDE) = TMESURE(MAX_P).NumBatiment
                    End If
                End If
                If TMESURE(MAX_P).NumSalle Then
                    Dim Cpt2 As Short
                    Dim Trouve As Boolean

                    Trouve = False
                    Cpt2 = 1
                    Do While Not Trouve And Cpt2 <= NB_SALLES_BANDE
                        If TMESURE(MAX_P).NumSalle = NO_SALLE_BANDE(Cpt2) Then
                            Trouve = True
                        Else
                            Cpt2 = Cpt2 + 1
                        End If
                    Loop
                    If Not Trouve Then
                        NB_SALLES_BANDE = NB_SALLES_BANDE + 1
                        ReDim Preserve NO_SALLE_BANDE(NB_SALLES_BANDE)
                        NO_SALLE_BANDE(NB_SALLES_BANDE) = TMESURE(MAX_P).NumSalle
                    End If
                End If
            End If
        Loop
        Lecteur.Close()
    End Sub

    ''' <summary>
    ''' Loads TMORTCAGE(1..MAX) into the shared MAX, collecting buildings and rooms only when
    ''' ALLERA_LAPINE is off.
    ''' </summary>
    Public Sub Fichier_lire_tout_MC(ByVal nom_fichier As String)
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.BinaryReader

        Fichier = System.IO.File.Open(REP_PSION & nom_fichier, IO.FileMode.Open, IO.FileAccess.Read)
        Lecteur = New System.IO.BinaryReader(Fichier)
        MAX = 0
        ReDim TMORTCAGE(1)
        ReDim NO_BATIMENT_BANDE(1)
        ReDim NO_SALLE_BANDE(1)

        NB_BATIMENTS_BANDE = 0
        NB_SALLES_BANDE = 0

        Do While Fichier.Position < Fichier.Length
            MAX = MAX + 1
            ReDim Preserve TMORTCAGE(MAX)
            TMORTCAGE(MAX) = TypMortCage.GetInstance(Lecteur, MAX)
            If Not ALLERA_LAPINE Then
                If TMORTCAGE(MAX).NumBatiment Then ' Initialisation des tableaux
                    Dim Cpt As Short
                    Dim Trouve As Boolean

                    Trouve = False
                    Cpt = 1
                    Do While Not Trouve And Cpt <= NB_BATIMENTS_BANDE
                        If TMORTCAGE(MAX).NumBatiment = NO_BATIMENT_BANDE(Cpt) Then
                            Trouve = True
                        Else
                            Cpt = Cpt + 1
                        End If
                    Loop
                    If Not Trouve Then
                        NB_BATIMENTS_BANDE = NB_BATIMENTS_BANDE + 1
                        ReDim Preserve NO_BATIMENT_BANDE(NB_BATIMENTS_BANDE)
                        NO_BATIMENT_BANDE(NB_BATIMENTS_BANDE) = TMORTCAGE(MAX).NumBatiment
                    End If
                End If
                If TMORTCAGE(MAX).NumSalle Then
                    Dim Cpt As Short
                    Dim Trouve As Boolean

                    Trouve = False
                    Cpt = 1
                    Do While Not Trouve And Cpt <= NB_SALLES_BANDE
                        If TMORTCAGE(MAX).NumSalle = NO_SALLE_BANDE(Cpt) Then
                            Trouve = True
                        Else
                            Cpt = Cpt + 1
                        End If
                    Loop
                    If Not Trouve Then
                        NB_SALLES_BANDE = NB_SALLES_BANDE + 1
                        ReDim Preserve NO_SALLE_BANDE(NB_SALLES_BANDE)
                        NO_SALLE_BANDE(NB_SALLES_BANDE) = TMORTCAGE(MAX).NumSalle
                    End If
                End If
            End If
        Loop
        Lecteur.Close()
    End Sub

    ''' <summary>
    ''' Loads TSAILLIE(1..MAX) into the shared MAX with the same ALLERA_LAPINE gate as
    ''' Fichier_lire_tout_MC.
    ''' </summary>
    Public Sub Fichier_lire_tout_SA(ByVal nom_fichier As String)
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.BinaryReader

        Fichier = System.IO.File.Open(REP_PSION & nom_fichier, IO.FileMode.Open, IO.FileAccess.Read)
        Lecteur = New System.IO.BinaryReader(Fichier)
        MAX = 0
        ReDim TSAILLIE(1)
        ReDim NO_BATIMENT_BANDE(1)
        ReDim NO_SALLE_BANDE(1)

        NB_BATIMENTS_BANDE = 0
        NB_SALLES_BANDE = 0

        Do While Fichier.Position < Fichier.Length
            MAX = MAX + 1
            ReDim Preserve TSAILLIE(MAX)
            TSAILLIE(MAX) = TypSaillie.GetInstance(Lecteur, MAX)
            If Not ALLERA_LAPINE Then
                If TSAILLIE(MAX).NumBatiment Then ' Initialisation des tableaux
                    Dim Cpt As Short
                    Dim Trouve As Boolean

                    Trouve = False
                    Cpt = 1
                    Do While Not Trouve And Cpt <= NB_BATIMENTS_BANDE
                        If TSAILLIE(MAX).NumBatiment = NO_BATIMENT_BANDE(Cpt) Then
                            Trouve = True
                        Else
                            Cpt = Cpt + 1
                        End If
                    Loop
                    If Not Trouve Then
                        NB_BATIMENTS_BANDE = NB_BATIMENTS_BANDE + 1
                        ReDim Preserve NO_BATIMENT_BANDE(NB_BATIMENTS_BANDE)
                        NO_BATIMENT_BANDE(NB_BATIMENTS_BANDE) = TSAILLIE(MAX).NumBatiment
                    End If
                End If
                If TSAILLIE(MAX).NumSalle Then
                    Dim Cpt As Short
                    Dim Trouve As Boolean

                    Trouve = False
                    Cpt = 1
                    Do While Not Trouve And Cpt <= NB_SALLES_BANDE
                        If TSAILLIE(MAX).NumSalle = NO_SALLE_BANDE(Cpt) Then
                            Trouve = True
                        Else
                            Cpt = Cpt + 1
                        End If
                    Loop
                    If Not Trouve Then
                        NB_SALLES_BANDE = NB_SALLES_BANDE + 1
                        ReDim Preserve NO_SALLE_BANDE(NB_SALLES_BANDE)
                        NO_SALLE_BANDE(NB_SALLES_BANDE) = TSAILLIE(MAX).NumSalle
                    End If
                End If
            End If
        Loop
        Lecteur.Close()
    End Sub

    ''' <summary>
    ''' Loads TSEVRAGE(1..MAX) into the shared MAX and always builds the building and room lists.
    ''' </summary>
    Public Sub Fichier_lire_tout_SE(ByVal nom_fichier As String)
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.BinaryReader

        Fichier = System.IO.File.Open(REP_PSION & nom_fichier, IO.FileMode.Open, IO.FileAccess.Read)
        Lecteur = New System.IO.BinaryReader(Fichier)
        MAX = 0
        ReDim TSEVRAGE(1)
        ReDim NO_BATIMENT_BANDE(1)
        ReDim NO_SALLE_BANDE(1)
        NB_BATIMENTS_BANDE = 0
        NB_SALLES_BANDE = 0
        Do While Fichier.Position < Fichier.Length
            MAX = MAX + 1
            ReDim Preserve TSEVRAGE(MAX)
            TSEVRAGE(MAX) = TypSevrage.GetInstance(Lecteur, MAX)
            If TSEVRAGE(MAX).NumBatiment Then ' Initialisation des tableaux
                Dim Cpt As Short
                Dim Trouve As Boolean

                Trouve = False
                Cpt = 1
                Do While Not Trouve And Cpt <= NB_BATIMENTS_BANDE
                    If TSEVRAGE(MAX).NumBatiment = NO_BATIMENT_BANDE(Cpt) Then
                        Trouve = True
                    Else
                        Cpt = Cpt + 1
                    End If
                Loop
                If Not Trouve Then
                    NB_BATIMENTS_BANDE = NB_BATIMENTS_BANDE + 1
                    ReDim Preserve NO_BATIMENT_BANDE(NB_BATIMENTS_BANDE)
                    NO_BATIMENT_BANDE(NB_BATIMENTS_BANDE) = TSEVRAGE(MAX).NumBatiment
                End If
            End If
            If TSEVRAGE(MAX).NumSalle Then
                Dim Cpt As Short
                Dim Trouve As Boolean

                Trouve = False
                Cpt = 1
                Do While Not Trouve And Cpt <= NB_SALLES_BANDE
                    If TSEVRAGE(MAX).NumSalle = NO_SALLE_BANDE(Cpt) Then
                        Trouve = True
                    Else
                        Cpt = Cpt + 1
                    End If
                Loop
                If Not Trouve Then
                    NB_SALLES_BANDE = NB_SALLES_BANDE + 1
                    ReDim Preserve NO_SALLE_BANDE(NB_SALLES_BANDE)
                    NO_SALLE_BANDE(NB_SALLES_BANDE) = TSEVRAGE(MAX).NumSalle
                End If
            End If
        Loop
        Lecteur.Close()
    End Sub

    ''' <summary>
    ''' Reads the same per-day, per-band file the PV writer produces. Record k is stored at index k
    ''' - 1, so the array ends one slot longer than the data; a missing file leaves MAX_PV at 0.
    ''' </summary>
    Public Sub Fichier_lire_tout_PV()
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.BinaryReader

        MAX_PV = 0
        ReDim TPESEEV(0)
        If System.IO.File.Exists(REP_PSION & "PV" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE) Then
            Fichier = System.IO.File.Open(REP_PSION & "PV" & Format(DATE_ACTIVE, "ddMMyy") & "." & NO_BANDE_ACTIVE, IO.FileMode.Open, IO.FileAccess.Read)
            Lecteur = New System.IO.BinaryReader(Fichier)
            Do While Fichier.Position < Fichier.Length
                MAX_PV = MAX_PV + 1
                ReDim Preserve TPESEEV(MAX_PV)
                TPESEEV(MAX_PV - 1) = TypPeseeInt.GetInstance(Lecteur, MAX_PV)
            Loop

            Lecteur.Close()
        End If
    End Sub

    ''' <summary>
    ''' Loads TSORTIE(1..MAX_SO), or leaves it empty with MAX_SO at 0 when SORTIES.DAT is missing.
    ''' </summary>
    Public Sub Fichier_lire_tout_SO()
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.BinaryReader

        MAX_SO = 0
        ReDim TSORTIE(1)
        If System.IO.File.Exists(REP_PSION & "SORTIES.DAT") Then
            Fichier = System.IO.File.Open(REP_PSION & "SORTIES.DAT", IO.FileMode.Open, IO.FileAccess.Read)
            Lecteur = New System.IO.BinaryReader(Fichier)

            Do While Fichier.Position < Fichier.Length
                MAX_SO = MAX_SO + 1
                ReDim Preserve TSORTIE(MAX_SO)
                TSORTIE(MAX_SO) = TypSortie.GetInstance(Lecteur, MAX_SO)
            Loop

            Lecteur.Close()
        End If
    End Sub

    ''' <summary>
    ''' Loads TRENUM(1..MAX_RE), or leaves it empty with MAX_RE at 0 when RENUM.DAT is missing.
    ''' </summary>
    Public Sub Fichier_lire_tout_RE()
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.BinaryReader

        MAX_RE = 0
        ReDim TRENUM(1)
        If System.IO.File.Exists(REP_PSION & "RENUM.DAT") Then
            Fichier = System.IO.File.Open(REP_PSION & "RENUM.DAT", IO.FileMode.Open, IO.FileAccess.Read)
            Lecteur = New System.IO.BinaryReader(Fichier)

            Do While Fichier.Position < Fichier.Length
                MAX_RE = MAX_RE + 1
                ReDim Preserve TRENUM(MAX_RE)
                TRENUM(MAX_RE) = TypRenum.GetInstance(Lecteur, MAX_RE)
            Loop

            Lecteur.Close()
        End If

    End Sub

    ''' <summary>
    ''' Makes sure the band's MJ file exists before reading: it is copied from the "xMJ." file of
    ''' the same band when that exists, otherwise created empty. TMORT(1..MAX_MJ) is then loaded, so
    ''' the read below never meets a missing file.
    ''' </summary>
    Public Sub Fichier_lire_tout_MJ()
        Dim Fichier As System.IO.FileStream
        Dim Ecrivain As System.IO.BinaryWriter
        Dim Lecteur As System.IO.BinaryReader
        Dim Nom_fichier_MJ As String

        Nom_fichier_MJ = "MJ." & NO_BANDE_ACTIVE

        If System.IO.File.Exists(REP_PSION & Nom_fichier_MJ) = False Then
            If System.IO.File.Exists(REP_PSION & "xMJ." & NO_BANDE_ACTIVE) = True Then
                System.IO.File.Copy(REP_PSION & "xMJ." & NO_BANDE_ACTIVE, REP_PSION & "MJ." & NO_BANDE_ACTIVE)
            Else
                Fichier = System.IO.File.Open(REP_PSION & "MJ." & NO_BANDE_ACTIVE, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
                Ecrivain = New System.IO.BinaryWriter(Fichier)
                Ecrivain.Close()
                Fichier.Close()
            End If
        End If

        ReDim TMORT(1)

        Fichier = System.IO.File.Open(REP_PSION & "MJ." & NO_BANDE_ACTIVE, IO.FileMode.Open, IO.FileAccess.Read)
        Lecteur = New System.IO.BinaryReader(Fichier)
        MAX_MJ = 0
        Do While Fichier.Position < Fichier.Length
            MAX_MJ = MAX_MJ + 1
            ReDim Preserve TMORT(MAX_MJ)
            TMORT(MAX_MJ) = TypMort.GetInstance(Lecteur, MAX_MJ)
        Loop
        Lecteur.Close()
    End Sub

    ''' <summary>
    ''' Fills TBALANCE from LSTBALAN.DAT in records of 11 lines: model, message length, unstable
    ''' message length, speed, bits, parity, stop bits, kilogram flag, automatic-fetch flag, range
    ''' and end character. Entries start at 1. NB_BALANCES is set only when the file exists;
    ''' otherwise only slot 0 is rebuilt.
    ''' </summary>
    Public Function Lecture_fichier_balances() As Boolean
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.StreamReader
        Dim Ligne, modele As String
        Dim LongueurMessage, LongueurMessageInstable, NbStops As Short
        Dim Vitesse As Integer
        Dim NbBits As Short
        Dim PeseeEnKg, RecupAuto, Portee As Short
        Dim Parite As Char
        Dim Caractere_fin As Char
        Dim Cpt As Integer = 0

        ReDim TBALANCE(0)
        ' Slot 0 is "_Aucune", the first choice of FRM_Balance; it keeps the settings in force.
        TBALANCE(0) = New TypBalance("_Aucune", LONGUEUR_MESSAGE_BALANCE, LONGUEUR_MESSAGE_BALANCE_INSTABLE, VITESSE_BALANCE, NB_BITS_BALANCE, CChar(PARITE_BALANCE & " "), NB_STOPS_BALANCE, PESEE_EN_KG, RECUP_AUTO, PORTEE_MAX, " "c)

        If System.IO.File.Exists(REP_PSION & "LSTBALAN.DAT") Then
            Fichier = System.IO.File.Open(REP_PSION & "LSTBALAN.DAT", IO.FileMode.Open, IO.FileAccess.Read)
            Lecteur = New System.IO.StreamReader(Fichier)

            Do While Lecteur.Peek <> -1
                Cpt = Cpt + 1
                ReDim Preserve TBALANCE(Cpt)

                modele = Lecteur.ReadLine()

                Ligne = Lecteur.ReadLine()
                LongueurMessage = CInt(Ligne)

                Ligne = Lecteur.ReadLine()
                LongueurMessageInstable = CInt(Ligne)

                Ligne = Lecteur.ReadLine()
                Vitesse = CInt(Ligne)

                Ligne = Lecteur.ReadLine()
                NbBits = CInt(Ligne)

                Ligne = Lecteur.ReadLine()
                ' CChar keeps only the first character of the line.
                Parite = CChar(Ligne)

                Ligne = Lecteur.ReadLine()
                NbStops = CInt(Ligne)

                Ligne = Lecteur.ReadLine()
                ' The two flags are stored as 1 or 0 in Short fields, True only for "Vrai" or
                ' "True".
                If Ligne = "Vrai" Or Ligne = "True" Then
                    PeseeEnKg = 1
                Else
                    PeseeEnKg = 0
                End If

                Ligne = Lecteur.ReadLine()
                If Ligne = "Vrai" Or Ligne = "True" Then
                    RecupAuto = 1
                Else
                    RecupAuto = 0
                End If

                Ligne = Lecteur.ReadLine()
                Portee = CInt(Ligne)

                Ligne = Lecteur.ReadLine()
                Caractere_fin = CChar(Ligne)

                TBALANCE(Cpt) = New TypBalance(modele, LongueurMessage, LongueurMessageInstable, Vitesse, NbBits, Parite, NbStops, PeseeEnKg, RecupAuto, Portee, Caractere_fin)

            Loop

            NB_BALANCES = Cpt
            Lecteur.Close()

        End If

    End Function

    ''' <summary>
    ''' Writes TBALANCE(1..NB_BALANCES) in the 11-line order Lecture_fichier_balances reads; slot 0
    ''' is never saved. The flags are written as Boolean comparisons, giving "True" or "False", and
    ''' "True" reads back as 1.
    ''' </summary>
    Public Sub Ecriture_fichier_balances()
        Dim Fichier As System.IO.FileStream
        Dim Ecrivain As System.IO.StreamWriter
        Dim Cpt As Integer

        Fichier = System.IO.File.Open(REP_PSION & "LSTBALAN.DAT", IO.FileMode.Create, IO.FileAccess.Write)
        Ecrivain = New System.IO.StreamWriter(Fichier)

        For Cpt = 1 To NB_BALANCES
            Ecrivain.WriteLine(TBALANCE(Cpt).Modele)
            Ecrivain.WriteLine(TBALANCE(Cpt).LongueurMessage)
            Ecrivain.WriteLine(TBALANCE(Cpt).LongueurMessageInstable)
            Ecrivain.WriteLine(TBALANCE(Cpt).Vitesse)
            Ecrivain.WriteLine(TBALANCE(Cpt).NbBits)
            Ecrivain.WriteLine(TBALANCE(Cpt).Parite)
            Ecrivain.WriteLine(TBALANCE(Cpt).NbStops)
            Ecrivain.WriteLine(TBALANCE(Cpt).PeseeEnKg = 1)
            Ecrivain.WriteLine(TBALANCE(Cpt).RecupAuto = 1)
            Ecrivain.WriteLine(TBALANCE(Cpt).Portee)
            Ecrivain.WriteLine(TBALANCE(Cpt).PortComm)
        Next

        Ecrivain.Close()
    End Sub

    ''' <summary>
    ''' Reads LSTLPUCE.DAT in records of six lines (model, message length, speed, bits, parity, stop
    ''' bits) into TLECTEUR(1..NB_LECTEURS). The file must exist, since FileMode.Open throws
    ''' otherwise, and a non-numeric line makes the conversions throw to the caller.
    ''' </summary>
    Public Function Lecture_fichier_lecteurs() As Boolean
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.StreamReader
        Dim Ligne As String
        Dim Cpt As Integer = 0

        Fichier = System.IO.File.Open(REP_PSION & "LSTLPUCE.DAT", IO.FileMode.Open, IO.FileAccess.Read)
        Lecteur = New System.IO.StreamReader(Fichier)

        Do While Lecteur.Peek <> -1
            Cpt = Cpt + 1
            ReDim Preserve TLECTEUR(Cpt)
            ' Each entry is created with empty defaults and its fields set one by one from the
            ' lines that follow.
            TLECTEUR(Cpt) = New TypLecteur("", 0, 0, 0, " "c, 0)

            Ligne = Lecteur.ReadLine()
            TLECTEUR(Cpt).Modele = Ligne

            Ligne = Lecteur.ReadLine()
            TLECTEUR(Cpt).LongueurMessage = CShort(Ligne)

            Ligne = Lecteur.ReadLine()
            TLECTEUR(Cpt).Vitesse = CInt(Ligne)

            Ligne = Lecteur.ReadLine()
            TLECTEUR(Cpt).NbBits = CShort(Ligne)

            Ligne = Lecteur.ReadLine()
            TLECTEUR(Cpt).Parite = CChar(Ligne)

            Ligne = Lecteur.ReadLine()
            TLECTEUR(Cpt).NbStops = CShort(Ligne)
        Loop

        NB_LECTEURS = Cpt
        Lecteur.Close()

    End Function

    ''' <summary>
    ''' Mirror of Lecture_fichier_lecteurs: six lines per entry, for indexes 1 to NB_LECTEURS,
    ''' replacing the whole file.
    ''' </summary>
    Public Sub Ecriture_fichier_lecteurs()
        Dim Fichier As System.IO.FileStream
        Dim Ecrivain As System.IO.StreamWriter
        Dim Cpt As Integer

        Fichier = System.IO.File.Open(REP_PSION & "LSTLPUCE.DAT", IO.FileMode.Create, IO.FileAccess.Write)
        Ecrivain = New System.IO.StreamWriter(Fichier)

        For Cpt = 1 To NB_LECTEURS
            Ecrivain.WriteLine(TLECTEUR(Cpt).Modele)
            Ecrivain.WriteLine(TLECTEUR(Cpt).LongueurMessage)
            Ecrivain.WriteLine(TLECTEUR(Cpt).Vitesse)
            Ecrivain.WriteLine(TLECTEUR(Cpt).NbBits)
            Ecrivain.WriteLine(TLECTEUR(Cpt).Parite)
            Ecrivain.WriteLine(TLECTEUR(Cpt).NbStops)
        Next

        Ecrivain.Close()
    End Sub

    ''' <summary>
    ''' Rewrites REP.TXT with the names in REP(1..NB_REP) whose files exist and are not empty. Empty
    ''' files are deleted and missing ones are left out; REP.TXT itself is deleted when nothing was
    ''' written or NB_REP is 0. The reload at the end makes REP and NB_REP match what was written.
    ''' </summary>
    Public Sub Ecriture_repertoire()
        Dim nb_rep_non_vide, Cpt As Integer
        Dim Fichier As System.IO.FileStream
        Dim Ecrivain As System.IO.StreamWriter
        Dim Fichier_tmp As System.IO.FileInfo

        If NB_REP Then
            Fichier = System.IO.File.Open(REP_PSION & "REP.TXT", IO.FileMode.Create, IO.FileAccess.Write)
            Ecrivain = New System.IO.StreamWriter(Fichier)

            nb_rep_non_vide = 0
            For Cpt = 1 To NB_REP
                If System.IO.File.Exists(REP_PSION & REP(Cpt)) Then
                    Fichier_tmp = New System.IO.FileInfo(REP_PSION & REP(Cpt))
                    ' Length is a Long used as a condition, so only a size of 0 takes the delete
                    ' branch.
                    If Fichier_tmp.Length Then 'Si fichier non vide on l'ecrit, sionon on efface
                        nb_rep_non_vide = nb_rep_non_vide + 1
                        Ecrivain.WriteLine(REP(Cpt))
                    Else
                        System.IO.File.Delete(REP_PSION & REP(Cpt))
                    End If
                End If
            Next
            Ecrivain.Close()
            If nb_rep_non_vide = 0 Then
                System.IO.File.Delete(REP_PSION & "REP.TXT")
            End If
        Else
            If System.IO.File.Exists(REP_PSION & "REP.TXT") Then
                System.IO.File.Delete(REP_PSION & "REP.TXT")
            End If
        End If
        Lecture_repertoire()
    End Sub

    ''' <summary>
    ''' Reloads REP(1..NB_REP) from REP.TXT, one file name per line; a missing REP.TXT gives an
    ''' empty list.
    ''' </summary>
    Public Sub Lecture_repertoire()
        Dim Fichier As System.IO.FileStream
        Dim Lecteur As System.IO.StreamReader

        NB_REP = 0
        ReDim REP(1)
        If System.IO.File.Exists(REP_PSION & "REP.TXT") Then
            Fichier = System.IO.File.Open(REP_PSION & "REP.TXT", IO.FileMode.Open, IO.FileAccess.Read)
            Lecteur = New System.IO.StreamReader(Fichier)
            Do While Lecteur.Peek <> -1
                NB_REP = NB_REP + 1
                ReDim Preserve REP(NB_REP)
                REP(NB_REP) = Lecteur.ReadLine()
            Loop

            Lecteur.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the list from disk before adding, so the update starts from the file rather than
    ''' from a stale in-memory copy, and rewrites only when the name was new. With REP.TXT holding
    ''' SORTIES.DAT, adding RENUM.DAT makes NB_REP 2 and rewrites the file; adding SORTIES.DAT again
    ''' writes nothing.
    ''' </summary>
    Public Sub Met_a_jour_repertoire(ByVal nom_fichier As String)
        Lecture_repertoire()
        If Met_a_jour_repertoire_RAM(nom_fichier) Then
            Ecriture_repertoire()
        End If
    End Sub

    ''' <summary>
    ''' Appends the name at the end of REP when no entry matches it exactly, and returns True only
    ''' in that case; nothing is written to disk here.
    ''' </summary>
    Public Function Met_a_jour_repertoire_RAM(ByVal nom_fichier As String) As Boolean
        Dim Cpt As Integer
        Dim Trouve As Boolean

        Cpt = 1
        Trouve = False
        While Cpt <= NB_REP And Not Trouve
            If REP(Cpt) = nom_fichier Then
                Trouve = True
            Else
                Cpt += 1
            End If
        End While

        If Not Trouve Then
            NB_REP = NB_REP + 1
            ReDim Preserve REP(NB_REP)
            REP(NB_REP) = nom_fichier

            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Reloads the list, removes the first entry equal to the name by shifting later entries left,
    ''' and rewrites REP.TXT. A name not in the list causes no write.
    ''' </summary>
    Public Sub Supprime_dans_repertoire(ByVal nom_fichier As String)
        Dim Cpt1, Cpt2 As Integer
        Dim Trouve As Boolean


        Lecture_repertoire()

        Cpt1 = 1
        Trouve = False
        While Cpt1 <= NB_REP And Not Trouve
            If REP(Cpt1) = nom_fichier Then
                Trouve = True
            Else
                Cpt1 += 1
            End If
        End While

        If Trouve Then
            For Cpt2 = Cpt1 To NB_REP - 1
                REP(Cpt2) = REP(Cpt2 + 1)
            Next
            NB_REP = NB_REP - 1
            Ecriture_repertoire()
        End If
    End Sub

    ''' <summary>
    ''' Only when OS_PPC is "CE" (set by Lecture_fichier_parametres) does every top-level control
    ''' move down 25 pixels; nested controls move with their container. Each call adds another 25,
    ''' so a form must be adjusted only once.
    ''' </summary>
    Public Sub Positionne_ecran(ByVal Forme As Form)

        If OS_PPC = "CE" Then
            For Cpt As Integer = 0 To Forme.Controls.Count - 1
                Dim Ctrl As Control = Forme.Controls(Cpt)
                Ctrl.Top = Ctrl.Top + 25
            Next

        End If
    End Sub

End Module

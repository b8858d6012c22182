<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs ServeurFTP.exe as a user would, on request files in its working folder, against the FTP
''' server of stubs/ftp-server (vsftpd on 127.0.0.1, account ftpuser, root /srv/ftp-test).
''' </summary>
Public Class RequetesTests
    ''' <summary>
    ''' Each test instance gets its own temporary root, which is also the program's working folder;
    ''' the constructor builds the request folder, a local folder and c:/temp under it and copies
    ''' the program and its config there.
    ''' </summary>
    Private ReadOnly Racine As String = Path.Combine(Path.GetTempPath(), "serveurftp-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Base As String
    ' A remote folder of this test's own.
    Private ReadOnly Distant As String = "/t" & Guid.NewGuid().ToString("N").Substring(0, 8)
    ''' <summary>
    ''' The server's root on this machine's disk: tests check remote effects by reading and writing
    ''' files under it directly, so they need the server running locally.
    ''' </summary>
    Private Const Serveur As String = "/srv/ftp-test"
    ''' <summary>
    ''' Request counter shared by every request of one test; Requete increments it before writing,
    ''' so the first request is Requete_1.txt and its outputs (Dir_1, Error_1, LogFTP_1) carry the
    ''' same number.
    ''' </summary>
    Private Numero As Integer = 0

    Public Sub New()
        Base = Path.Combine(Racine, "AppData", "Local", "Ftp")
        Directory.CreateDirectory(Base)
        Directory.CreateDirectory(Path.Combine(Racine, "local"))
        Directory.CreateDirectory(Path.Combine(Racine, "c:", "temp"))
        For Each Nom As String In {"ServeurFTP.exe", "ServeurFTP.exe.config"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Nom), Path.Combine(Racine, Nom))
        Next
    End Sub

    ''' <summary>The local path as a request gives it, Windows style.</summary>
    Private Function Local(ByVal Nom As String) As String
        Return Path.Combine(Racine, "local", Nom).Replace("/", "\")
    End Function

    ''' <summary>Writes Requete_n.txt, runs one pass of the program and returns n.</summary>
    Private Function Requete(ByVal ParamArray Lignes() As String) As Integer
        Numero += 1
        ' Lines are joined with CRLF and end with one; for example Requete("MKDIR", Distant)
        ' writes the command, then the folder, each on its own line.
        File.WriteAllText(Path.Combine(Base, "Requete_" & Numero & ".txt"), String.Join(vbCrLf, Lignes) & vbCrLf)
        Dim Info As New ProcessStartInfo("mono", "ServeurFTP.exe") With {.WorkingDirectory = Racine, .UseShellExecute = False}
        Info.EnvironmentVariables("HOME") = Path.Combine(Racine, "Documents").Replace("/", "\")
        Info.EnvironmentVariables("MONO_IOMAP") = "all"
        Using Programme As Process = Process.Start(Info)
            ' A run that lasts over 60 seconds fails the test; the process is disposed here but
            ' not killed.
            Assert.True(Programme.WaitForExit(60000))
        End Using
        ' One pass must consume the request: the file has to have moved from Base to
        ' Base/Archives, and a leftover means the program did not handle it.
        Assert.True(File.Exists(Path.Combine(Base, "Archives", "Requete_" & Numero & ".txt")))
        Assert.False(File.Exists(Path.Combine(Base, "Requete_" & Numero & ".txt")))
        Return Numero
    End Function

    Private Function Sortie(ByVal Nom As String, ByVal n As Integer) As String
        Dim Fichier As String = Path.Combine(Base, Nom & "_" & n & ".txt")
        ' A missing output reads as empty, so Sans_erreur passes both when no Error_n.txt exists
        ' and when it is empty.
        Return If(File.Exists(Fichier), File.ReadAllText(Fichier), "")
    End Function

    Private Sub Sans_erreur(ByVal n As Integer)
        Assert.Equal("", Sortie("Error", n))
    End Sub

    <Fact>
    Public Sub Mkdir_cree_le_dossier()
        Sans_erreur(Requete("MKDIR", Distant))
        Assert.True(Directory.Exists(Serveur & Distant))
    End Sub

    <Fact>
    Public Sub Put_puis_Dir_nomme_le_fichier_envoye()
        File.WriteAllText(Path.Combine(Racine, "local", "a.txt"), "bonjour")
        Requete("MKDIR", Distant)
        Sans_erreur(Requete("PUT", Local("a.txt"), Distant & "/a.txt"))
        Dim n As Integer = Requete("DIR", Distant)
        ' Dir_n.txt lists one name per line, and the fresh folder holds only the file just sent.
        Assert.Equal(New String() {"a.txt"}, File.ReadAllLines(Path.Combine(Base, "Dir_" & n & ".txt")))
    End Sub

    <Fact>
    Public Sub Get_rapporte_les_memes_octets()
        Requete("MKDIR", Distant)
        ' The bytes include 13, 10 and 255, so any line-ending translation or text-mode transfer
        ' would change the copy that comes back.
        File.WriteAllBytes(Serveur & Distant & "/g.bin", New Byte() {0, 1, 2, 255, 13, 10})
        Sans_erreur(Requete("GET", Distant & "/g.bin", Local("g.bin")))
        Assert.Equal(New Byte() {0, 1, 2, 255, 13, 10}, File.ReadAllBytes(Path.Combine(Racine, "local", "g.bin")))
    End Sub

    <Fact>
    Public Sub Sync_envoie_les_fichiers_absents_ou_d_une_autre_taille()
        Dim Dossier As String = Path.Combine(Racine, "local", "sync")
        Directory.CreateDirectory(Dossier)
        File.WriteAllText(Path.Combine(Dossier, "meme.txt"), "BBBB")
        File.WriteAllText(Path.Combine(Dossier, "autre.txt"), "22")
        File.WriteAllText(Path.Combine(Dossier, "neuf.txt"), "n")
        File.WriteAllText(Path.Combine(Racine, "local", "avant4.txt"), "AAAA")
        File.WriteAllText(Path.Combine(Racine, "local", "avant1.txt"), "1")
        ' Remote meme.txt gets 4 bytes, the same size as the local "BBBB"; remote autre.txt gets 1
        ' byte against the local 2; neuf.txt is absent remotely.
        Requete("MKDIR", Distant)
        Requete("PUT", Local("avant4.txt"), Distant & "/meme.txt")
        Requete("PUT", Local("avant1.txt"), Distant & "/autre.txt")
        Sans_erreur(Requete("SYNC", Local("sync"), Distant))
        ' Sizes match (4 = 4), so meme.txt is skipped and keeps the old content, while autre.txt
        ' (1 vs 2) and the absent neuf.txt are sent.
        Assert.Equal("AAAA", File.ReadAllText(Serveur & Distant & "/meme.txt"))
        Assert.Equal("22", File.ReadAllText(Serveur & Distant & "/autre.txt"))
        Assert.Equal("n", File.ReadAllText(Serveur & Distant & "/neuf.txt"))
    End Sub

    <Fact>
    Public Sub Del_supprime_le_fichier()
        Requete("MKDIR", Distant)
        File.WriteAllText(Serveur & Distant & "/d.txt", "d")
        Sans_erreur(Requete("DEL", Distant & "/d.txt"))
        Assert.False(File.Exists(Serveur & Distant & "/d.txt"))
    End Sub

    <Fact>
    Public Sub Les_formes_S_passent_par_TLS()
        File.WriteAllText(Path.Combine(Racine, "local", "s.txt"), "secret")
        Requete("SMKDIR", Distant)
        Sans_erreur(Requete("SPUT", Local("s.txt"), Distant & "/s.txt"))
        Dim n As Integer = Requete("SDIR", Distant)
        Assert.Equal(New String() {"s.txt"}, File.ReadAllLines(Path.Combine(Base, "Dir_" & n & ".txt")))
        n = Requete("SGET", Distant & "/s.txt", Local("retour.txt"))
        Sans_erreur(n)
        ' MyFtp.Requete appends "(TLS)" to its log line only when the secure flag is set, so this
        ' shows the S form reached the FTP client with TLS on.
        Assert.Contains("(TLS)", Sortie("LogFTP", n))
        Assert.Equal("secret", File.ReadAllText(Path.Combine(Racine, "local", "retour.txt")))
    End Sub

    <Fact>
    Public Sub Put_d_un_fichier_absent_est_une_erreur()
        Dim n As Integer = Requete("PUT", Local("absent.txt"), Distant & "/absent.txt")
        Assert.Contains("ERROR : Fichier origine non existant !", Sortie("Error", n))
    End Sub

    <Fact>
    Public Sub Un_mauvais_mot_de_passe_fait_echouer_la_requete()
        Dim Config As String = Path.Combine(Racine, "ServeurFTP.exe.config")
        ' Only this test's copy of the config changes; if the file holds no
        ' <value>ftppass</value>, Replace changes nothing and the assertions below fail.
        File.WriteAllText(Config, File.ReadAllText(Config).Replace("<value>ftppass</value>", "<value>faux</value>"))
        Dim n As Integer = Requete("MKDIR", Distant)
        ' The failed login must leave no folder on the server.
        Assert.Contains("CreateDirectory échoué...", Sortie("Error", n))
        Assert.False(Directory.Exists(Serveur & Distant))
    End Sub
End Class

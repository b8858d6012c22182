''' <summary>
''' FTP client of the request handler: one FtpWebRequest an operation, on the server and account of
''' the settings (My.Settings.Serveur, Utilisateur, MotDePasse). The secure forms use FTP over TLS
''' (explicit FTPS). Each member writes what it does and the server's answers with MsgAndlog and
''' returns False on failure.
''' </summary>
Public Class MyFtp

    Private Shared Function Requete(ByVal chemin As String, ByVal methode As String, ByVal secure As Boolean) As FtpWebRequest
        Dim adresse As String = "ftp://" & My.Settings.Serveur & "/" & chemin.Replace("\", "/").TrimStart("/"c)
        Dim req As FtpWebRequest = CType(WebRequest.Create(adresse), FtpWebRequest)
        MsgAndlog(methode & " " & adresse & If(secure, " (TLS)", ""))
        req.Method = methode
        req.Credentials = New NetworkCredential(My.Settings.Utilisateur, My.Settings.MotDePasse)
        req.EnableSsl = secure
        req.UseBinary = True
        req.KeepAlive = False
        Return req
    End Function

    ''' <summary>
    ''' Logs a failed request with the server's answer when there is one.
    ''' </summary>
    Private Shared Function Echec(ByVal ex As Exception) As Boolean
        Dim reponse As FtpWebResponse = Nothing
        If TypeOf ex Is WebException Then reponse = TryCast(CType(ex, WebException).Response, FtpWebResponse)
        If reponse IsNot Nothing Then
            MsgAndlog("Echec : " & reponse.StatusDescription.Trim())
        Else
            MsgAndlog("Echec : " & ex.Message)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Sends a request that carries no data and logs the answer.
    ''' </summary>
    Private Shared Function Commande(ByVal chemin As String, ByVal methode As String, ByVal secure As Boolean) As Boolean
        Try
            Using reponse As FtpWebResponse = CType(Requete(chemin, methode, secure).GetResponse(), FtpWebResponse)
                MsgAndlog(reponse.StatusDescription.Trim())
            End Using
            Return True
        Catch ex As Exception
            Return Echec(ex)
        End Try
    End Function

    ''' <summary>
    ''' The names in the remote folder chemin; empty when it can't be listed.
    ''' </summary>
    Public Shared Function GetList(ByVal chemin As String, ByVal secure As Boolean) As List(Of String)
        Dim noms As New List(Of String)
        Try
            Using reponse As FtpWebResponse = CType(Requete(chemin, WebRequestMethods.Ftp.ListDirectory, secure).GetResponse(), FtpWebResponse)
                Using lecteur As New StreamReader(reponse.GetResponseStream())
                    Do While Not lecteur.EndOfStream
                        Dim nom As String = lecteur.ReadLine()
                        If nom <> "" Then noms.Add(nom.Substring(nom.LastIndexOf("/"c) + 1))
                    Loop
                End Using
                MsgAndlog(reponse.StatusDescription.Trim() & " (" & noms.Count & ")")
            End Using
        Catch ex As Exception
            Echec(ex)
        End Try
        Return noms
    End Function

    Public Shared Function DeleteFile(ByVal chemin As String, ByVal secure As Boolean) As Boolean
        Return Commande(chemin, WebRequestMethods.Ftp.DeleteFile, secure)
    End Function

    Public Shared Function CreateDirectory(ByVal chemin As String, ByVal secure As Boolean) As Boolean
        Return Commande(chemin, WebRequestMethods.Ftp.MakeDirectory, secure)
    End Function

    ''' <summary>
    ''' Copies the remote file into localFile; the local file is written only once the server
    ''' has answered.
    ''' </summary>
    Public Shared Function DownloadFile(ByVal localFile As String, ByVal remoteFile As String, ByVal secure As Boolean) As Boolean
        Try
            Using reponse As FtpWebResponse = CType(Requete(remoteFile, WebRequestMethods.Ftp.DownloadFile, secure).GetResponse(), FtpWebResponse)
                Using local As FileStream = File.Create(localFile)
                    reponse.GetResponseStream().CopyTo(local)
                End Using
                MsgAndlog(reponse.StatusDescription.Trim())
            End Using
            Return True
        Catch ex As Exception
            Return Echec(ex)
        End Try
    End Function

    Public Shared Function UploadFile(ByVal localFile As String, ByVal remoteFile As String, ByVal secure As Boolean) As Boolean
        Try
            Dim req As FtpWebRequest = Requete(remoteFile, WebRequestMethods.Ftp.UploadFile, secure)
            Using local As FileStream = File.OpenRead(localFile)
                req.ContentLength = local.Length
                Using envoi As Stream = req.GetRequestStream()
                    local.CopyTo(envoi)
                End Using
            End Using
            Using reponse As FtpWebResponse = CType(req.GetResponse(), FtpWebResponse)
                MsgAndlog(reponse.StatusDescription.Trim())
            End Using
            Return True
        Catch ex As Exception
            Return Echec(ex)
        End Try
    End Function

    ''' <summary>
    ''' Brings the remote folder up to date with the local one: each local file that the remote
    ''' folder lacks, or holds with another size, is sent.
    ''' </summary>
    Public Shared Function SynchronizeDirectories(ByVal localFolder As String, ByVal remoteFolder As String, ByVal secure As Boolean) As Boolean
        Dim ok As Boolean = True
        Dim distants As List(Of String) = GetList(remoteFolder, secure)
        For Each fichier As String In Directory.GetFiles(localFolder)
            Dim nom As String = Path.GetFileName(fichier)
            Dim distant As String = remoteFolder.Replace("\", "/").TrimEnd("/"c) & "/" & nom
            Dim taille As Long = -1
            If distants.Contains(nom) Then
                Try
                    Using reponse As FtpWebResponse = CType(Requete(distant, WebRequestMethods.Ftp.GetFileSize, secure).GetResponse(), FtpWebResponse)
                        taille = reponse.ContentLength
                    End Using
                Catch ex As Exception
                    Echec(ex)
                End Try
            End If
            If taille = New FileInfo(fichier).Length Then
                MsgAndlog(nom & " : a jour")
            ElseIf Not UploadFile(fichier, distant, secure) Then
                ok = False
            End If
        Next
        Return ok
    End Function
End Class

' Processes queued request files found in a per-user Ftp folder. ProcessRequests reads the command
' and paths from each Requete*.txt file, passes them to the matching MyFtp method, then moves the
' request into Archives. A suffix taken from the request name ties each request to its own Error,
' LogFTP and Dir answer files. The module-level writers _fErr and _fLog are opened for each
' request and shared with MsgAndlog and MsgAndError, so those two methods only work while a
' request is being handled. Enregistre_debogage appends trace lines to a Debug file whose folder
' depends on the DEBUG flag read from the request.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Module Main
    ''' <summary>
    ''' With Auto, the runtime picks the Unicode or ANSI entry point for the platform and fills the
    ''' StringBuilder as the output buffer.
    ''' </summary>
    Public Declare Auto Function GetShortPathName Lib "kernel32.dll" (ByVal lpszLongPath As String, ByVal lpszShortPath As StringBuilder, ByVal cchBuffer As Integer) As Integer
    ''' <summary>
    ''' _fErr and _fLog are reopened for every request file and closed after it, while _fdebug lives
    ''' only inside one Enregistre_debogage call.
    ''' </summary>
    Dim _fErr, _fLog, _fdebug As StreamWriter
    ''' <summary>
    ''' Reset to False at the start of each scan and set to True by a DEBUG line in a request; it
    ''' then stays True for the later files of the same scan.
    ''' </summary>
    Dim debogage As Boolean = False
    Dim appDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
    ''' <summary>
    ''' _base is filled in by ProcessRequests, so Enregistre_debogage needs that to have run before
    ''' it writes to the DEBUG folder.
    ''' </summary>
    Dim _base As String, _shortBase As String
    Dim _fRequest As StreamReader
    Dim _fAnswer As StreamWriter
    ''' <summary>
    ''' Asks Windows for the 8.3 form of a path and returns whatever text the API left in the
    ''' 256-character buffer.
    ''' </summary>
    Public Function GetShortPath(ByVal strFileName As String) As String
        Dim apiReturn As Integer
        Dim buf As StringBuilder = New StringBuilder(256)
        Dim pBuf As StringBuilder = New StringBuilder
        ' cchBuffer is 255, one less than the capacity, and the length the API returns is not
        ' checked.
        apiReturn = GetShortPathName(strFileName, buf, 255)
        Return (buf.ToString())
    End Function

    ''' <summary>
    ''' Opens, appends and closes the file on every call, so each line is on disk at once; the
    ''' Suffixe is used as the whole file name after "Debug_", with no extension added.
    ''' </summary>
    Public Sub Enregistre_debogage(ByVal message As String, Optional ByVal Suffixe As String = "")
        Dim strdate As String

        ' The flag only chooses the folder: _base when DEBUG was requested, c:\temp otherwise, so
        ' a trace line is written in both cases.
        If debogage Then
            If Suffixe = "" Then
                strdate = "\Debug.txt"
            Else
                strdate = "\Debug_" & Suffixe
            End If
            _fdebug = New StreamWriter(_base & strdate, True)
            _fdebug.WriteLine(message)
            _fdebug.Close()
            _fdebug.Dispose()
        Else
            If Suffixe = "" Then
                strdate = "\Debug.txt"
            Else
                strdate = "\Debug_" & Suffixe
            End If
            ' StreamWriter does not create folders, so c:\temp has to exist for this branch to
            ' write.
            _fdebug = New StreamWriter("c:\temp" & strdate, True)
            _fdebug.WriteLine(message)
            _fdebug.Close()
            _fdebug.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' The entry point hands straight over to ProcessRequests.
    ''' </summary>
    Sub Main()
        ProcessRequests()
    End Sub

    ''' <summary>
    ''' Scans the Ftp folder once, runs each request file in name order, writes its answer and log
    ''' files, and archives the request.
    ''' </summary>
    <STAThread()> _
    Sub ProcessRequests()
        Dim chemin, command, nameParts() As String
        Dim dirFile As DirectoryInfo
        Dim requestFiles As FileInfo()
        Dim stop1 As Boolean = False
        _base = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Dim ligne As String
        Dim position As Integer = InStrRev(_base, "\")
        _base = Left(_base, position) & "AppData\Local\Ftp"
        If Not System.IO.Directory.Exists(_base) Then
            System.IO.Directory.CreateDirectory(_base)
        End If

        ' This first trace always lands in c:\temp, because debogage is still False here.
        Enregistre_debogage("Répertoire ftp : " & _base)
        If Not System.IO.Directory.Exists(_base & "\Archives") Then
            System.IO.Directory.CreateDirectory(_base & "\Archives")
        End If
        ' position is reused below as the counter of the trailer loops.
        Do Until stop1
            debogage = False
            dirFile = New DirectoryInfo(_base)
            ' Sorted with String.Compare, so names run in string order, e.g. Requete_10.txt before
            ' Requete_2.txt.
            requestFiles = dirFile.GetFiles("Requete*.txt")
            Array.Sort(requestFiles, Function(x, y) String.Compare(x.Name, y.Name))
            For Each requestFile As FileInfo In requestFiles
                Enregistre_debogage(_base & "\" & requestFile.Name)
                ' "Requete_42.txt" splits into {"Requete","42.txt"}, so the suffix is "42.txt" and
                ' the outputs are Error_42.txt, LogFTP_42.txt and Dir_42.txt; a name with two
                ' underscores keeps only its middle part, e.g. "a" from "Requete_a_b.txt".
                nameParts = requestFile.Name.Split("_"c)
                If nameParts.Count = 1 Then
                    ' A name without an underscore gives a single element; the ReDim makes room
                    ' for index 1, and ".txt" makes it share the unsuffixed Error.txt and
                    ' LogFTP.txt with "Requete_.txt".
                    ReDim Preserve nameParts(2)
                    nameParts(1) = ".txt"
                End If
                ' Old outputs for the same suffix are deleted first, so the append-mode writers
                ' below start from empty files.
                If nameParts(1) = ".txt" Then
                    If File.Exists(_base & "\" & "Error" & nameParts(1)) Then
                        File.Delete(_base & "\" & "Error" & nameParts(1))
                    End If
                    If File.Exists(_base & "\" & "LogFTP" & nameParts(1)) Then
                        File.Delete(_base & "\" & "LogFTP" & nameParts(1))
                    End If
                Else
                    If File.Exists(_base & "\" & "Error_" & nameParts(1)) Then
                        File.Delete(_base & "\" & "Error_" & nameParts(1))
                    End If
                    If File.Exists(_base & "\" & "LogFTP_" & nameParts(1)) Then
                        File.Delete(_base & "\" & "LogFTP_" & nameParts(1))
                    End If
                End If
                If nameParts(1) = ".txt" Then
                    _fErr = New StreamWriter(_base & "\" & "Error" & nameParts(1), True)
                    _fLog = New StreamWriter(_base & "\" & "LogFTP" & nameParts(1), True)
                Else
                    _fErr = New StreamWriter(_base & "\" & "Error_" & nameParts(1), True)
                    _fLog = New StreamWriter(_base & "\" & "LogFTP_" & nameParts(1), True)
                End If
                ' AutoFlush puts each message on disk right away, so it survives a crash later in
                ' the request.
                _fErr.AutoFlush = True
                _fLog.AutoFlush = True
                ' The file is checked again because it may have gone since the listing; if it has,
                ' only the empty log files are created and then removed.
                If File.Exists(_base & "\" & requestFile.Name) Then
                    _fRequest = New StreamReader(_base & "\" & requestFile.Name, True)
                    Try
                        ' An empty request file makes ReadLine return Nothing, so ToUpper throws
                        ' and the Catch below logs it.
                        command = _fRequest.ReadLine.ToUpper

                        ' Commands match case-insensitively; the S-prefixed variants pass True as
                        ' the Boolean to MyFtp. A command with no matching Case leaves the request
                        ' file in place, neither archived nor deleted.
                        Select Case command
                            Case "DIR", "SDIR"
                                chemin = _fRequest.ReadLine
                                ' After the parameter lines, up to two trailer lines are read: END
                                ' sets stop1 and DEBUG turns on tracing to _base. Any other text
                                ' is ignored, e.g. "DIR", "/x", "DEBUG", "END".
                                For position = 1 To 2
                                    If Not (_fRequest.EndOfStream) Then
                                        ligne = _fRequest.ReadLine
                                        Select Case ligne.ToUpper
                                            Case "END"
                                                stop1 = True
                                            Case "DEBUG"
                                                debogage = True
                                        End Select
                                    End If
                                Next
                                ' The reader is closed before MyFtp runs and before the request is
                                ' copied and deleted.
                                _fRequest.Close()
                                Enregistre_debogage("Je lance MyFtp.GetList(" & chemin & "," & (command = "SDIR").ToString & ")")
                                Dim listing As List(Of String)
                                listing = MyFtp.GetList(chemin, (command = "SDIR"))
                                ' Dir_ is written only for a non-empty listing, and its
                                ' StreamWriter overwrites any earlier file of that name.
                                If listing.Count > 0 Then
                                    _fAnswer = New StreamWriter(_base & "\" & "Dir_" & nameParts(1))
                                    For Each entry As String In listing
                                        _fAnswer.WriteLine(entry)
                                    Next
                                    _fAnswer.Close()
                                End If
                                ' Copy with overwrite and then delete works as a move that
                                ' replaces an earlier archive of the same name.
                                File.Copy(_base & "\" & requestFile.Name, _base & "\Archives\" & requestFile.Name, True)
                                File.Delete(_base & "\" & requestFile.Name)
                            Case "DEL", "SDEL"
                                chemin = _fRequest.ReadLine
                                For position = 1 To 2
                                    If Not (_fRequest.EndOfStream) Then
                                        ligne = _fRequest.ReadLine
                                        Select Case ligne.ToUpper
                                            Case "END"
                                                stop1 = True
                                            Case "DEBUG"
                                                debogage = True
                                        End Select
                                    End If
                                Next
                                _fRequest.Close()
                                If MyFtp.DeleteFile(chemin, (command = "SDEL")) Then
                                    Enregistre_debogage("DeleteFile terminé...")
                                Else
                                    Enregistre_debogage("DeleteFile échoué...")
                                    MsgAndError("DeleteFile échoué...")
                                End If
                                File.Copy(_base & "\" & requestFile.Name, _base & "\Archives\" & requestFile.Name, True)
                                File.Delete(_base & "\" & requestFile.Name)
                            Case "GET", "SGET"
                                Dim destination As String
                                chemin = _fRequest.ReadLine
                                ' For GET the remote path comes first and the local destination
                                ' second, and DownloadFile receives them in the reverse order.
                                destination = _fRequest.ReadLine
                                For position = 1 To 2
                                    If Not (_fRequest.EndOfStream) Then
                                        ligne = _fRequest.ReadLine
                                        Select Case ligne.ToUpper
                                            Case "END"
                                                stop1 = True
                                            Case "DEBUG"
                                                debogage = True
                                        End Select
                                    End If
                                Next
                                _fRequest.Close()
                                If MyFtp.DownloadFile(destination, chemin, (command = "SGET")) Then
                                    Enregistre_debogage("DownloadFile terminé...")
                                Else
                                    Enregistre_debogage("DownloadFile échoué...")
                                    MsgAndError("DownloadFile échoué...")
                                End If
                                File.Copy(_base & "\" & requestFile.Name, _base & "\Archives\" & requestFile.Name, True)
                                File.Delete(_base & "\" & requestFile.Name)
                            Case "SYNC", "SSYNC"
                                Dim source As String
                                chemin = _fRequest.ReadLine
                                ' SYNC needs its first parameter line to be an existing local
                                ' folder; if it is not, the remaining lines are never read and the
                                ' request is archived with an error.
                                If Directory.Exists(chemin) Then
                                    source = _fRequest.ReadLine
                                    For position = 1 To 2
                                        If Not (_fRequest.EndOfStream) Then
                                            ligne = _fRequest.ReadLine
                                            Select Case ligne.ToUpper
                                                Case "END"
                                                    stop1 = True
                                                Case "DEBUG"
                                                    debogage = True
                                            End Select
                                        End If
                                    Next
                                    _fRequest.Close()
                                    If MyFtp.SynchronizeDirectories(chemin, source, (command = "SSYNC")) Then
                                        Enregistre_debogage("SynchronizeDirectories terminé...")
                                    Else
                                        Enregistre_debogage("SynchronizeDirectories échoué...")
                                        MsgAndError("SynchronizeDirectories échoué...")
                                    End If
                                    Enregistre_debogage("File.Copy(" & _base & "\" & requestFile.Name & "," & _base & "\Archives\" & requestFile.Name & ", True)")
                                    File.Copy(_base & "\" & requestFile.Name, _base & "\Archives\" & requestFile.Name, True)
                                    Enregistre_debogage("Copie faite...")

                                    File.Delete(_base & "\" & requestFile.Name)
                                Else
                                    ' The reader is closed before the request file is copied and
                                    ' deleted.
                                    _fRequest.Close()
                                    MsgAndError("ERROR : Dossier origine non existant !")
                                    If File.Exists(_base & "\Archives\" & requestFile.Name) Then
                                        File.Delete(_base & "\Archives\" & requestFile.Name)
                                    End If
                                    File.Copy(_base & "\" & requestFile.Name, _base & "\Archives\" & requestFile.Name, True)

                                    File.Delete(_base & "\" & requestFile.Name)
                                End If
                            Case "MKDIR", "SMKDIR"
                                chemin = _fRequest.ReadLine
                                For position = 1 To 2
                                    If Not (_fRequest.EndOfStream) Then
                                        ligne = _fRequest.ReadLine
                                        Select Case ligne.ToUpper
                                            Case "END"
                                                stop1 = True
                                            Case "DEBUG"
                                                debogage = True
                                        End Select
                                    End If
                                Next
                                _fRequest.Close()
                                If MyFtp.CreateDirectory(chemin, (command = "SMKDIR")) Then
                                    Enregistre_debogage("CreateDirectory terminé...")
                                Else
                                    Enregistre_debogage("CreateDirectory échoué...")
                                    MsgAndError("CreateDirectory échoué...")
                                End If
                                Enregistre_debogage("File.Copy(" & _base & "\" & requestFile.Name & "," & _base & "\Archives\" & requestFile.Name & ", True)")
                                File.Copy(_base & "\" & requestFile.Name, _base & "\Archives\" & requestFile.Name, True)
                                Enregistre_debogage("Copie faite...")
                                File.Delete(_base & "\" & requestFile.Name)
                            Case "PUT", "SPUT"
                                Dim destination As String
                                destination = _fRequest.ReadLine
                                ' For PUT the first parameter line must be an existing local file,
                                ' and the second line is read only after that check.
                                If File.Exists(destination) Then
                                    chemin = _fRequest.ReadLine
                                    For position = 1 To 2
                                        If Not (_fRequest.EndOfStream) Then
                                            ligne = _fRequest.ReadLine
                                            Select Case ligne.ToUpper
                                                Case "END"
                                                    stop1 = True
                                                Case "DEBUG"
                                                    debogage = True
                                            End Select
                                        End If
                                    Next
                                    _fRequest.Close()
                                    If MyFtp.UploadFile(destination, chemin, (command = "SPUT")) Then
                                        Enregistre_debogage("UploadFile terminé...")
                                    Else
                                        Enregistre_debogage("UploadFile échoué...")
                                        MsgAndError("UploadFile échoué...")
                                    End If
                                    Enregistre_debogage("File.Copy(" & _base & "\" & requestFile.Name & "," & _base & "\Archives\" & requestFile.Name & ", True)")
                                    File.Copy(_base & "\" & requestFile.Name, _base & "\Archives\" & requestFile.Name, True)
                                    Enregistre_debogage("Copie faite...")

                                    File.Delete(_base & "\" & requestFile.Name)
                                Else
                                    _fRequest.Close()
                                    MsgAndError("ERROR : Fichier origine non existant !")
                                    If File.Exists(_base & "\Archives\" & requestFile.Name) Then
                                        File.Delete(_base & "\Archives\" & requestFile.Name)
                                    End If

                                    File.Copy(_base & "\" & requestFile.Name, _base & "\Archives\" & requestFile.Name, True)
                                    File.Delete(_base & "\" & requestFile.Name)
                                End If
                        End Select
                    Catch ex As Exception
                        ' Any exception from reading the request or calling MyFtp lands in the
                        ' Error file, and the request is then left unarchived.
                        MsgAndError("Plantage : " & ex.ToString)
                    End Try
                End If
                ' The writers are closed first so that FileLen sees the final size and File.Delete
                ' can remove the file.
                _fLog.Close()
                _fErr.Close()
                ' Empty outputs are deleted, so an Error or LogFTP file remains only when
                ' something was written to it.
                If nameParts(1) = ".txt" Then
                    If FileLen(_base & "\" & "Error" & nameParts(1)) = 0 Then
                        File.Delete(_base & "\" & "Error" & nameParts(1))
                    End If
                    If FileLen(_base & "\" & "LogFTP" & nameParts(1)) = 0 Then
                        File.Delete(_base & "\" & "LogFTP" & nameParts(1))
                    End If
                Else
                    If FileLen(_base & "\" & "Error_" & nameParts(1)) = 0 Then
                        File.Delete(_base & "\" & "Error_" & nameParts(1))
                    End If
                    If FileLen(_base & "\" & "LogFTP_" & nameParts(1)) = 0 Then
                        File.Delete(_base & "\" & "LogFTP_" & nameParts(1))
                    End If
                End If
            Next
            ' Setting stop1 here ends the Do loop after a single scan of the folder, whatever
            ' trailer lines were read.
            stop1 = True
        Loop

    End Sub

    ''' <summary>
    ''' Stamps the text with the current local time in culture format and writes it to the console
    ''' and to the current request's LogFTP file.
    ''' </summary>
    Public Sub MsgAndlog(ByVal txt As String)
        Dim a As String = System.DateTime.Now.ToString
        Console.WriteLine(a & " : " & txt)
        _fLog.WriteLine(a & " : " & txt)
    End Sub
    ''' <summary>
    ''' Same as MsgAndlog, but goes to the Error file; _fErr is only open while a request is being
    ''' processed.
    ''' </summary>
    Public Sub MsgAndError(ByVal txt As String)
        Dim a As String = System.DateTime.Now.ToString
        Console.WriteLine(a & " : " & txt)
        _fErr.WriteLine(a & " : " & txt)
    End Sub
End Module

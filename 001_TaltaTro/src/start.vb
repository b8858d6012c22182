' Starts the application behind a lock file, TALTEVEL.ACT in REP_PSION, holding "OCCUPE" and a
' timestamp. A lock stamped within 30 seconds of now makes startup quit and leaves the lock in
' place. Otherwise the lock is rewritten, the menu form runs, and the lock is deleted on exit.
#Region " Imports "

Imports System.IO

#End Region

Public Module Start


    Public Sub Main()
        Dim fHistorique_decoupeur As FRM_menu = My.Forms.FRM_menu
        Dim lecture As String
        Dim histo As Date
        Dim sortie_impossible As Boolean

        sortie_impossible = False
        Try
            Dim fichier_act As FileStream
            Dim stream_act As StreamWriter
            Dim stream_acl As StreamReader

            ' The character after the first digit of 10 / 3 as text is the local decimal
            ' separator: "3,333…" gives ",", "3.333…" gives ".".
            Thinit.SEP_DECIMAL = Mid(10 / 3, 2, 1)

            Lecture_chemin_fichiers()

            If File.Exists("\windows\programs\DL TCL-NET.lnk") Then

                File.Delete("\windows\programs\DL TCL-NET.lnk")

            End If

            ' lockage de l'acessoire

            If Not File.Exists(REP_PSION & "TALTEVEL.ACT") Then

                fichier_act = File.Open(REP_PSION & "TALTEVEL.ACT", FileMode.Create, FileAccess.Write)
                stream_act = New StreamWriter(fichier_act)
                stream_act.WriteLine("OCCUPE")
                stream_act.WriteLine(toOldDate(Now))

                stream_act.Close()

            Else

                fichier_act = File.Open(REP_PSION & "TALTEVEL.ACT", FileMode.Open, FileAccess.Read)
                stream_acl = New StreamReader(fichier_act)

                lecture = stream_acl.ReadLine

                ' With only one line in the lock, a value built from yesterday's time stands in
                ' for the timestamp.
                If stream_acl.Peek = -1 Then

                    lecture = Now.AddDays(-1)

                Else

                    lecture = stream_acl.ReadLine

                End If

                ' The day count keeps the time of day, which fromOldDate would drop.
                histo = fromOldDate(0).AddDays(Convertit_nombre(lecture))

                stream_acl.Close()

                ' A lock stamped 10 seconds ago falls inside the ±30 second window, so this run
                ' quits; one stamped 5 minutes ago is taken over.
                If histo < Now.AddSeconds(30) And histo > Now.AddSeconds(-30) Then

                    ' This flag tells Finally to keep the lock, which then belongs to the other
                    ' run.
                    sortie_impossible = True

                    Application.Exit()
                    Exit Sub

                Else

                    ' lock l'acessoire

                    fichier_act = File.Open(REP_PSION & "TALTEVEL.ACT", FileMode.Create, FileAccess.Write)
                    stream_act = New StreamWriter(fichier_act)
                    stream_act.WriteLine("OCCUPE")
                    stream_act.WriteLine(toOldDate(Now))

                    stream_act.Close()

                End If

            End If

            Application.Run(fHistorique_decoupeur)

        Catch onen As Exception

            MessageBox.Show("Une erreur s'est produite, veuillez en referer a un technicien" & vbCrLf & onen.ToString)

        Finally

            ' On a normal close or after an error, the lock is removed so the next start is not
            ' refused.
            If Not sortie_impossible Then

                If File.Exists(REP_PSION & "TALTEVEL.ACT") Then

                    File.Delete(REP_PSION & "TALTEVEL.ACT")

                End If

            End If

        End Try

    End Sub

End Module

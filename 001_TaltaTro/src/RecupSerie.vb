' Reads a weight from a scale on a serial port. Lecture_serie configures and opens the port from
' the global scale settings, clears POIDS_BIEN_RECU and remembers the TextBox to fill, so it must
' run before Afficher_reception. Afficher_reception takes a received message, keeps the last run
' of digits and dots, writes it into that TextBox and sets POIDS_BIEN_RECU when a value was found.
' DelegateAfficher_reception has the same signature, so it can be used to invoke
' Afficher_reception.
Imports System.IO.Ports
Module RecupSerie
    Public Delegate Sub DelegateAfficher_reception(ByVal wMessage As String)
    Dim Recup_poids_auto As Boolean
    Dim TXT_appelante As TextBox
    Public POIDS_BIEN_RECU As Boolean

    Public Sub Init_serial_port(ByVal Nom_port As String, ByVal Vitesse_port As String, ByVal Nb_bits As String, ByVal Nb_bits_stop As String, ByVal Parite_port As String, ByVal Recup As Boolean, ByRef SEP_serie As SerialPort)
        ' SerialPort settings such as PortName cannot be changed while the port is open, so it is
        ' closed first.
        If SEP_serie.IsOpen Then SEP_serie.Close()
        SEP_serie.PortName = "COM" & Nom_port
        SEP_serie.BaudRate = CInt(Vitesse_port)
        SEP_serie.DataBits = CInt(Nb_bits)
        SEP_serie.StopBits = CInt(Nb_bits_stop)
        ' Any letter other than N, E or O leaves the port's previous parity unchanged.
        Select Case Parite_port
            Case "N"
                SEP_serie.Parity = Parity.None
            Case "E"
                SEP_serie.Parity = Parity.Even
            Case "O"
                SEP_serie.Parity = Parity.Odd
        End Select
        Try
            SEP_serie.Open()
            Recup_poids_auto = Recup
        Catch
            Recup_poids_auto = False
        End Try
    End Sub

    Public Sub Lecture_serie(ByRef TXT_recup As TextBox, ByRef SEP_serie As SerialPort)
        Init_serial_port(PORT_PSION, VITESSE_BALANCE, NB_BITS_BALANCE, NB_STOPS_BALANCE, PARITE_BALANCE, RECUP_AUTO, SEP_serie)
        POIDS_BIEN_RECU = False
        Try
            If Not SEP_serie.IsOpen Then SEP_serie.Open()
        Catch ex As Exception
            ' If the port cannot be opened, the target TextBox is not recorded and keeps its
            ' previous reference.
            Exit Sub
        End Try
        TXT_appelante = TXT_recup
    End Sub

    Public Sub Afficher_reception(ByVal wMessage As String)
        Dim Message As String
        Dim Trouve As Boolean = False
        Dim Rang As Integer = 1
        Dim Poids As String = ""
        If wMessage <> "" Then
            Message = wMessage
            ' Trims trailing non-digit characters: for "W 12.5 kg" this leaves "W 12.5", and the
            ' next loop collects "12.5", stopping at the space.
            Do While Rang <= Len(Message) And Not Trouve
                If IsNumeric(Microsoft.VisualBasic.Right(Message, 1)) Then
                    Trouve = True
                Else
                    Message = Microsoft.VisualBasic.Left(Message, Len(Message) - 1)
                    Rang += 1
                End If
            Loop
            Rang = 1
            Trouve = False
            Do Until Trouve
                If IsNumeric(Microsoft.VisualBasic.Right(Message, 1)) Or Microsoft.VisualBasic.Right(Message, 1) = "." Then
                    Poids = Microsoft.VisualBasic.Right(Message, 1) & Poids
                    Message = Microsoft.VisualBasic.Left(Message, Len(Message) - 1)
                    Rang += 1
                Else
                    Trouve = True
                End If
            Loop
        End If
        ' An empty message or one with no trailing number clears the TextBox and leaves
        ' POIDS_BIEN_RECU unchanged.
        TXT_appelante.Text = Poids
        If Poids <> "" Then
            POIDS_BIEN_RECU = True
        End If
    End Sub

    Public Sub Fermer_lecture_serie(ByRef SEP_serie As SerialPort)
        If SEP_serie.IsOpen Then
            SEP_serie.Close()
        End If
    End Sub
End Module

' Shows an about dialog whose version label adds the first line of VER.DAT from the REP_PSION
' folder when that file exists; the dialog closes on the close button, Escape or Enter, and F2
' opens Calc as a modal dialog.
Option Strict Off
Option Explicit On

Imports System.IO

Public Class FRM_APropos
    Inherits System.Windows.Forms.Form
#Region "Déclaration des variables"
#Region "Constructeur"
    Sub New()
        MyBase.New()
        '
        'Cet appel est requis par le Concepteur Windows Form.
        '
        InitializeComponent()
    End Sub
#End Region
#End Region

    Private Sub CMD_fermer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMD_fermer.Click
        Me.Close()
    End Sub
    Private Sub FRM_APropos_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Crayon As Pen
        Dim NumFichier As FileStream
        Dim Lecteur As StreamReader
        Dim NumeroVersion As String
        Crayon = New Pen(Color.Black)

        ' Without VER.DAT the label keeps only the fixed text; if the file is empty, ReadLine
        ' returns Nothing and the label reads "Version 1.2.0 ()".
        If File.Exists(REP_PSION & "VER.DAT") Then
            NumFichier = File.Open(REP_PSION & "VER.DAT", FileMode.Open, FileAccess.Read)
            Lecteur = New StreamReader(NumFichier)
            NumeroVersion = Lecteur.ReadLine
            LAB_version.Text = "Version 1.2.0 (" & NumeroVersion & ")"
            ' Closing the StreamReader also closes the FileStream it wraps, so no separate close
            ' is needed.
            Lecteur.Close()
        Else
            LAB_version.Text = "Version 1.2.0"
        End If
        Crayon.Dispose()
    End Sub
    ''' <summary>
    ''' One handler serves key presses on both the form and the close button.
    ''' </summary>
    Private Sub FRM_APropos_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, CMD_fermer.KeyDown

        Select Case eventArgs.KeyCode
            Case Keys.F2
                Calc.ShowDialog()
            Case Keys.Escape
                Me.Close()
            Case Keys.Enter
                Me.Close()
        End Select

    End Sub

End Class

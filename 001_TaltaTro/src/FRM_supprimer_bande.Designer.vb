<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_supprimer_bande
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Friend WithEvents LBL_bande As System.Windows.Forms.Label
    Friend WithEvents CBX_bande As System.Windows.Forms.ComboBox
    Friend WithEvents CMD_supprimer As TaltaTro.ButtonKeySensitive
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents CMD_abandon As TaltaTro.ButtonKeySensitive
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LBL_bande = New System.Windows.Forms.Label
        Me.CBX_bande = New System.Windows.Forms.ComboBox
        Me.CMD_supprimer = New TaltaTro.ButtonKeySensitive
        Me.CMD_abandon = New TaltaTro.ButtonKeySensitive
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MNU_options = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'LBL_bande
        '
        Me.LBL_bande.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_bande.Location = New System.Drawing.Point(3, 73)
        Me.LBL_bande.Name = "LBL_bande"
        Me.LBL_bande.Size = New System.Drawing.Size(106, 21)
        Me.LBL_bande.Text = "Bande :"
        Me.LBL_bande.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CBX_bande
        '
        Me.CBX_bande.Location = New System.Drawing.Point(115, 72)
        Me.CBX_bande.Name = "CBX_bande"
        Me.CBX_bande.Size = New System.Drawing.Size(74, 22)
        Me.CBX_bande.TabIndex = 1
        '
        'CMD_supprimer
        '
        Me.CMD_supprimer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_supprimer.Location = New System.Drawing.Point(24, 126)
        Me.CMD_supprimer.Name = "CMD_supprimer"
        Me.CMD_supprimer.Size = New System.Drawing.Size(87, 33)
        Me.CMD_supprimer.TabIndex = 2
        Me.CMD_supprimer.Text = "Supprimer"
        '
        'CMD_abandon
        '
        Me.CMD_abandon.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_abandon.Location = New System.Drawing.Point(130, 126)
        Me.CMD_abandon.Name = "CMD_abandon"
        Me.CMD_abandon.Size = New System.Drawing.Size(87, 33)
        Me.CMD_abandon.TabIndex = 3
        Me.CMD_abandon.Text = "Abandon"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.MNU_options)
        '
        'MNU_options
        '
        Me.MNU_options.MenuItems.Add(Me.MNU_calculette)
        Me.MNU_options.Text = "Options"
        '
        'MNU_calculette
        '
        Me.MNU_calculette.Text = "Calculette"
        '
        'FRM_supprimer_bande
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.CMD_abandon)
        Me.Controls.Add(Me.CMD_supprimer)
        Me.Controls.Add(Me.CBX_bande)
        Me.Controls.Add(Me.LBL_bande)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_supprimer_bande"
        Me.Text = "Suppression bande"
        Me.ResumeLayout(False)

    End Sub

End Class

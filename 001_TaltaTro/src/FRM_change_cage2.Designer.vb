Partial Class FRM_change_cage2
    Inherits System.Windows.Forms.Form

    'La procédure substituée Dispose du formulaire pour nettoyer la liste des composants.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        MyBase.Dispose(Disposing)
    End Sub
    Friend WithEvents CMD_allera As ButtonKeySensitive
    Friend WithEvents CMD_deplacer As ButtonKeySensitive
    Friend WithEvents CMD_precedent As ButtonKeySensitive
    Friend WithEvents CMD_suivant As ButtonKeySensitive
    Friend WithEvents FRA_patience As System.Windows.Forms.Panel
    Friend WithEvents LBL_patience As System.Windows.Forms.Label
    Friend WithEvents LBL_lapine As System.Windows.Forms.Label
    Friend WithEvents LBL_titre_panel As System.Windows.Forms.Label
    Friend WithEvents LBL_titre_form As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Friend WithEvents CMD_fermer As ButtonKeySensitive
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_fiche As System.Windows.Forms.MenuItem
    Friend WithEvents NUM_lapine As NumericTextBox
    Private Sub InitializeComponent()
        Me.FRA_patience = New System.Windows.Forms.Panel()
        Me.LBL_titre_panel = New System.Windows.Forms.Label()
        Me.LBL_patience = New System.Windows.Forms.Label()
        Me.LBL_lapine = New System.Windows.Forms.Label()
        Me.LBL_titre_form = New System.Windows.Forms.Label()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.MNU_options = New System.Windows.Forms.MenuItem()
        Me.MNU_fiche = New System.Windows.Forms.MenuItem()
        Me.MNU_calculette = New System.Windows.Forms.MenuItem()
        Me.NUM_lapine = New TaltaTro.NumericTextBox()
        Me.CMD_suivant = New TaltaTro.ButtonKeySensitive()
        Me.CMD_precedent = New TaltaTro.ButtonKeySensitive()
        Me.CMD_deplacer = New TaltaTro.ButtonKeySensitive()
        Me.CMD_allera = New TaltaTro.ButtonKeySensitive()
        Me.CMD_fermer = New TaltaTro.ButtonKeySensitive()
        Me.FRA_patience.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRA_patience
        '
        Me.FRA_patience.Controls.Add(Me.LBL_titre_panel)
        Me.FRA_patience.Controls.Add(Me.LBL_patience)
        Me.FRA_patience.Location = New System.Drawing.Point(36, 59)
        Me.FRA_patience.Name = "FRA_patience"
        Me.FRA_patience.Size = New System.Drawing.Size(168, 44)
        '
        'LBL_titre_panel
        '
        Me.LBL_titre_panel.Location = New System.Drawing.Point(0, 0)
        Me.LBL_titre_panel.Name = "LBL_titre_panel"
        Me.LBL_titre_panel.Size = New System.Drawing.Size(168, 23)
        '
        'LBL_patience
        '
        Me.LBL_patience.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_patience.Location = New System.Drawing.Point(15, 24)
        Me.LBL_patience.Name = "LBL_patience"
        Me.LBL_patience.Size = New System.Drawing.Size(144, 23)
        Me.LBL_patience.Text = "Patientez SVP..."
        Me.LBL_patience.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LBL_lapine
        '
        Me.LBL_lapine.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_lapine.Location = New System.Drawing.Point(9, 33)
        Me.LBL_lapine.Name = "LBL_lapine"
        Me.LBL_lapine.Size = New System.Drawing.Size(80, 20)
        Me.LBL_lapine.Text = "Mere :"
        Me.LBL_lapine.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_titre_form
        '
        Me.LBL_titre_form.Location = New System.Drawing.Point(0, 9)
        Me.LBL_titre_form.Name = "LBL_titre_form"
        Me.LBL_titre_form.Size = New System.Drawing.Size(240, 20)
        Me.LBL_titre_form.Text = "Changement Cage"
        Me.LBL_titre_form.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.MNU_options)
        '
        'MNU_options
        '
        Me.MNU_options.MenuItems.Add(Me.MNU_fiche)
        Me.MNU_options.MenuItems.Add(Me.MNU_calculette)
        Me.MNU_options.Text = "Options"
        '
        'MNU_fiche
        '
        Me.MNU_fiche.Text = "Fiche"
        '
        'MNU_calculette
        '
        Me.MNU_calculette.Text = "Calculette"
        '
        'NUM_lapine
        '
        Me.NUM_lapine.Location = New System.Drawing.Point(95, 32)
        Me.NUM_lapine.MaxLength = 8
        Me.NUM_lapine.MaxValue = 0
        Me.NUM_lapine.Name = "NUM_lapine"
        Me.NUM_lapine.Size = New System.Drawing.Size(75, 21)
        Me.NUM_lapine.TabChar = Nothing
        Me.NUM_lapine.TabIndex = 2
        '
        'CMD_suivant
        '
        Me.CMD_suivant.Location = New System.Drawing.Point(165, 121)
        Me.CMD_suivant.Name = "CMD_suivant"
        Me.CMD_suivant.Size = New System.Drawing.Size(72, 47)
        Me.CMD_suivant.TabIndex = 3
        Me.CMD_suivant.Text = ">"
        '
        'CMD_precedent
        '
        Me.CMD_precedent.Location = New System.Drawing.Point(9, 121)
        Me.CMD_precedent.Name = "CMD_precedent"
        Me.CMD_precedent.Size = New System.Drawing.Size(72, 47)
        Me.CMD_precedent.TabIndex = 4
        Me.CMD_precedent.Text = "<"
        '
        'CMD_deplacer
        '
        Me.CMD_deplacer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_deplacer.Location = New System.Drawing.Point(87, 110)
        Me.CMD_deplacer.Name = "CMD_deplacer"
        Me.CMD_deplacer.Size = New System.Drawing.Size(72, 20)
        Me.CMD_deplacer.TabIndex = 5
        Me.CMD_deplacer.Text = "&Deplacer"
        '
        'CMD_allera
        '
        Me.CMD_allera.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_allera.Location = New System.Drawing.Point(87, 136)
        Me.CMD_allera.Name = "CMD_allera"
        Me.CMD_allera.Size = New System.Drawing.Size(72, 20)
        Me.CMD_allera.TabIndex = 6
        Me.CMD_allera.Text = "&Aller"
        '
        'CMD_fermer
        '
        Me.CMD_fermer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_fermer.Location = New System.Drawing.Point(87, 162)
        Me.CMD_fermer.Name = "CMD_fermer"
        Me.CMD_fermer.Size = New System.Drawing.Size(72, 20)
        Me.CMD_fermer.TabIndex = 7
        Me.CMD_fermer.Text = "&Fermer"
        '
        'FRM_change_cage2
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.LBL_titre_form)
        Me.Controls.Add(Me.LBL_lapine)
        Me.Controls.Add(Me.NUM_lapine)
        Me.Controls.Add(Me.CMD_suivant)
        Me.Controls.Add(Me.CMD_precedent)
        Me.Controls.Add(Me.CMD_deplacer)
        Me.Controls.Add(Me.CMD_allera)
        Me.Controls.Add(Me.CMD_fermer)
        Me.Controls.Add(Me.FRA_patience)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_change_cage2"
        Me.Text = "Changement cage"
        Me.FRA_patience.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

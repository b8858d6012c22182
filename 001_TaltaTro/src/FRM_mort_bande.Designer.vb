<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_mort_bande
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents LBL_titre As System.Windows.Forms.Label
    Friend WithEvents LBL_morts As System.Windows.Forms.Label
    Friend WithEvents LBL_elimines As System.Windows.Forms.Label
    Friend WithEvents LBL_jeunes As System.Windows.Forms.Label
    Friend WithEvents NUM_morts As TaltaTro.NumericTextBox
    Friend WithEvents NUM_elimines As TaltaTro.NumericTextBox
    Friend WithEvents LBL_tatoues As System.Windows.Forms.Label
    Friend WithEvents NUM_morts_tatoues As TaltaTro.NumericTextBox
    Friend WithEvents NUM_elimines_tatoues As TaltaTro.NumericTextBox
    Friend WithEvents LBL_reformes As System.Windows.Forms.Label
    Friend WithEvents NUM_morts_reformes As TaltaTro.NumericTextBox
    Friend WithEvents NUM_elimines_reformes As TaltaTro.NumericTextBox
    Friend WithEvents LBL_reportes As System.Windows.Forms.Label
    Friend WithEvents NUM_morts_reportes As TaltaTro.NumericTextBox
    Friend WithEvents NUM_elimines_reportes As TaltaTro.NumericTextBox
    Friend WithEvents LBL_temperature As System.Windows.Forms.Label
    Friend WithEvents DEC_tmini As TaltaTro.DecimalTextBox
    Friend WithEvents DEC_tmaxi As TaltaTro.DecimalTextBox
    Friend WithEvents LBL_compteur As System.Windows.Forms.Label
    Friend WithEvents DEC_compteur As TaltaTro.DecimalTextBox
    Friend WithEvents CMD_precedent As TaltaTro.ButtonKeySensitive
    Friend WithEvents CMD_fermer As TaltaTro.ButtonKeySensitive
    Friend WithEvents CMD_suivant As TaltaTro.ButtonKeySensitive
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LBL_titre = New System.Windows.Forms.Label
        Me.LBL_morts = New System.Windows.Forms.Label
        Me.LBL_elimines = New System.Windows.Forms.Label
        Me.LBL_jeunes = New System.Windows.Forms.Label
        Me.NUM_morts = New TaltaTro.NumericTextBox
        Me.NUM_elimines = New TaltaTro.NumericTextBox
        Me.LBL_tatoues = New System.Windows.Forms.Label
        Me.NUM_morts_tatoues = New TaltaTro.NumericTextBox
        Me.NUM_elimines_tatoues = New TaltaTro.NumericTextBox
        Me.LBL_reformes = New System.Windows.Forms.Label
        Me.NUM_morts_reformes = New TaltaTro.NumericTextBox
        Me.NUM_elimines_reformes = New TaltaTro.NumericTextBox
        Me.LBL_reportes = New System.Windows.Forms.Label
        Me.NUM_morts_reportes = New TaltaTro.NumericTextBox
        Me.NUM_elimines_reportes = New TaltaTro.NumericTextBox
        Me.LBL_temperature = New System.Windows.Forms.Label
        Me.DEC_tmini = New TaltaTro.DecimalTextBox
        Me.DEC_tmaxi = New TaltaTro.DecimalTextBox
        Me.LBL_compteur = New System.Windows.Forms.Label
        Me.DEC_compteur = New TaltaTro.DecimalTextBox
        Me.CMD_precedent = New TaltaTro.ButtonKeySensitive
        Me.CMD_fermer = New TaltaTro.ButtonKeySensitive
        Me.CMD_suivant = New TaltaTro.ButtonKeySensitive
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MNU_options = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'LBL_titre
        '
        Me.LBL_titre.Location = New System.Drawing.Point(2, 3)
        Me.LBL_titre.Name = "LBL_titre"
        Me.LBL_titre.Size = New System.Drawing.Size(237, 20)
        Me.LBL_titre.Text = "Mort jour"
        '
        'LBL_morts
        '
        Me.LBL_morts.Location = New System.Drawing.Point(100, 26)
        Me.LBL_morts.Name = "LBL_morts"
        Me.LBL_morts.Size = New System.Drawing.Size(50, 18)
        Me.LBL_morts.Text = "Morts"
        '
        'LBL_elimines
        '
        Me.LBL_elimines.Location = New System.Drawing.Point(160, 26)
        Me.LBL_elimines.Name = "LBL_elimines"
        Me.LBL_elimines.Size = New System.Drawing.Size(50, 18)
        Me.LBL_elimines.Text = "Elim."
        '
        'LBL_jeunes
        '
        Me.LBL_jeunes.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LBL_jeunes.Location = New System.Drawing.Point(3, 46)
        Me.LBL_jeunes.Name = "LBL_jeunes"
        Me.LBL_jeunes.Size = New System.Drawing.Size(94, 20)
        Me.LBL_jeunes.Text = "Jeunes :"
        '
        'NUM_morts
        '
        Me.NUM_morts.MaxLength = 4
        Me.NUM_morts.Location = New System.Drawing.Point(100, 46)
        Me.NUM_morts.Name = "NUM_morts"
        Me.NUM_morts.Size = New System.Drawing.Size(40, 21)
        Me.NUM_morts.TabIndex = 1
        '
        'NUM_elimines
        '
        Me.NUM_elimines.MaxLength = 4
        Me.NUM_elimines.Location = New System.Drawing.Point(160, 46)
        Me.NUM_elimines.Name = "NUM_elimines"
        Me.NUM_elimines.Size = New System.Drawing.Size(40, 21)
        Me.NUM_elimines.TabIndex = 2
        '
        'LBL_tatoues
        '
        Me.LBL_tatoues.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LBL_tatoues.Location = New System.Drawing.Point(3, 71)
        Me.LBL_tatoues.Name = "LBL_tatoues"
        Me.LBL_tatoues.Size = New System.Drawing.Size(94, 20)
        Me.LBL_tatoues.Text = "Tatoues :"
        '
        'NUM_morts_tatoues
        '
        Me.NUM_morts_tatoues.MaxLength = 4
        Me.NUM_morts_tatoues.Location = New System.Drawing.Point(100, 71)
        Me.NUM_morts_tatoues.Name = "NUM_morts_tatoues"
        Me.NUM_morts_tatoues.Size = New System.Drawing.Size(40, 21)
        Me.NUM_morts_tatoues.TabIndex = 3
        '
        'NUM_elimines_tatoues
        '
        Me.NUM_elimines_tatoues.MaxLength = 4
        Me.NUM_elimines_tatoues.Location = New System.Drawing.Point(160, 71)
        Me.NUM_elimines_tatoues.Name = "NUM_elimines_tatoues"
        Me.NUM_elimines_tatoues.Size = New System.Drawing.Size(40, 21)
        Me.NUM_elimines_tatoues.TabIndex = 4
        '
        'LBL_reformes
        '
        Me.LBL_reformes.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LBL_reformes.Location = New System.Drawing.Point(3, 96)
        Me.LBL_reformes.Name = "LBL_reformes"
        Me.LBL_reformes.Size = New System.Drawing.Size(94, 20)
        Me.LBL_reformes.Text = "Reformes :"
        '
        'NUM_morts_reformes
        '
        Me.NUM_morts_reformes.MaxLength = 4
        Me.NUM_morts_reformes.Location = New System.Drawing.Point(100, 96)
        Me.NUM_morts_reformes.Name = "NUM_morts_reformes"
        Me.NUM_morts_reformes.Size = New System.Drawing.Size(40, 21)
        Me.NUM_morts_reformes.TabIndex = 5
        '
        'NUM_elimines_reformes
        '
        Me.NUM_elimines_reformes.MaxLength = 4
        Me.NUM_elimines_reformes.Location = New System.Drawing.Point(160, 96)
        Me.NUM_elimines_reformes.Name = "NUM_elimines_reformes"
        Me.NUM_elimines_reformes.Size = New System.Drawing.Size(40, 21)
        Me.NUM_elimines_reformes.TabIndex = 6
        '
        'LBL_reportes
        '
        Me.LBL_reportes.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LBL_reportes.Location = New System.Drawing.Point(3, 121)
        Me.LBL_reportes.Name = "LBL_reportes"
        Me.LBL_reportes.Size = New System.Drawing.Size(94, 20)
        Me.LBL_reportes.Text = "Reportes :"
        '
        'NUM_morts_reportes
        '
        Me.NUM_morts_reportes.MaxLength = 4
        Me.NUM_morts_reportes.Location = New System.Drawing.Point(100, 121)
        Me.NUM_morts_reportes.Name = "NUM_morts_reportes"
        Me.NUM_morts_reportes.Size = New System.Drawing.Size(40, 21)
        Me.NUM_morts_reportes.TabIndex = 7
        '
        'NUM_elimines_reportes
        '
        Me.NUM_elimines_reportes.MaxLength = 4
        Me.NUM_elimines_reportes.Location = New System.Drawing.Point(160, 121)
        Me.NUM_elimines_reportes.Name = "NUM_elimines_reportes"
        Me.NUM_elimines_reportes.Size = New System.Drawing.Size(40, 21)
        Me.NUM_elimines_reportes.TabIndex = 8
        '
        'LBL_temperature
        '
        Me.LBL_temperature.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LBL_temperature.Location = New System.Drawing.Point(3, 150)
        Me.LBL_temperature.Name = "LBL_temperature"
        Me.LBL_temperature.Size = New System.Drawing.Size(94, 20)
        Me.LBL_temperature.Text = "T. mini/maxi :"
        '
        'DEC_tmini
        '
        Me.DEC_tmini.MaxLength = 5
        Me.DEC_tmini.Location = New System.Drawing.Point(100, 150)
        Me.DEC_tmini.Name = "DEC_tmini"
        Me.DEC_tmini.Size = New System.Drawing.Size(50, 21)
        Me.DEC_tmini.TabIndex = 9
        '
        'DEC_tmaxi
        '
        Me.DEC_tmaxi.MaxLength = 5
        Me.DEC_tmaxi.Location = New System.Drawing.Point(160, 150)
        Me.DEC_tmaxi.Name = "DEC_tmaxi"
        Me.DEC_tmaxi.Size = New System.Drawing.Size(50, 21)
        Me.DEC_tmaxi.TabIndex = 10
        '
        'LBL_compteur
        '
        Me.LBL_compteur.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LBL_compteur.Location = New System.Drawing.Point(3, 175)
        Me.LBL_compteur.Name = "LBL_compteur"
        Me.LBL_compteur.Size = New System.Drawing.Size(94, 20)
        Me.LBL_compteur.Text = "Compteur eau :"
        '
        'DEC_compteur
        '
        Me.DEC_compteur.MaxLength = 10
        Me.DEC_compteur.Location = New System.Drawing.Point(100, 175)
        Me.DEC_compteur.Name = "DEC_compteur"
        Me.DEC_compteur.Size = New System.Drawing.Size(90, 21)
        Me.DEC_compteur.TabIndex = 11
        '
        'CMD_precedent
        '
        Me.CMD_precedent.Location = New System.Drawing.Point(3, 205)
        Me.CMD_precedent.Name = "CMD_precedent"
        Me.CMD_precedent.Size = New System.Drawing.Size(60, 40)
        Me.CMD_precedent.TabIndex = 12
        Me.CMD_precedent.Text = "<"
        '
        'CMD_fermer
        '
        Me.CMD_fermer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_fermer.Location = New System.Drawing.Point(84, 215)
        Me.CMD_fermer.Name = "CMD_fermer"
        Me.CMD_fermer.Size = New System.Drawing.Size(72, 20)
        Me.CMD_fermer.TabIndex = 13
        Me.CMD_fermer.Text = "&Fermer"
        '
        'CMD_suivant
        '
        Me.CMD_suivant.Location = New System.Drawing.Point(177, 205)
        Me.CMD_suivant.Name = "CMD_suivant"
        Me.CMD_suivant.Size = New System.Drawing.Size(60, 40)
        Me.CMD_suivant.TabIndex = 14
        Me.CMD_suivant.Text = ">"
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
        'FRM_mort_bande
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.CMD_suivant)
        Me.Controls.Add(Me.CMD_fermer)
        Me.Controls.Add(Me.CMD_precedent)
        Me.Controls.Add(Me.DEC_compteur)
        Me.Controls.Add(Me.LBL_compteur)
        Me.Controls.Add(Me.DEC_tmaxi)
        Me.Controls.Add(Me.DEC_tmini)
        Me.Controls.Add(Me.LBL_temperature)
        Me.Controls.Add(Me.NUM_elimines_reportes)
        Me.Controls.Add(Me.NUM_morts_reportes)
        Me.Controls.Add(Me.LBL_reportes)
        Me.Controls.Add(Me.NUM_elimines_reformes)
        Me.Controls.Add(Me.NUM_morts_reformes)
        Me.Controls.Add(Me.LBL_reformes)
        Me.Controls.Add(Me.NUM_elimines_tatoues)
        Me.Controls.Add(Me.NUM_morts_tatoues)
        Me.Controls.Add(Me.LBL_tatoues)
        Me.Controls.Add(Me.NUM_elimines)
        Me.Controls.Add(Me.NUM_morts)
        Me.Controls.Add(Me.LBL_jeunes)
        Me.Controls.Add(Me.LBL_elimines)
        Me.Controls.Add(Me.LBL_morts)
        Me.Controls.Add(Me.LBL_titre)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_mort_bande"
        Me.Text = "Mort jour"
        Me.ResumeLayout(False)

    End Sub

End Class

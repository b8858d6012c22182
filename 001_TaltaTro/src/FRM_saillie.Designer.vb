Option Strict On
Option Explicit On 
Partial Class FRM_saillie
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.Menu1 = New System.Windows.Forms.MenuItem()
        Me.MNU_chercher = New System.Windows.Forms.MenuItem()
        Me.MNU_fiche = New System.Windows.Forms.MenuItem()
        Me.MNU_cage = New System.Windows.Forms.MenuItem()
        Me.MNU_incident = New System.Windows.Forms.MenuItem()
        Me.MNU_pesee = New System.Windows.Forms.MenuItem()
        Me.MNU_sortie = New System.Windows.Forms.MenuItem()
        Me.MNU_renum = New System.Windows.Forms.MenuItem()
        Me.MNU_calculette = New System.Windows.Forms.MenuItem()
        Me.LBL_date_saillie = New System.Windows.Forms.Label()
        Me.LBL_concentration_spz = New System.Windows.Forms.Label()
        Me.LBL_insem = New System.Windows.Forms.Label()
        Me.LBL_lapine = New System.Windows.Forms.Label()
        Me.LBL_poids = New System.Windows.Forms.Label()
        Me.LBL_male1 = New System.Windows.Forms.Label()
        Me.LBL_male2 = New System.Windows.Forms.Label()
        Me.LBL_male3 = New System.Windows.Forms.Label()
        Me.FRA_patience = New System.Windows.Forms.Panel()
        Me.LBL_patience = New System.Windows.Forms.Label()
        Me.LBL_titre = New System.Windows.Forms.Label()
        Me.CHB_insem = New System.Windows.Forms.CheckBox()
        Me.NUM_insem = New System.Windows.Forms.TextBox()
        Me.FRA_patience2 = New System.Windows.Forms.Panel()
        Me.CMD_right = New System.Windows.Forms.Button()
        Me.CMD_left = New System.Windows.Forms.Button()
        Me.CBX_male = New System.Windows.Forms.ComboBox()
        Me.LBL_gestion_famille = New System.Windows.Forms.Label()
        Me.LBL_gestion_famille2 = New System.Windows.Forms.Label()
        Me.NUM_cbx_male = New TaltaTro.NumericTextBox()
        Me.DAT_saillie = New TaltaTro.DateTextBox()
        Me.NUM_lapine = New TaltaTro.NumericTextBox()
        Me.NUM_concentration_spz = New TaltaTro.NumericTextBox()
        Me.NUM_poids = New TaltaTro.NumericTextBox()
        Me.NUM_male1 = New TaltaTro.NumericTextBox()
        Me.NUM_male2 = New TaltaTro.NumericTextBox()
        Me.NUM_male3 = New TaltaTro.NumericTextBox()
        Me.CMD_suivant = New TaltaTro.ButtonKeySensitive()
        Me.CMD_precedent = New TaltaTro.ButtonKeySensitive()
        Me.CMD_allera = New TaltaTro.ButtonKeySensitive()
        Me.CMD_fermer = New TaltaTro.ButtonKeySensitive()
        Me.FRA_patience.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.Menu1)
        '
        'Menu1
        '
        Me.Menu1.MenuItems.Add(Me.MNU_chercher)
        Me.Menu1.MenuItems.Add(Me.MNU_fiche)
        Me.Menu1.MenuItems.Add(Me.MNU_cage)
        Me.Menu1.MenuItems.Add(Me.MNU_incident)
        Me.Menu1.MenuItems.Add(Me.MNU_pesee)
        Me.Menu1.MenuItems.Add(Me.MNU_sortie)
        Me.Menu1.MenuItems.Add(Me.MNU_renum)
        Me.Menu1.MenuItems.Add(Me.MNU_calculette)
        Me.Menu1.Text = "Options"
        '
        'MNU_chercher
        '
        Me.MNU_chercher.Text = "Chercher"
        '
        'MNU_fiche
        '
        Me.MNU_fiche.Text = "Fiche"
        '
        'MNU_cage
        '
        Me.MNU_cage.Text = "Changement cage"
        '
        'MNU_incident
        '
        Me.MNU_incident.Text = "Incident"
        '
        'MNU_pesee
        '
        Me.MNU_pesee.Enabled = false
        Me.MNU_pesee.Text = "Pesee"
        '
        'MNU_sortie
        '
        Me.MNU_sortie.Text = "Sortie"
        '
        'MNU_renum
        '
        Me.MNU_renum.Text = "Renumerotation"
        '
        'MNU_calculette
        '
        Me.MNU_calculette.Text = "Calculette"
        '
        'LBL_date_saillie
        '
        Me.LBL_date_saillie.Font = New System.Drawing.Font("Tahoma", 8!, System.Drawing.FontStyle.Regular)
        Me.LBL_date_saillie.Location = New System.Drawing.Point(3, 27)
        Me.LBL_date_saillie.Name = "LBL_date_saillie"
        Me.LBL_date_saillie.Size = New System.Drawing.Size(39, 20)
        Me.LBL_date_saillie.Text = "Date :"
        Me.LBL_date_saillie.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_concentration_spz
        '
        Me.LBL_concentration_spz.Font = New System.Drawing.Font("Tahoma", 8!, System.Drawing.FontStyle.Regular)
        Me.LBL_concentration_spz.Location = New System.Drawing.Point(117, 53)
        Me.LBL_concentration_spz.Name = "LBL_concentration_spz"
        Me.LBL_concentration_spz.Size = New System.Drawing.Size(55, 20)
        Me.LBL_concentration_spz.Text = "SPZ :"
        Me.LBL_concentration_spz.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_insem
        '
        Me.LBL_insem.Font = New System.Drawing.Font("Tahoma", 8!, System.Drawing.FontStyle.Regular)
        Me.LBL_insem.Location = New System.Drawing.Point(144, 27)
        Me.LBL_insem.Name = "LBL_insem"
        Me.LBL_insem.Size = New System.Drawing.Size(55, 20)
        Me.LBL_insem.Text = "I.A. :"
        Me.LBL_insem.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_lapine
        '
        Me.LBL_lapine.Font = New System.Drawing.Font("Tahoma", 8!, System.Drawing.FontStyle.Regular)
        Me.LBL_lapine.Location = New System.Drawing.Point(-13, 54)
        Me.LBL_lapine.Name = "LBL_lapine"
        Me.LBL_lapine.Size = New System.Drawing.Size(55, 20)
        Me.LBL_lapine.Text = "Mere :"
        Me.LBL_lapine.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_poids
        '
        Me.LBL_poids.Font = New System.Drawing.Font("Tahoma", 8!, System.Drawing.FontStyle.Regular)
        Me.LBL_poids.Location = New System.Drawing.Point(-13, 81)
        Me.LBL_poids.Name = "LBL_poids"
        Me.LBL_poids.Size = New System.Drawing.Size(55, 20)
        Me.LBL_poids.Text = "Poids :"
        Me.LBL_poids.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_male1
        '
        Me.LBL_male1.Font = New System.Drawing.Font("Tahoma", 8!, System.Drawing.FontStyle.Regular)
        Me.LBL_male1.Location = New System.Drawing.Point(125, 84)
        Me.LBL_male1.Name = "LBL_male1"
        Me.LBL_male1.Size = New System.Drawing.Size(43, 20)
        Me.LBL_male1.Text = "___"
        Me.LBL_male1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_male2
        '
        Me.LBL_male2.Font = New System.Drawing.Font("Tahoma", 8!, System.Drawing.FontStyle.Regular)
        Me.LBL_male2.Location = New System.Drawing.Point(-1, 108)
        Me.LBL_male2.Name = "LBL_male2"
        Me.LBL_male2.Size = New System.Drawing.Size(43, 20)
        Me.LBL_male2.Text = "___"
        Me.LBL_male2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_male3
        '
        Me.LBL_male3.Font = New System.Drawing.Font("Tahoma", 8!, System.Drawing.FontStyle.Regular)
        Me.LBL_male3.Location = New System.Drawing.Point(125, 109)
        Me.LBL_male3.Name = "LBL_male3"
        Me.LBL_male3.Size = New System.Drawing.Size(43, 20)
        Me.LBL_male3.Text = "___"
        Me.LBL_male3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FRA_patience
        '
        Me.FRA_patience.Controls.Add(Me.LBL_patience)
        Me.FRA_patience.Location = New System.Drawing.Point(39, 215)
        Me.FRA_patience.Name = "FRA_patience"
        Me.FRA_patience.Size = New System.Drawing.Size(163, 50)
        '
        'LBL_patience
        '
        Me.LBL_patience.Font = New System.Drawing.Font("Tahoma", 8!, System.Drawing.FontStyle.Regular)
        Me.LBL_patience.Location = New System.Drawing.Point(7, 0)
        Me.LBL_patience.Name = "LBL_patience"
        Me.LBL_patience.Size = New System.Drawing.Size(153, 50)
        Me.LBL_patience.Text = "Preparation de la saisie" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Patientez SVP..."
        '
        'LBL_titre
        '
        Me.LBL_titre.Location = New System.Drawing.Point(3, 3)
        Me.LBL_titre.Name = "LBL_titre"
        Me.LBL_titre.Size = New System.Drawing.Size(234, 20)
        Me.LBL_titre.Text = "[Titre_Form]"
        Me.LBL_titre.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CHB_insem
        '
        Me.CHB_insem.Location = New System.Drawing.Point(61, 81)
        Me.CHB_insem.Name = "CHB_insem"
        Me.CHB_insem.Size = New System.Drawing.Size(28, 20)
        Me.CHB_insem.TabIndex = 0
        '
        'NUM_insem
        '
        Me.NUM_insem.Location = New System.Drawing.Point(212, 26)
        Me.NUM_insem.Name = "NUM_insem"
        Me.NUM_insem.ReadOnly = true
        Me.NUM_insem.Size = New System.Drawing.Size(16, 21)
        Me.NUM_insem.TabIndex = 2
        '
        'FRA_patience2
        '
        Me.FRA_patience2.Location = New System.Drawing.Point(225, 226)
        Me.FRA_patience2.Name = "FRA_patience2"
        Me.FRA_patience2.Size = New System.Drawing.Size(240, 212)
        '
        'CMD_right
        '
        Me.CMD_right.Location = New System.Drawing.Point(223, 4)
        Me.CMD_right.Name = "CMD_right"
        Me.CMD_right.Size = New System.Drawing.Size(17, 21)
        Me.CMD_right.TabIndex = 28
        Me.CMD_right.TabStop = false
        Me.CMD_right.Text = ">"
        Me.CMD_right.Visible = false
        '
        'CMD_left
        '
        Me.CMD_left.Location = New System.Drawing.Point(155, 4)
        Me.CMD_left.Name = "CMD_left"
        Me.CMD_left.Size = New System.Drawing.Size(17, 21)
        Me.CMD_left.TabIndex = 29
        Me.CMD_left.TabStop = false
        Me.CMD_left.Text = "<"
        Me.CMD_left.Visible = false
        '
        'CBX_male
        '
        Me.CBX_male.Enabled = false
        Me.CBX_male.Location = New System.Drawing.Point(154, 3)
        Me.CBX_male.Name = "CBX_male"
        Me.CBX_male.Size = New System.Drawing.Size(100, 22)
        Me.CBX_male.TabIndex = 30
        Me.CBX_male.TabStop = false
        Me.CBX_male.Visible = false
        '
        'LBL_gestion_famille
        '
        Me.LBL_gestion_famille.Location = New System.Drawing.Point(3, 128)
        Me.LBL_gestion_famille.Name = "LBL_gestion_famille"
        Me.LBL_gestion_famille.Size = New System.Drawing.Size(234, 20)
        Me.LBL_gestion_famille.Text = "[Gestion_famille]"
        Me.LBL_gestion_famille.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LBL_gestion_famille2
        '
        Me.LBL_gestion_famille2.Location = New System.Drawing.Point(3, 148)
        Me.LBL_gestion_famille2.Name = "LBL_gestion_famille2"
        Me.LBL_gestion_famille2.Size = New System.Drawing.Size(234, 20)
        Me.LBL_gestion_famille2.Text = "[Gestion_famille]"
        Me.LBL_gestion_famille2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'NUM_cbx_male
        '
        Me.NUM_cbx_male.Location = New System.Drawing.Point(175, 3)
        Me.NUM_cbx_male.MaxValue = 0
        Me.NUM_cbx_male.Name = "NUM_cbx_male"
        Me.NUM_cbx_male.ReadOnly = true
        Me.NUM_cbx_male.Size = New System.Drawing.Size(50, 21)
        Me.NUM_cbx_male.TabChar = Nothing
        Me.NUM_cbx_male.TabIndex = 27
        Me.NUM_cbx_male.Visible = false
        '
        'DAT_saillie
        '
        Me.DAT_saillie.Location = New System.Drawing.Point(48, 27)
        Me.DAT_saillie.MaxDate = New Date(0)
        Me.DAT_saillie.MaxValue = 0
        Me.DAT_saillie.Name = "DAT_saillie"
        Me.DAT_saillie.Size = New System.Drawing.Size(100, 21)
        Me.DAT_saillie.TabChar = CType(New Char() {Global.Microsoft.VisualBasic.ChrW(47)},Char())
        Me.DAT_saillie.TabIndex = 1
        '
        'NUM_lapine
        '
        Me.NUM_lapine.Location = New System.Drawing.Point(48, 53)
        Me.NUM_lapine.MaxLength = 8
        Me.NUM_lapine.MaxValue = 0
        Me.NUM_lapine.Name = "NUM_lapine"
        Me.NUM_lapine.Size = New System.Drawing.Size(63, 21)
        Me.NUM_lapine.TabChar = Nothing
        Me.NUM_lapine.TabIndex = 3
        '
        'NUM_concentration_spz
        '
        Me.NUM_concentration_spz.Location = New System.Drawing.Point(175, 53)
        Me.NUM_concentration_spz.MaxValue = 0
        Me.NUM_concentration_spz.Name = "NUM_concentration_spz"
        Me.NUM_concentration_spz.Size = New System.Drawing.Size(50, 21)
        Me.NUM_concentration_spz.TabChar = Nothing
        Me.NUM_concentration_spz.TabIndex = 4
        '
        'NUM_poids
        '
        Me.NUM_poids.Location = New System.Drawing.Point(48, 80)
        Me.NUM_poids.MaxValue = 0
        Me.NUM_poids.Name = "NUM_poids"
        Me.NUM_poids.Size = New System.Drawing.Size(50, 21)
        Me.NUM_poids.TabChar = Nothing
        Me.NUM_poids.TabIndex = 5
        '
        'NUM_male1
        '
        Me.NUM_male1.Location = New System.Drawing.Point(175, 80)
        Me.NUM_male1.MaxLength = 8
        Me.NUM_male1.MaxValue = 0
        Me.NUM_male1.Name = "NUM_male1"
        Me.NUM_male1.Size = New System.Drawing.Size(62, 21)
        Me.NUM_male1.TabChar = Nothing
        Me.NUM_male1.TabIndex = 6
        '
        'NUM_male2
        '
        Me.NUM_male2.Location = New System.Drawing.Point(48, 107)
        Me.NUM_male2.MaxLength = 8
        Me.NUM_male2.MaxValue = 0
        Me.NUM_male2.Name = "NUM_male2"
        Me.NUM_male2.Size = New System.Drawing.Size(59, 21)
        Me.NUM_male2.TabChar = Nothing
        Me.NUM_male2.TabIndex = 7
        '
        'NUM_male3
        '
        Me.NUM_male3.Location = New System.Drawing.Point(175, 108)
        Me.NUM_male3.MaxLength = 8
        Me.NUM_male3.MaxValue = 0
        Me.NUM_male3.Name = "NUM_male3"
        Me.NUM_male3.Size = New System.Drawing.Size(62, 21)
        Me.NUM_male3.TabChar = Nothing
        Me.NUM_male3.TabIndex = 8
        '
        'CMD_suivant
        '
        Me.CMD_suivant.Location = New System.Drawing.Point(162, 166)
        Me.CMD_suivant.Name = "CMD_suivant"
        Me.CMD_suivant.Size = New System.Drawing.Size(75, 46)
        Me.CMD_suivant.TabIndex = 12
        Me.CMD_suivant.Text = ">"
        '
        'CMD_precedent
        '
        Me.CMD_precedent.Location = New System.Drawing.Point(3, 166)
        Me.CMD_precedent.Name = "CMD_precedent"
        Me.CMD_precedent.Size = New System.Drawing.Size(75, 46)
        Me.CMD_precedent.TabIndex = 13
        Me.CMD_precedent.Text = "<"
        '
        'CMD_allera
        '
        Me.CMD_allera.Font = New System.Drawing.Font("Tahoma", 8!, System.Drawing.FontStyle.Bold)
        Me.CMD_allera.Location = New System.Drawing.Point(84, 166)
        Me.CMD_allera.Name = "CMD_allera"
        Me.CMD_allera.Size = New System.Drawing.Size(72, 20)
        Me.CMD_allera.TabIndex = 14
        Me.CMD_allera.Text = "&Aller a"
        '
        'CMD_fermer
        '
        Me.CMD_fermer.Font = New System.Drawing.Font("Tahoma", 8!, System.Drawing.FontStyle.Bold)
        Me.CMD_fermer.Location = New System.Drawing.Point(84, 192)
        Me.CMD_fermer.Name = "CMD_fermer"
        Me.CMD_fermer.Size = New System.Drawing.Size(72, 20)
        Me.CMD_fermer.TabIndex = 15
        Me.CMD_fermer.Text = "&Fermer"
        '
        'FRM_saillie
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.LBL_gestion_famille2)
        Me.Controls.Add(Me.LBL_gestion_famille)
        Me.Controls.Add(Me.NUM_cbx_male)
        Me.Controls.Add(Me.CMD_right)
        Me.Controls.Add(Me.CMD_left)
        Me.Controls.Add(Me.CBX_male)
        Me.Controls.Add(Me.FRA_patience2)
        Me.Controls.Add(Me.LBL_titre)
        Me.Controls.Add(Me.LBL_date_saillie)
        Me.Controls.Add(Me.DAT_saillie)
        Me.Controls.Add(Me.LBL_lapine)
        Me.Controls.Add(Me.NUM_lapine)
        Me.Controls.Add(Me.LBL_concentration_spz)
        Me.Controls.Add(Me.NUM_concentration_spz)
        Me.Controls.Add(Me.LBL_insem)
        Me.Controls.Add(Me.NUM_insem)
        Me.Controls.Add(Me.LBL_poids)
        Me.Controls.Add(Me.NUM_poids)
        Me.Controls.Add(Me.LBL_male1)
        Me.Controls.Add(Me.NUM_male1)
        Me.Controls.Add(Me.LBL_male2)
        Me.Controls.Add(Me.NUM_male2)
        Me.Controls.Add(Me.LBL_male3)
        Me.Controls.Add(Me.NUM_male3)
        Me.Controls.Add(Me.FRA_patience)
        Me.Controls.Add(Me.CMD_suivant)
        Me.Controls.Add(Me.CMD_precedent)
        Me.Controls.Add(Me.CMD_allera)
        Me.Controls.Add(Me.CMD_fermer)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = false
        Me.Name = "FRM_saillie"
        Me.Text = "Saillie"
        Me.FRA_patience.ResumeLayout(false)
        Me.ResumeLayout(false)

    End Sub

    Friend WithEvents MNU_sortie As System.Windows.Forms.MenuItem
    Friend WithEvents CMD_allera As ButtonKeySensitive
    Friend WithEvents DAT_saillie As DateTextBox
    Friend WithEvents LBL_date_saillie As System.Windows.Forms.Label
    Friend WithEvents MNU_pesee As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_incident As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_cage As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_fiche As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_chercher As System.Windows.Forms.MenuItem
    Friend WithEvents Menu1 As System.Windows.Forms.MenuItem
    Friend WithEvents CMD_precedent As ButtonKeySensitive
    Friend WithEvents CMD_suivant As ButtonKeySensitive
    Friend WithEvents NUM_concentration_spz As NumericTextBox
    Friend WithEvents NUM_lapine As NumericTextBox
    Friend WithEvents NUM_male1 As NumericTextBox
    Friend WithEvents NUM_male2 As NumericTextBox
    Friend WithEvents NUM_male3 As NumericTextBox
    Friend WithEvents NUM_poids As NumericTextBox
    Friend WithEvents LBL_concentration_spz As System.Windows.Forms.Label
    Friend WithEvents LBL_insem As System.Windows.Forms.Label
    Friend WithEvents LBL_lapine As System.Windows.Forms.Label
    Friend WithEvents LBL_poids As System.Windows.Forms.Label
    Friend WithEvents LBL_male1 As System.Windows.Forms.Label
    Friend WithEvents LBL_male2 As System.Windows.Forms.Label
    Friend WithEvents LBL_male3 As System.Windows.Forms.Label
    Friend WithEvents FRA_patience As System.Windows.Forms.Panel
    Friend WithEvents LBL_patience As System.Windows.Forms.Label
    Friend WithEvents LBL_titre As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents CHB_insem As System.Windows.Forms.CheckBox
    Friend WithEvents NUM_insem As System.Windows.Forms.TextBox
    Friend WithEvents FRA_patience2 As System.Windows.Forms.Panel
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_renum As System.Windows.Forms.MenuItem
    Friend WithEvents NUM_cbx_male As NumericTextBox
    Friend WithEvents CMD_right As System.Windows.Forms.Button
    Friend WithEvents CMD_left As System.Windows.Forms.Button
    Friend WithEvents CBX_male As System.Windows.Forms.ComboBox
    Friend WithEvents LBL_gestion_famille As System.Windows.Forms.Label
    Friend WithEvents LBL_gestion_famille2 As System.Windows.Forms.Label
    Friend WithEvents CMD_fermer As ButtonKeySensitive
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_entree
    Inherits System.Windows.Forms.Form

    Friend WithEvents DAT_date_naissance As DateTextBox
    Friend WithEvents NUM_cage As NumericTextBox
    Friend WithEvents NUM_salle As NumericTextBox
    Friend WithEvents NUM_batiment As NumericTextBox
    Friend WithEvents LBL_date_naissance As System.Windows.Forms.Label
    Friend WithEvents LBL_cage As System.Windows.Forms.Label
    Friend WithEvents LBL_salle As System.Windows.Forms.Label
    Friend WithEvents LBL_batiment As System.Windows.Forms.Label
    Friend WithEvents LBL_lapine As System.Windows.Forms.Label
    Friend WithEvents NUM_lapine As NumericTextBox
    Friend WithEvents CMD_supprimer As ButtonKeySensitive
    Friend WithEvents CMD_valider As ButtonKeySensitive
    Friend WithEvents CMD_quitter As ButtonKeySensitive
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents LBL_poids As System.Windows.Forms.Label
    Friend WithEvents NUM_poids As NumericTextBox
    Friend WithEvents CHK_inc_cage As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_inc_mere As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_noyau_GP As System.Windows.Forms.CheckBox

    Friend WithEvents MNU_entree As System.Windows.Forms.MainMenu

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.MNU_entree = New System.Windows.Forms.MainMenu
        Me.MNU_options = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.LBL_lapine = New System.Windows.Forms.Label
        Me.LBL_batiment = New System.Windows.Forms.Label
        Me.LBL_salle = New System.Windows.Forms.Label
        Me.LBL_cage = New System.Windows.Forms.Label
        Me.LBL_date_naissance = New System.Windows.Forms.Label
        Me.LBL_poids = New System.Windows.Forms.Label
        Me.CHK_inc_cage = New System.Windows.Forms.CheckBox
        Me.CHK_inc_mere = New System.Windows.Forms.CheckBox
        Me.CHK_noyau_GP = New System.Windows.Forms.CheckBox
        Me.NUM_poids = New TaltaTro.NumericTextBox
        Me.NUM_lapine = New TaltaTro.NumericTextBox
        Me.NUM_batiment = New TaltaTro.NumericTextBox
        Me.NUM_salle = New TaltaTro.NumericTextBox
        Me.NUM_cage = New TaltaTro.NumericTextBox
        Me.DAT_date_naissance = New TaltaTro.DateTextBox
        Me.CMD_valider = New TaltaTro.ButtonKeySensitive
        Me.CMD_supprimer = New TaltaTro.ButtonKeySensitive
        Me.CMD_quitter = New TaltaTro.ButtonKeySensitive
        Me.SuspendLayout()
        '
        'MNU_entree
        '
        Me.MNU_entree.MenuItems.Add(Me.MNU_options)
        '
        'MNU_options
        '
        Me.MNU_options.MenuItems.Add(Me.MNU_calculette)
        Me.MNU_options.Text = "&Options"
        '
        'MNU_calculette
        '
        Me.MNU_calculette.Text = "Calculette"
        '
        'LBL_lapine
        '
        Me.LBL_lapine.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_lapine.Location = New System.Drawing.Point(-42, 46)
        Me.LBL_lapine.Name = "LBL_lapine"
        Me.LBL_lapine.Size = New System.Drawing.Size(102, 20)
        Me.LBL_lapine.Text = "Mere :"
        Me.LBL_lapine.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_batiment
        '
        Me.LBL_batiment.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_batiment.Location = New System.Drawing.Point(111, 46)
        Me.LBL_batiment.Name = "LBL_batiment"
        Me.LBL_batiment.Size = New System.Drawing.Size(57, 20)
        Me.LBL_batiment.Text = "Bat :"
        Me.LBL_batiment.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_salle
        '
        Me.LBL_salle.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_salle.Location = New System.Drawing.Point(-42, 73)
        Me.LBL_salle.Name = "LBL_salle"
        Me.LBL_salle.Size = New System.Drawing.Size(102, 20)
        Me.LBL_salle.Text = "Salle :"
        Me.LBL_salle.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_cage
        '
        Me.LBL_cage.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_cage.Location = New System.Drawing.Point(66, 73)
        Me.LBL_cage.Name = "LBL_cage"
        Me.LBL_cage.Size = New System.Drawing.Size(102, 20)
        Me.LBL_cage.Text = "Cage :"
        Me.LBL_cage.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_date_naissance
        '
        Me.LBL_date_naissance.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_date_naissance.Location = New System.Drawing.Point(-42, 101)
        Me.LBL_date_naissance.Name = "LBL_date_naissance"
        Me.LBL_date_naissance.Size = New System.Drawing.Size(102, 20)
        Me.LBL_date_naissance.Text = "Date Nais. :"
        Me.LBL_date_naissance.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_poids
        '
        Me.LBL_poids.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_poids.Location = New System.Drawing.Point(127, 101)
        Me.LBL_poids.Name = "LBL_poids"
        Me.LBL_poids.Size = New System.Drawing.Size(55, 20)
        Me.LBL_poids.Text = "Poids :"
        Me.LBL_poids.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CHK_inc_cage
        '
        Me.CHK_inc_cage.Location = New System.Drawing.Point(28, 0)
        Me.CHK_inc_cage.Name = "CHK_inc_cage"
        Me.CHK_inc_cage.Size = New System.Drawing.Size(188, 19)
        Me.CHK_inc_cage.TabIndex = 16
        Me.CHK_inc_cage.Text = "Incrémentation n° cage"
        '
        'CHK_inc_mere
        '
        Me.CHK_inc_mere.Location = New System.Drawing.Point(28, 20)
        Me.CHK_inc_mere.Name = "CHK_inc_mere"
        Me.CHK_inc_mere.Size = New System.Drawing.Size(188, 19)
        Me.CHK_inc_mere.TabIndex = 17
        Me.CHK_inc_mere.Text = "Incrémentation n° animal"
        '
        'CHK_noyau_GP
        '
        Me.CHK_noyau_GP.Location = New System.Drawing.Point(87, 128)
        Me.CHK_noyau_GP.Name = "CHK_noyau_GP"
        Me.CHK_noyau_GP.Size = New System.Drawing.Size(114, 20)
        Me.CHK_noyau_GP.TabIndex = 11
        Me.CHK_noyau_GP.Text = "Noyau GP"
        '
        'NUM_poids
        '
        Me.NUM_poids.Location = New System.Drawing.Point(187, 101)
        Me.NUM_poids.MaxValue = 0
        Me.NUM_poids.Name = "NUM_poids"
        Me.NUM_poids.Size = New System.Drawing.Size(50, 21)
        Me.NUM_poids.TabChar = Nothing
        Me.NUM_poids.TabIndex = 10
        '
        'NUM_lapine
        '
        Me.NUM_lapine.Location = New System.Drawing.Point(66, 45)
        Me.NUM_lapine.MaxLength = 8
        Me.NUM_lapine.MaxValue = 0
        Me.NUM_lapine.Name = "NUM_lapine"
        Me.NUM_lapine.Size = New System.Drawing.Size(77, 21)
        Me.NUM_lapine.TabChar = Nothing
        Me.NUM_lapine.TabIndex = 1
        '
        'NUM_batiment
        '
        Me.NUM_batiment.Location = New System.Drawing.Point(174, 45)
        Me.NUM_batiment.MaxValue = 0
        Me.NUM_batiment.Name = "NUM_batiment"
        Me.NUM_batiment.Size = New System.Drawing.Size(63, 21)
        Me.NUM_batiment.TabChar = Nothing
        Me.NUM_batiment.TabIndex = 3
        '
        'NUM_salle
        '
        Me.NUM_salle.Location = New System.Drawing.Point(66, 72)
        Me.NUM_salle.MaxValue = 0
        Me.NUM_salle.Name = "NUM_salle"
        Me.NUM_salle.Size = New System.Drawing.Size(63, 21)
        Me.NUM_salle.TabChar = Nothing
        Me.NUM_salle.TabIndex = 5
        '
        'NUM_cage
        '
        Me.NUM_cage.Location = New System.Drawing.Point(174, 73)
        Me.NUM_cage.MaxValue = 0
        Me.NUM_cage.Name = "NUM_cage"
        Me.NUM_cage.Size = New System.Drawing.Size(63, 21)
        Me.NUM_cage.TabChar = Nothing
        Me.NUM_cage.TabIndex = 7
        '
        'DAT_date_naissance
        '
        Me.DAT_date_naissance.Location = New System.Drawing.Point(66, 99)
        Me.DAT_date_naissance.MaxDate = New Date(CType(0, Long))
        Me.DAT_date_naissance.MaxValue = 0
        Me.DAT_date_naissance.Name = "DAT_date_naissance"
        Me.DAT_date_naissance.Size = New System.Drawing.Size(77, 21)
        Me.DAT_date_naissance.TabChar = New Char(0) {Global.Microsoft.VisualBasic.ChrW(47)}
        Me.DAT_date_naissance.TabIndex = 9
        '
        'CMD_valider
        '
        Me.CMD_valider.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_valider.Location = New System.Drawing.Point(3, 155)
        Me.CMD_valider.Name = "CMD_valider"
        Me.CMD_valider.Size = New System.Drawing.Size(72, 33)
        Me.CMD_valider.TabIndex = 12
        Me.CMD_valider.Text = "&Valider"
        Me.CMD_valider.Visible = False
        '
        'CMD_supprimer
        '
        Me.CMD_supprimer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_supprimer.Location = New System.Drawing.Point(87, 155)
        Me.CMD_supprimer.Name = "CMD_supprimer"
        Me.CMD_supprimer.Size = New System.Drawing.Size(72, 33)
        Me.CMD_supprimer.TabIndex = 13
        Me.CMD_supprimer.Text = "&Supprimer"
        '
        'CMD_quitter
        '
        Me.CMD_quitter.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_quitter.Location = New System.Drawing.Point(165, 155)
        Me.CMD_quitter.Name = "CMD_quitter"
        Me.CMD_quitter.Size = New System.Drawing.Size(72, 33)
        Me.CMD_quitter.TabIndex = 14
        Me.CMD_quitter.Text = "&Quitter"
        '
        'FRM_entree
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.CHK_noyau_GP)
        Me.Controls.Add(Me.CHK_inc_mere)
        Me.Controls.Add(Me.CHK_inc_cage)
        Me.Controls.Add(Me.NUM_poids)
        Me.Controls.Add(Me.LBL_lapine)
        Me.Controls.Add(Me.NUM_lapine)
        Me.Controls.Add(Me.LBL_batiment)
        Me.Controls.Add(Me.NUM_batiment)
        Me.Controls.Add(Me.LBL_salle)
        Me.Controls.Add(Me.NUM_salle)
        Me.Controls.Add(Me.LBL_cage)
        Me.Controls.Add(Me.NUM_cage)
        Me.Controls.Add(Me.LBL_date_naissance)
        Me.Controls.Add(Me.DAT_date_naissance)
        Me.Controls.Add(Me.CMD_valider)
        Me.Controls.Add(Me.CMD_supprimer)
        Me.Controls.Add(Me.CMD_quitter)
        Me.Controls.Add(Me.LBL_poids)
        Me.Menu = Me.MNU_entree
        Me.MinimizeBox = False
        Me.Name = "FRM_entree"
        Me.Text = "Entree cheptel"
        Me.ResumeLayout(False)

    End Sub
End Class

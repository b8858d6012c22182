Partial Class FRM_change_cage
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Peut être modifiée à l'aide du Concepteur Windows Form.  
    Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MNU_options = New System.Windows.Forms.MenuItem
        Me.MNU_fiche = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.LBL_lapine = New System.Windows.Forms.Label
        Me.LBL_salle = New System.Windows.Forms.Label
        Me.LBL_batiment = New System.Windows.Forms.Label
        Me.LBL_cage = New System.Windows.Forms.Label
        Me.LBL_date = New System.Windows.Forms.Label
        Me.LBL_code_barre = New System.Windows.Forms.Label
        Me.TBX_code_barre = New System.Windows.Forms.TextBox
        Me.NUM_lapine = New TaltaTro.NumericTextBox
        Me.NUM_batiment = New TaltaTro.NumericTextBox
        Me.NUM_salle = New TaltaTro.NumericTextBox
        Me.NUM_cage = New TaltaTro.NumericTextBox
        Me.DAT_changement = New TaltaTro.DateTextBox
        Me.CMD_valider = New TaltaTro.ButtonKeySensitive
        Me.CMD_supprimer = New TaltaTro.ButtonKeySensitive
        Me.CMD_quitter = New TaltaTro.ButtonKeySensitive
        Me.chkAuto = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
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
        Me.MNU_fiche.Checked = True
        Me.MNU_fiche.Text = "Fiche"
        '
        'MNU_calculette
        '
        Me.MNU_calculette.Text = "Calculette"
        '
        'LBL_lapine
        '
        Me.LBL_lapine.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_lapine.Location = New System.Drawing.Point(4, 32)
        Me.LBL_lapine.Name = "LBL_lapine"
        Me.LBL_lapine.Size = New System.Drawing.Size(84, 20)
        Me.LBL_lapine.Text = "Mere :"
        Me.LBL_lapine.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_salle
        '
        Me.LBL_salle.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_salle.Location = New System.Drawing.Point(97, 87)
        Me.LBL_salle.Name = "LBL_salle"
        Me.LBL_salle.Size = New System.Drawing.Size(84, 20)
        Me.LBL_salle.Text = "Salle :"
        Me.LBL_salle.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_batiment
        '
        Me.LBL_batiment.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_batiment.Location = New System.Drawing.Point(0, 86)
        Me.LBL_batiment.Name = "LBL_batiment"
        Me.LBL_batiment.Size = New System.Drawing.Size(84, 20)
        Me.LBL_batiment.Text = "Bat :"
        Me.LBL_batiment.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_cage
        '
        Me.LBL_cage.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_cage.Location = New System.Drawing.Point(4, 114)
        Me.LBL_cage.Name = "LBL_cage"
        Me.LBL_cage.Size = New System.Drawing.Size(84, 20)
        Me.LBL_cage.Text = "Cage :"
        Me.LBL_cage.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_date
        '
        Me.LBL_date.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_date.Location = New System.Drawing.Point(3, 6)
        Me.LBL_date.Name = "LBL_date"
        Me.LBL_date.Size = New System.Drawing.Size(84, 20)
        Me.LBL_date.Text = "Date :"
        Me.LBL_date.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_code_barre
        '
        Me.LBL_code_barre.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_code_barre.Location = New System.Drawing.Point(-6, 59)
        Me.LBL_code_barre.Name = "LBL_code_barre"
        Me.LBL_code_barre.Size = New System.Drawing.Size(90, 20)
        Me.LBL_code_barre.Text = "Code-barre :"
        Me.LBL_code_barre.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LBL_code_barre.Visible = False
        '
        'TBX_code_barre
        '
        Me.TBX_code_barre.Location = New System.Drawing.Point(93, 59)
        Me.TBX_code_barre.Name = "TBX_code_barre"
        Me.TBX_code_barre.Size = New System.Drawing.Size(113, 21)
        Me.TBX_code_barre.TabIndex = 2
        Me.TBX_code_barre.Visible = False
        '
        'NUM_lapine
        '
        Me.NUM_lapine.Location = New System.Drawing.Point(93, 32)
        Me.NUM_lapine.MaxLength = 8
        Me.NUM_lapine.MaxValue = CType(0, Long)
        Me.NUM_lapine.Name = "NUM_lapine"
        Me.NUM_lapine.Size = New System.Drawing.Size(59, 21)
        Me.NUM_lapine.TabChar = Nothing
        Me.NUM_lapine.TabIndex = 1
        '
        'NUM_batiment
        '
        Me.NUM_batiment.Location = New System.Drawing.Point(93, 86)
        Me.NUM_batiment.MaxValue = CType(0, Long)
        Me.NUM_batiment.Name = "NUM_batiment"
        Me.NUM_batiment.Size = New System.Drawing.Size(50, 21)
        Me.NUM_batiment.TabChar = Nothing
        Me.NUM_batiment.TabIndex = 3
        '
        'NUM_salle
        '
        Me.NUM_salle.Location = New System.Drawing.Point(187, 86)
        Me.NUM_salle.MaxValue = CType(0, Long)
        Me.NUM_salle.Name = "NUM_salle"
        Me.NUM_salle.Size = New System.Drawing.Size(50, 21)
        Me.NUM_salle.TabChar = Nothing
        Me.NUM_salle.TabIndex = 5
        '
        'NUM_cage
        '
        Me.NUM_cage.Location = New System.Drawing.Point(93, 113)
        Me.NUM_cage.MaxValue = CType(0, Long)
        Me.NUM_cage.Name = "NUM_cage"
        Me.NUM_cage.Size = New System.Drawing.Size(50, 21)
        Me.NUM_cage.TabChar = Nothing
        Me.NUM_cage.TabIndex = 7
        '
        'DAT_changement
        '
        Me.DAT_changement.Location = New System.Drawing.Point(93, 5)
        Me.DAT_changement.MaxDate = New Date(CType(0, Long))
        Me.DAT_changement.MaxValue = CType(0, Long)
        Me.DAT_changement.Name = "DAT_changement"
        Me.DAT_changement.Size = New System.Drawing.Size(78, 21)
        Me.DAT_changement.TabChar = New Char() {"/"c}
        Me.DAT_changement.TabIndex = 0
        '
        'CMD_valider
        '
        Me.CMD_valider.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_valider.Location = New System.Drawing.Point(4, 144)
        Me.CMD_valider.Name = "CMD_valider"
        Me.CMD_valider.Size = New System.Drawing.Size(69, 32)
        Me.CMD_valider.TabIndex = 10
        Me.CMD_valider.Text = "&Valider"
        Me.CMD_valider.Visible = False
        '
        'CMD_supprimer
        '
        Me.CMD_supprimer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_supprimer.Location = New System.Drawing.Point(79, 144)
        Me.CMD_supprimer.Name = "CMD_supprimer"
        Me.CMD_supprimer.Size = New System.Drawing.Size(83, 32)
        Me.CMD_supprimer.TabIndex = 11
        Me.CMD_supprimer.Text = "&Supprimer"
        Me.CMD_supprimer.Visible = False
        '
        'CMD_quitter
        '
        Me.CMD_quitter.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_quitter.Location = New System.Drawing.Point(168, 144)
        Me.CMD_quitter.Name = "CMD_quitter"
        Me.CMD_quitter.Size = New System.Drawing.Size(69, 32)
        Me.CMD_quitter.TabIndex = 12
        Me.CMD_quitter.Text = "&Quitter"
        '
        'chkAuto
        '
        Me.chkAuto.Location = New System.Drawing.Point(155, 116)
        Me.chkAuto.Name = "chkAuto"
        Me.chkAuto.Size = New System.Drawing.Size(81, 17)
        Me.chkAuto.TabIndex = 13
        Me.chkAuto.Text = "Auto"
        '
        'FRM_change_cage
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.chkAuto)
        Me.Controls.Add(Me.LBL_code_barre)
        Me.Controls.Add(Me.TBX_code_barre)
        Me.Controls.Add(Me.LBL_lapine)
        Me.Controls.Add(Me.NUM_lapine)
        Me.Controls.Add(Me.LBL_batiment)
        Me.Controls.Add(Me.NUM_batiment)
        Me.Controls.Add(Me.LBL_salle)
        Me.Controls.Add(Me.NUM_salle)
        Me.Controls.Add(Me.LBL_cage)
        Me.Controls.Add(Me.NUM_cage)
        Me.Controls.Add(Me.LBL_date)
        Me.Controls.Add(Me.DAT_changement)
        Me.Controls.Add(Me.CMD_valider)
        Me.Controls.Add(Me.CMD_supprimer)
        Me.Controls.Add(Me.CMD_quitter)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_change_cage"
        Me.Text = "Changement de cage"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CMD_supprimer As TaltaTro.ButtonKeySensitive
    Friend WithEvents NUM_lapine As TaltaTro.NumericTextBox
    Friend WithEvents NUM_salle As TaltaTro.NumericTextBox
    Friend WithEvents NUM_batiment As TaltaTro.NumericTextBox
    Friend WithEvents NUM_cage As TaltaTro.NumericTextBox
    Friend WithEvents LBL_lapine As System.Windows.Forms.Label
    Friend WithEvents LBL_salle As System.Windows.Forms.Label
    Friend WithEvents LBL_batiment As System.Windows.Forms.Label
    Friend WithEvents LBL_cage As System.Windows.Forms.Label
    Friend WithEvents LBL_date As System.Windows.Forms.Label
    Friend WithEvents DAT_changement As TaltaTro.DateTextBox
    Friend WithEvents CMD_valider As TaltaTro.ButtonKeySensitive
    Friend WithEvents CMD_quitter As TaltaTro.ButtonKeySensitive
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents LBL_code_barre As System.Windows.Forms.Label
    Friend WithEvents TBX_code_barre As System.Windows.Forms.TextBox
    Friend WithEvents chkAuto As System.Windows.Forms.CheckBox
    Friend WithEvents MNU_fiche As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
End Class

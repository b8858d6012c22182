Partial Class FRM_palpation
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Menu1 As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_chercher As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_fiche As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_cage As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_incident As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_sortie As System.Windows.Forms.MenuItem
    Friend WithEvents CHO_cause As System.Windows.Forms.ComboBox
    Friend WithEvents CHO_resultat As System.Windows.Forms.ComboBox
    Friend WithEvents CMD_allera As ButtonKeySensitive
    Friend WithEvents NUM_lapine As NumericTextBox
    Friend WithEvents LBL_patience As System.Windows.Forms.Label
    Friend WithEvents CMD_deplacer As ButtonKeySensitive
    Friend WithEvents CMD_precedent As ButtonKeySensitive
    Friend WithEvents CMD_suivant As ButtonKeySensitive
    Friend WithEvents FRA_patience As System.Windows.Forms.Panel
    Friend WithEvents NUM_male As NumericTextBox
    Friend WithEvents LBL_lapine As System.Windows.Forms.Label
    Friend WithEvents LBL_male As System.Windows.Forms.Label
    Friend WithEvents LBL_resultat As System.Windows.Forms.Label
    Friend WithEvents LBL_cause As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents LBL_titre_form As System.Windows.Forms.Label
    Friend WithEvents TBX_resultat As System.Windows.Forms.TextBox
    Friend WithEvents TBX_cause As System.Windows.Forms.TextBox
    Friend WithEvents CMD_resultat_left As System.Windows.Forms.Button
    Friend WithEvents CMD_cause_left As System.Windows.Forms.Button
    Friend WithEvents CMD_resultat_right As System.Windows.Forms.Button
    Friend WithEvents CMD_cause_right As System.Windows.Forms.Button
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_renum As System.Windows.Forms.MenuItem
    Friend WithEvents LBL_gestion_famille As System.Windows.Forms.Label
    Friend WithEvents CMD_fermer As ButtonKeySensitive
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.Menu1 = New System.Windows.Forms.MenuItem
        Me.MNU_chercher = New System.Windows.Forms.MenuItem
        Me.MNU_fiche = New System.Windows.Forms.MenuItem
        Me.MNU_cage = New System.Windows.Forms.MenuItem
        Me.MNU_incident = New System.Windows.Forms.MenuItem
        Me.MNU_sortie = New System.Windows.Forms.MenuItem
        Me.MNU_renum = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.CHO_cause = New System.Windows.Forms.ComboBox
        Me.CHO_resultat = New System.Windows.Forms.ComboBox
        Me.LBL_patience = New System.Windows.Forms.Label
        Me.FRA_patience = New System.Windows.Forms.Panel
        Me.LBL_lapine = New System.Windows.Forms.Label
        Me.LBL_male = New System.Windows.Forms.Label
        Me.LBL_resultat = New System.Windows.Forms.Label
        Me.LBL_cause = New System.Windows.Forms.Label
        Me.LBL_titre_form = New System.Windows.Forms.Label
        Me.TBX_resultat = New System.Windows.Forms.TextBox
        Me.TBX_cause = New System.Windows.Forms.TextBox
        Me.CMD_resultat_left = New System.Windows.Forms.Button
        Me.CMD_cause_left = New System.Windows.Forms.Button
        Me.CMD_resultat_right = New System.Windows.Forms.Button
        Me.CMD_cause_right = New System.Windows.Forms.Button
        Me.NUM_lapine = New NumericTextBox
        Me.NUM_male = New NumericTextBox
        Me.CMD_suivant = New ButtonKeySensitive
        Me.CMD_precedent = New ButtonKeySensitive
        Me.CMD_deplacer = New ButtonKeySensitive
        Me.CMD_allera = New ButtonKeySensitive
        Me.CMD_fermer = New ButtonKeySensitive
        Me.LBL_gestion_famille = New System.Windows.Forms.Label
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
        Me.Menu1.MenuItems.Add(Me.MNU_sortie)
        Me.Menu1.MenuItems.Add(Me.MNU_renum)
        Me.Menu1.MenuItems.Add(Me.MNU_calculette)
        Me.Menu1.Text = "&Options"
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
        'CHO_cause
        '
        Me.CHO_cause.Location = New System.Drawing.Point(68, 85)
        Me.CHO_cause.Name = "CHO_cause"
        Me.CHO_cause.Size = New System.Drawing.Size(169, 22)
        Me.CHO_cause.TabIndex = 16
        Me.CHO_cause.Visible = False
        '
        'CHO_resultat
        '
        Me.CHO_resultat.Location = New System.Drawing.Point(68, 57)
        Me.CHO_resultat.Name = "CHO_resultat"
        Me.CHO_resultat.Size = New System.Drawing.Size(169, 22)
        Me.CHO_resultat.TabIndex = 11
        Me.CHO_resultat.Visible = False
        '
        'LBL_patience
        '
        Me.LBL_patience.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_patience.Location = New System.Drawing.Point(3, 18)
        Me.LBL_patience.Name = "LBL_patience"
        Me.LBL_patience.Size = New System.Drawing.Size(231, 20)
        Me.LBL_patience.Text = "Patientez SVP..."
        Me.LBL_patience.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FRA_patience
        '
        Me.FRA_patience.Controls.Add(Me.LBL_patience)
        Me.FRA_patience.Location = New System.Drawing.Point(0, 211)
        Me.FRA_patience.Name = "FRA_patience"
        Me.FRA_patience.Size = New System.Drawing.Size(240, 50)
        '
        'LBL_lapine
        '
        Me.LBL_lapine.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_lapine.Location = New System.Drawing.Point(-8, 24)
        Me.LBL_lapine.Name = "LBL_lapine"
        Me.LBL_lapine.Size = New System.Drawing.Size(70, 20)
        Me.LBL_lapine.Text = "Mere :"
        Me.LBL_lapine.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_male
        '
        Me.LBL_male.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_male.Location = New System.Drawing.Point(116, 24)
        Me.LBL_male.Name = "LBL_male"
        Me.LBL_male.Size = New System.Drawing.Size(54, 20)
        Me.LBL_male.Text = "Male :"
        Me.LBL_male.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_resultat
        '
        Me.LBL_resultat.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_resultat.Location = New System.Drawing.Point(3, 58)
        Me.LBL_resultat.Name = "LBL_resultat"
        Me.LBL_resultat.Size = New System.Drawing.Size(59, 20)
        Me.LBL_resultat.Text = "Etat :"
        Me.LBL_resultat.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_cause
        '
        Me.LBL_cause.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_cause.Location = New System.Drawing.Point(3, 86)
        Me.LBL_cause.Name = "LBL_cause"
        Me.LBL_cause.Size = New System.Drawing.Size(59, 20)
        Me.LBL_cause.Text = "Cause :"
        Me.LBL_cause.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_titre_form
        '
        Me.LBL_titre_form.Location = New System.Drawing.Point(0, 0)
        Me.LBL_titre_form.Name = "LBL_titre_form"
        Me.LBL_titre_form.Size = New System.Drawing.Size(240, 20)
        Me.LBL_titre_form.Text = "[Titre Form]"
        Me.LBL_titre_form.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TBX_resultat
        '
        Me.TBX_resultat.Location = New System.Drawing.Point(85, 57)
        Me.TBX_resultat.Name = "TBX_resultat"
        Me.TBX_resultat.Size = New System.Drawing.Size(135, 21)
        Me.TBX_resultat.TabIndex = 10
        '
        'TBX_cause
        '
        Me.TBX_cause.Location = New System.Drawing.Point(85, 85)
        Me.TBX_cause.Name = "TBX_cause"
        Me.TBX_cause.Size = New System.Drawing.Size(135, 21)
        Me.TBX_cause.TabIndex = 15
        '
        'CMD_resultat_left
        '
        Me.CMD_resultat_left.Location = New System.Drawing.Point(68, 57)
        Me.CMD_resultat_left.Name = "CMD_resultat_left"
        Me.CMD_resultat_left.Size = New System.Drawing.Size(17, 21)
        Me.CMD_resultat_left.TabIndex = 1
        Me.CMD_resultat_left.Text = "<"
        '
        'CMD_cause_left
        '
        Me.CMD_cause_left.Location = New System.Drawing.Point(68, 85)
        Me.CMD_cause_left.Name = "CMD_cause_left"
        Me.CMD_cause_left.Size = New System.Drawing.Size(17, 21)
        Me.CMD_cause_left.TabIndex = 3
        Me.CMD_cause_left.Text = "<"
        '
        'CMD_resultat_right
        '
        Me.CMD_resultat_right.Location = New System.Drawing.Point(220, 57)
        Me.CMD_resultat_right.Name = "CMD_resultat_right"
        Me.CMD_resultat_right.Size = New System.Drawing.Size(17, 21)
        Me.CMD_resultat_right.TabIndex = 0
        Me.CMD_resultat_right.Text = ">"
        '
        'CMD_cause_right
        '
        Me.CMD_cause_right.Location = New System.Drawing.Point(220, 85)
        Me.CMD_cause_right.Name = "CMD_cause_right"
        Me.CMD_cause_right.Size = New System.Drawing.Size(17, 21)
        Me.CMD_cause_right.TabIndex = 2
        Me.CMD_cause_right.Text = ">"
        '
        'NUM_lapine
        '
        Me.NUM_lapine.Location = New System.Drawing.Point(68, 23)
        Me.NUM_lapine.MaxLength = 8
        Me.NUM_lapine.MaxValue = 0
        Me.NUM_lapine.Name = "NUM_lapine"
        Me.NUM_lapine.Size = New System.Drawing.Size(59, 21)
        Me.NUM_lapine.TabChar = Nothing
        Me.NUM_lapine.TabIndex = 6
        '
        'NUM_male
        '
        Me.NUM_male.Enabled = False
        Me.NUM_male.Location = New System.Drawing.Point(176, 23)
        Me.NUM_male.MaxLength = 8
        Me.NUM_male.MaxValue = 0
        Me.NUM_male.Name = "NUM_male"
        Me.NUM_male.Size = New System.Drawing.Size(61, 21)
        Me.NUM_male.TabChar = Nothing
        Me.NUM_male.TabIndex = 8
        '
        'CMD_suivant
        '
        Me.CMD_suivant.Location = New System.Drawing.Point(165, 137)
        Me.CMD_suivant.Name = "CMD_suivant"
        Me.CMD_suivant.Size = New System.Drawing.Size(72, 46)
        Me.CMD_suivant.TabIndex = 17
        Me.CMD_suivant.Text = ">"
        '
        'CMD_precedent
        '
        Me.CMD_precedent.Location = New System.Drawing.Point(3, 137)
        Me.CMD_precedent.Name = "CMD_precedent"
        Me.CMD_precedent.Size = New System.Drawing.Size(72, 46)
        Me.CMD_precedent.TabIndex = 18
        Me.CMD_precedent.Text = "<"
        '
        'CMD_deplacer
        '
        Me.CMD_deplacer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_deplacer.Location = New System.Drawing.Point(84, 137)
        Me.CMD_deplacer.Name = "CMD_deplacer"
        Me.CMD_deplacer.Size = New System.Drawing.Size(72, 20)
        Me.CMD_deplacer.TabIndex = 19
        Me.CMD_deplacer.Text = "&Deplacer"
        '
        'CMD_allera
        '
        Me.CMD_allera.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_allera.Location = New System.Drawing.Point(84, 163)
        Me.CMD_allera.Name = "CMD_allera"
        Me.CMD_allera.Size = New System.Drawing.Size(72, 20)
        Me.CMD_allera.TabIndex = 20
        Me.CMD_allera.Text = "&Aller a"
        '
        'CMD_fermer
        '
        Me.CMD_fermer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_fermer.Location = New System.Drawing.Point(84, 189)
        Me.CMD_fermer.Name = "CMD_fermer"
        Me.CMD_fermer.Size = New System.Drawing.Size(72, 20)
        Me.CMD_fermer.TabIndex = 21
        Me.CMD_fermer.Text = "&Quitter"
        '
        'LBL_gestion_famille
        '
        Me.LBL_gestion_famille.Location = New System.Drawing.Point(3, 114)
        Me.LBL_gestion_famille.Name = "LBL_gestion_famille"
        Me.LBL_gestion_famille.Size = New System.Drawing.Size(234, 20)
        Me.LBL_gestion_famille.Text = "[Gestion_famille]"
        Me.LBL_gestion_famille.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FRM_palpation
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.LBL_gestion_famille)
        Me.Controls.Add(Me.CMD_resultat_right)
        Me.Controls.Add(Me.CMD_resultat_left)
        Me.Controls.Add(Me.CMD_cause_right)
        Me.Controls.Add(Me.CMD_cause_left)
        Me.Controls.Add(Me.LBL_titre_form)
        Me.Controls.Add(Me.LBL_lapine)
        Me.Controls.Add(Me.NUM_lapine)
        Me.Controls.Add(Me.LBL_male)
        Me.Controls.Add(Me.NUM_male)
        Me.Controls.Add(Me.LBL_resultat)
        Me.Controls.Add(Me.TBX_resultat)
        Me.Controls.Add(Me.CHO_resultat)
        Me.Controls.Add(Me.FRA_patience)
        Me.Controls.Add(Me.LBL_cause)
        Me.Controls.Add(Me.TBX_cause)
        Me.Controls.Add(Me.CHO_cause)
        Me.Controls.Add(Me.CMD_suivant)
        Me.Controls.Add(Me.CMD_precedent)
        Me.Controls.Add(Me.CMD_deplacer)
        Me.Controls.Add(Me.CMD_allera)
        Me.Controls.Add(Me.CMD_fermer)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_palpation"
        Me.Text = "Palpation"
        Me.FRA_patience.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

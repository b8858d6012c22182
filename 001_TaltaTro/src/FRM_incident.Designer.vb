Partial Class FRM_incident
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

    End Sub

    Friend WithEvents CMD_supprimer As TaltaTro.ButtonKeySensitive
    Friend WithEvents CHO_incident As System.Windows.Forms.ComboBox
    Friend WithEvents CHO_plan As System.Windows.Forms.ComboBox
    Friend WithEvents DAT_incident As TaltaTro.DateTextBox
    Friend WithEvents NUM_lapine As TaltaTro.NumericTextBox
    Friend WithEvents NUM_qte As TaltaTro.NumericTextBox
    Friend WithEvents LBL_lapine As System.Windows.Forms.Label
    Friend WithEvents LBL_dat_incident As System.Windows.Forms.Label
    Friend WithEvents LBL_cho_incident As System.Windows.Forms.Label
    Friend WithEvents LBL_plan As System.Windows.Forms.Label
    Friend WithEvents LBL_qte As System.Windows.Forms.Label
    Friend WithEvents CMD_valider As TaltaTro.ButtonKeySensitive
    Friend WithEvents CMD_quitter As TaltaTro.ButtonKeySensitive
    Friend WithEvents CHO_operateur As System.Windows.Forms.ComboBox
    Friend WithEvents LBL_operateur As System.Windows.Forms.Label
    Friend WithEvents FRA_operateur As System.Windows.Forms.Panel
    Friend WithEvents CMD_incident_left As System.Windows.Forms.Button
    Friend WithEvents CMD_incident_right As System.Windows.Forms.Button
    Friend WithEvents TBX_incident As System.Windows.Forms.TextBox
    Friend WithEvents TBX_plan As System.Windows.Forms.TextBox
    Friend WithEvents CMD_plan_left As System.Windows.Forms.Button
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents CMD_plan_right As System.Windows.Forms.Button
    Friend WithEvents MNU_fiche As System.Windows.Forms.MenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.CHO_incident = New System.Windows.Forms.ComboBox
        Me.CHO_plan = New System.Windows.Forms.ComboBox
        Me.LBL_lapine = New System.Windows.Forms.Label
        Me.LBL_dat_incident = New System.Windows.Forms.Label
        Me.LBL_cho_incident = New System.Windows.Forms.Label
        Me.LBL_plan = New System.Windows.Forms.Label
        Me.LBL_qte = New System.Windows.Forms.Label
        Me.CHO_operateur = New System.Windows.Forms.ComboBox
        Me.LBL_operateur = New System.Windows.Forms.Label
        Me.FRA_operateur = New System.Windows.Forms.Panel
        Me.CMD_incident_left = New System.Windows.Forms.Button
        Me.CMD_incident_right = New System.Windows.Forms.Button
        Me.TBX_incident = New System.Windows.Forms.TextBox
        Me.TBX_plan = New System.Windows.Forms.TextBox
        Me.CMD_plan_left = New System.Windows.Forms.Button
        Me.CMD_plan_right = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MNU_options = New System.Windows.Forms.MenuItem
        Me.MNU_fiche = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.DAT_incident = New TaltaTro.DateTextBox
        Me.NUM_lapine = New TaltaTro.NumericTextBox
        Me.NUM_qte = New TaltaTro.NumericTextBox
        Me.CMD_valider = New TaltaTro.ButtonKeySensitive
        Me.CMD_supprimer = New TaltaTro.ButtonKeySensitive
        Me.CMD_quitter = New TaltaTro.ButtonKeySensitive
        Me.FRA_operateur.SuspendLayout()
        Me.SuspendLayout()
        '
        'CHO_incident
        '
        Me.CHO_incident.Location = New System.Drawing.Point(68, 66)
        Me.CHO_incident.Name = "CHO_incident"
        Me.CHO_incident.Size = New System.Drawing.Size(169, 22)
        Me.CHO_incident.TabIndex = 5
        Me.CHO_incident.Visible = False
        '
        'CHO_plan
        '
        Me.CHO_plan.Location = New System.Drawing.Point(68, 121)
        Me.CHO_plan.Name = "CHO_plan"
        Me.CHO_plan.Size = New System.Drawing.Size(169, 22)
        Me.CHO_plan.TabIndex = 10
        Me.CHO_plan.Visible = False
        '
        'LBL_lapine
        '
        Me.LBL_lapine.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_lapine.Location = New System.Drawing.Point(3, 40)
        Me.LBL_lapine.Name = "LBL_lapine"
        Me.LBL_lapine.Size = New System.Drawing.Size(62, 20)
        Me.LBL_lapine.Text = "Mere :"
        Me.LBL_lapine.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_dat_incident
        '
        Me.LBL_dat_incident.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_dat_incident.Location = New System.Drawing.Point(6, 13)
        Me.LBL_dat_incident.Name = "LBL_dat_incident"
        Me.LBL_dat_incident.Size = New System.Drawing.Size(59, 20)
        Me.LBL_dat_incident.Text = "Date :"
        Me.LBL_dat_incident.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_cho_incident
        '
        Me.LBL_cho_incident.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_cho_incident.Location = New System.Drawing.Point(3, 68)
        Me.LBL_cho_incident.Name = "LBL_cho_incident"
        Me.LBL_cho_incident.Size = New System.Drawing.Size(62, 20)
        Me.LBL_cho_incident.Text = "Incident :"
        Me.LBL_cho_incident.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_plan
        '
        Me.LBL_plan.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_plan.Location = New System.Drawing.Point(6, 123)
        Me.LBL_plan.Name = "LBL_plan"
        Me.LBL_plan.Size = New System.Drawing.Size(59, 20)
        Me.LBL_plan.Text = "Plan :"
        Me.LBL_plan.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_qte
        '
        Me.LBL_qte.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_qte.Location = New System.Drawing.Point(3, 95)
        Me.LBL_qte.Name = "LBL_qte"
        Me.LBL_qte.Size = New System.Drawing.Size(62, 20)
        Me.LBL_qte.Text = "Quantite :"
        Me.LBL_qte.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CHO_operateur
        '
        Me.CHO_operateur.Location = New System.Drawing.Point(148, 3)
        Me.CHO_operateur.Name = "CHO_operateur"
        Me.CHO_operateur.Size = New System.Drawing.Size(45, 22)
        Me.CHO_operateur.TabIndex = 1
        '
        'LBL_operateur
        '
        Me.LBL_operateur.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_operateur.Location = New System.Drawing.Point(42, 5)
        Me.LBL_operateur.Name = "LBL_operateur"
        Me.LBL_operateur.Size = New System.Drawing.Size(100, 20)
        Me.LBL_operateur.Text = "Operateur :"
        Me.LBL_operateur.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FRA_operateur
        '
        Me.FRA_operateur.Controls.Add(Me.LBL_operateur)
        Me.FRA_operateur.Controls.Add(Me.CHO_operateur)
        Me.FRA_operateur.Location = New System.Drawing.Point(3, 188)
        Me.FRA_operateur.Name = "FRA_operateur"
        Me.FRA_operateur.Size = New System.Drawing.Size(234, 39)
        '
        'CMD_incident_left
        '
        Me.CMD_incident_left.Location = New System.Drawing.Point(68, 66)
        Me.CMD_incident_left.Name = "CMD_incident_left"
        Me.CMD_incident_left.Size = New System.Drawing.Size(17, 21)
        Me.CMD_incident_left.TabIndex = 7
        Me.CMD_incident_left.TabStop = False
        Me.CMD_incident_left.Text = "<"
        '
        'CMD_incident_right
        '
        Me.CMD_incident_right.Location = New System.Drawing.Point(220, 66)
        Me.CMD_incident_right.Name = "CMD_incident_right"
        Me.CMD_incident_right.Size = New System.Drawing.Size(17, 21)
        Me.CMD_incident_right.TabIndex = 8
        Me.CMD_incident_right.TabStop = False
        Me.CMD_incident_right.Text = ">"
        '
        'TBX_incident
        '
        Me.TBX_incident.Location = New System.Drawing.Point(85, 66)
        Me.TBX_incident.Name = "TBX_incident"
        Me.TBX_incident.Size = New System.Drawing.Size(135, 21)
        Me.TBX_incident.TabIndex = 6
        '
        'TBX_plan
        '
        Me.TBX_plan.Location = New System.Drawing.Point(85, 122)
        Me.TBX_plan.Name = "TBX_plan"
        Me.TBX_plan.Size = New System.Drawing.Size(135, 21)
        Me.TBX_plan.TabIndex = 11
        '
        'CMD_plan_left
        '
        Me.CMD_plan_left.Location = New System.Drawing.Point(68, 121)
        Me.CMD_plan_left.Name = "CMD_plan_left"
        Me.CMD_plan_left.Size = New System.Drawing.Size(17, 21)
        Me.CMD_plan_left.TabIndex = 12
        Me.CMD_plan_left.TabStop = False
        Me.CMD_plan_left.Text = "<"
        '
        'CMD_plan_right
        '
        Me.CMD_plan_right.Location = New System.Drawing.Point(220, 121)
        Me.CMD_plan_right.Name = "CMD_plan_right"
        Me.CMD_plan_right.Size = New System.Drawing.Size(17, 21)
        Me.CMD_plan_right.TabIndex = 13
        Me.CMD_plan_right.TabStop = False
        Me.CMD_plan_right.Text = ">"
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
        'DAT_incident
        '
        Me.DAT_incident.Location = New System.Drawing.Point(68, 12)
        Me.DAT_incident.MaxDate = New Date(CType(0, Long))
        Me.DAT_incident.MaxValue = CType(0, Long)
        Me.DAT_incident.Name = "DAT_incident"
        Me.DAT_incident.Size = New System.Drawing.Size(77, 21)
        Me.DAT_incident.TabChar = New Char() {Global.Microsoft.VisualBasic.ChrW(47)}
        Me.DAT_incident.TabIndex = 2
        '
        'NUM_lapine
        '
        Me.NUM_lapine.Location = New System.Drawing.Point(68, 39)
        Me.NUM_lapine.MaxLength = 8
        Me.NUM_lapine.MaxValue = CType(0, Long)
        Me.NUM_lapine.Name = "NUM_lapine"
        Me.NUM_lapine.Size = New System.Drawing.Size(63, 21)
        Me.NUM_lapine.TabChar = Nothing
        Me.NUM_lapine.TabIndex = 4
        '
        'NUM_qte
        '
        Me.NUM_qte.Location = New System.Drawing.Point(68, 94)
        Me.NUM_qte.MaxValue = CType(0, Long)
        Me.NUM_qte.Name = "NUM_qte"
        Me.NUM_qte.Size = New System.Drawing.Size(50, 21)
        Me.NUM_qte.TabChar = Nothing
        Me.NUM_qte.TabIndex = 9
        '
        'CMD_valider
        '
        Me.CMD_valider.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_valider.Location = New System.Drawing.Point(3, 149)
        Me.CMD_valider.Name = "CMD_valider"
        Me.CMD_valider.Size = New System.Drawing.Size(72, 33)
        Me.CMD_valider.TabIndex = 14
        Me.CMD_valider.Text = "&Valider"
        Me.CMD_valider.Visible = False
        '
        'CMD_supprimer
        '
        Me.CMD_supprimer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_supprimer.Location = New System.Drawing.Point(81, 149)
        Me.CMD_supprimer.Name = "CMD_supprimer"
        Me.CMD_supprimer.Size = New System.Drawing.Size(78, 33)
        Me.CMD_supprimer.TabIndex = 15
        Me.CMD_supprimer.Text = "&Supprimer"
        '
        'CMD_quitter
        '
        Me.CMD_quitter.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_quitter.Location = New System.Drawing.Point(165, 149)
        Me.CMD_quitter.Name = "CMD_quitter"
        Me.CMD_quitter.Size = New System.Drawing.Size(72, 33)
        Me.CMD_quitter.TabIndex = 16
        Me.CMD_quitter.Text = "&Quitter"
        '
        'FRM_incident
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.FRA_operateur)
        Me.Controls.Add(Me.LBL_dat_incident)
        Me.Controls.Add(Me.DAT_incident)
        Me.Controls.Add(Me.LBL_lapine)
        Me.Controls.Add(Me.NUM_lapine)
        Me.Controls.Add(Me.LBL_cho_incident)
        Me.Controls.Add(Me.TBX_incident)
        Me.Controls.Add(Me.LBL_qte)
        Me.Controls.Add(Me.NUM_qte)
        Me.Controls.Add(Me.LBL_plan)
        Me.Controls.Add(Me.TBX_plan)
        Me.Controls.Add(Me.CMD_valider)
        Me.Controls.Add(Me.CMD_supprimer)
        Me.Controls.Add(Me.CMD_quitter)
        Me.Controls.Add(Me.CMD_incident_right)
        Me.Controls.Add(Me.CMD_incident_left)
        Me.Controls.Add(Me.CMD_plan_right)
        Me.Controls.Add(Me.CMD_plan_left)
        Me.Controls.Add(Me.CHO_incident)
        Me.Controls.Add(Me.CHO_plan)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_incident"
        Me.Text = "Incident"
        Me.FRA_operateur.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

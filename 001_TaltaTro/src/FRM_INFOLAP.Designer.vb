Partial Public Class FRM_infolap
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents CMD_quitter As ButtonKeySensitive
    Friend WithEvents NUM_cage As NumericTextBox
    Friend WithEvents NUM_salle As NumericTextBox
    Friend WithEvents DAT_date_sortie As DateTextBox
    Friend WithEvents TXT_sortie As System.Windows.Forms.TextBox
    Friend WithEvents TXT_incident As System.Windows.Forms.TextBox
    Friend WithEvents LBL_cage As System.Windows.Forms.Label
    Friend WithEvents LBL_salle As System.Windows.Forms.Label
    Friend WithEvents LBL_date_sortie As System.Windows.Forms.Label
    Friend WithEvents LBL_sortie As System.Windows.Forms.Label
    Friend WithEvents LBL_date_incident As System.Windows.Forms.Label
    Friend WithEvents LBL_incident As System.Windows.Forms.Label
    Friend WithEvents MNU_sortie As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_incident As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_cage As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_actions As System.Windows.Forms.MenuItem
    Friend WithEvents LBL_titre_form As System.Windows.Forms.Label
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents LBL_poids_intro As System.Windows.Forms.Label
    Friend WithEvents TXT_poids_intro As NumericTextBox
    Friend WithEvents LBL_no_mere As System.Windows.Forms.Label
    Friend WithEvents LBL_age As System.Windows.Forms.Label
    Friend WithEvents TBX_incident As System.Windows.Forms.TextBox
    Friend WithEvents CMD_incident_right As System.Windows.Forms.Button
    Friend WithEvents CMD_incident_left As System.Windows.Forms.Button
    Friend WithEvents CHO_incident As System.Windows.Forms.ComboBox
    Friend WithEvents LBL_souche As System.Windows.Forms.Label
    Friend WithEvents TXT_souche As System.Windows.Forms.TextBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        MainMenu1 = New System.Windows.Forms.MainMenu
        MNU_actions = New System.Windows.Forms.MenuItem
        MNU_cage = New System.Windows.Forms.MenuItem
        MNU_incident = New System.Windows.Forms.MenuItem
        MNU_sortie = New System.Windows.Forms.MenuItem
        MNU_options = New System.Windows.Forms.MenuItem
        MNU_calculette = New System.Windows.Forms.MenuItem
        TXT_sortie = New System.Windows.Forms.TextBox
        TXT_incident = New System.Windows.Forms.TextBox
        LBL_cage = New System.Windows.Forms.Label
        LBL_salle = New System.Windows.Forms.Label
        LBL_date_sortie = New System.Windows.Forms.Label
        LBL_sortie = New System.Windows.Forms.Label
        LBL_date_incident = New System.Windows.Forms.Label
        LBL_incident = New System.Windows.Forms.Label
        LBL_titre_form = New System.Windows.Forms.Label
        LBL_poids_intro = New System.Windows.Forms.Label
        LBL_no_mere = New System.Windows.Forms.Label
        LBL_age = New System.Windows.Forms.Label
        TBX_incident = New System.Windows.Forms.TextBox
        CMD_incident_right = New System.Windows.Forms.Button
        CMD_incident_left = New System.Windows.Forms.Button
        CHO_incident = New System.Windows.Forms.ComboBox
        TXT_poids_intro = New TaltaTro.NumericTextBox
        NUM_cage = New TaltaTro.NumericTextBox
        NUM_salle = New TaltaTro.NumericTextBox
        DAT_date_sortie = New TaltaTro.DateTextBox
        CMD_quitter = New TaltaTro.ButtonKeySensitive
        LBL_souche = New System.Windows.Forms.Label
        TXT_souche = New System.Windows.Forms.TextBox
        SuspendLayout()
        '
        'MainMenu1
        '
        MainMenu1.MenuItems.Add(MNU_actions)
        MainMenu1.MenuItems.Add(MNU_options)
        '
        'MNU_actions
        '
        MNU_actions.MenuItems.Add(MNU_cage)
        MNU_actions.MenuItems.Add(MNU_incident)
        MNU_actions.MenuItems.Add(MNU_sortie)
        MNU_actions.Text = "Actions"
        '
        'MNU_cage
        '
        MNU_cage.Text = "Changement cage"
        '
        'MNU_incident
        '
        MNU_incident.Text = "Incident"
        '
        'MNU_sortie
        '
        MNU_sortie.Text = "Sortie"
        '
        'MNU_options
        '
        MNU_options.MenuItems.Add(MNU_calculette)
        MNU_options.Text = "Options"
        '
        'MNU_calculette
        '
        MNU_calculette.Text = "Calculette"
        '
        'TXT_sortie
        '
        TXT_sortie.Location = New System.Drawing.Point(93, 107)
        TXT_sortie.Name = "TXT_sortie"
        TXT_sortie.Size = New System.Drawing.Size(100, 21)
        TXT_sortie.TabIndex = 8
        '
        'TXT_incident
        '
        TXT_incident.Location = New System.Drawing.Point(65, 159)
        TXT_incident.Name = "TXT_incident"
        TXT_incident.Size = New System.Drawing.Size(161, 21)
        TXT_incident.TabIndex = 12
        '
        'LBL_cage
        '
        LBL_cage.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        LBL_cage.Location = New System.Drawing.Point(4, 26)
        LBL_cage.Name = "LBL_cage"
        LBL_cage.Size = New System.Drawing.Size(55, 20)
        LBL_cage.Text = "Cage :"
        LBL_cage.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_salle
        '
        LBL_salle.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        LBL_salle.Location = New System.Drawing.Point(117, 27)
        LBL_salle.Name = "LBL_salle"
        LBL_salle.Size = New System.Drawing.Size(53, 20)
        LBL_salle.Text = "Salle :"
        LBL_salle.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_date_sortie
        '
        LBL_date_sortie.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        LBL_date_sortie.Location = New System.Drawing.Point(9, 80)
        LBL_date_sortie.Name = "LBL_date_sortie"
        LBL_date_sortie.Size = New System.Drawing.Size(78, 20)
        LBL_date_sortie.Text = "Date sortie :"
        LBL_date_sortie.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_sortie
        '
        LBL_sortie.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        LBL_sortie.Location = New System.Drawing.Point(9, 107)
        LBL_sortie.Name = "LBL_sortie"
        LBL_sortie.Size = New System.Drawing.Size(78, 20)
        LBL_sortie.Text = "Cause :"
        LBL_sortie.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_date_incident
        '
        LBL_date_incident.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        LBL_date_incident.Location = New System.Drawing.Point(0, 132)
        LBL_date_incident.Name = "LBL_date_incident"
        LBL_date_incident.Size = New System.Drawing.Size(87, 20)
        LBL_date_incident.Text = "Incident le :"
        LBL_date_incident.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_incident
        '
        LBL_incident.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        LBL_incident.Location = New System.Drawing.Point(0, 159)
        LBL_incident.Name = "LBL_incident"
        LBL_incident.Size = New System.Drawing.Size(59, 20)
        LBL_incident.Text = "Cause :"
        LBL_incident.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_titre_form
        '
        LBL_titre_form.Location = New System.Drawing.Point(0, 3)
        LBL_titre_form.Name = "LBL_titre_form"
        LBL_titre_form.Size = New System.Drawing.Size(87, 20)
        LBL_titre_form.Text = "[TITRE_FORM]"
        LBL_titre_form.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_poids_intro
        '
        LBL_poids_intro.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        LBL_poids_intro.Location = New System.Drawing.Point(-7, 51)
        LBL_poids_intro.Name = "LBL_poids_intro"
        LBL_poids_intro.Size = New System.Drawing.Size(66, 20)
        LBL_poids_intro.Text = "Pds intro :"
        LBL_poids_intro.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_no_mere
        '
        LBL_no_mere.Location = New System.Drawing.Point(93, 3)
        LBL_no_mere.Name = "LBL_no_mere"
        LBL_no_mere.Size = New System.Drawing.Size(80, 20)
        LBL_no_mere.Text = "NO MERE"
        '
        'LBL_age
        '
        LBL_age.Location = New System.Drawing.Point(183, 3)
        LBL_age.Name = "LBL_age"
        LBL_age.Size = New System.Drawing.Size(57, 20)
        LBL_age.Text = "AGE"
        '
        'TBX_incident
        '
        TBX_incident.Location = New System.Drawing.Point(117, 131)
        TBX_incident.Name = "TBX_incident"
        TBX_incident.Size = New System.Drawing.Size(100, 21)
        TBX_incident.TabIndex = 27
        '
        'CMD_incident_right
        '
        CMD_incident_right.Location = New System.Drawing.Point(219, 132)
        CMD_incident_right.Name = "CMD_incident_right"
        CMD_incident_right.Size = New System.Drawing.Size(17, 21)
        CMD_incident_right.TabIndex = 29
        CMD_incident_right.TabStop = False
        CMD_incident_right.Text = ">"
        '
        'CMD_incident_left
        '
        CMD_incident_left.Location = New System.Drawing.Point(98, 132)
        CMD_incident_left.Name = "CMD_incident_left"
        CMD_incident_left.Size = New System.Drawing.Size(17, 21)
        CMD_incident_left.TabIndex = 28
        CMD_incident_left.TabStop = False
        CMD_incident_left.Text = "<"
        '
        'CHO_incident
        '
        CHO_incident.Location = New System.Drawing.Point(117, 131)
        CHO_incident.Name = "CHO_incident"
        CHO_incident.Size = New System.Drawing.Size(100, 22)
        CHO_incident.TabIndex = 26
        CHO_incident.Visible = False
        '
        'TXT_poids_intro
        '
        TXT_poids_intro.Enabled = False
        TXT_poids_intro.Location = New System.Drawing.Point(65, 50)
        TXT_poids_intro.MaxValue = CType(0, Long)
        TXT_poids_intro.Name = "TXT_poids_intro"
        TXT_poids_intro.Size = New System.Drawing.Size(50, 21)
        TXT_poids_intro.TabChar = Nothing
        TXT_poids_intro.TabIndex = 17
        '
        'NUM_cage
        '
        NUM_cage.Location = New System.Drawing.Point(65, 26)
        NUM_cage.MaxValue = CType(0, Long)
        NUM_cage.Name = "NUM_cage"
        NUM_cage.Size = New System.Drawing.Size(50, 21)
        NUM_cage.TabChar = Nothing
        NUM_cage.TabIndex = 2
        '
        'NUM_salle
        '
        NUM_salle.Location = New System.Drawing.Point(173, 26)
        NUM_salle.MaxValue = CType(0, Long)
        NUM_salle.Name = "NUM_salle"
        NUM_salle.Size = New System.Drawing.Size(50, 21)
        NUM_salle.TabChar = Nothing
        NUM_salle.TabIndex = 4
        '
        'DAT_date_sortie
        '
        DAT_date_sortie.Location = New System.Drawing.Point(93, 80)
        DAT_date_sortie.MaxDate = New Date(CType(0, Long))
        DAT_date_sortie.MaxValue = CType(0, Long)
        DAT_date_sortie.Name = "DAT_date_sortie"
        DAT_date_sortie.Size = New System.Drawing.Size(100, 21)
        DAT_date_sortie.TabChar = New Char() {Global.Microsoft.VisualBasic.ChrW(47)}
        DAT_date_sortie.TabIndex = 6
        '
        'CMD_quitter
        '
        CMD_quitter.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        CMD_quitter.Location = New System.Drawing.Point(93, 186)
        CMD_quitter.Name = "CMD_quitter"
        CMD_quitter.Size = New System.Drawing.Size(72, 29)
        CMD_quitter.TabIndex = 13
        CMD_quitter.Text = "Quitter"
        '
        'LBL_souche
        '
        LBL_souche.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        LBL_souche.Location = New System.Drawing.Point(117, 51)
        LBL_souche.Name = "LBL_souche"
        LBL_souche.Size = New System.Drawing.Size(53, 20)
        LBL_souche.Text = "Souche :"
        LBL_souche.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TXT_souche
        '
        TXT_souche.Location = New System.Drawing.Point(173, 50)
        TXT_souche.Name = "TXT_souche"
        TXT_souche.Size = New System.Drawing.Size(67, 21)
        TXT_souche.TabIndex = 42
        '
        'FRM_infolap
        '
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        ClientSize = New System.Drawing.Size(240, 268)
        Controls.Add(TXT_souche)
        Controls.Add(TBX_incident)
        Controls.Add(CMD_incident_right)
        Controls.Add(CMD_incident_left)
        Controls.Add(CHO_incident)
        Controls.Add(LBL_age)
        Controls.Add(LBL_no_mere)
        Controls.Add(TXT_poids_intro)
        Controls.Add(LBL_poids_intro)
        Controls.Add(LBL_titre_form)
        Controls.Add(LBL_cage)
        Controls.Add(NUM_cage)
        Controls.Add(LBL_salle)
        Controls.Add(NUM_salle)
        Controls.Add(LBL_date_sortie)
        Controls.Add(DAT_date_sortie)
        Controls.Add(LBL_sortie)
        Controls.Add(TXT_sortie)
        Controls.Add(LBL_date_incident)
        Controls.Add(LBL_incident)
        Controls.Add(TXT_incident)
        Controls.Add(CMD_quitter)
        Controls.Add(LBL_souche)
        Menu = MainMenu1
        MinimizeBox = False
        Name = "FRM_infolap"
        Text = "Fiche mere"
        ResumeLayout(False)

    End Sub

End Class

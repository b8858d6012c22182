Partial Class FRM_saisie_mise_bas
    Inherits System.Windows.Forms.Form

    'La méthode substituée Dispose du formulaire pour nettoyer la liste des composants.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Friend WithEvents Menu1 As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_portee As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_chercher As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_fiche As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_cage As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_incident As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_pesee As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_sortie As System.Windows.Forms.MenuItem
    Friend WithEvents CMD_allera As TaltaTro.ButtonKeySensitive
    Friend WithEvents CMD_deplacer As TaltaTro.ButtonKeySensitive
    Friend WithEvents CMD_precedent As TaltaTro.ButtonKeySensitive
    Friend WithEvents CMD_suivant As TaltaTro.ButtonKeySensitive
    Friend WithEvents DAT_date_mb As TaltaTro.DateTextBox
    Friend WithEvents NUM_adoptes As TaltaTro.NumericTextBox
    Friend WithEvents NUM_ecr1j As TaltaTro.NumericTextBox
    Friend WithEvents NUM_elimines_mise_bas As TaltaTro.NumericTextBox
    Friend WithEvents NUM_lapine As TaltaTro.NumericTextBox
    Friend WithEvents NUM_momifies As TaltaTro.NumericTextBox
    Friend WithEvents NUM_morts1j As TaltaTro.NumericTextBox
    Friend WithEvents NUM_nb_eleves As TaltaTro.NumericTextBox
    Friend WithEvents NUM_nb_morts As TaltaTro.NumericTextBox
    Friend WithEvents NUM_nb_vifs As TaltaTro.NumericTextBox
    Friend WithEvents NUM_passes As TaltaTro.NumericTextBox
    Friend WithEvents NUM_splay_leg As TaltaTro.NumericTextBox
    Friend WithEvents NUM_vendus As TaltaTro.NumericTextBox
    Friend WithEvents LBL_date_mb As System.Windows.Forms.Label
    Friend WithEvents LBL_adoptes As System.Windows.Forms.Label
    Friend WithEvents LBL_ecr1j As System.Windows.Forms.Label
    Friend WithEvents LBL_elimines_mise_bas As System.Windows.Forms.Label
    Friend WithEvents LBL_lapine As System.Windows.Forms.Label
    Friend WithEvents LBL_momifies As System.Windows.Forms.Label
    Friend WithEvents LBL_nb_morts As System.Windows.Forms.Label
    Friend WithEvents LBL_morts1j As System.Windows.Forms.Label
    Friend WithEvents LBL_nb_eleves As System.Windows.Forms.Label
    Friend WithEvents LBL_nb_vifs As System.Windows.Forms.Label
    Friend WithEvents LBL_passes As System.Windows.Forms.Label
    Friend WithEvents LBL_splay_leg As System.Windows.Forms.Label
    Friend WithEvents LBL_vendus As System.Windows.Forms.Label
    Friend WithEvents FRA_patience As System.Windows.Forms.Panel
    Friend WithEvents LBL_patience As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents LBL_titre_form As System.Windows.Forms.Label
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_renum As System.Windows.Forms.MenuItem
    Friend WithEvents LBL_gestion_famille As System.Windows.Forms.Label
    Friend WithEvents BUT_fermer As TaltaTro.ButtonKeySensitive
    'NOTE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.Menu1 = New System.Windows.Forms.MenuItem
        Me.MNU_portee = New System.Windows.Forms.MenuItem
        Me.MNU_chercher = New System.Windows.Forms.MenuItem
        Me.MNU_fiche = New System.Windows.Forms.MenuItem
        Me.MNU_cage = New System.Windows.Forms.MenuItem
        Me.MNU_incident = New System.Windows.Forms.MenuItem
        Me.MNU_pesee = New System.Windows.Forms.MenuItem
        Me.MNU_sortie = New System.Windows.Forms.MenuItem
        Me.MNU_renum = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.LBL_date_mb = New System.Windows.Forms.Label
        Me.LBL_adoptes = New System.Windows.Forms.Label
        Me.LBL_ecr1j = New System.Windows.Forms.Label
        Me.LBL_elimines_mise_bas = New System.Windows.Forms.Label
        Me.LBL_lapine = New System.Windows.Forms.Label
        Me.LBL_momifies = New System.Windows.Forms.Label
        Me.LBL_nb_morts = New System.Windows.Forms.Label
        Me.LBL_morts1j = New System.Windows.Forms.Label
        Me.LBL_nb_eleves = New System.Windows.Forms.Label
        Me.LBL_nb_vifs = New System.Windows.Forms.Label
        Me.LBL_passes = New System.Windows.Forms.Label
        Me.LBL_splay_leg = New System.Windows.Forms.Label
        Me.LBL_vendus = New System.Windows.Forms.Label
        Me.FRA_patience = New System.Windows.Forms.Panel
        Me.LBL_patience = New System.Windows.Forms.Label
        Me.LBL_titre_form = New System.Windows.Forms.Label
        Me.LBL_gestion_famille = New System.Windows.Forms.Label
        Me.NUM_lapine = New TaltaTro.NumericTextBox
        Me.NUM_nb_vifs = New TaltaTro.NumericTextBox
        Me.NUM_nb_morts = New TaltaTro.NumericTextBox
        Me.NUM_elimines_mise_bas = New TaltaTro.NumericTextBox
        Me.NUM_adoptes = New TaltaTro.NumericTextBox
        Me.NUM_passes = New TaltaTro.NumericTextBox
        Me.NUM_vendus = New TaltaTro.NumericTextBox
        Me.NUM_morts1j = New TaltaTro.NumericTextBox
        Me.NUM_ecr1j = New TaltaTro.NumericTextBox
        Me.NUM_momifies = New TaltaTro.NumericTextBox
        Me.NUM_splay_leg = New TaltaTro.NumericTextBox
        Me.NUM_nb_eleves = New TaltaTro.NumericTextBox
        Me.DAT_date_mb = New TaltaTro.DateTextBox
        Me.CMD_suivant = New TaltaTro.ButtonKeySensitive
        Me.CMD_precedent = New TaltaTro.ButtonKeySensitive
        Me.CMD_deplacer = New TaltaTro.ButtonKeySensitive
        Me.CMD_allera = New TaltaTro.ButtonKeySensitive
        Me.BUT_fermer = New TaltaTro.ButtonKeySensitive
        Me.FRA_patience.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.Menu1)
        '
        'Menu1
        '
        Me.Menu1.MenuItems.Add(Me.MNU_portee)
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
        'MNU_portee
        '
        Me.MNU_portee.Text = "Portee"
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
        Me.MNU_pesee.Enabled = False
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
        'LBL_date_mb
        '
        Me.LBL_date_mb.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_date_mb.Location = New System.Drawing.Point(-1, 19)
        Me.LBL_date_mb.Name = "LBL_date_mb"
        Me.LBL_date_mb.Size = New System.Drawing.Size(53, 20)
        Me.LBL_date_mb.Text = "Date :"
        Me.LBL_date_mb.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_adoptes
        '
        Me.LBL_adoptes.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_adoptes.Location = New System.Drawing.Point(119, 46)
        Me.LBL_adoptes.Name = "LBL_adoptes"
        Me.LBL_adoptes.Size = New System.Drawing.Size(87, 20)
        Me.LBL_adoptes.Text = "Adoptes :"
        Me.LBL_adoptes.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_ecr1j
        '
        Me.LBL_ecr1j.Location = New System.Drawing.Point(137, 46)
        Me.LBL_ecr1j.Name = "LBL_ecr1j"
        Me.LBL_ecr1j.Size = New System.Drawing.Size(63, 20)
        Me.LBL_ecr1j.Text = "Ov 1j: "
        Me.LBL_ecr1j.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_elimines_mise_bas
        '
        Me.LBL_elimines_mise_bas.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_elimines_mise_bas.Location = New System.Drawing.Point(-7, 127)
        Me.LBL_elimines_mise_bas.Name = "LBL_elimines_mise_bas"
        Me.LBL_elimines_mise_bas.Size = New System.Drawing.Size(83, 20)
        Me.LBL_elimines_mise_bas.Text = "Elimines : "
        Me.LBL_elimines_mise_bas.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_lapine
        '
        Me.LBL_lapine.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_lapine.Location = New System.Drawing.Point(-31, 46)
        Me.LBL_lapine.Name = "LBL_lapine"
        Me.LBL_lapine.Size = New System.Drawing.Size(83, 20)
        Me.LBL_lapine.Text = "Mere :"
        Me.LBL_lapine.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_momifies
        '
        Me.LBL_momifies.Location = New System.Drawing.Point(137, 73)
        Me.LBL_momifies.Name = "LBL_momifies"
        Me.LBL_momifies.Size = New System.Drawing.Size(63, 20)
        Me.LBL_momifies.Text = "Mom: "
        Me.LBL_momifies.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_nb_morts
        '
        Me.LBL_nb_morts.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_nb_morts.Location = New System.Drawing.Point(-4, 100)
        Me.LBL_nb_morts.Name = "LBL_nb_morts"
        Me.LBL_nb_morts.Size = New System.Drawing.Size(80, 20)
        Me.LBL_nb_morts.Text = "Morts :"
        Me.LBL_nb_morts.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_morts1j
        '
        Me.LBL_morts1j.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_morts1j.Location = New System.Drawing.Point(143, 19)
        Me.LBL_morts1j.Name = "LBL_morts1j"
        Me.LBL_morts1j.Size = New System.Drawing.Size(63, 20)
        Me.LBL_morts1j.Text = "Morts1j :"
        Me.LBL_morts1j.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_nb_eleves
        '
        Me.LBL_nb_eleves.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_nb_eleves.Location = New System.Drawing.Point(113, 127)
        Me.LBL_nb_eleves.Name = "LBL_nb_eleves"
        Me.LBL_nb_eleves.Size = New System.Drawing.Size(93, 20)
        Me.LBL_nb_eleves.Text = "Eleves :"
        Me.LBL_nb_eleves.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_nb_vifs
        '
        Me.LBL_nb_vifs.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_nb_vifs.Location = New System.Drawing.Point(-7, 74)
        Me.LBL_nb_vifs.Name = "LBL_nb_vifs"
        Me.LBL_nb_vifs.Size = New System.Drawing.Size(83, 20)
        Me.LBL_nb_vifs.Text = "Vifs :"
        Me.LBL_nb_vifs.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_passes
        '
        Me.LBL_passes.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_passes.Location = New System.Drawing.Point(113, 73)
        Me.LBL_passes.Name = "LBL_passes"
        Me.LBL_passes.Size = New System.Drawing.Size(93, 20)
        Me.LBL_passes.Text = "Passes: "
        Me.LBL_passes.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_splay_leg
        '
        Me.LBL_splay_leg.Location = New System.Drawing.Point(137, 100)
        Me.LBL_splay_leg.Name = "LBL_splay_leg"
        Me.LBL_splay_leg.Size = New System.Drawing.Size(63, 20)
        Me.LBL_splay_leg.Text = "W: "
        Me.LBL_splay_leg.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_vendus
        '
        Me.LBL_vendus.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_vendus.Location = New System.Drawing.Point(113, 100)
        Me.LBL_vendus.Name = "LBL_vendus"
        Me.LBL_vendus.Size = New System.Drawing.Size(93, 20)
        Me.LBL_vendus.Text = "Vendus: "
        Me.LBL_vendus.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FRA_patience
        '
        Me.FRA_patience.Controls.Add(Me.LBL_patience)
        Me.FRA_patience.Location = New System.Drawing.Point(50, 236)
        Me.FRA_patience.Name = "FRA_patience"
        Me.FRA_patience.Size = New System.Drawing.Size(140, 29)
        '
        'LBL_patience
        '
        Me.LBL_patience.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_patience.Location = New System.Drawing.Point(3, 9)
        Me.LBL_patience.Name = "LBL_patience"
        Me.LBL_patience.Size = New System.Drawing.Size(134, 23)
        Me.LBL_patience.Text = "Patientez SVP..."
        Me.LBL_patience.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LBL_titre_form
        '
        Me.LBL_titre_form.Location = New System.Drawing.Point(0, 0)
        Me.LBL_titre_form.Name = "LBL_titre_form"
        Me.LBL_titre_form.Size = New System.Drawing.Size(240, 15)
        Me.LBL_titre_form.Text = "[Titre_Form]"
        Me.LBL_titre_form.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LBL_gestion_famille
        '
        Me.LBL_gestion_famille.Location = New System.Drawing.Point(3, 150)
        Me.LBL_gestion_famille.Name = "LBL_gestion_famille"
        Me.LBL_gestion_famille.Size = New System.Drawing.Size(234, 20)
        Me.LBL_gestion_famille.Text = "[Gestion_famille]"
        Me.LBL_gestion_famille.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'NUM_lapine
        '
        Me.NUM_lapine.Location = New System.Drawing.Point(53, 45)
        Me.NUM_lapine.MaxLength = 8
        Me.NUM_lapine.MaxValue = CType(0, Long)
        Me.NUM_lapine.Name = "NUM_lapine"
        Me.NUM_lapine.Size = New System.Drawing.Size(60, 21)
        Me.NUM_lapine.TabChar = Nothing
        Me.NUM_lapine.TabIndex = 2
        '
        'NUM_nb_vifs
        '
        Me.NUM_nb_vifs.Location = New System.Drawing.Point(77, 73)
        Me.NUM_nb_vifs.MaxLength = 2
        Me.NUM_nb_vifs.MaxValue = CType(25, Long)
        Me.NUM_nb_vifs.Name = "NUM_nb_vifs"
        Me.NUM_nb_vifs.Size = New System.Drawing.Size(30, 21)
        Me.NUM_nb_vifs.TabChar = Nothing
        Me.NUM_nb_vifs.TabIndex = 3
        '
        'NUM_nb_morts
        '
        Me.NUM_nb_morts.Location = New System.Drawing.Point(77, 100)
        Me.NUM_nb_morts.MaxLength = 2
        Me.NUM_nb_morts.MaxValue = CType(25, Long)
        Me.NUM_nb_morts.Name = "NUM_nb_morts"
        Me.NUM_nb_morts.Size = New System.Drawing.Size(30, 21)
        Me.NUM_nb_morts.TabChar = Nothing
        Me.NUM_nb_morts.TabIndex = 4
        '
        'NUM_elimines_mise_bas
        '
        Me.NUM_elimines_mise_bas.Location = New System.Drawing.Point(77, 126)
        Me.NUM_elimines_mise_bas.MaxLength = 2
        Me.NUM_elimines_mise_bas.MaxValue = CType(25, Long)
        Me.NUM_elimines_mise_bas.Name = "NUM_elimines_mise_bas"
        Me.NUM_elimines_mise_bas.Size = New System.Drawing.Size(30, 21)
        Me.NUM_elimines_mise_bas.TabChar = Nothing
        Me.NUM_elimines_mise_bas.TabIndex = 5
        '
        'NUM_adoptes
        '
        Me.NUM_adoptes.Location = New System.Drawing.Point(206, 45)
        Me.NUM_adoptes.MaxLength = 2
        Me.NUM_adoptes.MaxValue = CType(25, Long)
        Me.NUM_adoptes.Name = "NUM_adoptes"
        Me.NUM_adoptes.Size = New System.Drawing.Size(30, 21)
        Me.NUM_adoptes.TabChar = Nothing
        Me.NUM_adoptes.TabIndex = 7
        '
        'NUM_passes
        '
        Me.NUM_passes.Location = New System.Drawing.Point(206, 72)
        Me.NUM_passes.MaxLength = 2
        Me.NUM_passes.MaxValue = CType(25, Long)
        Me.NUM_passes.Name = "NUM_passes"
        Me.NUM_passes.Size = New System.Drawing.Size(30, 21)
        Me.NUM_passes.TabChar = Nothing
        Me.NUM_passes.TabIndex = 8
        '
        'NUM_vendus
        '
        Me.NUM_vendus.Location = New System.Drawing.Point(206, 99)
        Me.NUM_vendus.MaxLength = 2
        Me.NUM_vendus.MaxValue = CType(25, Long)
        Me.NUM_vendus.Name = "NUM_vendus"
        Me.NUM_vendus.Size = New System.Drawing.Size(30, 21)
        Me.NUM_vendus.TabChar = Nothing
        Me.NUM_vendus.TabIndex = 9
        '
        'NUM_morts1j
        '
        Me.NUM_morts1j.Location = New System.Drawing.Point(206, 18)
        Me.NUM_morts1j.MaxLength = 2
        Me.NUM_morts1j.MaxValue = CType(25, Long)
        Me.NUM_morts1j.Name = "NUM_morts1j"
        Me.NUM_morts1j.Size = New System.Drawing.Size(30, 21)
        Me.NUM_morts1j.TabChar = Nothing
        Me.NUM_morts1j.TabIndex = 6
        '
        'NUM_ecr1j
        '
        Me.NUM_ecr1j.Location = New System.Drawing.Point(206, 45)
        Me.NUM_ecr1j.MaxValue = CType(0, Long)
        Me.NUM_ecr1j.Name = "NUM_ecr1j"
        Me.NUM_ecr1j.Size = New System.Drawing.Size(30, 21)
        Me.NUM_ecr1j.TabChar = Nothing
        Me.NUM_ecr1j.TabIndex = 18
        '
        'NUM_momifies
        '
        Me.NUM_momifies.Location = New System.Drawing.Point(206, 72)
        Me.NUM_momifies.MaxValue = CType(0, Long)
        Me.NUM_momifies.Name = "NUM_momifies"
        Me.NUM_momifies.Size = New System.Drawing.Size(30, 21)
        Me.NUM_momifies.TabChar = Nothing
        Me.NUM_momifies.TabIndex = 20
        '
        'NUM_splay_leg
        '
        Me.NUM_splay_leg.Location = New System.Drawing.Point(206, 99)
        Me.NUM_splay_leg.MaxValue = CType(0, Long)
        Me.NUM_splay_leg.Name = "NUM_splay_leg"
        Me.NUM_splay_leg.Size = New System.Drawing.Size(30, 21)
        Me.NUM_splay_leg.TabChar = Nothing
        Me.NUM_splay_leg.TabIndex = 22
        '
        'NUM_nb_eleves
        '
        Me.NUM_nb_eleves.Location = New System.Drawing.Point(206, 126)
        Me.NUM_nb_eleves.MaxLength = 2
        Me.NUM_nb_eleves.MaxValue = CType(18, Long)
        Me.NUM_nb_eleves.Name = "NUM_nb_eleves"
        Me.NUM_nb_eleves.Size = New System.Drawing.Size(30, 21)
        Me.NUM_nb_eleves.TabChar = Nothing
        Me.NUM_nb_eleves.TabIndex = 10
        '
        'DAT_date_mb
        '
        Me.DAT_date_mb.Location = New System.Drawing.Point(52, 18)
        Me.DAT_date_mb.MaxDate = New Date(0)
        Me.DAT_date_mb.MaxValue = CType(0, Long)
        Me.DAT_date_mb.Name = "DAT_date_mb"
        Me.DAT_date_mb.Size = New System.Drawing.Size(85, 21)
        Me.DAT_date_mb.TabChar = New Char() {Global.Microsoft.VisualBasic.ChrW(47)}
        Me.DAT_date_mb.TabIndex = 1
        '
        'CMD_suivant
        '
        Me.CMD_suivant.Location = New System.Drawing.Point(162, 168)
        Me.CMD_suivant.Name = "CMD_suivant"
        Me.CMD_suivant.Size = New System.Drawing.Size(74, 46)
        Me.CMD_suivant.TabIndex = 11
        Me.CMD_suivant.Text = ">"
        '
        'CMD_precedent
        '
        Me.CMD_precedent.Location = New System.Drawing.Point(5, 168)
        Me.CMD_precedent.Name = "CMD_precedent"
        Me.CMD_precedent.Size = New System.Drawing.Size(73, 46)
        Me.CMD_precedent.TabIndex = 12
        Me.CMD_precedent.Text = "<"
        '
        'CMD_deplacer
        '
        Me.CMD_deplacer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_deplacer.Location = New System.Drawing.Point(84, 168)
        Me.CMD_deplacer.Name = "CMD_deplacer"
        Me.CMD_deplacer.Size = New System.Drawing.Size(72, 20)
        Me.CMD_deplacer.TabIndex = 13
        Me.CMD_deplacer.Text = "&Deplacer"
        '
        'CMD_allera
        '
        Me.CMD_allera.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_allera.Location = New System.Drawing.Point(84, 194)
        Me.CMD_allera.Name = "CMD_allera"
        Me.CMD_allera.Size = New System.Drawing.Size(72, 20)
        Me.CMD_allera.TabIndex = 14
        Me.CMD_allera.Text = "&Aller a"
        '
        'BUT_fermer
        '
        Me.BUT_fermer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_fermer.Location = New System.Drawing.Point(84, 220)
        Me.BUT_fermer.Name = "BUT_fermer"
        Me.BUT_fermer.Size = New System.Drawing.Size(72, 20)
        Me.BUT_fermer.TabIndex = 15
        Me.BUT_fermer.Text = "&Fermer"
        '
        'FRM_saisie_mise_bas
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.LBL_gestion_famille)
        Me.Controls.Add(Me.LBL_titre_form)
        Me.Controls.Add(Me.LBL_lapine)
        Me.Controls.Add(Me.NUM_lapine)
        Me.Controls.Add(Me.LBL_nb_vifs)
        Me.Controls.Add(Me.NUM_nb_vifs)
        Me.Controls.Add(Me.LBL_nb_morts)
        Me.Controls.Add(Me.NUM_nb_morts)
        Me.Controls.Add(Me.LBL_elimines_mise_bas)
        Me.Controls.Add(Me.NUM_elimines_mise_bas)
        Me.Controls.Add(Me.LBL_adoptes)
        Me.Controls.Add(Me.NUM_adoptes)
        Me.Controls.Add(Me.LBL_passes)
        Me.Controls.Add(Me.NUM_passes)
        Me.Controls.Add(Me.LBL_vendus)
        Me.Controls.Add(Me.NUM_vendus)
        Me.Controls.Add(Me.LBL_morts1j)
        Me.Controls.Add(Me.NUM_morts1j)
        Me.Controls.Add(Me.LBL_ecr1j)
        Me.Controls.Add(Me.NUM_ecr1j)
        Me.Controls.Add(Me.LBL_momifies)
        Me.Controls.Add(Me.NUM_momifies)
        Me.Controls.Add(Me.LBL_splay_leg)
        Me.Controls.Add(Me.NUM_splay_leg)
        Me.Controls.Add(Me.LBL_nb_eleves)
        Me.Controls.Add(Me.NUM_nb_eleves)
        Me.Controls.Add(Me.LBL_date_mb)
        Me.Controls.Add(Me.DAT_date_mb)
        Me.Controls.Add(Me.CMD_suivant)
        Me.Controls.Add(Me.CMD_precedent)
        Me.Controls.Add(Me.CMD_deplacer)
        Me.Controls.Add(Me.CMD_allera)
        Me.Controls.Add(Me.BUT_fermer)
        Me.Controls.Add(Me.FRA_patience)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_saisie_mise_bas"
        Me.Text = "Mise-bas"
        Me.FRA_patience.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

Option Strict Off
Option Explicit On
Partial Class FRM_sevrage
    Inherits System.Windows.Forms.Form

    Friend WithEvents MNU_sortie As System.Windows.Forms.MenuItem
    Friend WithEvents CMD_allera As TaltaTro.ButtonKeySensitive
    Friend WithEvents DAT_date_sevrage As TaltaTro.DateTextBox
    Friend WithEvents LBL_date_sevrage As System.Windows.Forms.Label
    Friend WithEvents CMD_deplacer As TaltaTro.ButtonKeySensitive
    Friend WithEvents CMD_precedent As TaltaTro.ButtonKeySensitive
    Friend WithEvents CMD_suivant As TaltaTro.ButtonKeySensitive
    Friend WithEvents NUM_elimines_sevrage As TaltaTro.NumericTextBox
    Friend WithEvents NUM_lapine As TaltaTro.NumericTextBox
    Friend WithEvents NUM_male As TaltaTro.NumericTextBox
    Friend WithEvents NUM_poids_lapine As TaltaTro.NumericTextBox
    Friend WithEvents NUM_poids_portee As TaltaTro.NumericTextBox
    Friend WithEvents NUM_sevres As TaltaTro.NumericTextBox
    Friend WithEvents NUM_sous_mere As TaltaTro.NumericTextBox
    Friend WithEvents NUM_tatoues As TaltaTro.NumericTextBox
    Friend WithEvents LBL_elimines_sevrage As System.Windows.Forms.Label
    Friend WithEvents LBL_lapine As System.Windows.Forms.Label
    Friend WithEvents LBL_male As System.Windows.Forms.Label
    Friend WithEvents LBL_poids_lapine As System.Windows.Forms.Label
    Friend WithEvents LBL_poids_portee As System.Windows.Forms.Label
    Friend WithEvents LBL_sevres As System.Windows.Forms.Label
    Friend WithEvents LBL_sous_mere As System.Windows.Forms.Label
    Friend WithEvents LBL_tatoues As System.Windows.Forms.Label
    Friend WithEvents MNU_incident As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_fiche As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_chercher As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_portee As System.Windows.Forms.MenuItem
    Friend WithEvents Menu1 As System.Windows.Forms.MenuItem
    Friend WithEvents LBL_titre_form As System.Windows.Forms.Label
    Friend WithEvents CMD_fermer As TaltaTro.ButtonKeySensitive
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_renum As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.Menu1 = New System.Windows.Forms.MenuItem
        Me.MNU_portee = New System.Windows.Forms.MenuItem
        Me.MNU_chercher = New System.Windows.Forms.MenuItem
        Me.MNU_fiche = New System.Windows.Forms.MenuItem
        Me.MNU_incident = New System.Windows.Forms.MenuItem
        Me.MNU_sortie = New System.Windows.Forms.MenuItem
        Me.MNU_renum = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.LBL_date_sevrage = New System.Windows.Forms.Label
        Me.LBL_elimines_sevrage = New System.Windows.Forms.Label
        Me.LBL_lapine = New System.Windows.Forms.Label
        Me.LBL_male = New System.Windows.Forms.Label
        Me.LBL_poids_lapine = New System.Windows.Forms.Label
        Me.LBL_poids_portee = New System.Windows.Forms.Label
        Me.LBL_sevres = New System.Windows.Forms.Label
        Me.LBL_sous_mere = New System.Windows.Forms.Label
        Me.LBL_tatoues = New System.Windows.Forms.Label
        Me.LBL_titre_form = New System.Windows.Forms.Label
        Me.NUM_lapine = New TaltaTro.NumericTextBox
        Me.NUM_male = New TaltaTro.NumericTextBox
        Me.NUM_sous_mere = New TaltaTro.NumericTextBox
        Me.NUM_sevres = New TaltaTro.NumericTextBox
        Me.NUM_elimines_sevrage = New TaltaTro.NumericTextBox
        Me.NUM_tatoues = New TaltaTro.NumericTextBox
        Me.NUM_poids_lapine = New TaltaTro.NumericTextBox
        Me.NUM_poids_portee = New TaltaTro.NumericTextBox
        Me.DAT_date_sevrage = New TaltaTro.DateTextBox
        Me.CMD_suivant = New TaltaTro.ButtonKeySensitive
        Me.CMD_precedent = New TaltaTro.ButtonKeySensitive
        Me.CMD_allera = New TaltaTro.ButtonKeySensitive
        Me.CMD_deplacer = New TaltaTro.ButtonKeySensitive
        Me.CMD_fermer = New TaltaTro.ButtonKeySensitive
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
        Me.Menu1.MenuItems.Add(Me.MNU_incident)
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
        'LBL_date_sevrage
        '
        Me.LBL_date_sevrage.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_date_sevrage.Location = New System.Drawing.Point(5, 24)
        Me.LBL_date_sevrage.Name = "LBL_date_sevrage"
        Me.LBL_date_sevrage.Size = New System.Drawing.Size(94, 20)
        Me.LBL_date_sevrage.Text = "Date :"
        Me.LBL_date_sevrage.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_elimines_sevrage
        '
        Me.LBL_elimines_sevrage.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_elimines_sevrage.Location = New System.Drawing.Point(106, 51)
        Me.LBL_elimines_sevrage.Name = "LBL_elimines_sevrage"
        Me.LBL_elimines_sevrage.Size = New System.Drawing.Size(71, 20)
        Me.LBL_elimines_sevrage.Text = "Elimines :"
        Me.LBL_elimines_sevrage.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_lapine
        '
        Me.LBL_lapine.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_lapine.Location = New System.Drawing.Point(0, 51)
        Me.LBL_lapine.Name = "LBL_lapine"
        Me.LBL_lapine.Size = New System.Drawing.Size(55, 20)
        Me.LBL_lapine.Text = "Mere :"
        Me.LBL_lapine.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_male
        '
        Me.LBL_male.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_male.Location = New System.Drawing.Point(3, 78)
        Me.LBL_male.Name = "LBL_male"
        Me.LBL_male.Size = New System.Drawing.Size(52, 20)
        Me.LBL_male.Text = "___"
        Me.LBL_male.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_poids_lapine
        '
        Me.LBL_poids_lapine.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_poids_lapine.Location = New System.Drawing.Point(106, 105)
        Me.LBL_poids_lapine.Name = "LBL_poids_lapine"
        Me.LBL_poids_lapine.Size = New System.Drawing.Size(71, 27)
        Me.LBL_poids_lapine.Text = "Pds mere :"
        Me.LBL_poids_lapine.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_poids_portee
        '
        Me.LBL_poids_portee.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_poids_portee.Location = New System.Drawing.Point(106, 132)
        Me.LBL_poids_portee.Name = "LBL_poids_portee"
        Me.LBL_poids_portee.Size = New System.Drawing.Size(71, 23)
        Me.LBL_poids_portee.Text = "Pds po :"
        Me.LBL_poids_portee.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_sevres
        '
        Me.LBL_sevres.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_sevres.Location = New System.Drawing.Point(0, 132)
        Me.LBL_sevres.Name = "LBL_sevres"
        Me.LBL_sevres.Size = New System.Drawing.Size(83, 20)
        Me.LBL_sevres.Text = "Sevres :"
        Me.LBL_sevres.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_sous_mere
        '
        Me.LBL_sous_mere.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_sous_mere.Location = New System.Drawing.Point(5, 104)
        Me.LBL_sous_mere.Name = "LBL_sous_mere"
        Me.LBL_sous_mere.Size = New System.Drawing.Size(78, 20)
        Me.LBL_sous_mere.Text = "A elever :"
        Me.LBL_sous_mere.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_tatoues
        '
        Me.LBL_tatoues.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_tatoues.Location = New System.Drawing.Point(106, 78)
        Me.LBL_tatoues.Name = "LBL_tatoues"
        Me.LBL_tatoues.Size = New System.Drawing.Size(71, 20)
        Me.LBL_tatoues.Text = "Tatoues :"
        Me.LBL_tatoues.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_titre_form
        '
        Me.LBL_titre_form.Location = New System.Drawing.Point(0, 0)
        Me.LBL_titre_form.Name = "LBL_titre_form"
        Me.LBL_titre_form.Size = New System.Drawing.Size(240, 20)
        Me.LBL_titre_form.Text = "[Titre_Form]"
        Me.LBL_titre_form.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'NUM_lapine
        '
        Me.NUM_lapine.Location = New System.Drawing.Point(61, 50)
        Me.NUM_lapine.MaxLength = 8
        Me.NUM_lapine.MaxValue = CType(0, Long)
        Me.NUM_lapine.Name = "NUM_lapine"
        Me.NUM_lapine.Size = New System.Drawing.Size(57, 21)
        Me.NUM_lapine.TabChar = Nothing
        Me.NUM_lapine.TabIndex = 2
        '
        'NUM_male
        '
        Me.NUM_male.Location = New System.Drawing.Point(61, 77)
        Me.NUM_male.MaxValue = CType(0, Long)
        Me.NUM_male.Name = "NUM_male"
        Me.NUM_male.Size = New System.Drawing.Size(57, 21)
        Me.NUM_male.TabChar = Nothing
        Me.NUM_male.TabIndex = 4
        '
        'NUM_sous_mere
        '
        Me.NUM_sous_mere.Location = New System.Drawing.Point(84, 104)
        Me.NUM_sous_mere.MaxValue = CType(18, Long)
        Me.NUM_sous_mere.Name = "NUM_sous_mere"
        Me.NUM_sous_mere.Size = New System.Drawing.Size(27, 21)
        Me.NUM_sous_mere.TabChar = Nothing
        Me.NUM_sous_mere.TabIndex = 6
        '
        'NUM_sevres
        '
        Me.NUM_sevres.Location = New System.Drawing.Point(84, 131)
        Me.NUM_sevres.MaxValue = CType(18, Long)
        Me.NUM_sevres.Name = "NUM_sevres"
        Me.NUM_sevres.Size = New System.Drawing.Size(27, 21)
        Me.NUM_sevres.TabChar = Nothing
        Me.NUM_sevres.TabIndex = 16
        '
        'NUM_elimines_sevrage
        '
        Me.NUM_elimines_sevrage.Location = New System.Drawing.Point(183, 50)
        Me.NUM_elimines_sevrage.MaxValue = CType(18, Long)
        Me.NUM_elimines_sevrage.Name = "NUM_elimines_sevrage"
        Me.NUM_elimines_sevrage.Size = New System.Drawing.Size(27, 21)
        Me.NUM_elimines_sevrage.TabChar = Nothing
        Me.NUM_elimines_sevrage.TabIndex = 8
        '
        'NUM_tatoues
        '
        Me.NUM_tatoues.Location = New System.Drawing.Point(183, 77)
        Me.NUM_tatoues.MaxValue = CType(18, Long)
        Me.NUM_tatoues.Name = "NUM_tatoues"
        Me.NUM_tatoues.Size = New System.Drawing.Size(27, 21)
        Me.NUM_tatoues.TabChar = Nothing
        Me.NUM_tatoues.TabIndex = 10
        '
        'NUM_poids_lapine
        '
        Me.NUM_poids_lapine.Location = New System.Drawing.Point(183, 104)
        Me.NUM_poids_lapine.MaxValue = CType(0, Long)
        Me.NUM_poids_lapine.Name = "NUM_poids_lapine"
        Me.NUM_poids_lapine.Size = New System.Drawing.Size(50, 21)
        Me.NUM_poids_lapine.TabChar = Nothing
        Me.NUM_poids_lapine.TabIndex = 12
        '
        'NUM_poids_portee
        '
        Me.NUM_poids_portee.Location = New System.Drawing.Point(183, 131)
        Me.NUM_poids_portee.MaxValue = CType(0, Long)
        Me.NUM_poids_portee.Name = "NUM_poids_portee"
        Me.NUM_poids_portee.Size = New System.Drawing.Size(50, 21)
        Me.NUM_poids_portee.TabChar = Nothing
        Me.NUM_poids_portee.TabIndex = 14
        '
        'DAT_date_sevrage
        '
        Me.DAT_date_sevrage.Location = New System.Drawing.Point(102, 23)
        Me.DAT_date_sevrage.MaxDate = New Date(CType(0, Long))
        Me.DAT_date_sevrage.MaxValue = CType(0, Long)
        Me.DAT_date_sevrage.Name = "DAT_date_sevrage"
        Me.DAT_date_sevrage.Size = New System.Drawing.Size(87, 21)
        Me.DAT_date_sevrage.TabChar = New Char() {Global.Microsoft.VisualBasic.ChrW(47)}
        Me.DAT_date_sevrage.TabIndex = 18
        '
        'CMD_suivant
        '
        Me.CMD_suivant.Location = New System.Drawing.Point(162, 158)
        Me.CMD_suivant.Name = "CMD_suivant"
        Me.CMD_suivant.Size = New System.Drawing.Size(74, 46)
        Me.CMD_suivant.TabIndex = 19
        Me.CMD_suivant.Text = ">"
        '
        'CMD_precedent
        '
        Me.CMD_precedent.Location = New System.Drawing.Point(5, 158)
        Me.CMD_precedent.Name = "CMD_precedent"
        Me.CMD_precedent.Size = New System.Drawing.Size(73, 46)
        Me.CMD_precedent.TabIndex = 20
        Me.CMD_precedent.Text = "<"
        '
        'CMD_allera
        '
        Me.CMD_allera.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_allera.Location = New System.Drawing.Point(84, 158)
        Me.CMD_allera.Name = "CMD_allera"
        Me.CMD_allera.Size = New System.Drawing.Size(72, 20)
        Me.CMD_allera.TabIndex = 21
        Me.CMD_allera.Text = "Aller a"
        '
        'CMD_deplacer
        '
        Me.CMD_deplacer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_deplacer.Location = New System.Drawing.Point(84, 184)
        Me.CMD_deplacer.Name = "CMD_deplacer"
        Me.CMD_deplacer.Size = New System.Drawing.Size(72, 20)
        Me.CMD_deplacer.TabIndex = 22
        Me.CMD_deplacer.Text = "Deplacer"
        '
        'CMD_fermer
        '
        Me.CMD_fermer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_fermer.Location = New System.Drawing.Point(84, 210)
        Me.CMD_fermer.Name = "CMD_fermer"
        Me.CMD_fermer.Size = New System.Drawing.Size(72, 20)
        Me.CMD_fermer.TabIndex = 23
        Me.CMD_fermer.Text = "&Fermer"
        '
        'FRM_sevrage
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.LBL_titre_form)
        Me.Controls.Add(Me.LBL_lapine)
        Me.Controls.Add(Me.NUM_lapine)
        Me.Controls.Add(Me.LBL_male)
        Me.Controls.Add(Me.NUM_male)
        Me.Controls.Add(Me.LBL_sous_mere)
        Me.Controls.Add(Me.NUM_sous_mere)
        Me.Controls.Add(Me.LBL_sevres)
        Me.Controls.Add(Me.NUM_sevres)
        Me.Controls.Add(Me.LBL_elimines_sevrage)
        Me.Controls.Add(Me.NUM_elimines_sevrage)
        Me.Controls.Add(Me.LBL_tatoues)
        Me.Controls.Add(Me.NUM_tatoues)
        Me.Controls.Add(Me.LBL_poids_lapine)
        Me.Controls.Add(Me.NUM_poids_lapine)
        Me.Controls.Add(Me.LBL_poids_portee)
        Me.Controls.Add(Me.NUM_poids_portee)
        Me.Controls.Add(Me.LBL_date_sevrage)
        Me.Controls.Add(Me.DAT_date_sevrage)
        Me.Controls.Add(Me.CMD_suivant)
        Me.Controls.Add(Me.CMD_precedent)
        Me.Controls.Add(Me.CMD_allera)
        Me.Controls.Add(Me.CMD_deplacer)
        Me.Controls.Add(Me.CMD_fermer)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_sevrage"
        Me.Text = "Sevrage"
        Me.ResumeLayout(False)

    End Sub
End Class

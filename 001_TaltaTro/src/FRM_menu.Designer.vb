Partial Public Class FRM_menu
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents MNU_renum As System.Windows.Forms.MenuItem
    Friend WithEvents LBL_assistance As System.Windows.Forms.Label
    Friend WithEvents MNU_pesee_bande As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_pesee_precheptel As System.Windows.Forms.MenuItem
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM_menu))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MNU_bande = New System.Windows.Forms.MenuItem
        Me.MNU_saillie = New System.Windows.Forms.MenuItem
        Me.MNU_palpation = New System.Windows.Forms.MenuItem
        Me.MNU_mise_bas = New System.Windows.Forms.MenuItem
        Me.MNU_adoption = New System.Windows.Forms.MenuItem
        Me.MNU_mort_jour = New System.Windows.Forms.MenuItem
        Me.MNU_mort_cage = New System.Windows.Forms.MenuItem
        Me.MNU_sevrage = New System.Windows.Forms.MenuItem
        Me.MNU_stocks = New System.Windows.Forms.MenuItem
        Me.MNU_pesee = New System.Windows.Forms.MenuItem
        Me.MNU_pesee_bande = New System.Windows.Forms.MenuItem
        Me.MNU_pesee_precheptel = New System.Windows.Forms.MenuItem
        Me.MNU_cage_bande = New System.Windows.Forms.MenuItem
        Me.MNU_supprimer_bande = New System.Windows.Forms.MenuItem
        Me.MNU_mere = New System.Windows.Forms.MenuItem
        Me.MNU_fiche = New System.Windows.Forms.MenuItem
        Me.MNU_cage_mere = New System.Windows.Forms.MenuItem
        Me.MNU_incident = New System.Windows.Forms.MenuItem
        Me.MNU_pesee_mere = New System.Windows.Forms.MenuItem
        Me.MNU_entrees = New System.Windows.Forms.MenuItem
        Me.MNU_sorties = New System.Windows.Forms.MenuItem
        Me.MNU_renum = New System.Windows.Forms.MenuItem
        Me.MNU_petit = New System.Windows.Forms.MenuItem
        Me.MNU_identification_petit = New System.Windows.Forms.MenuItem
        Me.MNU_pesee_int = New System.Windows.Forms.MenuItem
        Me.MNU_sorties_petits = New System.Windows.Forms.MenuItem
        Me.MNU_options = New System.Windows.Forms.MenuItem
        Me.MNU_effacer_fiches = New System.Windows.Forms.MenuItem
        Me.MNU_parametres = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.MNU_balance = New System.Windows.Forms.MenuItem
        Me.MNU_test_balance = New System.Windows.Forms.MenuItem
        Me.MNU_lecteur = New System.Windows.Forms.MenuItem
        Me.MNU_test_lecteur = New System.Windows.Forms.MenuItem
        Me.MNU_terminal = New System.Windows.Forms.MenuItem
        Me.MNU_APropos = New System.Windows.Forms.MenuItem
        Me.MNU_quitter = New System.Windows.Forms.MenuItem
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.LBL_nom = New System.Windows.Forms.Label
        Me.LBL_societe = New System.Windows.Forms.Label
        Me.LBL_qui = New System.Windows.Forms.Label
        Me.FRA_operateur = New System.Windows.Forms.Panel
        Me.CBX_operateur = New System.Windows.Forms.ComboBox
        Me.LBL_operateur = New System.Windows.Forms.Label
        Me.LBL_patience = New System.Windows.Forms.Label
        Me.SEP_poids = New System.IO.Ports.SerialPort(Me.components)
        Me.LBL_assistance = New System.Windows.Forms.Label
        Me.FRA_operateur.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.MNU_bande)
        Me.MainMenu1.MenuItems.Add(Me.MNU_mere)
        Me.MainMenu1.MenuItems.Add(Me.MNU_petit)
        Me.MainMenu1.MenuItems.Add(Me.MNU_options)
        Me.MainMenu1.MenuItems.Add(Me.MNU_quitter)
        '
        'MNU_bande
        '
        Me.MNU_bande.MenuItems.Add(Me.MNU_saillie)
        Me.MNU_bande.MenuItems.Add(Me.MNU_palpation)
        Me.MNU_bande.MenuItems.Add(Me.MNU_mise_bas)
        Me.MNU_bande.MenuItems.Add(Me.MNU_adoption)
        Me.MNU_bande.MenuItems.Add(Me.MNU_mort_jour)
        Me.MNU_bande.MenuItems.Add(Me.MNU_mort_cage)
        Me.MNU_bande.MenuItems.Add(Me.MNU_sevrage)
        Me.MNU_bande.MenuItems.Add(Me.MNU_stocks)
        Me.MNU_bande.MenuItems.Add(Me.MNU_pesee)
        Me.MNU_bande.MenuItems.Add(Me.MNU_cage_bande)
        Me.MNU_bande.MenuItems.Add(Me.MNU_supprimer_bande)
        Me.MNU_bande.Text = "&Bande"
        '
        'MNU_saillie
        '
        Me.MNU_saillie.Text = "Saillie"
        '
        'MNU_palpation
        '
        Me.MNU_palpation.Text = "Palpation"
        '
        'MNU_mise_bas
        '
        Me.MNU_mise_bas.Text = "Mise-Bas"
        '
        'MNU_adoption
        '
        Me.MNU_adoption.Text = "Adoption"
        '
        'MNU_mort_jour
        '
        Me.MNU_mort_jour.Text = "Mort jour"
        '
        'MNU_mort_cage
        '
        Me.MNU_mort_cage.Text = "Mort cage"
        '
        'MNU_sevrage
        '
        Me.MNU_sevrage.Text = "Sevrage"
        '
        'MNU_stocks
        '
        Me.MNU_stocks.Text = "Stocks silos"
        '
        'MNU_pesee
        '
        Me.MNU_pesee.MenuItems.Add(Me.MNU_pesee_bande)
        Me.MNU_pesee.MenuItems.Add(Me.MNU_pesee_precheptel)
        Me.MNU_pesee.Text = "Pesee"
        '
        'MNU_pesee_bande
        '
        Me.MNU_pesee_bande.Text = "Bande"
        '
        'MNU_pesee_precheptel
        '
        Me.MNU_pesee_precheptel.Text = "Precheptel"
        '
        'MNU_cage_bande
        '
        Me.MNU_cage_bande.Text = "Cage"
        '
        'MNU_supprimer_bande
        '
        Me.MNU_supprimer_bande.Text = "Supprimer"
        '
        'MNU_mere
        '
        Me.MNU_mere.MenuItems.Add(Me.MNU_fiche)
        Me.MNU_mere.MenuItems.Add(Me.MNU_cage_mere)
        Me.MNU_mere.MenuItems.Add(Me.MNU_incident)
        Me.MNU_mere.MenuItems.Add(Me.MNU_pesee_mere)
        Me.MNU_mere.MenuItems.Add(Me.MNU_entrees)
        Me.MNU_mere.MenuItems.Add(Me.MNU_sorties)
        Me.MNU_mere.MenuItems.Add(Me.MNU_renum)
        Me.MNU_mere.Text = "Mere"
        '
        'MNU_fiche
        '
        Me.MNU_fiche.Text = "Fiche"
        '
        'MNU_cage_mere
        '
        Me.MNU_cage_mere.Text = "Cage"
        '
        'MNU_incident
        '
        Me.MNU_incident.Text = "Incident"
        '
        'MNU_pesee_mere
        '
        Me.MNU_pesee_mere.Text = "Pesee"
        '
        'MNU_entrees
        '
        Me.MNU_entrees.Text = "Entrees"
        '
        'MNU_sorties
        '
        Me.MNU_sorties.Text = "Sorties"
        '
        'MNU_renum
        '
        Me.MNU_renum.Text = "Renumerotations"
        '
        'MNU_petit
        '
        Me.MNU_petit.MenuItems.Add(Me.MNU_identification_petit)
        Me.MNU_petit.MenuItems.Add(Me.MNU_pesee_int)
        Me.MNU_petit.MenuItems.Add(Me.MNU_sorties_petits)
        Me.MNU_petit.Text = "Petit"
        '
        'MNU_identification_petit
        '
        Me.MNU_identification_petit.Text = "Identification"
        '
        'MNU_pesee_int
        '
        Me.MNU_pesee_int.Text = "Pesee"
        '
        'MNU_sorties_petits
        '
        Me.MNU_sorties_petits.Text = "Sorties"
        '
        'MNU_options
        '
        Me.MNU_options.MenuItems.Add(Me.MNU_effacer_fiches)
        Me.MNU_options.MenuItems.Add(Me.MNU_parametres)
        Me.MNU_options.MenuItems.Add(Me.MNU_calculette)
        Me.MNU_options.MenuItems.Add(Me.MNU_balance)
        Me.MNU_options.MenuItems.Add(Me.MNU_test_balance)
        Me.MNU_options.MenuItems.Add(Me.MNU_lecteur)
        Me.MNU_options.MenuItems.Add(Me.MNU_test_lecteur)
        Me.MNU_options.MenuItems.Add(Me.MNU_terminal)
        Me.MNU_options.MenuItems.Add(Me.MNU_APropos)
        Me.MNU_options.Text = "Options"
        '
        'MNU_effacer_fiches
        '
        Me.MNU_effacer_fiches.Text = "Effacer fiches"
        '
        'MNU_parametres
        '
        Me.MNU_parametres.Text = "Parametres"
        '
        'MNU_calculette
        '
        Me.MNU_calculette.Text = "Calculette"
        '
        'MNU_balance
        '
        Me.MNU_balance.Text = "Balance"
        '
        'MNU_test_balance
        '
        Me.MNU_test_balance.Text = "Test Balance"
        '
        'MNU_lecteur
        '
        Me.MNU_lecteur.Text = "Lecteur Puce"
        '
        'MNU_test_lecteur
        '
        Me.MNU_test_lecteur.Text = "Test Lecteur"
        '
        'MNU_terminal
        '
        Me.MNU_terminal.Text = "No Terminal"
        '
        'MNU_APropos
        '
        Me.MNU_APropos.Text = "A propos de..."
        '
        'MNU_quitter
        '
        Me.MNU_quitter.Text = "Quitter"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(23, 51)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(195, 131)
        '
        'LBL_nom
        '
        Me.LBL_nom.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.LBL_nom.Location = New System.Drawing.Point(23, 0)
        Me.LBL_nom.Name = "LBL_nom"
        Me.LBL_nom.Size = New System.Drawing.Size(203, 34)
        Me.LBL_nom.Text = "Nom"
        Me.LBL_nom.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LBL_societe
        '
        Me.LBL_societe.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LBL_societe.Location = New System.Drawing.Point(24, 24)
        Me.LBL_societe.Name = "LBL_societe"
        Me.LBL_societe.Size = New System.Drawing.Size(202, 24)
        Me.LBL_societe.Text = "Societe"
        Me.LBL_societe.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LBL_qui
        '
        Me.LBL_qui.Location = New System.Drawing.Point(18, 185)
        Me.LBL_qui.Name = "LBL_qui"
        Me.LBL_qui.Size = New System.Drawing.Size(202, 21)
        Me.LBL_qui.Text = "par SOLVIVIA Innovation"
        Me.LBL_qui.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FRA_operateur
        '
        Me.FRA_operateur.Controls.Add(Me.CBX_operateur)
        Me.FRA_operateur.Controls.Add(Me.LBL_operateur)
        Me.FRA_operateur.Location = New System.Drawing.Point(18, 225)
        Me.FRA_operateur.Name = "FRA_operateur"
        Me.FRA_operateur.Size = New System.Drawing.Size(202, 40)
        Me.FRA_operateur.Visible = False
        '
        'CBX_operateur
        '
        Me.CBX_operateur.Location = New System.Drawing.Point(103, 7)
        Me.CBX_operateur.Name = "CBX_operateur"
        Me.CBX_operateur.Size = New System.Drawing.Size(57, 22)
        Me.CBX_operateur.TabIndex = 0
        '
        'LBL_operateur
        '
        Me.LBL_operateur.Location = New System.Drawing.Point(12, 11)
        Me.LBL_operateur.Name = "LBL_operateur"
        Me.LBL_operateur.Size = New System.Drawing.Size(85, 18)
        Me.LBL_operateur.Text = "Operateur :"
        Me.LBL_operateur.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_patience
        '
        Me.LBL_patience.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.LBL_patience.Location = New System.Drawing.Point(23, 120)
        Me.LBL_patience.Name = "LBL_patience"
        Me.LBL_patience.Size = New System.Drawing.Size(190, 31)
        Me.LBL_patience.Text = "Patience, SVP..."
        Me.LBL_patience.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.LBL_patience.Visible = False
        '
        'LBL_assistance
        '
        Me.LBL_assistance.Location = New System.Drawing.Point(0, 201)
        Me.LBL_assistance.Name = "LBL_assistance"
        Me.LBL_assistance.Size = New System.Drawing.Size(240, 21)
        Me.LBL_assistance.Text = "Assistance: RENVEVAN au 0800 000 000"
        Me.LBL_assistance.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FRM_menu
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 270)
        Me.Controls.Add(Me.LBL_assistance)
        Me.Controls.Add(Me.LBL_patience)
        Me.Controls.Add(Me.FRA_operateur)
        Me.Controls.Add(Me.LBL_qui)
        Me.Controls.Add(Me.LBL_societe)
        Me.Controls.Add(Me.LBL_nom)
        Me.Controls.Add(Me.PictureBox1)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_menu"
        Me.Text = "Menu"
        Me.FRA_operateur.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MNU_bande As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_supprimer_bande As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_cage_bande As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_mere As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_sorties As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_petit As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_effacer_fiches As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_parametres As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_balance As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_test_balance As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_lecteur As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_test_lecteur As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_terminal As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_mise_bas As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_adoption As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_mort_jour As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_sevrage As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_pesee As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_saillie As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_palpation As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_incident As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_pesee_mere As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_entrees As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_fiche As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_cage_mere As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_identification_petit As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_pesee_int As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_sorties_petits As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LBL_nom As System.Windows.Forms.Label
    Friend WithEvents LBL_societe As System.Windows.Forms.Label
    Friend WithEvents LBL_qui As System.Windows.Forms.Label
    Friend WithEvents FRA_operateur As System.Windows.Forms.Panel
    Friend WithEvents CBX_operateur As System.Windows.Forms.ComboBox
    Friend WithEvents LBL_operateur As System.Windows.Forms.Label
    Friend WithEvents LBL_patience As System.Windows.Forms.Label
    Friend WithEvents MNU_quitter As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_APropos As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents SEP_poids As System.IO.Ports.SerialPort
    Friend WithEvents MNU_stocks As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_mort_cage As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
End Class

Partial Class FRM_stock
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Menu1 As System.Windows.Forms.MenuItem
    Friend WithEvents CHO_silo As System.Windows.Forms.ComboBox
    Friend WithEvents LBL_patience As System.Windows.Forms.Label
    Friend WithEvents CMD_valider As TaltaTro.ButtonKeySensitive
    Friend WithEvents FRA_patience As System.Windows.Forms.Panel
    Friend WithEvents LBL_silo As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents LBL_titre_form As System.Windows.Forms.Label
    Friend WithEvents TBX_silo As System.Windows.Forms.TextBox
    Friend WithEvents CMD_silo_left As System.Windows.Forms.Button
    Friend WithEvents CMD_silo_right As System.Windows.Forms.Button
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents OPT_ouverture As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_fermeture As System.Windows.Forms.RadioButton
    Friend WithEvents LBL_stock As System.Windows.Forms.Label
    Friend WithEvents NUM_stock As TaltaTro.NumericTextBox
    Friend WithEvents CMD_supprimer As TaltaTro.ButtonKeySensitive
    Friend WithEvents CMD_fermer As TaltaTro.ButtonKeySensitive

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.Menu1 = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.CHO_silo = New System.Windows.Forms.ComboBox
        Me.LBL_patience = New System.Windows.Forms.Label
        Me.FRA_patience = New System.Windows.Forms.Panel
        Me.LBL_silo = New System.Windows.Forms.Label
        Me.LBL_titre_form = New System.Windows.Forms.Label
        Me.TBX_silo = New System.Windows.Forms.TextBox
        Me.CMD_silo_left = New System.Windows.Forms.Button
        Me.CMD_silo_right = New System.Windows.Forms.Button
        Me.CMD_valider = New TaltaTro.ButtonKeySensitive
        Me.CMD_fermer = New TaltaTro.ButtonKeySensitive
        Me.OPT_ouverture = New System.Windows.Forms.RadioButton
        Me.OPT_fermeture = New System.Windows.Forms.RadioButton
        Me.LBL_stock = New System.Windows.Forms.Label
        Me.NUM_stock = New TaltaTro.NumericTextBox
        Me.CMD_supprimer = New TaltaTro.ButtonKeySensitive
        Me.FRA_patience.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.Menu1)
        '
        'Menu1
        '
        Me.Menu1.MenuItems.Add(Me.MNU_calculette)
        Me.Menu1.Text = "&Options"
        '
        'MNU_calculette
        '
        Me.MNU_calculette.Text = "Calculette"
        '
        'CHO_silo
        '
        Me.CHO_silo.Location = New System.Drawing.Point(82, 38)
        Me.CHO_silo.Name = "CHO_silo"
        Me.CHO_silo.Size = New System.Drawing.Size(142, 22)
        Me.CHO_silo.TabIndex = 11
        Me.CHO_silo.Visible = False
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
        'LBL_silo
        '
        Me.LBL_silo.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_silo.Location = New System.Drawing.Point(4, 39)
        Me.LBL_silo.Name = "LBL_silo"
        Me.LBL_silo.Size = New System.Drawing.Size(71, 20)
        Me.LBL_silo.Text = "Silo :"
        Me.LBL_silo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_titre_form
        '
        Me.LBL_titre_form.Location = New System.Drawing.Point(0, 0)
        Me.LBL_titre_form.Name = "LBL_titre_form"
        Me.LBL_titre_form.Size = New System.Drawing.Size(240, 20)
        Me.LBL_titre_form.Text = "[Titre Form]"
        Me.LBL_titre_form.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TBX_silo
        '
        Me.TBX_silo.Location = New System.Drawing.Point(99, 38)
        Me.TBX_silo.Name = "TBX_silo"
        Me.TBX_silo.Size = New System.Drawing.Size(107, 21)
        Me.TBX_silo.TabIndex = 10
        '
        'CMD_silo_left
        '
        Me.CMD_silo_left.Location = New System.Drawing.Point(82, 39)
        Me.CMD_silo_left.Name = "CMD_silo_left"
        Me.CMD_silo_left.Size = New System.Drawing.Size(17, 21)
        Me.CMD_silo_left.TabIndex = 1
        Me.CMD_silo_left.Text = "<"
        '
        'CMD_silo_right
        '
        Me.CMD_silo_right.Location = New System.Drawing.Point(207, 38)
        Me.CMD_silo_right.Name = "CMD_silo_right"
        Me.CMD_silo_right.Size = New System.Drawing.Size(17, 21)
        Me.CMD_silo_right.TabIndex = 0
        Me.CMD_silo_right.Text = ">"
        '
        'CMD_valider
        '
        Me.CMD_valider.Location = New System.Drawing.Point(84, 137)
        Me.CMD_valider.Name = "CMD_valider"
        Me.CMD_valider.Size = New System.Drawing.Size(72, 46)
        Me.CMD_valider.TabIndex = 17
        Me.CMD_valider.Text = "Valider"
        '
        'CMD_fermer
        '
        Me.CMD_fermer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_fermer.Location = New System.Drawing.Point(162, 137)
        Me.CMD_fermer.Name = "CMD_fermer"
        Me.CMD_fermer.Size = New System.Drawing.Size(78, 46)
        Me.CMD_fermer.TabIndex = 21
        Me.CMD_fermer.Text = "&Quitter"
        '
        'OPT_ouverture
        '
        Me.OPT_ouverture.Checked = True
        Me.OPT_ouverture.Location = New System.Drawing.Point(29, 74)
        Me.OPT_ouverture.Name = "OPT_ouverture"
        Me.OPT_ouverture.Size = New System.Drawing.Size(108, 18)
        Me.OPT_ouverture.TabIndex = 22
        Me.OPT_ouverture.Text = "Ouverture"
        '
        'OPT_fermeture
        '
        Me.OPT_fermeture.Location = New System.Drawing.Point(136, 74)
        Me.OPT_fermeture.Name = "OPT_fermeture"
        Me.OPT_fermeture.Size = New System.Drawing.Size(101, 18)
        Me.OPT_fermeture.TabIndex = 23
        Me.OPT_fermeture.TabStop = False
        Me.OPT_fermeture.Text = "Fermeture"
        '
        'LBL_stock
        '
        Me.LBL_stock.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_stock.Location = New System.Drawing.Point(4, 103)
        Me.LBL_stock.Name = "LBL_stock"
        Me.LBL_stock.Size = New System.Drawing.Size(83, 20)
        Me.LBL_stock.Text = "Stock :"
        Me.LBL_stock.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NUM_stock
        '
        Me.NUM_stock.Location = New System.Drawing.Point(100, 103)
        Me.NUM_stock.MaxLength = 5
        Me.NUM_stock.MaxValue = 50000
        Me.NUM_stock.Name = "NUM_stock"
        Me.NUM_stock.Size = New System.Drawing.Size(59, 21)
        Me.NUM_stock.TabChar = Nothing
        Me.NUM_stock.TabIndex = 25
        '
        'CMD_supprimer
        '
        Me.CMD_supprimer.Location = New System.Drawing.Point(4, 137)
        Me.CMD_supprimer.Name = "CMD_supprimer"
        Me.CMD_supprimer.Size = New System.Drawing.Size(72, 46)
        Me.CMD_supprimer.TabIndex = 29
        Me.CMD_supprimer.Text = "Supprimer"
        '
        'FRM_stock
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.CMD_supprimer)
        Me.Controls.Add(Me.LBL_stock)
        Me.Controls.Add(Me.NUM_stock)
        Me.Controls.Add(Me.OPT_fermeture)
        Me.Controls.Add(Me.OPT_ouverture)
        Me.Controls.Add(Me.CMD_silo_right)
        Me.Controls.Add(Me.CMD_silo_left)
        Me.Controls.Add(Me.LBL_titre_form)
        Me.Controls.Add(Me.LBL_silo)
        Me.Controls.Add(Me.TBX_silo)
        Me.Controls.Add(Me.CHO_silo)
        Me.Controls.Add(Me.FRA_patience)
        Me.Controls.Add(Me.CMD_valider)
        Me.Controls.Add(Me.CMD_fermer)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_stock"
        Me.Text = "Stock silo"
        Me.FRA_patience.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class

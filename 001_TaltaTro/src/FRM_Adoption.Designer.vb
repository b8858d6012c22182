Partial Class FRM_Adoption
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents LBL_captionPuce As System.Windows.Forms.Label
    Friend WithEvents ZLB_captionNb As System.Windows.Forms.Label
    Friend WithEvents LBL_lapine As System.Windows.Forms.Label
    Friend WithEvents LBL_baby As System.Windows.Forms.Label

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne pas la modifier à l'aide de l'éditeur de code.
    Private Sub InitializeComponent()
        Me.LBL_captionPuce = New System.Windows.Forms.Label
        Me.ZLB_captionNb = New System.Windows.Forms.Label
        Me.LBL_lapine = New System.Windows.Forms.Label
        Me.LBL_baby = New System.Windows.Forms.Label
        Me.LBL_poids = New System.Windows.Forms.Label
        Me.CMD_prec = New TaltaTro.ButtonKeySensitive
        Me.CMD_premier = New TaltaTro.ButtonKeySensitive
        Me.CMD_allera = New TaltaTro.ButtonKeySensitive
        Me.CMD_suiv = New TaltaTro.ButtonKeySensitive
        Me.CMD_dernier = New TaltaTro.ButtonKeySensitive
        Me.CMD_suppr = New TaltaTro.ButtonKeySensitive
        Me.ZLB_nb = New System.Windows.Forms.Label
        Me.NUM_lapine = New TaltaTro.NumericTextBox
        Me.NUM_baby = New TaltaTro.NumericTextBox
        Me.NUM_poids = New TaltaTro.NumericTextBox
        Me.LBL_puce = New System.Windows.Forms.TextBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MNU_options = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'LBL_captionPuce
        '
        Me.LBL_captionPuce.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_captionPuce.Location = New System.Drawing.Point(3, 88)
        Me.LBL_captionPuce.Name = "LBL_captionPuce"
        Me.LBL_captionPuce.Size = New System.Drawing.Size(75, 20)
        Me.LBL_captionPuce.Text = "Puce :"
        Me.LBL_captionPuce.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ZLB_captionNb
        '
        Me.ZLB_captionNb.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ZLB_captionNb.Location = New System.Drawing.Point(163, 34)
        Me.ZLB_captionNb.Name = "ZLB_captionNb"
        Me.ZLB_captionNb.Size = New System.Drawing.Size(72, 20)
        Me.ZLB_captionNb.Text = "Nb :"
        '
        'LBL_lapine
        '
        Me.LBL_lapine.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_lapine.Location = New System.Drawing.Point(7, 34)
        Me.LBL_lapine.Name = "LBL_lapine"
        Me.LBL_lapine.Size = New System.Drawing.Size(71, 20)
        Me.LBL_lapine.Text = "Mere :"
        Me.LBL_lapine.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_baby
        '
        Me.LBL_baby.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_baby.Location = New System.Drawing.Point(3, 61)
        Me.LBL_baby.Name = "LBL_baby"
        Me.LBL_baby.Size = New System.Drawing.Size(75, 20)
        Me.LBL_baby.Text = "Petit :"
        Me.LBL_baby.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_poids
        '
        Me.LBL_poids.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_poids.Location = New System.Drawing.Point(3, 115)
        Me.LBL_poids.Name = "LBL_poids"
        Me.LBL_poids.Size = New System.Drawing.Size(75, 20)
        Me.LBL_poids.Text = "Poids :"
        Me.LBL_poids.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CMD_prec
        '
        Me.CMD_prec.Location = New System.Drawing.Point(37, 158)
        Me.CMD_prec.Name = "CMD_prec"
        Me.CMD_prec.Size = New System.Drawing.Size(28, 20)
        Me.CMD_prec.TabIndex = 10
        Me.CMD_prec.Text = "<"
        '
        'CMD_premier
        '
        Me.CMD_premier.Location = New System.Drawing.Point(3, 158)
        Me.CMD_premier.Name = "CMD_premier"
        Me.CMD_premier.Size = New System.Drawing.Size(28, 20)
        Me.CMD_premier.TabIndex = 9
        Me.CMD_premier.Text = "<<"
        '
        'CMD_allera
        '
        Me.CMD_allera.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_allera.Location = New System.Drawing.Point(84, 158)
        Me.CMD_allera.Name = "CMD_allera"
        Me.CMD_allera.Size = New System.Drawing.Size(72, 20)
        Me.CMD_allera.TabIndex = 8
        Me.CMD_allera.Text = "Aller a"
        '
        'CMD_suiv
        '
        Me.CMD_suiv.Location = New System.Drawing.Point(175, 158)
        Me.CMD_suiv.Name = "CMD_suiv"
        Me.CMD_suiv.Size = New System.Drawing.Size(28, 20)
        Me.CMD_suiv.TabIndex = 7
        Me.CMD_suiv.Text = ">"
        '
        'CMD_dernier
        '
        Me.CMD_dernier.Location = New System.Drawing.Point(209, 158)
        Me.CMD_dernier.Name = "CMD_dernier"
        Me.CMD_dernier.Size = New System.Drawing.Size(28, 20)
        Me.CMD_dernier.TabIndex = 6
        Me.CMD_dernier.Text = ">>"
        '
        'CMD_suppr
        '
        Me.CMD_suppr.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_suppr.Location = New System.Drawing.Point(163, 114)
        Me.CMD_suppr.Name = "CMD_suppr"
        Me.CMD_suppr.Size = New System.Drawing.Size(72, 20)
        Me.CMD_suppr.TabIndex = 4
        Me.CMD_suppr.Text = "Supprimer"
        '
        'ZLB_nb
        '
        Me.ZLB_nb.Location = New System.Drawing.Point(187, 34)
        Me.ZLB_nb.Name = "ZLB_nb"
        Me.ZLB_nb.Size = New System.Drawing.Size(50, 20)
        '
        'NUM_lapine
        '
        Me.NUM_lapine.Location = New System.Drawing.Point(84, 33)
        Me.NUM_lapine.MaxLength = 8
        Me.NUM_lapine.Name = "NUM_lapine"
        Me.NUM_lapine.Size = New System.Drawing.Size(58, 21)
        Me.NUM_lapine.TabChar = Nothing
        Me.NUM_lapine.TabIndex = 1
        '
        'NUM_baby
        '
        Me.NUM_baby.Location = New System.Drawing.Point(84, 60)
        Me.NUM_baby.MaxLength = 8
        Me.NUM_baby.Name = "NUM_baby"
        Me.NUM_baby.Size = New System.Drawing.Size(58, 21)
        Me.NUM_baby.TabChar = Nothing
        Me.NUM_baby.TabIndex = 2
        '
        'NUM_poids
        '
        Me.NUM_poids.Location = New System.Drawing.Point(84, 114)
        Me.NUM_poids.Name = "NUM_poids"
        Me.NUM_poids.Size = New System.Drawing.Size(50, 21)
        Me.NUM_poids.TabChar = Nothing
        Me.NUM_poids.TabIndex = 3
        '
        'LBL_puce
        '
        Me.LBL_puce.Location = New System.Drawing.Point(84, 87)
        Me.LBL_puce.Name = "LBL_puce"
        Me.LBL_puce.Size = New System.Drawing.Size(50, 21)
        Me.LBL_puce.TabIndex = 3
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.MNU_options)
        '
        'MNU_options
        '
        Me.MNU_options.MenuItems.Add(Me.MNU_calculette)
        Me.MNU_options.Text = "Options"
        '
        'MNU_calculette
        '
        Me.MNU_calculette.Text = "Calculette"
        '
        'FRM_Adoption
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.LBL_puce)
        Me.Controls.Add(Me.NUM_poids)
        Me.Controls.Add(Me.NUM_baby)
        Me.Controls.Add(Me.NUM_lapine)
        Me.Controls.Add(Me.ZLB_nb)
        Me.Controls.Add(Me.CMD_suppr)
        Me.Controls.Add(Me.CMD_dernier)
        Me.Controls.Add(Me.CMD_suiv)
        Me.Controls.Add(Me.CMD_allera)
        Me.Controls.Add(Me.CMD_premier)
        Me.Controls.Add(Me.CMD_prec)
        Me.Controls.Add(Me.LBL_poids)
        Me.Controls.Add(Me.LBL_baby)
        Me.Controls.Add(Me.LBL_lapine)
        Me.Controls.Add(Me.ZLB_captionNb)
        Me.Controls.Add(Me.LBL_captionPuce)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_Adoption"
        Me.Text = "Adoption"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CMD_prec As ButtonKeySensitive
    Friend WithEvents CMD_premier As ButtonKeySensitive
    Friend WithEvents CMD_allera As ButtonKeySensitive
    Friend WithEvents CMD_suiv As ButtonKeySensitive
    Friend WithEvents CMD_dernier As ButtonKeySensitive
    Friend WithEvents CMD_suppr As ButtonKeySensitive
    Friend WithEvents ZLB_nb As System.Windows.Forms.Label
    Friend WithEvents NUM_lapine As NumericTextBox
    Friend WithEvents NUM_baby As NumericTextBox
    Friend WithEvents NUM_poids As NumericTextBox
    Friend WithEvents LBL_puce As System.Windows.Forms.TextBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents LBL_poids As System.Windows.Forms.Label

End Class

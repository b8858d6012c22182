<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_pesee_int
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CMD_suivant = New TaltaTro.ButtonKeySensitive
        Me.CMD_precedent = New TaltaTro.ButtonKeySensitive
        Me.CMD_allera = New TaltaTro.ButtonKeySensitive
        Me.CMD_poids = New TaltaTro.ButtonKeySensitive
        Me.CMD_fermer = New TaltaTro.ButtonKeySensitive
        Me.NUM_baby = New TaltaTro.NumericTextBox
        Me.NUM_puce = New TaltaTro.NumericTextBox
        Me.NUM_poids = New TaltaTro.NumericTextBox
        Me.LBL_baby = New System.Windows.Forms.Label
        Me.LBL_puce = New System.Windows.Forms.Label
        Me.LBL_poids = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MNU_options = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'CMD_suivant
        '
        Me.CMD_suivant.Location = New System.Drawing.Point(165, 139)
        Me.CMD_suivant.Name = "CMD_suivant"
        Me.CMD_suivant.Size = New System.Drawing.Size(72, 46)
        Me.CMD_suivant.TabIndex = 6
        Me.CMD_suivant.Text = ">"
        '
        'CMD_precedent
        '
        Me.CMD_precedent.Location = New System.Drawing.Point(9, 139)
        Me.CMD_precedent.Name = "CMD_precedent"
        Me.CMD_precedent.Size = New System.Drawing.Size(72, 46)
        Me.CMD_precedent.TabIndex = 7
        Me.CMD_precedent.Text = "<"
        '
        'CMD_allera
        '
        Me.CMD_allera.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_allera.Location = New System.Drawing.Point(87, 139)
        Me.CMD_allera.Name = "CMD_allera"
        Me.CMD_allera.Size = New System.Drawing.Size(72, 20)
        Me.CMD_allera.TabIndex = 8
        Me.CMD_allera.Text = "&Aller a"
        '
        'CMD_poids
        '
        Me.CMD_poids.Location = New System.Drawing.Point(219, 202)
        Me.CMD_poids.Name = "CMD_poids"
        Me.CMD_poids.Size = New System.Drawing.Size(72, 20)
        Me.CMD_poids.TabIndex = 9
        Me.CMD_poids.Text = "&Poids"
        Me.CMD_poids.Visible = False
        '
        'CMD_fermer
        '
        Me.CMD_fermer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_fermer.Location = New System.Drawing.Point(87, 165)
        Me.CMD_fermer.Name = "CMD_fermer"
        Me.CMD_fermer.Size = New System.Drawing.Size(72, 20)
        Me.CMD_fermer.TabIndex = 10
        Me.CMD_fermer.Text = "&Fermer"
        '
        'NUM_baby
        '
        Me.NUM_baby.Location = New System.Drawing.Point(107, 52)
        Me.NUM_baby.MaxLength = 8
        Me.NUM_baby.MaxValue = 0
        Me.NUM_baby.Name = "NUM_baby"
        Me.NUM_baby.Size = New System.Drawing.Size(65, 21)
        Me.NUM_baby.TabChar = Nothing
        Me.NUM_baby.TabIndex = 1
        '
        'NUM_puce
        '
        Me.NUM_puce.Enabled = False
        Me.NUM_puce.Location = New System.Drawing.Point(107, 79)
        Me.NUM_puce.MaxValue = 0
        Me.NUM_puce.Name = "NUM_puce"
        Me.NUM_puce.Size = New System.Drawing.Size(50, 21)
        Me.NUM_puce.TabChar = Nothing
        Me.NUM_puce.TabIndex = 3
        '
        'NUM_poids
        '
        Me.NUM_poids.Location = New System.Drawing.Point(107, 106)
        Me.NUM_poids.MaxValue = 0
        Me.NUM_poids.Name = "NUM_poids"
        Me.NUM_poids.Size = New System.Drawing.Size(50, 21)
        Me.NUM_poids.TabChar = Nothing
        Me.NUM_poids.TabIndex = 5
        '
        'LBL_baby
        '
        Me.LBL_baby.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_baby.Location = New System.Drawing.Point(3, 53)
        Me.LBL_baby.Name = "LBL_baby"
        Me.LBL_baby.Size = New System.Drawing.Size(100, 20)
        Me.LBL_baby.Text = "Petit :"
        Me.LBL_baby.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_puce
        '
        Me.LBL_puce.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_puce.Location = New System.Drawing.Point(3, 80)
        Me.LBL_puce.Name = "LBL_puce"
        Me.LBL_puce.Size = New System.Drawing.Size(100, 20)
        Me.LBL_puce.Text = "Puce :"
        Me.LBL_puce.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_poids
        '
        Me.LBL_poids.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_poids.Location = New System.Drawing.Point(1, 107)
        Me.LBL_poids.Name = "LBL_poids"
        Me.LBL_poids.Size = New System.Drawing.Size(100, 20)
        Me.LBL_poids.Text = "Poids :"
        Me.LBL_poids.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        'FRM_pesee_int
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.LBL_baby)
        Me.Controls.Add(Me.NUM_baby)
        Me.Controls.Add(Me.LBL_puce)
        Me.Controls.Add(Me.NUM_puce)
        Me.Controls.Add(Me.LBL_poids)
        Me.Controls.Add(Me.NUM_poids)
        Me.Controls.Add(Me.CMD_suivant)
        Me.Controls.Add(Me.CMD_precedent)
        Me.Controls.Add(Me.CMD_allera)
        Me.Controls.Add(Me.CMD_poids)
        Me.Controls.Add(Me.CMD_fermer)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_pesee_int"
        Me.Text = "Pesee intermediaire"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CMD_suivant As TaltaTro.ButtonKeySensitive
    Friend WithEvents CMD_precedent As TaltaTro.ButtonKeySensitive
    Friend WithEvents CMD_allera As TaltaTro.ButtonKeySensitive
    Friend WithEvents CMD_poids As TaltaTro.ButtonKeySensitive
    Friend WithEvents CMD_fermer As TaltaTro.ButtonKeySensitive
    Friend WithEvents NUM_baby As TaltaTro.NumericTextBox
    Friend WithEvents NUM_puce As TaltaTro.NumericTextBox
    Friend WithEvents NUM_poids As TaltaTro.NumericTextBox
    Friend WithEvents LBL_baby As System.Windows.Forms.Label
    Friend WithEvents LBL_puce As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents LBL_poids As System.Windows.Forms.Label
End Class

Partial Public Class FRM_pesee_bande
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents CMD_precedent As ButtonKeySensitive
    Friend WithEvents CMD_allera As ButtonKeySensitive
    Friend WithEvents CMD_suivant As ButtonKeySensitive
    Friend WithEvents NUM_lapine As NumericTextBox
    Friend WithEvents NUM_poids_lapine As DecimalTextBox
    Friend WithEvents NUM_nb_petits As NumericTextBox
    Friend WithEvents NUM_poids_portee As DecimalTextBox
    Friend WithEvents LBL_lapine As System.Windows.Forms.Label
    Friend WithEvents LBL_poids_lapine As System.Windows.Forms.Label
    Friend WithEvents LBL_nb_petits As System.Windows.Forms.Label
    Friend WithEvents LBL_poids_portee As System.Windows.Forms.Label
    Friend WithEvents LBL_titre_form As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents CMD_fermer As ButtonKeySensitive

    Private Sub InitializeComponent()
        Me.LBL_lapine = New System.Windows.Forms.Label
        Me.LBL_poids_lapine = New System.Windows.Forms.Label
        Me.LBL_nb_petits = New System.Windows.Forms.Label
        Me.LBL_poids_portee = New System.Windows.Forms.Label
        Me.LBL_titre_form = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MNU_options = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.NUM_lapine = New NumericTextBox
        Me.NUM_poids_lapine = New DecimalTextBox
        Me.NUM_nb_petits = New NumericTextBox
        Me.NUM_poids_portee = New DecimalTextBox
        Me.CMD_suivant = New ButtonKeySensitive
        Me.CMD_precedent = New ButtonKeySensitive
        Me.CMD_allera = New ButtonKeySensitive
        Me.CMD_fermer = New ButtonKeySensitive
        Me.SuspendLayout()
        '
        'LBL_lapine
        '
        Me.LBL_lapine.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_lapine.Location = New System.Drawing.Point(18, 42)
        Me.LBL_lapine.Name = "LBL_lapine"
        Me.LBL_lapine.Size = New System.Drawing.Size(106, 20)
        Me.LBL_lapine.Text = "Mere :"
        Me.LBL_lapine.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_poids_lapine
        '
        Me.LBL_poids_lapine.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_poids_lapine.Location = New System.Drawing.Point(-7, 69)
        Me.LBL_poids_lapine.Name = "LBL_poids_lapine"
        Me.LBL_poids_lapine.Size = New System.Drawing.Size(131, 20)
        Me.LBL_poids_lapine.Text = "Poids mere :"
        Me.LBL_poids_lapine.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_nb_petits
        '
        Me.LBL_nb_petits.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_nb_petits.Location = New System.Drawing.Point(-7, 96)
        Me.LBL_nb_petits.Name = "LBL_nb_petits"
        Me.LBL_nb_petits.Size = New System.Drawing.Size(131, 20)
        Me.LBL_nb_petits.Text = "Nb petits :"
        Me.LBL_nb_petits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_poids_portee
        '
        Me.LBL_poids_portee.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_poids_portee.Location = New System.Drawing.Point(-7, 124)
        Me.LBL_poids_portee.Name = "LBL_poids_portee"
        Me.LBL_poids_portee.Size = New System.Drawing.Size(131, 20)
        Me.LBL_poids_portee.Text = "Poids portee :"
        Me.LBL_poids_portee.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_titre_form
        '
        Me.LBL_titre_form.Location = New System.Drawing.Point(0, 9)
        Me.LBL_titre_form.Name = "LBL_titre_form"
        Me.LBL_titre_form.Size = New System.Drawing.Size(240, 20)
        Me.LBL_titre_form.Text = "[Titre_Form]"
        Me.LBL_titre_form.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        'NUM_lapine
        '
        Me.NUM_lapine.Location = New System.Drawing.Point(130, 42)
        Me.NUM_lapine.MaxLength = 8
        Me.NUM_lapine.MaxValue = 0L
        Me.NUM_lapine.Name = "NUM_lapine"
        Me.NUM_lapine.Size = New System.Drawing.Size(58, 21)
        Me.NUM_lapine.TabChar = Nothing
        Me.NUM_lapine.TabIndex = 2
        '
        'NUM_poids_lapine
        '
        Me.NUM_poids_lapine.Location = New System.Drawing.Point(130, 69)
        Me.NUM_poids_lapine.MaxValue = 0L
        Me.NUM_poids_lapine.Name = "NUM_poids_lapine"
        Me.NUM_poids_lapine.Size = New System.Drawing.Size(50, 21)
        Me.NUM_poids_lapine.TabChar = New Char() {","c}
        Me.NUM_poids_lapine.TabIndex = 4
        '
        'NUM_nb_petits
        '
        Me.NUM_nb_petits.Location = New System.Drawing.Point(130, 95)
        Me.NUM_nb_petits.MaxValue = 0L
        Me.NUM_nb_petits.Name = "NUM_nb_petits"
        Me.NUM_nb_petits.Size = New System.Drawing.Size(50, 21)
        Me.NUM_nb_petits.TabChar = Nothing
        Me.NUM_nb_petits.TabIndex = 6
        '
        'NUM_poids_portee
        '
        Me.NUM_poids_portee.Location = New System.Drawing.Point(130, 123)
        Me.NUM_poids_portee.MaxValue = 0L
        Me.NUM_poids_portee.Name = "NUM_poids_portee"
        Me.NUM_poids_portee.Size = New System.Drawing.Size(50, 21)
        Me.NUM_poids_portee.TabChar = New Char() {","c}
        Me.NUM_poids_portee.TabIndex = 8
        '
        'CMD_suivant
        '
        Me.CMD_suivant.Location = New System.Drawing.Point(162, 150)
        Me.CMD_suivant.Name = "CMD_suivant"
        Me.CMD_suivant.Size = New System.Drawing.Size(75, 46)
        Me.CMD_suivant.TabIndex = 9
        Me.CMD_suivant.Text = ">"
        '
        'CMD_precedent
        '
        Me.CMD_precedent.Location = New System.Drawing.Point(3, 150)
        Me.CMD_precedent.Name = "CMD_precedent"
        Me.CMD_precedent.Size = New System.Drawing.Size(75, 46)
        Me.CMD_precedent.TabIndex = 10
        Me.CMD_precedent.Text = "<"
        '
        'CMD_allera
        '
        Me.CMD_allera.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_allera.Location = New System.Drawing.Point(84, 150)
        Me.CMD_allera.Name = "CMD_allera"
        Me.CMD_allera.Size = New System.Drawing.Size(72, 20)
        Me.CMD_allera.TabIndex = 11
        Me.CMD_allera.Text = "&Aller a"
        '
        'CMD_fermer
        '
        Me.CMD_fermer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_fermer.Location = New System.Drawing.Point(84, 176)
        Me.CMD_fermer.Name = "CMD_fermer"
        Me.CMD_fermer.Size = New System.Drawing.Size(72, 20)
        Me.CMD_fermer.TabIndex = 12
        Me.CMD_fermer.Text = "&Fermer"
        '
        'FRM_pesee_bande
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.LBL_titre_form)
        Me.Controls.Add(Me.LBL_lapine)
        Me.Controls.Add(Me.NUM_lapine)
        Me.Controls.Add(Me.LBL_poids_lapine)
        Me.Controls.Add(Me.NUM_poids_lapine)
        Me.Controls.Add(Me.LBL_nb_petits)
        Me.Controls.Add(Me.NUM_nb_petits)
        Me.Controls.Add(Me.LBL_poids_portee)
        Me.Controls.Add(Me.NUM_poids_portee)
        Me.Controls.Add(Me.CMD_suivant)
        Me.Controls.Add(Me.CMD_precedent)
        Me.Controls.Add(Me.CMD_allera)
        Me.Controls.Add(Me.CMD_fermer)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_pesee_bande"
        Me.Text = "Pesee"
        Me.ResumeLayout(False)

    End Sub
End Class

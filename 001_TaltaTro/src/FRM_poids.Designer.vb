<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_poids
    Inherits System.Windows.Forms.Form

    Friend WithEvents NUM_poids_portee As NumericTextBox
    Friend WithEvents NUM_poids_lapine As NumericTextBox
    Friend WithEvents NUM_lapine As NumericTextBox
    Friend WithEvents LBL_lapine As System.Windows.Forms.Label
    Friend WithEvents LBL_poids_lapine As System.Windows.Forms.Label
    Friend WithEvents LBL_poids_portee As System.Windows.Forms.Label
    Friend WithEvents LBL_titre_form As System.Windows.Forms.Label
    Friend WithEvents BUT_valider As TaltaTro.ButtonKeySensitive
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents BUT_annuler As TaltaTro.ButtonKeySensitive

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Private Sub InitializeComponent()
        Me.NUM_lapine = New TaltaTro.NumericTextBox
        Me.NUM_poids_lapine = New TaltaTro.NumericTextBox
        Me.NUM_poids_portee = New TaltaTro.NumericTextBox
        Me.LBL_lapine = New System.Windows.Forms.Label
        Me.LBL_poids_lapine = New System.Windows.Forms.Label
        Me.LBL_poids_portee = New System.Windows.Forms.Label
        Me.LBL_titre_form = New System.Windows.Forms.Label
        Me.BUT_valider = New TaltaTro.ButtonKeySensitive
        Me.BUT_annuler = New TaltaTro.ButtonKeySensitive
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MNU_options = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'NUM_lapine
        '
        Me.NUM_lapine.Location = New System.Drawing.Point(106, 38)
        Me.NUM_lapine.MaxLength = 8
        Me.NUM_lapine.MaxValue = 0
        Me.NUM_lapine.Name = "NUM_lapine"
        Me.NUM_lapine.Size = New System.Drawing.Size(68, 21)
        Me.NUM_lapine.TabChar = Nothing
        Me.NUM_lapine.TabIndex = 2
        '
        'NUM_poids_lapine
        '
        Me.NUM_poids_lapine.Location = New System.Drawing.Point(106, 65)
        Me.NUM_poids_lapine.MaxValue = 0
        Me.NUM_poids_lapine.Name = "NUM_poids_lapine"
        Me.NUM_poids_lapine.Size = New System.Drawing.Size(100, 21)
        Me.NUM_poids_lapine.TabChar = Nothing
        Me.NUM_poids_lapine.TabIndex = 4
        '
        'NUM_poids_portee
        '
        Me.NUM_poids_portee.Location = New System.Drawing.Point(106, 92)
        Me.NUM_poids_portee.MaxValue = 0
        Me.NUM_poids_portee.Name = "NUM_poids_portee"
        Me.NUM_poids_portee.Size = New System.Drawing.Size(100, 21)
        Me.NUM_poids_portee.TabChar = Nothing
        Me.NUM_poids_portee.TabIndex = 6
        '
        'LBL_lapine
        '
        Me.LBL_lapine.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_lapine.Location = New System.Drawing.Point(13, 39)
        Me.LBL_lapine.Name = "LBL_lapine"
        Me.LBL_lapine.Size = New System.Drawing.Size(87, 20)
        Me.LBL_lapine.Text = "Mere :"
        Me.LBL_lapine.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_poids_lapine
        '
        Me.LBL_poids_lapine.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_poids_lapine.Location = New System.Drawing.Point(13, 66)
        Me.LBL_poids_lapine.Name = "LBL_poids_lapine"
        Me.LBL_poids_lapine.Size = New System.Drawing.Size(87, 20)
        Me.LBL_poids_lapine.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_poids_portee
        '
        Me.LBL_poids_portee.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_poids_portee.Location = New System.Drawing.Point(13, 93)
        Me.LBL_poids_portee.Name = "LBL_poids_portee"
        Me.LBL_poids_portee.Size = New System.Drawing.Size(87, 20)
        Me.LBL_poids_portee.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_titre_form
        '
        Me.LBL_titre_form.Location = New System.Drawing.Point(0, 0)
        Me.LBL_titre_form.Name = "LBL_titre_form"
        Me.LBL_titre_form.Size = New System.Drawing.Size(240, 20)
        Me.LBL_titre_form.Text = "[Titre Form]"
        Me.LBL_titre_form.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'BUT_valider
        '
        Me.BUT_valider.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_valider.Location = New System.Drawing.Point(22, 130)
        Me.BUT_valider.Name = "BUT_valider"
        Me.BUT_valider.Size = New System.Drawing.Size(89, 30)
        Me.BUT_valider.TabIndex = 7
        Me.BUT_valider.Text = "&Valider"
        '
        'BUT_annuler
        '
        Me.BUT_annuler.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_annuler.Location = New System.Drawing.Point(128, 130)
        Me.BUT_annuler.Name = "BUT_annuler"
        Me.BUT_annuler.Size = New System.Drawing.Size(89, 30)
        Me.BUT_annuler.TabIndex = 8
        Me.BUT_annuler.Text = "&Annuler"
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
        'FRM_poids
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.LBL_titre_form)
        Me.Controls.Add(Me.LBL_lapine)
        Me.Controls.Add(Me.NUM_lapine)
        Me.Controls.Add(Me.LBL_poids_lapine)
        Me.Controls.Add(Me.NUM_poids_lapine)
        Me.Controls.Add(Me.LBL_poids_portee)
        Me.Controls.Add(Me.NUM_poids_portee)
        Me.Controls.Add(Me.BUT_valider)
        Me.Controls.Add(Me.BUT_annuler)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_poids"
        Me.Text = "Poids"
        Me.ResumeLayout(False)

    End Sub

End Class

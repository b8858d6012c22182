<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_pesee_precheptel
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Friend WithEvents NUM_poids_cage As TaltaTro.NumericTextBox
    Friend WithEvents NUM_nb_petits As TaltaTro.NumericTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CMD_precedent As TaltaTro.ButtonKeySensitive
    Friend WithEvents CMD_suivant As TaltaTro.ButtonKeySensitive
    Friend WithEvents CMD_fermer As TaltaTro.ButtonKeySensitive
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents NUM_gmq As TaltaTro.NumericTextBox
    Friend WithEvents NUM_poids_moyen As TaltaTro.NumericTextBox
    Friend WithEvents LBL_moyenne As System.Windows.Forms.Label
    Friend WithEvents LBL_gmq As System.Windows.Forms.Label
    Friend WithEvents LBL_titre_form As System.Windows.Forms.Label
    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

    End Sub

    'La méthode substituée Dispose pour effectuer un nettoyage des composants par défaut.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()

        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.LBL_titre_form = New System.Windows.Forms.Label
        Me.NUM_nb_petits = New TaltaTro.NumericTextBox
        Me.NUM_poids_cage = New TaltaTro.NumericTextBox
        Me.CMD_precedent = New TaltaTro.ButtonKeySensitive
        Me.CMD_suivant = New TaltaTro.ButtonKeySensitive
        Me.CMD_fermer = New TaltaTro.ButtonKeySensitive
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MNU_options = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.NUM_gmq = New TaltaTro.NumericTextBox
        Me.NUM_poids_moyen = New TaltaTro.NumericTextBox
        Me.LBL_moyenne = New System.Windows.Forms.Label
        Me.LBL_gmq = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label4.Location = New System.Drawing.Point(4, 74)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(117, 20)
        Me.Label4.Text = "Effectif :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label5.Location = New System.Drawing.Point(1, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 20)
        Me.Label5.Text = "Poids :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_titre_form
        '
        Me.LBL_titre_form.Location = New System.Drawing.Point(0, 41)
        Me.LBL_titre_form.Name = "LBL_titre_form"
        Me.LBL_titre_form.Size = New System.Drawing.Size(240, 20)
        Me.LBL_titre_form.Text = "[TITRE_FORM]"
        Me.LBL_titre_form.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'NUM_nb_petits
        '
        Me.NUM_nb_petits.Location = New System.Drawing.Point(124, 73)
        Me.NUM_nb_petits.MaxValue = CType(0, Long)
        Me.NUM_nb_petits.Name = "NUM_nb_petits"
        Me.NUM_nb_petits.Size = New System.Drawing.Size(56, 21)
        Me.NUM_nb_petits.TabChar = Nothing
        Me.NUM_nb_petits.TabIndex = 1
        '
        'NUM_poids_cage
        '
        Me.NUM_poids_cage.Location = New System.Drawing.Point(124, 99)
        Me.NUM_poids_cage.MaxValue = CType(0, Long)
        Me.NUM_poids_cage.Name = "NUM_poids_cage"
        Me.NUM_poids_cage.Size = New System.Drawing.Size(56, 21)
        Me.NUM_poids_cage.TabChar = Nothing
        Me.NUM_poids_cage.TabIndex = 2
        '
        'CMD_precedent
        '
        Me.CMD_precedent.Location = New System.Drawing.Point(3, 165)
        Me.CMD_precedent.Name = "CMD_precedent"
        Me.CMD_precedent.Size = New System.Drawing.Size(74, 53)
        Me.CMD_precedent.TabIndex = 4
        Me.CMD_precedent.Text = "<"
        '
        'CMD_suivant
        '
        Me.CMD_suivant.Location = New System.Drawing.Point(163, 165)
        Me.CMD_suivant.Name = "CMD_suivant"
        Me.CMD_suivant.Size = New System.Drawing.Size(74, 53)
        Me.CMD_suivant.TabIndex = 3
        Me.CMD_suivant.Text = ">"
        '
        'CMD_fermer
        '
        Me.CMD_fermer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_fermer.Location = New System.Drawing.Point(83, 194)
        Me.CMD_fermer.Name = "CMD_fermer"
        Me.CMD_fermer.Size = New System.Drawing.Size(74, 24)
        Me.CMD_fermer.TabIndex = 6
        Me.CMD_fermer.Text = "&Fermer"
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
        'NUM_gmq
        '
        Me.NUM_gmq.Enabled = False
        Me.NUM_gmq.Location = New System.Drawing.Point(181, 138)
        Me.NUM_gmq.MaxValue = CType(0, Long)
        Me.NUM_gmq.Name = "NUM_gmq"
        Me.NUM_gmq.Size = New System.Drawing.Size(56, 21)
        Me.NUM_gmq.TabChar = Nothing
        Me.NUM_gmq.TabIndex = 19
        '
        'NUM_poids_moyen
        '
        Me.NUM_poids_moyen.Enabled = False
        Me.NUM_poids_moyen.Location = New System.Drawing.Point(124, 138)
        Me.NUM_poids_moyen.MaxValue = CType(0, Long)
        Me.NUM_poids_moyen.Name = "NUM_poids_moyen"
        Me.NUM_poids_moyen.Size = New System.Drawing.Size(56, 21)
        Me.NUM_poids_moyen.TabChar = Nothing
        Me.NUM_poids_moyen.TabIndex = 18
        '
        'LBL_moyenne
        '
        Me.LBL_moyenne.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_moyenne.Location = New System.Drawing.Point(1, 139)
        Me.LBL_moyenne.Name = "LBL_moyenne"
        Me.LBL_moyenne.Size = New System.Drawing.Size(120, 20)
        Me.LBL_moyenne.Text = "Pds moyen :"
        Me.LBL_moyenne.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_gmq
        '
        Me.LBL_gmq.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_gmq.Location = New System.Drawing.Point(181, 123)
        Me.LBL_gmq.Name = "LBL_gmq"
        Me.LBL_gmq.Size = New System.Drawing.Size(56, 20)
        Me.LBL_gmq.Text = "GMQ"
        Me.LBL_gmq.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FRM_pesee_precheptel
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.NUM_gmq)
        Me.Controls.Add(Me.NUM_poids_moyen)
        Me.Controls.Add(Me.LBL_moyenne)
        Me.Controls.Add(Me.LBL_gmq)
        Me.Controls.Add(Me.LBL_titre_form)
        Me.Controls.Add(Me.NUM_nb_petits)
        Me.Controls.Add(Me.NUM_poids_cage)
        Me.Controls.Add(Me.CMD_precedent)
        Me.Controls.Add(Me.CMD_suivant)
        Me.Controls.Add(Me.CMD_fermer)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_pesee_precheptel"
        Me.Text = "Pesee Précheptel"
        Me.ResumeLayout(False)

    End Sub

End Class

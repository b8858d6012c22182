Partial Class FRM_aff_poids
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents BUT_abandon As TaltaTro.ButtonKeySensitive
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents NUM_poids As TaltaTro.NumericTextBox
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form. 
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MNU_options = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.NUM_poids = New TaltaTro.NumericTextBox
        Me.BUT_abandon = New TaltaTro.ButtonKeySensitive
        Me.SuspendLayout()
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
        'NUM_poids
        '
        Me.NUM_poids.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.NUM_poids.Font = New System.Drawing.Font("Tahoma", 24.0!, System.Drawing.FontStyle.Regular)
        Me.NUM_poids.Location = New System.Drawing.Point(3, 79)
        Me.NUM_poids.MaxValue = 0
        Me.NUM_poids.Name = "NUM_poids"
        Me.NUM_poids.Size = New System.Drawing.Size(234, 45)
        Me.NUM_poids.TabChar = Nothing
        Me.NUM_poids.TabIndex = 3
        '
        'BUT_abandon
        '
        Me.BUT_abandon.Location = New System.Drawing.Point(79, 191)
        Me.BUT_abandon.Name = "BUT_abandon"
        Me.BUT_abandon.Size = New System.Drawing.Size(83, 33)
        Me.BUT_abandon.TabIndex = 2
        Me.BUT_abandon.Text = "Quitter"
        '
        'FRM_aff_poids
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.NUM_poids)
        Me.Controls.Add(Me.BUT_abandon)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_aff_poids"
        Me.Text = "Affichage Poids"
        Me.ResumeLayout(False)

    End Sub

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FRM_petit_detail
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents CMD_suivant As TaltaTro.ButtonKeySensitive
    Friend WithEvents NUM_petit As TaltaTro.NumericTextBox
    Friend WithEvents NUM_Sexe_petit As TaltaTro.NumericTextBox
    Friend WithEvents LBL_petit As System.Windows.Forms.Label
    Friend WithEvents LBL_Sexe_petit As System.Windows.Forms.Label
    Friend WithEvents LBL_puce As System.Windows.Forms.Label
    Friend WithEvents NUM_puce As TaltaTro.NumericTextBox
    Friend WithEvents LBL_titre_form As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CMD_fermer As TaltaTro.ButtonKeySensitive
    Friend WithEvents TXT_sevres As System.Windows.Forms.TextBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Friend WithEvents CMD_precedent As TaltaTro.ButtonKeySensitive
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.CMD_precedent = New TaltaTro.ButtonKeySensitive
        Me.NUM_puce = New TaltaTro.NumericTextBox
        Me.LBL_puce = New System.Windows.Forms.Label
        Me.CMD_suivant = New TaltaTro.ButtonKeySensitive
        Me.NUM_petit = New TaltaTro.NumericTextBox
        Me.NUM_Sexe_petit = New TaltaTro.NumericTextBox
        Me.LBL_petit = New System.Windows.Forms.Label
        Me.LBL_Sexe_petit = New System.Windows.Forms.Label
        Me.LBL_titre_form = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.CMD_fermer = New TaltaTro.ButtonKeySensitive
        Me.TXT_sevres = New System.Windows.Forms.TextBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MNU_options = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'CMD_precedent
        '
        Me.CMD_precedent.Location = New System.Drawing.Point(3, 134)
        Me.CMD_precedent.Name = "CMD_precedent"
        Me.CMD_precedent.Size = New System.Drawing.Size(67, 29)
        Me.CMD_precedent.TabIndex = 11
        Me.CMD_precedent.Text = "<"
        '
        'NUM_puce
        '
        Me.NUM_puce.Location = New System.Drawing.Point(109, 92)
        Me.NUM_puce.Name = "NUM_puce"
        Me.NUM_puce.Size = New System.Drawing.Size(100, 21)
        Me.NUM_puce.TabChar = Nothing
        Me.NUM_puce.TabIndex = 10
        Me.NUM_puce.Visible = False
        '
        'LBL_puce
        '
        Me.LBL_puce.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_puce.Location = New System.Drawing.Point(3, 93)
        Me.LBL_puce.Name = "LBL_puce"
        Me.LBL_puce.Size = New System.Drawing.Size(100, 20)
        Me.LBL_puce.Text = "Puce :"
        Me.LBL_puce.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LBL_puce.Visible = False
        '
        'CMD_suivant
        '
        Me.CMD_suivant.Location = New System.Drawing.Point(170, 134)
        Me.CMD_suivant.Name = "CMD_suivant"
        Me.CMD_suivant.Size = New System.Drawing.Size(67, 29)
        Me.CMD_suivant.TabIndex = 8
        Me.CMD_suivant.Text = ">"
        '
        'NUM_petit
        '
        Me.NUM_petit.Location = New System.Drawing.Point(109, 38)
        Me.NUM_petit.MaxLength = 8
        Me.NUM_petit.Name = "NUM_petit"
        Me.NUM_petit.Size = New System.Drawing.Size(73, 21)
        Me.NUM_petit.TabChar = Nothing
        Me.NUM_petit.TabIndex = 7
        '
        'NUM_Sexe_petit
        '
        Me.NUM_Sexe_petit.Location = New System.Drawing.Point(109, 65)
        Me.NUM_Sexe_petit.Name = "NUM_Sexe_petit"
        Me.NUM_Sexe_petit.Size = New System.Drawing.Size(100, 21)
        Me.NUM_Sexe_petit.TabChar = Nothing
        Me.NUM_Sexe_petit.TabIndex = 6
        '
        'LBL_petit
        '
        Me.LBL_petit.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_petit.Location = New System.Drawing.Point(3, 39)
        Me.LBL_petit.Name = "LBL_petit"
        Me.LBL_petit.Size = New System.Drawing.Size(100, 20)
        Me.LBL_petit.Text = "Num petit :"
        Me.LBL_petit.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_Sexe_petit
        '
        Me.LBL_Sexe_petit.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_Sexe_petit.Location = New System.Drawing.Point(3, 66)
        Me.LBL_Sexe_petit.Name = "LBL_Sexe_petit"
        Me.LBL_Sexe_petit.Size = New System.Drawing.Size(100, 20)
        Me.LBL_Sexe_petit.Text = "Sexe :"
        Me.LBL_Sexe_petit.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_titre_form
        '
        Me.LBL_titre_form.Location = New System.Drawing.Point(3, 0)
        Me.LBL_titre_form.Name = "LBL_titre_form"
        Me.LBL_titre_form.Size = New System.Drawing.Size(234, 20)
        Me.LBL_titre_form.Text = "[Titre_Form]"
        Me.LBL_titre_form.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label1.Location = New System.Drawing.Point(53, 171)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(156, 29)
        Me.Label1.Text = "Sexe = 1 --> Male " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sexe = 2 --> Femelle"
        '
        'CMD_fermer
        '
        Me.CMD_fermer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_fermer.Location = New System.Drawing.Point(83, 134)
        Me.CMD_fermer.Name = "CMD_fermer"
        Me.CMD_fermer.Size = New System.Drawing.Size(74, 29)
        Me.CMD_fermer.TabIndex = 1
        Me.CMD_fermer.Text = "&Fermer"
        '
        'TXT_sevres
        '
        Me.TXT_sevres.Location = New System.Drawing.Point(207, 39)
        Me.TXT_sevres.Name = "TXT_sevres"
        Me.TXT_sevres.Size = New System.Drawing.Size(29, 21)
        Me.TXT_sevres.TabIndex = 0
        Me.TXT_sevres.Visible = False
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
        'FRM_petit_detail
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.TXT_sevres)
        Me.Controls.Add(Me.CMD_fermer)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LBL_titre_form)
        Me.Controls.Add(Me.LBL_Sexe_petit)
        Me.Controls.Add(Me.LBL_petit)
        Me.Controls.Add(Me.NUM_Sexe_petit)
        Me.Controls.Add(Me.NUM_petit)
        Me.Controls.Add(Me.CMD_suivant)
        Me.Controls.Add(Me.LBL_puce)
        Me.Controls.Add(Me.NUM_puce)
        Me.Controls.Add(Me.CMD_precedent)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_petit_detail"
        Me.Text = "Detail petit"
        Me.ResumeLayout(False)

    End Sub
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_deplacer
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    ' REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    ' Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    ' Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MNU_options = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.LBL_batiment = New System.Windows.Forms.Label
        Me.LBL_salle = New System.Windows.Forms.Label
        Me.LBL_cage = New System.Windows.Forms.Label
        Me.LBL_titre_form = New System.Windows.Forms.Label
        Me.TBX_code_barre = New System.Windows.Forms.TextBox
        Me.LBL_code_barre = New System.Windows.Forms.Label
        Me.NUM_batiment = New TaltaTro.NumericTextBox
        Me.NUM_salle = New TaltaTro.NumericTextBox
        Me.NUM_cage = New TaltaTro.NumericTextBox
        Me.BUT_valider = New TaltaTro.ButtonKeySensitive
        Me.BUT_annuler = New TaltaTro.ButtonKeySensitive
        Me.NUM_cage_avant = New TaltaTro.NumericTextBox
        Me.NUM_salle_avant = New TaltaTro.NumericTextBox
        Me.NUM_batiment_avant = New TaltaTro.NumericTextBox
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MNU_options})
        '
        'MNU_options
        '
        Me.MNU_options.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MNU_calculette})
        Me.MNU_options.Text = "Options"
        '
        'MNU_calculette
        '
        Me.MNU_calculette.Text = "Calculette"
        '
        'LBL_batiment
        '
        Me.LBL_batiment.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_batiment.Location = New System.Drawing.Point(3, 43)
        Me.LBL_batiment.Name = "LBL_batiment"
        Me.LBL_batiment.Size = New System.Drawing.Size(103, 20)
        Me.LBL_batiment.Text = "Batiment :"
        Me.LBL_batiment.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_salle
        '
        Me.LBL_salle.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_salle.Location = New System.Drawing.Point(3, 70)
        Me.LBL_salle.Name = "LBL_salle"
        Me.LBL_salle.Size = New System.Drawing.Size(103, 20)
        Me.LBL_salle.Text = "Salle :"
        Me.LBL_salle.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_cage
        '
        Me.LBL_cage.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_cage.Location = New System.Drawing.Point(3, 97)
        Me.LBL_cage.Name = "LBL_cage"
        Me.LBL_cage.Size = New System.Drawing.Size(103, 20)
        Me.LBL_cage.Text = "Cage :"
        Me.LBL_cage.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_titre_form
        '
        Me.LBL_titre_form.Location = New System.Drawing.Point(0, 0)
        Me.LBL_titre_form.Name = "LBL_titre_form"
        Me.LBL_titre_form.Size = New System.Drawing.Size(240, 20)
        Me.LBL_titre_form.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TBX_code_barre
        '
        Me.TBX_code_barre.Location = New System.Drawing.Point(112, 14)
        Me.TBX_code_barre.Name = "TBX_code_barre"
        Me.TBX_code_barre.Size = New System.Drawing.Size(113, 21)
        Me.TBX_code_barre.TabIndex = 1
        Me.TBX_code_barre.Visible = False
        '
        'LBL_code_barre
        '
        Me.LBL_code_barre.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_code_barre.Location = New System.Drawing.Point(16, 15)
        Me.LBL_code_barre.Name = "LBL_code_barre"
        Me.LBL_code_barre.Size = New System.Drawing.Size(90, 20)
        Me.LBL_code_barre.Text = "Code-barre :"
        Me.LBL_code_barre.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LBL_code_barre.Visible = False
        '
        'NUM_batiment
        '
        Me.NUM_batiment.Location = New System.Drawing.Point(112, 42)
        Me.NUM_batiment.MaxValue = CType(0, Long)
        Me.NUM_batiment.Name = "NUM_batiment"
        Me.NUM_batiment.Size = New System.Drawing.Size(40, 21)
        Me.NUM_batiment.TabChar = Nothing
        Me.NUM_batiment.TabIndex = 2
        '
        'NUM_salle
        '
        Me.NUM_salle.Location = New System.Drawing.Point(112, 69)
        Me.NUM_salle.MaxValue = CType(0, Long)
        Me.NUM_salle.Name = "NUM_salle"
        Me.NUM_salle.Size = New System.Drawing.Size(40, 21)
        Me.NUM_salle.TabChar = Nothing
        Me.NUM_salle.TabIndex = 3
        '
        'NUM_cage
        '
        Me.NUM_cage.Location = New System.Drawing.Point(112, 96)
        Me.NUM_cage.MaxValue = CType(0, Long)
        Me.NUM_cage.Name = "NUM_cage"
        Me.NUM_cage.Size = New System.Drawing.Size(54, 21)
        Me.NUM_cage.TabChar = Nothing
        Me.NUM_cage.TabIndex = 4
        '
        'BUT_valider
        '
        Me.BUT_valider.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_valider.Location = New System.Drawing.Point(28, 129)
        Me.BUT_valider.Name = "BUT_valider"
        Me.BUT_valider.Size = New System.Drawing.Size(72, 33)
        Me.BUT_valider.TabIndex = 9
        Me.BUT_valider.Text = "&Valider"
        '
        'BUT_annuler
        '
        Me.BUT_annuler.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_annuler.Location = New System.Drawing.Point(140, 129)
        Me.BUT_annuler.Name = "BUT_annuler"
        Me.BUT_annuler.Size = New System.Drawing.Size(72, 33)
        Me.BUT_annuler.TabIndex = 10
        Me.BUT_annuler.Text = "&Annuler"
        '
        'NUM_cage_avant
        '
        Me.NUM_cage_avant.Location = New System.Drawing.Point(123, 244)
        Me.NUM_cage_avant.MaxValue = CType(0, Long)
        Me.NUM_cage_avant.Name = "NUM_cage_avant"
        Me.NUM_cage_avant.Size = New System.Drawing.Size(54, 21)
        Me.NUM_cage_avant.TabChar = Nothing
        Me.NUM_cage_avant.TabIndex = 11
        Me.NUM_cage_avant.Visible = False
        '
        'NUM_salle_avant
        '
        Me.NUM_salle_avant.Location = New System.Drawing.Point(63, 244)
        Me.NUM_salle_avant.MaxValue = CType(0, Long)
        Me.NUM_salle_avant.Name = "NUM_salle_avant"
        Me.NUM_salle_avant.Size = New System.Drawing.Size(54, 21)
        Me.NUM_salle_avant.TabChar = Nothing
        Me.NUM_salle_avant.TabIndex = 12
        Me.NUM_salle_avant.Visible = False
        '
        'NUM_batiment_avant
        '
        Me.NUM_batiment_avant.Location = New System.Drawing.Point(3, 244)
        Me.NUM_batiment_avant.MaxValue = CType(0, Long)
        Me.NUM_batiment_avant.Name = "NUM_batiment_avant"
        Me.NUM_batiment_avant.Size = New System.Drawing.Size(54, 21)
        Me.NUM_batiment_avant.TabChar = Nothing
        Me.NUM_batiment_avant.TabIndex = 13
        Me.NUM_batiment_avant.Visible = False
        '
        'FRM_deplacer
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.LBL_code_barre)
        Me.Controls.Add(Me.TBX_code_barre)
        Me.Controls.Add(Me.LBL_titre_form)
        Me.Controls.Add(Me.LBL_batiment)
        Me.Controls.Add(Me.NUM_batiment)
        Me.Controls.Add(Me.LBL_salle)
        Me.Controls.Add(Me.NUM_salle)
        Me.Controls.Add(Me.LBL_cage)
        Me.Controls.Add(Me.NUM_cage)
        Me.Controls.Add(Me.BUT_valider)
        Me.Controls.Add(Me.BUT_annuler)
        Me.Controls.Add(Me.NUM_cage_avant)
        Me.Controls.Add(Me.NUM_salle_avant)
        Me.Controls.Add(Me.NUM_batiment_avant)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_deplacer"
        Me.Text = "Deplacer la mere"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NUM_batiment As NumericTextBox
    Friend WithEvents LBL_batiment As System.Windows.Forms.Label
    Friend WithEvents LBL_salle As System.Windows.Forms.Label
    Friend WithEvents LBL_cage As System.Windows.Forms.Label
    Friend WithEvents NUM_batiment_avant As NumericTextBox
    Friend WithEvents NUM_salle As NumericTextBox
    Friend WithEvents NUM_salle_avant As NumericTextBox
    Friend WithEvents NUM_cage As NumericTextBox
    Friend WithEvents NUM_cage_avant As NumericTextBox
    Friend WithEvents LBL_titre_form As System.Windows.Forms.Label
    Friend WithEvents BUT_valider As ButtonKeySensitive
    Friend WithEvents BUT_annuler As ButtonKeySensitive
    Friend WithEvents TBX_code_barre As System.Windows.Forms.TextBox
    Friend WithEvents LBL_code_barre As System.Windows.Forms.Label
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu


End Class

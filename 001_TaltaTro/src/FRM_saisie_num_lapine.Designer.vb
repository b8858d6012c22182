Partial Public Class FRM_saisie_num_lapine
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        MyBase.Dispose(Disposing)
    End Sub

    Friend WithEvents LBL_lapine As System.Windows.Forms.Label
    Friend WithEvents BUT_quitter As ButtonKeySensitive
    Friend WithEvents BUT_valider As ButtonKeySensitive
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents LBL_batiment As System.Windows.Forms.Label
    Friend WithEvents NUM_batiment As NumericTextBox
    Friend WithEvents LBL_salle As System.Windows.Forms.Label
    Friend WithEvents NUM_salle As NumericTextBox
    Friend WithEvents LBL_cage As System.Windows.Forms.Label
    Friend WithEvents NUM_cage As NumericTextBox
    Friend WithEvents NUM_lapine As NumericTextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.NUM_lapine = New TaltaTro.NumericTextBox
        Me.BUT_quitter = New TaltaTro.ButtonKeySensitive
        Me.LBL_lapine = New System.Windows.Forms.Label
        Me.BUT_valider = New TaltaTro.ButtonKeySensitive
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MNU_options = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.LBL_batiment = New System.Windows.Forms.Label
        Me.NUM_batiment = New TaltaTro.NumericTextBox
        Me.LBL_salle = New System.Windows.Forms.Label
        Me.NUM_salle = New TaltaTro.NumericTextBox
        Me.LBL_cage = New System.Windows.Forms.Label
        Me.NUM_cage = New TaltaTro.NumericTextBox
        Me.SuspendLayout()
        '
        'NUM_lapine
        '
        Me.NUM_lapine.Location = New System.Drawing.Point(100, 71)
        Me.NUM_lapine.MaxLength = 11
        Me.NUM_lapine.MaxValue = CType(0, Long)
        Me.NUM_lapine.Name = "NUM_lapine"
        Me.NUM_lapine.Size = New System.Drawing.Size(80, 21)
        Me.NUM_lapine.TabChar = Nothing
        Me.NUM_lapine.TabIndex = 3
        '
        'BUT_quitter
        '
        Me.BUT_quitter.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_quitter.Location = New System.Drawing.Point(142, 109)
        Me.BUT_quitter.Name = "BUT_quitter"
        Me.BUT_quitter.Size = New System.Drawing.Size(72, 27)
        Me.BUT_quitter.TabIndex = 2
        Me.BUT_quitter.Text = "&Quitter"
        '
        'LBL_lapine
        '
        Me.LBL_lapine.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_lapine.Location = New System.Drawing.Point(16, 71)
        Me.LBL_lapine.Name = "LBL_lapine"
        Me.LBL_lapine.Size = New System.Drawing.Size(78, 20)
        Me.LBL_lapine.Text = "No mere :"
        Me.LBL_lapine.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BUT_valider
        '
        Me.BUT_valider.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_valider.Location = New System.Drawing.Point(22, 109)
        Me.BUT_valider.Name = "BUT_valider"
        Me.BUT_valider.Size = New System.Drawing.Size(72, 27)
        Me.BUT_valider.TabIndex = 0
        Me.BUT_valider.Text = "&Valider"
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
        'LBL_batiment
        '
        Me.LBL_batiment.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_batiment.Location = New System.Drawing.Point(17, 168)
        Me.LBL_batiment.Name = "LBL_batiment"
        Me.LBL_batiment.Size = New System.Drawing.Size(103, 20)
        Me.LBL_batiment.Text = "Batiment :"
        Me.LBL_batiment.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LBL_batiment.Visible = False
        '
        'NUM_batiment
        '
        Me.NUM_batiment.Location = New System.Drawing.Point(126, 167)
        Me.NUM_batiment.MaxValue = CType(0, Long)
        Me.NUM_batiment.Name = "NUM_batiment"
        Me.NUM_batiment.Size = New System.Drawing.Size(40, 21)
        Me.NUM_batiment.TabChar = Nothing
        Me.NUM_batiment.TabIndex = 7
        Me.NUM_batiment.Visible = False
        '
        'LBL_salle
        '
        Me.LBL_salle.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_salle.Location = New System.Drawing.Point(17, 195)
        Me.LBL_salle.Name = "LBL_salle"
        Me.LBL_salle.Size = New System.Drawing.Size(103, 20)
        Me.LBL_salle.Text = "Salle :"
        Me.LBL_salle.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LBL_salle.Visible = False
        '
        'NUM_salle
        '
        Me.NUM_salle.Location = New System.Drawing.Point(126, 194)
        Me.NUM_salle.MaxValue = CType(0, Long)
        Me.NUM_salle.Name = "NUM_salle"
        Me.NUM_salle.Size = New System.Drawing.Size(40, 21)
        Me.NUM_salle.TabChar = Nothing
        Me.NUM_salle.TabIndex = 8
        Me.NUM_salle.Visible = False
        '
        'LBL_cage
        '
        Me.LBL_cage.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_cage.Location = New System.Drawing.Point(17, 222)
        Me.LBL_cage.Name = "LBL_cage"
        Me.LBL_cage.Size = New System.Drawing.Size(103, 20)
        Me.LBL_cage.Text = "Cage :"
        Me.LBL_cage.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LBL_cage.Visible = False
        '
        'NUM_cage
        '
        Me.NUM_cage.Location = New System.Drawing.Point(126, 221)
        Me.NUM_cage.MaxValue = CType(0, Long)
        Me.NUM_cage.Name = "NUM_cage"
        Me.NUM_cage.Size = New System.Drawing.Size(54, 21)
        Me.NUM_cage.TabChar = Nothing
        Me.NUM_cage.TabIndex = 9
        Me.NUM_cage.Visible = False
        '
        'FRM_saisie_num_lapine
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.LBL_batiment)
        Me.Controls.Add(Me.NUM_batiment)
        Me.Controls.Add(Me.LBL_salle)
        Me.Controls.Add(Me.NUM_salle)
        Me.Controls.Add(Me.LBL_cage)
        Me.Controls.Add(Me.NUM_cage)
        Me.Controls.Add(Me.BUT_valider)
        Me.Controls.Add(Me.LBL_lapine)
        Me.Controls.Add(Me.BUT_quitter)
        Me.Controls.Add(Me.NUM_lapine)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_saisie_num_lapine"
        Me.Text = "Saisie no mere"
        Me.ResumeLayout(False)

    End Sub

End Class

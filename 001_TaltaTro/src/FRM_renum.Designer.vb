<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_renum
#Region " Windows Form Designer generated code "

	Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
	End Sub

    Friend WithEvents CMD_valider As ButtonKeySensitive
    Friend WithEvents NUM_lapine As NumericTextBox
    Friend WithEvents LBL_lapine As System.Windows.Forms.Label
    Friend WithEvents CMD_supprimer As ButtonKeySensitive
    Friend WithEvents CMD_quitter As ButtonKeySensitive
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents lbl_new As System.Windows.Forms.Label
    Friend WithEvents NUM_new As NumericTextBox
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.LBL_lapine = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MNU_options = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.NUM_lapine = New TaltaTro.NumericTextBox
        Me.CMD_valider = New TaltaTro.ButtonKeySensitive
        Me.CMD_quitter = New TaltaTro.ButtonKeySensitive
        Me.CMD_supprimer = New TaltaTro.ButtonKeySensitive
        Me.lbl_new = New System.Windows.Forms.Label
        Me.NUM_new = New TaltaTro.NumericTextBox
        Me.SuspendLayout()
        '
        'LBL_lapine
        '
        Me.LBL_lapine.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_lapine.Location = New System.Drawing.Point(4, 40)
        Me.LBL_lapine.Name = "LBL_lapine"
        Me.LBL_lapine.Size = New System.Drawing.Size(109, 20)
        Me.LBL_lapine.Text = "Ancien numero :"
        Me.LBL_lapine.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        Me.NUM_lapine.Location = New System.Drawing.Point(119, 40)
        Me.NUM_lapine.MaxLength = 8
        Me.NUM_lapine.Name = "NUM_lapine"
        Me.NUM_lapine.Size = New System.Drawing.Size(70, 21)
        Me.NUM_lapine.TabChar = Nothing
        Me.NUM_lapine.TabIndex = 1
        '
        'CMD_valider
        '
        Me.CMD_valider.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_valider.Location = New System.Drawing.Point(4, 174)
        Me.CMD_valider.Name = "CMD_valider"
        Me.CMD_valider.Size = New System.Drawing.Size(67, 33)
        Me.CMD_valider.TabIndex = 3
        Me.CMD_valider.Text = "&Valider"
        Me.CMD_valider.Visible = False
        '
        'CMD_quitter
        '
        Me.CMD_quitter.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_quitter.Location = New System.Drawing.Point(171, 174)
        Me.CMD_quitter.Name = "CMD_quitter"
        Me.CMD_quitter.Size = New System.Drawing.Size(67, 33)
        Me.CMD_quitter.TabIndex = 5
        Me.CMD_quitter.Text = "&Quitter"
        '
        'CMD_supprimer
        '
        Me.CMD_supprimer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_supprimer.Location = New System.Drawing.Point(77, 174)
        Me.CMD_supprimer.Name = "CMD_supprimer"
        Me.CMD_supprimer.Size = New System.Drawing.Size(88, 33)
        Me.CMD_supprimer.TabIndex = 4
        Me.CMD_supprimer.Text = "&Supprimer"
        '
        'lbl_new
        '
        Me.lbl_new.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.lbl_new.Location = New System.Drawing.Point(4, 102)
        Me.lbl_new.Name = "lbl_new"
        Me.lbl_new.Size = New System.Drawing.Size(109, 20)
        Me.lbl_new.Text = "Nouveau numero :"
        Me.lbl_new.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NUM_new
        '
        Me.NUM_new.Location = New System.Drawing.Point(119, 102)
        Me.NUM_new.MaxLength = 8
        Me.NUM_new.Name = "NUM_new"
        Me.NUM_new.Size = New System.Drawing.Size(70, 21)
        Me.NUM_new.TabChar = Nothing
        Me.NUM_new.TabIndex = 2
        '
        'FRM_renum
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.lbl_new)
        Me.Controls.Add(Me.NUM_new)
        Me.Controls.Add(Me.LBL_lapine)
        Me.Controls.Add(Me.NUM_lapine)
        Me.Controls.Add(Me.CMD_valider)
        Me.Controls.Add(Me.CMD_quitter)
        Me.Controls.Add(Me.CMD_supprimer)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_renum"
        Me.Text = "Renumerotation"
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class

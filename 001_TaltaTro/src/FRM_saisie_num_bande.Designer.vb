<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_saisie_num_bande
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents LBL_bande As System.Windows.Forms.Label
    Friend WithEvents CBX_bande As System.Windows.Forms.ComboBox
    Friend WithEvents LBL_date As System.Windows.Forms.Label
    Friend WithEvents DAT_date As TaltaTro.DateTextBox
    Friend WithEvents CMD_valider As TaltaTro.ButtonKeySensitive
    Friend WithEvents CMD_abandon As TaltaTro.ButtonKeySensitive
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LBL_bande = New System.Windows.Forms.Label
        Me.CBX_bande = New System.Windows.Forms.ComboBox
        Me.LBL_date = New System.Windows.Forms.Label
        Me.DAT_date = New TaltaTro.DateTextBox
        Me.CMD_valider = New TaltaTro.ButtonKeySensitive
        Me.CMD_abandon = New TaltaTro.ButtonKeySensitive
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MNU_options = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'LBL_bande
        '
        Me.LBL_bande.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_bande.Location = New System.Drawing.Point(3, 63)
        Me.LBL_bande.Name = "LBL_bande"
        Me.LBL_bande.Size = New System.Drawing.Size(106, 21)
        Me.LBL_bande.Text = "Bande :"
        Me.LBL_bande.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CBX_bande
        '
        Me.CBX_bande.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBX_bande.Location = New System.Drawing.Point(115, 62)
        Me.CBX_bande.Name = "CBX_bande"
        Me.CBX_bande.Size = New System.Drawing.Size(74, 22)
        Me.CBX_bande.TabIndex = 1
        '
        'LBL_date
        '
        Me.LBL_date.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_date.Location = New System.Drawing.Point(3, 93)
        Me.LBL_date.Name = "LBL_date"
        Me.LBL_date.Size = New System.Drawing.Size(106, 21)
        Me.LBL_date.Text = "Date :"
        Me.LBL_date.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DAT_date
        '
        Me.DAT_date.Location = New System.Drawing.Point(115, 92)
        Me.DAT_date.Name = "DAT_date"
        Me.DAT_date.Size = New System.Drawing.Size(77, 21)
        Me.DAT_date.TabChar = New Char() {Global.Microsoft.VisualBasic.ChrW(47)}
        Me.DAT_date.TabIndex = 2
        '
        'CMD_valider
        '
        Me.CMD_valider.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_valider.Location = New System.Drawing.Point(24, 136)
        Me.CMD_valider.Name = "CMD_valider"
        Me.CMD_valider.Size = New System.Drawing.Size(87, 33)
        Me.CMD_valider.TabIndex = 3
        Me.CMD_valider.Text = "Valider"
        '
        'CMD_abandon
        '
        Me.CMD_abandon.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_abandon.Location = New System.Drawing.Point(130, 136)
        Me.CMD_abandon.Name = "CMD_abandon"
        Me.CMD_abandon.Size = New System.Drawing.Size(87, 33)
        Me.CMD_abandon.TabIndex = 4
        Me.CMD_abandon.Text = "Abandon"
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
        'FRM_saisie_num_bande
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.CMD_abandon)
        Me.Controls.Add(Me.CMD_valider)
        Me.Controls.Add(Me.DAT_date)
        Me.Controls.Add(Me.LBL_date)
        Me.Controls.Add(Me.CBX_bande)
        Me.Controls.Add(Me.LBL_bande)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_saisie_num_bande"
        Me.Text = "Choix bande"
        Me.ResumeLayout(False)

    End Sub

End Class

<global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FRM_sortie_petit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub


    Friend WithEvents LBL_nbJ_nonConso As System.Windows.Forms.Label
    Friend WithEvents DAT_sortie As TaltaTro.DateTextBox
    Friend WithEvents NUM_petit As TaltaTro.NumericTextBox
    Friend WithEvents NUM_poids As TaltaTro.NumericTextBox
    Friend WithEvents NUM_refus As TaltaTro.NumericTextBox
    Friend WithEvents NUM_nbJ_nonConso As TaltaTro.NumericTextBox
    Friend WithEvents CBX_type_sortie As System.Windows.Forms.ComboBox
    Friend WithEvents BUT_supprimer As TaltaTro.ButtonKeySensitive
    Friend WithEvents CBX_cause As System.Windows.Forms.ComboBox
    Friend WithEvents LBL_Dext As System.Windows.Forms.Label
    Friend WithEvents LBL_malade As System.Windows.Forms.Label
    Friend WithEvents LBL_refus As System.Windows.Forms.Label
    Friend WithEvents LBL_poids As System.Windows.Forms.Label
    Friend WithEvents LBL_cause As System.Windows.Forms.Label
    Friend WithEvents LBL_type_sortie As System.Windows.Forms.Label
    Friend WithEvents LBL_petit As System.Windows.Forms.Label
    Friend WithEvents LBL_sortie As System.Windows.Forms.Label
    Friend WithEvents TBX_type_sortie As System.Windows.Forms.TextBox
    Friend WithEvents CMD_type_right As System.Windows.Forms.Button
    Friend WithEvents CMD_type_left As System.Windows.Forms.Button
    Friend WithEvents TBX_cause As System.Windows.Forms.TextBox
    Friend WithEvents CMD_cause_left As System.Windows.Forms.Button
    Friend WithEvents CMD_cause_right As System.Windows.Forms.Button
    Friend WithEvents TBX_DExt As System.Windows.Forms.TextBox
    Friend WithEvents TBX_malade As System.Windows.Forms.TextBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents BUT_fermer As TaltaTro.ButtonKeySensitive

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.LBL_sortie = New System.Windows.Forms.Label
        Me.LBL_petit = New System.Windows.Forms.Label
        Me.LBL_type_sortie = New System.Windows.Forms.Label
        Me.LBL_cause = New System.Windows.Forms.Label
        Me.LBL_poids = New System.Windows.Forms.Label
        Me.LBL_refus = New System.Windows.Forms.Label
        Me.LBL_nbJ_nonConso = New System.Windows.Forms.Label
        Me.DAT_sortie = New TaltaTro.DateTextBox
        Me.NUM_petit = New TaltaTro.NumericTextBox
        Me.NUM_poids = New TaltaTro.NumericTextBox
        Me.NUM_refus = New TaltaTro.NumericTextBox
        Me.NUM_nbJ_nonConso = New TaltaTro.NumericTextBox
        Me.CBX_type_sortie = New System.Windows.Forms.ComboBox
        Me.BUT_supprimer = New TaltaTro.ButtonKeySensitive
        Me.CBX_cause = New System.Windows.Forms.ComboBox
        Me.LBL_Dext = New System.Windows.Forms.Label
        Me.LBL_malade = New System.Windows.Forms.Label
        Me.BUT_fermer = New TaltaTro.ButtonKeySensitive
        Me.TBX_type_sortie = New System.Windows.Forms.TextBox
        Me.CMD_type_right = New System.Windows.Forms.Button
        Me.CMD_type_left = New System.Windows.Forms.Button
        Me.TBX_cause = New System.Windows.Forms.TextBox
        Me.CMD_cause_left = New System.Windows.Forms.Button
        Me.CMD_cause_right = New System.Windows.Forms.Button
        Me.TBX_DExt = New System.Windows.Forms.TextBox
        Me.TBX_malade = New System.Windows.Forms.TextBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MNU_options = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'LBL_sortie
        '
        Me.LBL_sortie.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_sortie.Location = New System.Drawing.Point(3, 13)
        Me.LBL_sortie.Name = "LBL_sortie"
        Me.LBL_sortie.Size = New System.Drawing.Size(70, 20)
        Me.LBL_sortie.Text = "Date :"
        Me.LBL_sortie.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_petit
        '
        Me.LBL_petit.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_petit.Location = New System.Drawing.Point(3, 40)
        Me.LBL_petit.Name = "LBL_petit"
        Me.LBL_petit.Size = New System.Drawing.Size(70, 20)
        Me.LBL_petit.Text = "Petit :"
        Me.LBL_petit.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_type_sortie
        '
        Me.LBL_type_sortie.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_type_sortie.Location = New System.Drawing.Point(3, 95)
        Me.LBL_type_sortie.Name = "LBL_type_sortie"
        Me.LBL_type_sortie.Size = New System.Drawing.Size(45, 20)
        Me.LBL_type_sortie.Text = "Type :"
        Me.LBL_type_sortie.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_cause
        '
        Me.LBL_cause.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_cause.Location = New System.Drawing.Point(3, 123)
        Me.LBL_cause.Name = "LBL_cause"
        Me.LBL_cause.Size = New System.Drawing.Size(45, 20)
        Me.LBL_cause.Text = "Cause :"
        Me.LBL_cause.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_poids
        '
        Me.LBL_poids.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_poids.Location = New System.Drawing.Point(123, 40)
        Me.LBL_poids.Name = "LBL_poids"
        Me.LBL_poids.Size = New System.Drawing.Size(70, 20)
        Me.LBL_poids.Text = "Poids :"
        Me.LBL_poids.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_refus
        '
        Me.LBL_refus.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_refus.Location = New System.Drawing.Point(3, 67)
        Me.LBL_refus.Name = "LBL_refus"
        Me.LBL_refus.Size = New System.Drawing.Size(70, 20)
        Me.LBL_refus.Text = "Refus :"
        Me.LBL_refus.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_nbJ_nonConso
        '
        Me.LBL_nbJ_nonConso.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_nbJ_nonConso.Location = New System.Drawing.Point(123, 67)
        Me.LBL_nbJ_nonConso.Name = "LBL_nbJ_nonConso"
        Me.LBL_nbJ_nonConso.Size = New System.Drawing.Size(70, 20)
        Me.LBL_nbJ_nonConso.Text = "Nb J :"
        Me.LBL_nbJ_nonConso.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DAT_sortie
        '
        Me.DAT_sortie.Location = New System.Drawing.Point(79, 12)
        Me.DAT_sortie.Name = "DAT_sortie"
        Me.DAT_sortie.Size = New System.Drawing.Size(82, 21)
        Me.DAT_sortie.TabChar = New Char() {Global.Microsoft.VisualBasic.ChrW(47)}
        Me.DAT_sortie.TabIndex = 1
        '
        'NUM_petit
        '
        Me.NUM_petit.Location = New System.Drawing.Point(79, 39)
        Me.NUM_petit.Name = "NUM_petit"
        Me.NUM_petit.Size = New System.Drawing.Size(38, 21)
        Me.NUM_petit.TabChar = Nothing
        Me.NUM_petit.TabIndex = 2
        Me.NUM_petit.Text = Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'NUM_poids
        '
        Me.NUM_poids.Location = New System.Drawing.Point(199, 39)
        Me.NUM_poids.Name = "NUM_poids"
        Me.NUM_poids.Size = New System.Drawing.Size(38, 21)
        Me.NUM_poids.TabChar = Nothing
        Me.NUM_poids.TabIndex = 3
        Me.NUM_poids.Text = Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'NUM_refus
        '
        Me.NUM_refus.Location = New System.Drawing.Point(79, 66)
        Me.NUM_refus.Name = "NUM_refus"
        Me.NUM_refus.Size = New System.Drawing.Size(38, 21)
        Me.NUM_refus.TabChar = Nothing
        Me.NUM_refus.TabIndex = 4
        Me.NUM_refus.Text = Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'NUM_nbJ_nonConso
        '
        Me.NUM_nbJ_nonConso.Location = New System.Drawing.Point(199, 66)
        Me.NUM_nbJ_nonConso.Name = "NUM_nbJ_nonConso"
        Me.NUM_nbJ_nonConso.Size = New System.Drawing.Size(38, 21)
        Me.NUM_nbJ_nonConso.TabChar = Nothing
        Me.NUM_nbJ_nonConso.TabIndex = 5
        Me.NUM_nbJ_nonConso.Text = Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'CBX_type_sortie
        '
        Me.CBX_type_sortie.Location = New System.Drawing.Point(54, 93)
        Me.CBX_type_sortie.Name = "CBX_type_sortie"
        Me.CBX_type_sortie.Size = New System.Drawing.Size(100, 22)
        Me.CBX_type_sortie.TabIndex = 6
        Me.CBX_type_sortie.Visible = False
        '
        'BUT_supprimer
        '
        Me.BUT_supprimer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_supprimer.Location = New System.Drawing.Point(41, 202)
        Me.BUT_supprimer.Name = "BUT_supprimer"
        Me.BUT_supprimer.Size = New System.Drawing.Size(72, 29)
        Me.BUT_supprimer.TabIndex = 12
        Me.BUT_supprimer.Text = "&Supprimer"
        '
        'CBX_cause
        '
        Me.CBX_cause.Location = New System.Drawing.Point(54, 121)
        Me.CBX_cause.Name = "CBX_cause"
        Me.CBX_cause.Size = New System.Drawing.Size(100, 22)
        Me.CBX_cause.TabIndex = 8
        Me.CBX_cause.Visible = False
        '
        'LBL_Dext
        '
        Me.LBL_Dext.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_Dext.Location = New System.Drawing.Point(21, 150)
        Me.LBL_Dext.Name = "LBL_Dext"
        Me.LBL_Dext.Size = New System.Drawing.Size(71, 20)
        Me.LBL_Dext.Text = "DExt :"
        Me.LBL_Dext.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_malade
        '
        Me.LBL_malade.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_malade.Location = New System.Drawing.Point(119, 149)
        Me.LBL_malade.Name = "LBL_malade"
        Me.LBL_malade.Size = New System.Drawing.Size(74, 20)
        Me.LBL_malade.Text = "Malade :"
        Me.LBL_malade.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BUT_fermer
        '
        Me.BUT_fermer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_fermer.Location = New System.Drawing.Point(128, 202)
        Me.BUT_fermer.Name = "BUT_fermer"
        Me.BUT_fermer.Size = New System.Drawing.Size(72, 29)
        Me.BUT_fermer.TabIndex = 13
        Me.BUT_fermer.Text = "&Fermer"
        '
        'TBX_type_sortie
        '
        Me.TBX_type_sortie.Location = New System.Drawing.Point(73, 94)
        Me.TBX_type_sortie.Name = "TBX_type_sortie"
        Me.TBX_type_sortie.Size = New System.Drawing.Size(88, 21)
        Me.TBX_type_sortie.TabIndex = 7
        '
        'CMD_type_right
        '
        Me.CMD_type_right.Location = New System.Drawing.Point(161, 94)
        Me.CMD_type_right.Name = "CMD_type_right"
        Me.CMD_type_right.Size = New System.Drawing.Size(17, 21)
        Me.CMD_type_right.TabIndex = 2
        Me.CMD_type_right.TabStop = False
        Me.CMD_type_right.Text = ">"
        '
        'CMD_type_left
        '
        Me.CMD_type_left.Location = New System.Drawing.Point(56, 94)
        Me.CMD_type_left.Name = "CMD_type_left"
        Me.CMD_type_left.Size = New System.Drawing.Size(17, 21)
        Me.CMD_type_left.TabIndex = 3
        Me.CMD_type_left.TabStop = False
        Me.CMD_type_left.Text = "<"
        '
        'TBX_cause
        '
        Me.TBX_cause.Location = New System.Drawing.Point(73, 121)
        Me.TBX_cause.Name = "TBX_cause"
        Me.TBX_cause.Size = New System.Drawing.Size(147, 21)
        Me.TBX_cause.TabIndex = 9
        '
        'CMD_cause_left
        '
        Me.CMD_cause_left.Location = New System.Drawing.Point(56, 121)
        Me.CMD_cause_left.Name = "CMD_cause_left"
        Me.CMD_cause_left.Size = New System.Drawing.Size(17, 21)
        Me.CMD_cause_left.TabIndex = 0
        Me.CMD_cause_left.TabStop = False
        Me.CMD_cause_left.Text = "<"
        '
        'CMD_cause_right
        '
        Me.CMD_cause_right.Location = New System.Drawing.Point(220, 121)
        Me.CMD_cause_right.Name = "CMD_cause_right"
        Me.CMD_cause_right.Size = New System.Drawing.Size(17, 21)
        Me.CMD_cause_right.TabIndex = 1
        Me.CMD_cause_right.TabStop = False
        Me.CMD_cause_right.Text = ">"
        '
        'TBX_DExt
        '
        Me.TBX_DExt.Location = New System.Drawing.Point(97, 149)
        Me.TBX_DExt.Name = "TBX_DExt"
        Me.TBX_DExt.ReadOnly = True
        Me.TBX_DExt.Size = New System.Drawing.Size(16, 21)
        Me.TBX_DExt.TabIndex = 10
        '
        'TBX_malade
        '
        Me.TBX_malade.Location = New System.Drawing.Point(199, 148)
        Me.TBX_malade.Name = "TBX_malade"
        Me.TBX_malade.ReadOnly = True
        Me.TBX_malade.Size = New System.Drawing.Size(16, 21)
        Me.TBX_malade.TabIndex = 11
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
        'FRM_sortie_petit
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.CMD_cause_left)
        Me.Controls.Add(Me.CMD_cause_right)
        Me.Controls.Add(Me.CMD_type_right)
        Me.Controls.Add(Me.CMD_type_left)
        Me.Controls.Add(Me.LBL_sortie)
        Me.Controls.Add(Me.DAT_sortie)
        Me.Controls.Add(Me.LBL_petit)
        Me.Controls.Add(Me.NUM_petit)
        Me.Controls.Add(Me.LBL_poids)
        Me.Controls.Add(Me.NUM_poids)
        Me.Controls.Add(Me.LBL_refus)
        Me.Controls.Add(Me.NUM_refus)
        Me.Controls.Add(Me.LBL_nbJ_nonConso)
        Me.Controls.Add(Me.NUM_nbJ_nonConso)
        Me.Controls.Add(Me.LBL_type_sortie)
        Me.Controls.Add(Me.TBX_type_sortie)
        Me.Controls.Add(Me.CBX_type_sortie)
        Me.Controls.Add(Me.LBL_cause)
        Me.Controls.Add(Me.TBX_cause)
        Me.Controls.Add(Me.CBX_cause)
        Me.Controls.Add(Me.LBL_Dext)
        Me.Controls.Add(Me.TBX_DExt)
        Me.Controls.Add(Me.LBL_malade)
        Me.Controls.Add(Me.TBX_malade)
        Me.Controls.Add(Me.BUT_supprimer)
        Me.Controls.Add(Me.BUT_fermer)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_sortie_petit"
        Me.Text = "Sortie de petits"
        Me.ResumeLayout(False)

    End Sub

End Class

Partial Class FRM_sortie
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		MyBase.Dispose(Disposing)
	End Sub

	Friend WithEvents LBL_cause As System.Windows.Forms.Label
	Friend WithEvents CMD_valider As ButtonKeySensitive
	Friend WithEvents CBX_cause As System.Windows.Forms.ComboBox
	Friend WithEvents CBX_type_sortie As System.Windows.Forms.ComboBox
	Friend WithEvents LBL_type As System.Windows.Forms.Label
	Friend WithEvents DAT_date_sortie As DateTextBox
	Friend WithEvents LBL_date As System.Windows.Forms.Label
	Friend WithEvents NUM_lapine As NumericTextBox
	Friend WithEvents LBL_lapine As System.Windows.Forms.Label
	Friend WithEvents CMD_supprimer As ButtonKeySensitive
	Friend WithEvents CMD_quitter As ButtonKeySensitive
	Friend WithEvents TBX_type_sortie As System.Windows.Forms.TextBox
	Friend WithEvents CMD_type_left As System.Windows.Forms.Button
	Friend WithEvents CMD_type_right As System.Windows.Forms.Button
	Friend WithEvents TBX_cause As System.Windows.Forms.TextBox
	Friend WithEvents CMD_cause_right As System.Windows.Forms.Button
	Friend WithEvents CMD_cause_left As System.Windows.Forms.Button
	Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
	Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
	Friend WithEvents ZLB_cage As System.Windows.Forms.Label
	Friend WithEvents NUM_cage As NumericTextBox
	Friend WithEvents ZLB_salle As System.Windows.Forms.Label
	Friend WithEvents NUM_salle As NumericTextBox
	Friend WithEvents LBL_batiment As System.Windows.Forms.Label
	Friend WithEvents NUM_batiment As NumericTextBox
	Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
	Friend WithEvents MNU_fiche As System.Windows.Forms.MenuItem
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.LBL_lapine = New System.Windows.Forms.Label
		Me.LBL_date = New System.Windows.Forms.Label
		Me.LBL_type = New System.Windows.Forms.Label
		Me.CBX_type_sortie = New System.Windows.Forms.ComboBox
		Me.CBX_cause = New System.Windows.Forms.ComboBox
		Me.LBL_cause = New System.Windows.Forms.Label
		Me.TBX_type_sortie = New System.Windows.Forms.TextBox
		Me.CMD_type_left = New System.Windows.Forms.Button
		Me.CMD_type_right = New System.Windows.Forms.Button
		Me.TBX_cause = New System.Windows.Forms.TextBox
		Me.CMD_cause_right = New System.Windows.Forms.Button
		Me.CMD_cause_left = New System.Windows.Forms.Button
		Me.MainMenu1 = New System.Windows.Forms.MainMenu
		Me.MNU_options = New System.Windows.Forms.MenuItem
		Me.MNU_calculette = New System.Windows.Forms.MenuItem
		Me.ZLB_cage = New System.Windows.Forms.Label
		Me.ZLB_salle = New System.Windows.Forms.Label
		Me.LBL_batiment = New System.Windows.Forms.Label
		Me.NUM_cage = New NumericTextBox
		Me.NUM_salle = New NumericTextBox
		Me.NUM_batiment = New NumericTextBox
		Me.NUM_lapine = New NumericTextBox
		Me.DAT_date_sortie = New DateTextBox
		Me.CMD_valider = New ButtonKeySensitive
		Me.CMD_quitter = New ButtonKeySensitive
		Me.CMD_supprimer = New ButtonKeySensitive
		Me.MNU_fiche = New System.Windows.Forms.MenuItem
		Me.SuspendLayout()
		'
		'LBL_lapine
		'
		Me.LBL_lapine.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
		Me.LBL_lapine.Location = New System.Drawing.Point(4, 5)
		Me.LBL_lapine.Name = "LBL_lapine"
		Me.LBL_lapine.Size = New System.Drawing.Size(54, 20)
		Me.LBL_lapine.Text = "Mere :"
		Me.LBL_lapine.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'LBL_date
		'
		Me.LBL_date.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
		Me.LBL_date.Location = New System.Drawing.Point(7, 147)
		Me.LBL_date.Name = "LBL_date"
		Me.LBL_date.Size = New System.Drawing.Size(51, 20)
		Me.LBL_date.Text = "Date :"
		Me.LBL_date.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'LBL_type
		'
		Me.LBL_type.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
		Me.LBL_type.Location = New System.Drawing.Point(11, 91)
		Me.LBL_type.Name = "LBL_type"
		Me.LBL_type.Size = New System.Drawing.Size(47, 16)
		Me.LBL_type.Text = "Type :"
		Me.LBL_type.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'CBX_type_sortie
		'
		Me.CBX_type_sortie.Location = New System.Drawing.Point(61, 90)
		Me.CBX_type_sortie.Name = "CBX_type_sortie"
		Me.CBX_type_sortie.Size = New System.Drawing.Size(122, 22)
		Me.CBX_type_sortie.TabIndex = 5
		Me.CBX_type_sortie.Visible = False
		'
		'CBX_cause
		'
		Me.CBX_cause.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
		Me.CBX_cause.Location = New System.Drawing.Point(60, 118)
		Me.CBX_cause.Name = "CBX_cause"
		Me.CBX_cause.Size = New System.Drawing.Size(175, 20)
		Me.CBX_cause.TabIndex = 9
		Me.CBX_cause.Visible = False
		'
		'LBL_cause
		'
		Me.LBL_cause.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
		Me.LBL_cause.Location = New System.Drawing.Point(0, 118)
		Me.LBL_cause.Name = "LBL_cause"
		Me.LBL_cause.Size = New System.Drawing.Size(58, 19)
		Me.LBL_cause.Text = "Cause :"
		Me.LBL_cause.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'TBX_type_sortie
		'
		Me.TBX_type_sortie.Location = New System.Drawing.Point(78, 90)
		Me.TBX_type_sortie.Name = "TBX_type_sortie"
		Me.TBX_type_sortie.Size = New System.Drawing.Size(88, 21)
		Me.TBX_type_sortie.TabIndex = 6
		'
		'CMD_type_left
		'
		Me.CMD_type_left.Location = New System.Drawing.Point(61, 91)
		Me.CMD_type_left.Name = "CMD_type_left"
		Me.CMD_type_left.Size = New System.Drawing.Size(17, 21)
		Me.CMD_type_left.TabIndex = 7
		Me.CMD_type_left.TabStop = False
		Me.CMD_type_left.Text = "<"
		'
		'CMD_type_right
		'
		Me.CMD_type_right.Location = New System.Drawing.Point(166, 91)
		Me.CMD_type_right.Name = "CMD_type_right"
		Me.CMD_type_right.Size = New System.Drawing.Size(17, 21)
		Me.CMD_type_right.TabIndex = 8
		Me.CMD_type_right.TabStop = False
		Me.CMD_type_right.Text = ">"
		'
		'TBX_cause
		'
		Me.TBX_cause.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
		Me.TBX_cause.Location = New System.Drawing.Point(77, 118)
		Me.TBX_cause.Name = "TBX_cause"
		Me.TBX_cause.Size = New System.Drawing.Size(141, 19)
		Me.TBX_cause.TabIndex = 10
		'
		'CMD_cause_right
		'
		Me.CMD_cause_right.Location = New System.Drawing.Point(218, 118)
		Me.CMD_cause_right.Name = "CMD_cause_right"
		Me.CMD_cause_right.Size = New System.Drawing.Size(17, 21)
		Me.CMD_cause_right.TabIndex = 12
		Me.CMD_cause_right.TabStop = False
		Me.CMD_cause_right.Text = ">"
		'
		'CMD_cause_left
		'
		Me.CMD_cause_left.Location = New System.Drawing.Point(61, 118)
		Me.CMD_cause_left.Name = "CMD_cause_left"
		Me.CMD_cause_left.Size = New System.Drawing.Size(17, 21)
		Me.CMD_cause_left.TabIndex = 11
		Me.CMD_cause_left.TabStop = False
		Me.CMD_cause_left.Text = "<"
		'
		'MainMenu1
		'
		Me.MainMenu1.MenuItems.Add(Me.MNU_options)
		'
		'MNU_options
		'
		Me.MNU_options.MenuItems.Add(Me.MNU_fiche)
		Me.MNU_options.MenuItems.Add(Me.MNU_calculette)
		Me.MNU_options.Text = "Options"
		'
		'MNU_calculette
		'
		Me.MNU_calculette.Text = "Calculette"
		'
		'ZLB_cage
		'
		Me.ZLB_cage.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
		Me.ZLB_cage.Location = New System.Drawing.Point(15, 59)
		Me.ZLB_cage.Name = "ZLB_cage"
		Me.ZLB_cage.Size = New System.Drawing.Size(43, 20)
		Me.ZLB_cage.Text = "Cage :"
		Me.ZLB_cage.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ZLB_salle
		'
		Me.ZLB_salle.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
		Me.ZLB_salle.Location = New System.Drawing.Point(15, 32)
		Me.ZLB_salle.Name = "ZLB_salle"
		Me.ZLB_salle.Size = New System.Drawing.Size(43, 20)
		Me.ZLB_salle.Text = "Salle :"
		Me.ZLB_salle.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'LBL_batiment
		'
		Me.LBL_batiment.Location = New System.Drawing.Point(123, 33)
		Me.LBL_batiment.Name = "LBL_batiment"
		Me.LBL_batiment.Size = New System.Drawing.Size(43, 20)
		Me.LBL_batiment.Text = "Bat :"
		Me.LBL_batiment.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'NUM_cage
		'
		Me.NUM_cage.Location = New System.Drawing.Point(61, 58)
		Me.NUM_cage.MaxValue = CType(0, Long)
		Me.NUM_cage.Name = "NUM_cage"
		Me.NUM_cage.Size = New System.Drawing.Size(60, 21)
		Me.NUM_cage.TabChar = Nothing
		Me.NUM_cage.TabIndex = 4
		'
		'NUM_salle
		'
		Me.NUM_salle.Location = New System.Drawing.Point(61, 31)
		Me.NUM_salle.MaxValue = CType(0, Long)
		Me.NUM_salle.Name = "NUM_salle"
		Me.NUM_salle.Size = New System.Drawing.Size(60, 21)
		Me.NUM_salle.TabChar = Nothing
		Me.NUM_salle.TabIndex = 3
		'
		'NUM_batiment
		'
		Me.NUM_batiment.Location = New System.Drawing.Point(171, 31)
		Me.NUM_batiment.MaxValue = CType(0, Long)
		Me.NUM_batiment.Name = "NUM_batiment"
		Me.NUM_batiment.Size = New System.Drawing.Size(60, 21)
		Me.NUM_batiment.TabChar = Nothing
		Me.NUM_batiment.TabIndex = 2
		'
		'NUM_lapine
		'
		Me.NUM_lapine.Location = New System.Drawing.Point(60, 3)
		Me.NUM_lapine.MaxLength = 8
		Me.NUM_lapine.MaxValue = CType(0, Long)
		Me.NUM_lapine.Name = "NUM_lapine"
		Me.NUM_lapine.Size = New System.Drawing.Size(60, 21)
		Me.NUM_lapine.TabChar = Nothing
		Me.NUM_lapine.TabIndex = 1
		'
		'DAT_date_sortie
		'
		Me.DAT_date_sortie.Location = New System.Drawing.Point(61, 147)
		Me.DAT_date_sortie.MaxDate = New Date(CType(0, Long))
		Me.DAT_date_sortie.MaxValue = CType(0, Long)
		Me.DAT_date_sortie.Name = "DAT_date_sortie"
		Me.DAT_date_sortie.Size = New System.Drawing.Size(74, 21)
		Me.DAT_date_sortie.TabChar = New Char() {Global.Microsoft.VisualBasic.ChrW(47)}
		Me.DAT_date_sortie.TabIndex = 13
		'
		'CMD_valider
		'
		Me.CMD_valider.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
		Me.CMD_valider.Location = New System.Drawing.Point(4, 174)
		Me.CMD_valider.Name = "CMD_valider"
		Me.CMD_valider.Size = New System.Drawing.Size(67, 33)
		Me.CMD_valider.TabIndex = 14
		Me.CMD_valider.Text = "&Valider"
		Me.CMD_valider.Visible = False
		'
		'CMD_quitter
		'
		Me.CMD_quitter.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
		Me.CMD_quitter.Location = New System.Drawing.Point(171, 174)
		Me.CMD_quitter.Name = "CMD_quitter"
		Me.CMD_quitter.Size = New System.Drawing.Size(67, 33)
		Me.CMD_quitter.TabIndex = 16
		Me.CMD_quitter.Text = "&Quitter"
		'
		'CMD_supprimer
		'
		Me.CMD_supprimer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
		Me.CMD_supprimer.Location = New System.Drawing.Point(77, 174)
		Me.CMD_supprimer.Name = "CMD_supprimer"
		Me.CMD_supprimer.Size = New System.Drawing.Size(88, 33)
		Me.CMD_supprimer.TabIndex = 15
		Me.CMD_supprimer.Text = "&Supprimer"
		'
		'MNU_fiche
		'
		Me.MNU_fiche.Text = "Fiche"
		'
		'FRM_sortie
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
		Me.ClientSize = New System.Drawing.Size(240, 268)
		Me.Controls.Add(Me.ZLB_cage)
		Me.Controls.Add(Me.NUM_cage)
		Me.Controls.Add(Me.ZLB_salle)
		Me.Controls.Add(Me.NUM_salle)
		Me.Controls.Add(Me.LBL_batiment)
		Me.Controls.Add(Me.NUM_batiment)
		Me.Controls.Add(Me.LBL_lapine)
		Me.Controls.Add(Me.NUM_lapine)
		Me.Controls.Add(Me.LBL_type)
		Me.Controls.Add(Me.TBX_type_sortie)
		Me.Controls.Add(Me.LBL_cause)
		Me.Controls.Add(Me.TBX_cause)
		Me.Controls.Add(Me.LBL_date)
		Me.Controls.Add(Me.DAT_date_sortie)
		Me.Controls.Add(Me.CMD_valider)
		Me.Controls.Add(Me.CMD_quitter)
		Me.Controls.Add(Me.CMD_supprimer)
		Me.Controls.Add(Me.CMD_type_right)
		Me.Controls.Add(Me.CMD_type_left)
		Me.Controls.Add(Me.CMD_cause_left)
		Me.Controls.Add(Me.CMD_cause_right)
		Me.Controls.Add(Me.CBX_type_sortie)
		Me.Controls.Add(Me.CBX_cause)
		Me.Menu = Me.MainMenu1
		Me.MinimizeBox = False
		Me.Name = "FRM_sortie"
		Me.Text = "Sortie"
		Me.ResumeLayout(False)

	End Sub

End Class

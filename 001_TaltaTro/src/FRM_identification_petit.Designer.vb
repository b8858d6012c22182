<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_identification_petit
	Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
	End Sub
	Friend WithEvents CMD_precedent As TaltaTro.ButtonKeySensitive
	Friend WithEvents LBL_a_sevrer As System.Windows.Forms.Label
	Friend WithEvents NUM_a_sevrer As TaltaTro.NumericTextBox
	Friend WithEvents NUM_petits_id As TaltaTro.NumericTextBox
	Friend WithEvents LBL_petits_id As System.Windows.Forms.Label
	Friend WithEvents CMD_allera As TaltaTro.ButtonKeySensitive
	Friend WithEvents LBL_titre_form As System.Windows.Forms.Label
	Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
	Friend WithEvents PAN_mere As System.Windows.Forms.Panel
	Friend WithEvents NUM_mere As TaltaTro.NumericTextBox
	Friend WithEvents LBL_mere As System.Windows.Forms.Label
	Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
	Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
	Friend WithEvents CMD_suivant As TaltaTro.ButtonKeySensitive
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.CMD_precedent = New TaltaTro.ButtonKeySensitive
		Me.LBL_a_sevrer = New System.Windows.Forms.Label
		Me.NUM_a_sevrer = New TaltaTro.NumericTextBox
		Me.NUM_petits_id = New TaltaTro.NumericTextBox
		Me.LBL_petits_id = New System.Windows.Forms.Label
		Me.CMD_allera = New TaltaTro.ButtonKeySensitive
		Me.CMD_suivant = New TaltaTro.ButtonKeySensitive
		Me.LBL_titre_form = New System.Windows.Forms.Label
		Me.MainMenu1 = New System.Windows.Forms.MainMenu
		Me.MNU_options = New System.Windows.Forms.MenuItem
		Me.MNU_calculette = New System.Windows.Forms.MenuItem
		Me.PAN_mere = New System.Windows.Forms.Panel
		Me.NUM_mere = New TaltaTro.NumericTextBox
		Me.LBL_mere = New System.Windows.Forms.Label
		Me.PAN_mere.SuspendLayout()
		Me.SuspendLayout()
		'
		'CMD_precedent
		'
		Me.CMD_precedent.Location = New System.Drawing.Point(3, 163)
		Me.CMD_precedent.Name = "CMD_precedent"
		Me.CMD_precedent.Size = New System.Drawing.Size(72, 20)
		Me.CMD_precedent.TabIndex = 8
		Me.CMD_precedent.Text = "<"
		'
		'LBL_a_sevrer
		'
		Me.LBL_a_sevrer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
		Me.LBL_a_sevrer.Location = New System.Drawing.Point(3, 93)
		Me.LBL_a_sevrer.Name = "LBL_a_sevrer"
		Me.LBL_a_sevrer.Size = New System.Drawing.Size(114, 20)
		Me.LBL_a_sevrer.Text = "A sevrer :"
		Me.LBL_a_sevrer.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'NUM_a_sevrer
		'
		Me.NUM_a_sevrer.Location = New System.Drawing.Point(123, 92)
		Me.NUM_a_sevrer.Name = "NUM_a_sevrer"
		Me.NUM_a_sevrer.Size = New System.Drawing.Size(64, 21)
		Me.NUM_a_sevrer.TabChar = Nothing
		Me.NUM_a_sevrer.TabIndex = 6
		'
		'NUM_petits_id
		'
		Me.NUM_petits_id.Location = New System.Drawing.Point(123, 119)
		Me.NUM_petits_id.Name = "NUM_petits_id"
		Me.NUM_petits_id.Size = New System.Drawing.Size(64, 21)
		Me.NUM_petits_id.TabChar = Nothing
		Me.NUM_petits_id.TabIndex = 5
		'
		'LBL_petits_id
		'
		Me.LBL_petits_id.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
		Me.LBL_petits_id.Location = New System.Drawing.Point(3, 120)
		Me.LBL_petits_id.Name = "LBL_petits_id"
		Me.LBL_petits_id.Size = New System.Drawing.Size(114, 20)
		Me.LBL_petits_id.Text = "Nb identifies :"
		Me.LBL_petits_id.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'CMD_allera
		'
		Me.CMD_allera.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
		Me.CMD_allera.Location = New System.Drawing.Point(84, 163)
		Me.CMD_allera.Name = "CMD_allera"
		Me.CMD_allera.Size = New System.Drawing.Size(72, 20)
		Me.CMD_allera.TabIndex = 3
		Me.CMD_allera.Text = "Aller a"
		'
		'CMD_suivant
		'
		Me.CMD_suivant.Location = New System.Drawing.Point(165, 163)
		Me.CMD_suivant.Name = "CMD_suivant"
		Me.CMD_suivant.Size = New System.Drawing.Size(72, 20)
		Me.CMD_suivant.TabIndex = 2
		Me.CMD_suivant.Text = ">"
		'
		'LBL_titre_form
		'
		Me.LBL_titre_form.Location = New System.Drawing.Point(3, 24)
		Me.LBL_titre_form.Name = "LBL_titre_form"
		Me.LBL_titre_form.Size = New System.Drawing.Size(234, 20)
		Me.LBL_titre_form.Text = "[TITRE_FORM]"
		Me.LBL_titre_form.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
		'PAN_mere
		'
		Me.PAN_mere.Controls.Add(Me.NUM_mere)
		Me.PAN_mere.Controls.Add(Me.LBL_mere)
		Me.PAN_mere.Enabled = False
		Me.PAN_mere.Location = New System.Drawing.Point(3, 58)
		Me.PAN_mere.Name = "PAN_mere"
		Me.PAN_mere.Size = New System.Drawing.Size(206, 28)
		'
		'NUM_mere
		'
		Me.NUM_mere.Location = New System.Drawing.Point(120, 3)
		Me.NUM_mere.MaxLength = 8
		Me.NUM_mere.Name = "NUM_mere"
		Me.NUM_mere.Size = New System.Drawing.Size(77, 21)
		Me.NUM_mere.TabChar = Nothing
		Me.NUM_mere.TabIndex = 0
		'
		'LBL_mere
		'
		Me.LBL_mere.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
		Me.LBL_mere.Location = New System.Drawing.Point(28, 4)
		Me.LBL_mere.Name = "LBL_mere"
		Me.LBL_mere.Size = New System.Drawing.Size(86, 20)
		Me.LBL_mere.Text = "Mere :"
		Me.LBL_mere.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'FRM_identification_petit
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
		Me.ClientSize = New System.Drawing.Size(240, 268)
		Me.Controls.Add(Me.PAN_mere)
		Me.Controls.Add(Me.LBL_titre_form)
		Me.Controls.Add(Me.CMD_suivant)
		Me.Controls.Add(Me.CMD_allera)
		Me.Controls.Add(Me.LBL_petits_id)
		Me.Controls.Add(Me.NUM_petits_id)
		Me.Controls.Add(Me.NUM_a_sevrer)
		Me.Controls.Add(Me.LBL_a_sevrer)
		Me.Controls.Add(Me.CMD_precedent)
		Me.Menu = Me.MainMenu1
		Me.MinimizeBox = False
		Me.Name = "FRM_identification_petit"
		Me.Text = "Identification petit"
		Me.PAN_mere.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class

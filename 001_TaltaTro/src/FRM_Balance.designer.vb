<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_Balance
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Private mainMenu1 As System.Windows.Forms.MainMenu

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.MNU_options = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.LBL_balance = New System.Windows.Forms.Label
        Me.LBL_modele = New System.Windows.Forms.Label
        Me.CBX_modele = New System.Windows.Forms.ComboBox
        Me.BUT_valider = New TaltaTro.ButtonKeySensitive
        Me.BUT_annuler = New TaltaTro.ButtonKeySensitive
        Me.FRA_parametres = New System.Windows.Forms.Panel
        Me.NUM_portee = New TaltaTro.NumericTextBox
        Me.LBL_portee = New System.Windows.Forms.Label
        Me.NUM_stops = New TaltaTro.NumericTextBox
        Me.TXT_parite = New System.Windows.Forms.TextBox
        Me.NUM_bits = New TaltaTro.NumericTextBox
        Me.NUM_vitesse = New TaltaTro.NumericTextBox
        Me.NUM_longinst = New TaltaTro.NumericTextBox
        Me.NUM_longstable = New TaltaTro.NumericTextBox
        Me.LBL_vitesse = New System.Windows.Forms.Label
        Me.LBL_longstable = New System.Windows.Forms.Label
        Me.LBL_parite = New System.Windows.Forms.Label
        Me.LBL_longinst = New System.Windows.Forms.Label
        Me.LBL_stop = New System.Windows.Forms.Label
        Me.LBL_bits = New System.Windows.Forms.Label
        Me.FRA_parametres.SuspendLayout()
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.MNU_options)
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
        'LBL_balance
        '
        Me.LBL_balance.Location = New System.Drawing.Point(14, 28)
        Me.LBL_balance.Name = "LBL_balance"
        Me.LBL_balance.Size = New System.Drawing.Size(214, 18)
        Me.LBL_balance.Text = "Indiquez le modèle de la balance :"
        Me.LBL_balance.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LBL_modele
        '
        Me.LBL_modele.Location = New System.Drawing.Point(11, 46)
        Me.LBL_modele.Name = "LBL_modele"
        Me.LBL_modele.Size = New System.Drawing.Size(62, 22)
        Me.LBL_modele.Text = "Balance :"
        Me.LBL_modele.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CBX_modele
        '
        Me.CBX_modele.Location = New System.Drawing.Point(80, 46)
        Me.CBX_modele.Name = "CBX_modele"
        Me.CBX_modele.Size = New System.Drawing.Size(139, 22)
        Me.CBX_modele.TabIndex = 1
        '
        'BUT_valider
        '
        Me.BUT_valider.Location = New System.Drawing.Point(31, 221)
        Me.BUT_valider.Name = "BUT_valider"
        Me.BUT_valider.Size = New System.Drawing.Size(72, 33)
        Me.BUT_valider.TabIndex = 25
        Me.BUT_valider.Text = "&Valider"
        '
        'BUT_annuler
        '
        Me.BUT_annuler.Location = New System.Drawing.Point(146, 221)
        Me.BUT_annuler.Name = "BUT_annuler"
        Me.BUT_annuler.Size = New System.Drawing.Size(72, 33)
        Me.BUT_annuler.TabIndex = 26
        Me.BUT_annuler.Text = "&Annuler"
        '
        'FRA_parametres
        '
        Me.FRA_parametres.Controls.Add(Me.NUM_portee)
        Me.FRA_parametres.Controls.Add(Me.LBL_portee)
        Me.FRA_parametres.Controls.Add(Me.NUM_stops)
        Me.FRA_parametres.Controls.Add(Me.TXT_parite)
        Me.FRA_parametres.Controls.Add(Me.NUM_bits)
        Me.FRA_parametres.Controls.Add(Me.NUM_vitesse)
        Me.FRA_parametres.Controls.Add(Me.NUM_longinst)
        Me.FRA_parametres.Controls.Add(Me.NUM_longstable)
        Me.FRA_parametres.Controls.Add(Me.LBL_vitesse)
        Me.FRA_parametres.Controls.Add(Me.LBL_longstable)
        Me.FRA_parametres.Controls.Add(Me.LBL_parite)
        Me.FRA_parametres.Controls.Add(Me.LBL_longinst)
        Me.FRA_parametres.Controls.Add(Me.LBL_stop)
        Me.FRA_parametres.Controls.Add(Me.LBL_bits)
        Me.FRA_parametres.Enabled = False
        Me.FRA_parametres.Location = New System.Drawing.Point(2, 74)
        Me.FRA_parametres.Name = "FRA_parametres"
        Me.FRA_parametres.Size = New System.Drawing.Size(234, 141)
        '
        'NUM_portee
        '
        Me.NUM_portee.Enabled = False
        Me.NUM_portee.Location = New System.Drawing.Point(118, 115)
        Me.NUM_portee.MaxValue = CType(0, Long)
        Me.NUM_portee.Name = "NUM_portee"
        Me.NUM_portee.Size = New System.Drawing.Size(60, 21)
        Me.NUM_portee.TabChar = Nothing
        Me.NUM_portee.TabIndex = 60
        '
        'LBL_portee
        '
        Me.LBL_portee.Location = New System.Drawing.Point(45, 115)
        Me.LBL_portee.Name = "LBL_portee"
        Me.LBL_portee.Size = New System.Drawing.Size(67, 22)
        Me.LBL_portee.Text = "Portee :"
        Me.LBL_portee.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NUM_stops
        '
        Me.NUM_stops.Enabled = False
        Me.NUM_stops.Location = New System.Drawing.Point(202, 38)
        Me.NUM_stops.MaxValue = CType(0, Long)
        Me.NUM_stops.Name = "NUM_stops"
        Me.NUM_stops.Size = New System.Drawing.Size(15, 21)
        Me.NUM_stops.TabChar = Nothing
        Me.NUM_stops.TabIndex = 50
        '
        'TXT_parite
        '
        Me.TXT_parite.Enabled = False
        Me.TXT_parite.Location = New System.Drawing.Point(76, 38)
        Me.TXT_parite.Name = "TXT_parite"
        Me.TXT_parite.Size = New System.Drawing.Size(47, 21)
        Me.TXT_parite.TabIndex = 49
        '
        'NUM_bits
        '
        Me.NUM_bits.Enabled = False
        Me.NUM_bits.Location = New System.Drawing.Point(201, 13)
        Me.NUM_bits.MaxValue = CType(0, Long)
        Me.NUM_bits.Name = "NUM_bits"
        Me.NUM_bits.Size = New System.Drawing.Size(15, 21)
        Me.NUM_bits.TabChar = Nothing
        Me.NUM_bits.TabIndex = 48
        '
        'NUM_vitesse
        '
        Me.NUM_vitesse.Location = New System.Drawing.Point(77, 11)
        Me.NUM_vitesse.MaxValue = CType(0, Long)
        Me.NUM_vitesse.Name = "NUM_vitesse"
        Me.NUM_vitesse.Size = New System.Drawing.Size(46, 21)
        Me.NUM_vitesse.TabChar = Nothing
        Me.NUM_vitesse.TabIndex = 47
        '
        'NUM_longinst
        '
        Me.NUM_longinst.Enabled = False
        Me.NUM_longinst.Location = New System.Drawing.Point(181, 92)
        Me.NUM_longinst.MaxValue = CType(0, Long)
        Me.NUM_longinst.Name = "NUM_longinst"
        Me.NUM_longinst.Size = New System.Drawing.Size(45, 21)
        Me.NUM_longinst.TabChar = Nothing
        Me.NUM_longinst.TabIndex = 46
        '
        'NUM_longstable
        '
        Me.NUM_longstable.Enabled = False
        Me.NUM_longstable.Location = New System.Drawing.Point(181, 65)
        Me.NUM_longstable.MaxValue = CType(0, Long)
        Me.NUM_longstable.Name = "NUM_longstable"
        Me.NUM_longstable.Size = New System.Drawing.Size(45, 21)
        Me.NUM_longstable.TabChar = Nothing
        Me.NUM_longstable.TabIndex = 45
        '
        'LBL_vitesse
        '
        Me.LBL_vitesse.Location = New System.Drawing.Point(4, 12)
        Me.LBL_vitesse.Name = "LBL_vitesse"
        Me.LBL_vitesse.Size = New System.Drawing.Size(67, 22)
        Me.LBL_vitesse.Text = "Vitesse :"
        Me.LBL_vitesse.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_longstable
        '
        Me.LBL_longstable.Location = New System.Drawing.Point(10, 64)
        Me.LBL_longstable.Name = "LBL_longstable"
        Me.LBL_longstable.Size = New System.Drawing.Size(168, 22)
        Me.LBL_longstable.Text = "Longueur message stable :"
        Me.LBL_longstable.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_parite
        '
        Me.LBL_parite.Location = New System.Drawing.Point(5, 37)
        Me.LBL_parite.Name = "LBL_parite"
        Me.LBL_parite.Size = New System.Drawing.Size(67, 22)
        Me.LBL_parite.Text = "Parite :"
        Me.LBL_parite.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_longinst
        '
        Me.LBL_longinst.Location = New System.Drawing.Point(10, 91)
        Me.LBL_longinst.Name = "LBL_longinst"
        Me.LBL_longinst.Size = New System.Drawing.Size(168, 22)
        Me.LBL_longinst.Text = "Longueur message instable :"
        Me.LBL_longinst.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_stop
        '
        Me.LBL_stop.Location = New System.Drawing.Point(129, 37)
        Me.LBL_stop.Name = "LBL_stop"
        Me.LBL_stop.Size = New System.Drawing.Size(67, 22)
        Me.LBL_stop.Text = "Bits stop :"
        Me.LBL_stop.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_bits
        '
        Me.LBL_bits.Location = New System.Drawing.Point(129, 11)
        Me.LBL_bits.Name = "LBL_bits"
        Me.LBL_bits.Size = New System.Drawing.Size(66, 22)
        Me.LBL_bits.Text = "Bits :"
        Me.LBL_bits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FRM_Balance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.FRA_parametres)
        Me.Controls.Add(Me.BUT_valider)
        Me.Controls.Add(Me.BUT_annuler)
        Me.Controls.Add(Me.LBL_modele)
        Me.Controls.Add(Me.CBX_modele)
        Me.Controls.Add(Me.LBL_balance)
        Me.Menu = Me.mainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_Balance"
        Me.Text = "Balance"
        Me.FRA_parametres.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LBL_balance As System.Windows.Forms.Label
    Friend WithEvents LBL_modele As System.Windows.Forms.Label
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents BUT_valider As ButtonKeySensitive
    Friend WithEvents BUT_annuler As ButtonKeySensitive
    Friend WithEvents CBX_modele As System.Windows.Forms.ComboBox
    Friend WithEvents FRA_parametres As System.Windows.Forms.Panel
    Friend WithEvents NUM_stops As NumericTextBox
    Friend WithEvents TXT_parite As System.Windows.Forms.TextBox
    Friend WithEvents NUM_bits As NumericTextBox
    Friend WithEvents NUM_vitesse As NumericTextBox
    Friend WithEvents NUM_longinst As NumericTextBox
    Friend WithEvents NUM_longstable As NumericTextBox
    Friend WithEvents LBL_vitesse As System.Windows.Forms.Label
    Friend WithEvents LBL_longstable As System.Windows.Forms.Label
    Friend WithEvents LBL_parite As System.Windows.Forms.Label
    Friend WithEvents LBL_longinst As System.Windows.Forms.Label
    Friend WithEvents LBL_stop As System.Windows.Forms.Label
    Friend WithEvents LBL_bits As System.Windows.Forms.Label
    Friend WithEvents LBL_portee As System.Windows.Forms.Label
    Friend WithEvents NUM_portee As NumericTextBox
End Class

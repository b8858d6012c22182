<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_poidsv
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    'Windows Form Designer generated code
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents LBL_petit As System.Windows.Forms.Label
    Friend WithEvents NUM_petit As TaltaTro.NumericTextBox
    Friend WithEvents LBL_poids As System.Windows.Forms.Label
    Friend WithEvents NUM_poids As TaltaTro.NumericTextBox
    Friend WithEvents BUT_valider As TaltaTro.ButtonKeySensitive
    Friend WithEvents BUT_quitter As TaltaTro.ButtonKeySensitive
    Friend WithEvents BUT_supprimer As TaltaTro.ButtonKeySensitive
    Friend WithEvents LBL_puce As System.Windows.Forms.Label
    Friend WithEvents NUM_puce As TaltaTro.NumericTextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MNU_options = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.LBL_petit = New System.Windows.Forms.Label
        Me.LBL_poids = New System.Windows.Forms.Label
        Me.BUT_supprimer = New TaltaTro.ButtonKeySensitive
        Me.BUT_valider = New TaltaTro.ButtonKeySensitive
        Me.BUT_quitter = New TaltaTro.ButtonKeySensitive
        Me.NUM_petit = New TaltaTro.NumericTextBox
        Me.NUM_poids = New TaltaTro.NumericTextBox
        Me.LBL_puce = New System.Windows.Forms.Label
        Me.NUM_puce = New TaltaTro.NumericTextBox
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
        'LBL_petit
        '
        Me.LBL_petit.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_petit.Location = New System.Drawing.Point(3, 28)
        Me.LBL_petit.Name = "LBL_petit"
        Me.LBL_petit.Size = New System.Drawing.Size(98, 20)
        Me.LBL_petit.Text = "Petit :"
        Me.LBL_petit.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_poids
        '
        Me.LBL_poids.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_poids.Location = New System.Drawing.Point(3, 55)
        Me.LBL_poids.Name = "LBL_poids"
        Me.LBL_poids.Size = New System.Drawing.Size(98, 20)
        Me.LBL_poids.Text = "Poids :"
        Me.LBL_poids.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BUT_supprimer
        '
        Me.BUT_supprimer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_supprimer.Location = New System.Drawing.Point(46, 155)
        Me.BUT_supprimer.Name = "BUT_supprimer"
        Me.BUT_supprimer.Size = New System.Drawing.Size(153, 30)
        Me.BUT_supprimer.TabIndex = 5
        Me.BUT_supprimer.Text = "&Supprimer la mesure"
        Me.BUT_supprimer.Visible = False
        '
        'BUT_valider
        '
        Me.BUT_valider.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_valider.Location = New System.Drawing.Point(24, 119)
        Me.BUT_valider.Name = "BUT_valider"
        Me.BUT_valider.Size = New System.Drawing.Size(90, 30)
        Me.BUT_valider.TabIndex = 3
        Me.BUT_valider.Text = "&Valider"
        '
        'BUT_quitter
        '
        Me.BUT_quitter.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_quitter.Location = New System.Drawing.Point(120, 119)
        Me.BUT_quitter.Name = "BUT_quitter"
        Me.BUT_quitter.Size = New System.Drawing.Size(89, 30)
        Me.BUT_quitter.TabIndex = 4
        Me.BUT_quitter.Text = "&Quitter"
        '
        'NUM_petit
        '
        Me.NUM_petit.Enabled = False
        Me.NUM_petit.Location = New System.Drawing.Point(107, 27)
        Me.NUM_petit.MaxLength = 8
        Me.NUM_petit.MaxValue = 0L
        Me.NUM_petit.Name = "NUM_petit"
        Me.NUM_petit.Size = New System.Drawing.Size(68, 21)
        Me.NUM_petit.TabChar = Nothing
        Me.NUM_petit.TabIndex = 0
        '
        'NUM_poids
        '
        Me.NUM_poids.Location = New System.Drawing.Point(107, 54)
        Me.NUM_poids.MaxValue = 0L
        Me.NUM_poids.Name = "NUM_poids"
        Me.NUM_poids.Size = New System.Drawing.Size(68, 21)
        Me.NUM_poids.TabChar = Nothing
        Me.NUM_poids.TabIndex = 1
        '
        'LBL_puce
        '
        Me.LBL_puce.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_puce.Location = New System.Drawing.Point(1, 82)
        Me.LBL_puce.Name = "LBL_puce"
        Me.LBL_puce.Size = New System.Drawing.Size(100, 20)
        Me.LBL_puce.Text = "Puce :"
        Me.LBL_puce.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LBL_puce.Visible = False
        '
        'NUM_puce
        '
        Me.NUM_puce.Location = New System.Drawing.Point(107, 81)
        Me.NUM_puce.MaxValue = 0L
        Me.NUM_puce.Name = "NUM_puce"
        Me.NUM_puce.Size = New System.Drawing.Size(100, 21)
        Me.NUM_puce.TabChar = Nothing
        Me.NUM_puce.TabIndex = 2
        Me.NUM_puce.Visible = False
        '
        'FRM_poidsv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.LBL_puce)
        Me.Controls.Add(Me.NUM_puce)
        Me.Controls.Add(Me.BUT_supprimer)
        Me.Controls.Add(Me.BUT_valider)
        Me.Controls.Add(Me.BUT_quitter)
        Me.Controls.Add(Me.LBL_petit)
        Me.Controls.Add(Me.NUM_petit)
        Me.Controls.Add(Me.LBL_poids)
        Me.Controls.Add(Me.NUM_poids)
        Me.Menu = Me.MainMenu1
        Me.Name = "FRM_poidsv"
        Me.Text = "Poids vente"
        Me.ResumeLayout(False)

    End Sub

End Class

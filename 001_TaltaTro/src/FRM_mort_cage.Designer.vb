<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_mort_cage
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
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MNU_fiche = New System.Windows.Forms.MenuItem
        Me.MNU_sortie = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.LBL_lapine = New System.Windows.Forms.Label
        Me.NUM_lapine = New TaltaTro.NumericTextBox
        Me.CMD_suivant = New TaltaTro.ButtonKeySensitive
        Me.CMD_precedent = New TaltaTro.ButtonKeySensitive
        Me.CMD_allera = New TaltaTro.ButtonKeySensitive
        Me.CMD_fermer = New TaltaTro.ButtonKeySensitive
        Me.NUM_morts = New TaltaTro.NumericTextBox
        Me.LBL_morts = New System.Windows.Forms.Label
        Me.NUM_morts_avant = New TaltaTro.NumericTextBox
        Me.LBL_titre = New System.Windows.Forms.Label
        Me.LBL_patience = New System.Windows.Forms.Label
        Me.FRA_patience = New System.Windows.Forms.Panel
        Me.MNU_incident = New System.Windows.Forms.MenuItem
        Me.FRA_patience.SuspendLayout()
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.MenuItem1)
        '
        'MenuItem1
        '
        Me.MenuItem1.MenuItems.Add(Me.MNU_fiche)
        Me.MenuItem1.MenuItems.Add(Me.MNU_incident)
        Me.MenuItem1.MenuItems.Add(Me.MNU_sortie)
        Me.MenuItem1.MenuItems.Add(Me.MNU_calculette)
        Me.MenuItem1.Text = "Options"
        '
        'MNU_fiche
        '
        Me.MNU_fiche.Text = "Fiche"
        '
        'MNU_sortie
        '
        Me.MNU_sortie.Text = "Sortie"
        '
        'MNU_calculette
        '
        Me.MNU_calculette.Text = "Calculette"
        '
        'LBL_lapine
        '
        Me.LBL_lapine.Location = New System.Drawing.Point(21, 57)
        Me.LBL_lapine.Name = "LBL_lapine"
        Me.LBL_lapine.Size = New System.Drawing.Size(69, 24)
        Me.LBL_lapine.Text = "Mere :"
        Me.LBL_lapine.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NUM_lapine
        '
        Me.NUM_lapine.Location = New System.Drawing.Point(97, 57)
        Me.NUM_lapine.MaxLength = 8
        Me.NUM_lapine.MaxValue = CType(0, Long)
        Me.NUM_lapine.Name = "NUM_lapine"
        Me.NUM_lapine.Size = New System.Drawing.Size(89, 21)
        Me.NUM_lapine.TabChar = Nothing
        Me.NUM_lapine.TabIndex = 1
        '
        'CMD_suivant
        '
        Me.CMD_suivant.Location = New System.Drawing.Point(162, 167)
        Me.CMD_suivant.Name = "CMD_suivant"
        Me.CMD_suivant.Size = New System.Drawing.Size(75, 46)
        Me.CMD_suivant.TabIndex = 16
        Me.CMD_suivant.Text = ">"
        '
        'CMD_precedent
        '
        Me.CMD_precedent.Location = New System.Drawing.Point(3, 167)
        Me.CMD_precedent.Name = "CMD_precedent"
        Me.CMD_precedent.Size = New System.Drawing.Size(75, 46)
        Me.CMD_precedent.TabIndex = 17
        Me.CMD_precedent.Text = "<"
        '
        'CMD_allera
        '
        Me.CMD_allera.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_allera.Location = New System.Drawing.Point(84, 167)
        Me.CMD_allera.Name = "CMD_allera"
        Me.CMD_allera.Size = New System.Drawing.Size(72, 20)
        Me.CMD_allera.TabIndex = 18
        Me.CMD_allera.Text = "&Aller a"
        '
        'CMD_fermer
        '
        Me.CMD_fermer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CMD_fermer.Location = New System.Drawing.Point(84, 193)
        Me.CMD_fermer.Name = "CMD_fermer"
        Me.CMD_fermer.Size = New System.Drawing.Size(72, 20)
        Me.CMD_fermer.TabIndex = 19
        Me.CMD_fermer.Text = "&Fermer"
        '
        'NUM_morts
        '
        Me.NUM_morts.Location = New System.Drawing.Point(97, 97)
        Me.NUM_morts.MaxLength = 2
        Me.NUM_morts.MaxValue = CType(12, Long)
        Me.NUM_morts.Name = "NUM_morts"
        Me.NUM_morts.Size = New System.Drawing.Size(32, 21)
        Me.NUM_morts.TabChar = Nothing
        Me.NUM_morts.TabIndex = 22
        '
        'LBL_morts
        '
        Me.LBL_morts.Location = New System.Drawing.Point(21, 101)
        Me.LBL_morts.Name = "LBL_morts"
        Me.LBL_morts.Size = New System.Drawing.Size(69, 24)
        Me.LBL_morts.Text = "Morts :"
        Me.LBL_morts.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NUM_morts_avant
        '
        Me.NUM_morts_avant.Location = New System.Drawing.Point(181, 97)
        Me.NUM_morts_avant.MaxLength = 2
        Me.NUM_morts_avant.MaxValue = CType(12, Long)
        Me.NUM_morts_avant.Name = "NUM_morts_avant"
        Me.NUM_morts_avant.Size = New System.Drawing.Size(32, 21)
        Me.NUM_morts_avant.TabChar = Nothing
        Me.NUM_morts_avant.TabIndex = 25
        Me.NUM_morts_avant.Visible = False
        '
        'LBL_titre
        '
        Me.LBL_titre.Location = New System.Drawing.Point(2, 3)
        Me.LBL_titre.Name = "LBL_titre"
        Me.LBL_titre.Size = New System.Drawing.Size(237, 23)
        Me.LBL_titre.Text = "Titre"
        '
        'LBL_patience
        '
        Me.LBL_patience.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_patience.Location = New System.Drawing.Point(3, 0)
        Me.LBL_patience.Name = "LBL_patience"
        Me.LBL_patience.Size = New System.Drawing.Size(153, 50)
        Me.LBL_patience.Text = "Preparation de la saisie" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Patientez SVP..."
        '
        'FRA_patience
        '
        Me.FRA_patience.Controls.Add(Me.LBL_patience)
        Me.FRA_patience.Location = New System.Drawing.Point(36, 215)
        Me.FRA_patience.Name = "FRA_patience"
        Me.FRA_patience.Size = New System.Drawing.Size(163, 50)
        '
        'MNU_incident
        '
        Me.MNU_incident.Text = "Incident"
        '
        'FRM_mort_cage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.FRA_patience)
        Me.Controls.Add(Me.LBL_titre)
        Me.Controls.Add(Me.NUM_morts_avant)
        Me.Controls.Add(Me.NUM_morts)
        Me.Controls.Add(Me.LBL_morts)
        Me.Controls.Add(Me.CMD_suivant)
        Me.Controls.Add(Me.CMD_precedent)
        Me.Controls.Add(Me.CMD_allera)
        Me.Controls.Add(Me.CMD_fermer)
        Me.Controls.Add(Me.NUM_lapine)
        Me.Controls.Add(Me.LBL_lapine)
        Me.Menu = Me.mainMenu1
        Me.Name = "FRM_mort_cage"
        Me.Text = "Mort cage"
        Me.FRA_patience.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LBL_lapine As System.Windows.Forms.Label
    Friend WithEvents NUM_lapine As TaltaTro.NumericTextBox
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_fiche As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_sortie As System.Windows.Forms.MenuItem
    Friend WithEvents CMD_suivant As TaltaTro.ButtonKeySensitive
    Friend WithEvents CMD_precedent As TaltaTro.ButtonKeySensitive
    Friend WithEvents CMD_allera As TaltaTro.ButtonKeySensitive
    Friend WithEvents CMD_fermer As TaltaTro.ButtonKeySensitive
    Friend WithEvents NUM_morts As TaltaTro.NumericTextBox
    Friend WithEvents LBL_morts As System.Windows.Forms.Label
    Friend WithEvents NUM_morts_avant As TaltaTro.NumericTextBox
    Friend WithEvents LBL_titre As System.Windows.Forms.Label
    Friend WithEvents LBL_patience As System.Windows.Forms.Label
    Friend WithEvents FRA_patience As System.Windows.Forms.Panel
    Friend WithEvents MNU_incident As System.Windows.Forms.MenuItem
End Class

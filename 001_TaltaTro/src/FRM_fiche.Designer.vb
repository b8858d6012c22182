Partial Public Class FRM_fiche
Inherits System.Windows.Forms.Form

    Friend WithEvents BUT_identite As TaltaTro.ButtonKeySensitive
    Friend WithEvents ZLB_rang As System.Windows.Forms.Label
    Friend WithEvents LBL_titre_form As System.Windows.Forms.Label
    Friend WithEvents GRD_fiche As System.Windows.Forms.ListView
    Friend WithEvents BUT_quitter As TaltaTro.ButtonKeySensitive
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents LBL_no_mere As System.Windows.Forms.Label
    Friend WithEvents ZLB_portees As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu

#Region " Code généré par le Concepteur Windows Form "

    'La méthode substituée Dispose du formulaire pour nettoyer la liste des composants.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Private Sub InitializeComponent()
        Me.ZLB_rang = New System.Windows.Forms.Label
        Me.LBL_titre_form = New System.Windows.Forms.Label
        Me.GRD_fiche = New System.Windows.Forms.ListView
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MNU_options = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.LBL_no_mere = New System.Windows.Forms.Label
        Me.ZLB_portees = New System.Windows.Forms.Label
        Me.BUT_quitter = New TaltaTro.ButtonKeySensitive
        Me.BUT_identite = New TaltaTro.ButtonKeySensitive
        Me.SuspendLayout()
        '
        'ZLB_rang
        '
        Me.ZLB_rang.Location = New System.Drawing.Point(3, 29)
        Me.ZLB_rang.Name = "ZLB_rang"
        Me.ZLB_rang.Size = New System.Drawing.Size(36, 20)
        Me.ZLB_rang.Text = "0"
        Me.ZLB_rang.Visible = False
        '
        'LBL_titre_form
        '
        Me.LBL_titre_form.Location = New System.Drawing.Point(3, 0)
        Me.LBL_titre_form.Name = "LBL_titre_form"
        Me.LBL_titre_form.Size = New System.Drawing.Size(81, 20)
        Me.LBL_titre_form.Text = "Fiche mere : "
        Me.LBL_titre_form.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GRD_fiche
        '
        Me.GRD_fiche.FullRowSelect = True
        Me.GRD_fiche.Location = New System.Drawing.Point(3, 55)
        Me.GRD_fiche.Name = "GRD_fiche"
        Me.GRD_fiche.Size = New System.Drawing.Size(234, 210)
        Me.GRD_fiche.TabIndex = 0
        Me.GRD_fiche.View = System.Windows.Forms.View.Details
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
        'LBL_no_mere
        '
        Me.LBL_no_mere.Location = New System.Drawing.Point(90, 0)
        Me.LBL_no_mere.Name = "LBL_no_mere"
        Me.LBL_no_mere.Size = New System.Drawing.Size(76, 20)
        Me.LBL_no_mere.Text = "NO_MERE"
        '
        'ZLB_portees
        '
        Me.ZLB_portees.Location = New System.Drawing.Point(157, 0)
        Me.ZLB_portees.Name = "ZLB_portees"
        Me.ZLB_portees.Size = New System.Drawing.Size(80, 20)
        Me.ZLB_portees.Text = "(0 portees)"
        Me.ZLB_portees.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BUT_quitter
        '
        Me.BUT_quitter.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_quitter.Location = New System.Drawing.Point(165, 23)
        Me.BUT_quitter.Name = "BUT_quitter"
        Me.BUT_quitter.Size = New System.Drawing.Size(72, 26)
        Me.BUT_quitter.TabIndex = 3
        Me.BUT_quitter.Text = "Quitter"
        '
        'BUT_identite
        '
        Me.BUT_identite.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_identite.Location = New System.Drawing.Point(87, 23)
        Me.BUT_identite.Name = "BUT_identite"
        Me.BUT_identite.Size = New System.Drawing.Size(72, 26)
        Me.BUT_identite.TabIndex = 4
        Me.BUT_identite.Text = "Infos"
        '
        'FRM_fiche
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.ZLB_portees)
        Me.Controls.Add(Me.LBL_no_mere)
        Me.Controls.Add(Me.GRD_fiche)
        Me.Controls.Add(Me.LBL_titre_form)
        Me.Controls.Add(Me.ZLB_rang)
        Me.Controls.Add(Me.BUT_quitter)
        Me.Controls.Add(Me.BUT_identite)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_fiche"
        Me.Text = "Fiche mere"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class

Partial Class FRM_APropos

#Region "Code généré par le Concepteur Windows Form "
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    '
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Friend WithEvents LAB_copyright As System.Windows.Forms.Label
    Friend WithEvents CMD_fermer As System.Windows.Forms.Button
    Friend WithEvents LAB_version As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LAB_titre As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM_APropos))
        Me.LAB_titre = New System.Windows.Forms.Label()
        Me.LAB_copyright = New System.Windows.Forms.Label()
        Me.CMD_fermer = New System.Windows.Forms.Button()
        Me.LAB_version = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.SuspendLayout()
        '
        'LAB_titre
        '
        Me.LAB_titre.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Regular)
        Me.LAB_titre.ForeColor = System.Drawing.SystemColors.Highlight
        Me.LAB_titre.Location = New System.Drawing.Point(3, 0)
        Me.LAB_titre.Name = "LAB_titre"
        Me.LAB_titre.Size = New System.Drawing.Size(153, 32)
        Me.LAB_titre.Text = "A propos de..." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'LAB_copyright
        '
        Me.LAB_copyright.Location = New System.Drawing.Point(3, 32)
        Me.LAB_copyright.Name = "LAB_copyright"
        Me.LAB_copyright.Size = New System.Drawing.Size(234, 144)
        Me.LAB_copyright.Text = resources.GetString("LAB_copyright.Text")
        Me.LAB_copyright.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CMD_fermer
        '
        Me.CMD_fermer.Location = New System.Drawing.Point(83, 212)
        Me.CMD_fermer.Name = "CMD_fermer"
        Me.CMD_fermer.Size = New System.Drawing.Size(84, 47)
        Me.CMD_fermer.TabIndex = 1
        Me.CMD_fermer.Text = "&Fermer"
        '
        'LAB_version
        '
        Me.LAB_version.Location = New System.Drawing.Point(3, 187)
        Me.LAB_version.Name = "LAB_version"
        Me.LAB_version.Size = New System.Drawing.Size(237, 22)
        Me.LAB_version.Text = "Version 1.0.2"
        Me.LAB_version.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(3, 212)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(74, 67)
        '
        'FRM_APropos
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.Controls.Add(Me.LAB_version)
        Me.Controls.Add(Me.CMD_fermer)
        Me.Controls.Add(Me.LAB_copyright)
        Me.Controls.Add(Me.LAB_titre)
        Me.Controls.Add(Me.PictureBox1)
        Me.MinimizeBox = False
        Me.Name = "FRM_APropos"
        Me.Text = "A propos de..."
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class

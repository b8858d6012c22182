<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_parametres
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents BUT_quitter As TaltaTro.ButtonKeySensitive
    Friend WithEvents GRD_parametres As System.Windows.Forms.ListView

    Private Sub InitializeComponent()
        Me.BUT_quitter = New TaltaTro.ButtonKeySensitive
        Me.GRD_parametres = New System.Windows.Forms.ListView
        Me.SuspendLayout()
        '
        'BUT_quitter
        '
        Me.BUT_quitter.Location = New System.Drawing.Point(84, 249)
        Me.BUT_quitter.Name = "BUT_quitter"
        Me.BUT_quitter.Size = New System.Drawing.Size(72, 31)
        Me.BUT_quitter.TabIndex = 1
        Me.BUT_quitter.Text = "Quitter"
        '
        'GRD_parametres
        '
        Me.GRD_parametres.Location = New System.Drawing.Point(0, 3)
        Me.GRD_parametres.Name = "GRD_parametres"
        Me.GRD_parametres.Size = New System.Drawing.Size(240, 236)
        Me.GRD_parametres.TabIndex = 0
        Me.GRD_parametres.View = System.Windows.Forms.View.Details
        '
        'FRM_parametres
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.Controls.Add(Me.GRD_parametres)
        Me.Controls.Add(Me.BUT_quitter)
        Me.MinimizeBox = False
        Me.Name = "FRM_parametres"
        Me.Text = "Liste des parametres"
        Me.ResumeLayout(False)

    End Sub
End Class

Partial Public Class FRM_inputBx
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents LBL_question As System.Windows.Forms.Label
    Friend WithEvents NUM_valeur As TaltaTro.NumericTextBox
    Friend WithEvents BUT_ok As TaltaTro.ButtonKeySensitive
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MNU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Friend WithEvents BUT_annuler As TaltaTro.ButtonKeySensitive
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM_inputBx))
        Me.LBL_question = New System.Windows.Forms.Label
        Me.BUT_annuler = New TaltaTro.ButtonKeySensitive
        Me.BUT_ok = New TaltaTro.ButtonKeySensitive
        Me.NUM_valeur = New TaltaTro.NumericTextBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MNU_options = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'LBL_question
        '
        resources.ApplyResources(Me.LBL_question, "LBL_question")
        Me.LBL_question.Name = "LBL_question"
        '
        'BUT_annuler
        '
        resources.ApplyResources(Me.BUT_annuler, "BUT_annuler")
        Me.BUT_annuler.Name = "BUT_annuler"
        '
        'BUT_ok
        '
        resources.ApplyResources(Me.BUT_ok, "BUT_ok")
        Me.BUT_ok.Name = "BUT_ok"
        '
        'NUM_valeur
        '
        resources.ApplyResources(Me.NUM_valeur, "NUM_valeur")
        Me.NUM_valeur.MaxValue = CType("0", Long)
        Me.NUM_valeur.Name = "NUM_valeur"
        Me.NUM_valeur.TabChar = Nothing
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.MNU_options)
        '
        'MNU_options
        '
        Me.MNU_options.MenuItems.Add(Me.MNU_calculette)
        resources.ApplyResources(Me.MNU_options, "MNU_options")
        '
        'MNU_calculette
        '
        resources.ApplyResources(Me.MNU_calculette, "MNU_calculette")
        '
        'FRM_inputBx
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BUT_annuler)
        Me.Controls.Add(Me.BUT_ok)
        Me.Controls.Add(Me.NUM_valeur)
        Me.Controls.Add(Me.LBL_question)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_inputBx"
        Me.ResumeLayout(False)

    End Sub

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Calc
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne pas la modifier à l'aide de l'éditeur de code.
    Private mainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents LBL_result As System.Windows.Forms.Label
    Friend WithEvents BUT_7 As System.Windows.Forms.Button
    Friend WithEvents BUT_8 As System.Windows.Forms.Button
    Friend WithEvents BUT_9 As System.Windows.Forms.Button
    Friend WithEvents BUT_divise As System.Windows.Forms.Button
    Friend WithEvents BUT_4 As System.Windows.Forms.Button
    Friend WithEvents BUT_5 As System.Windows.Forms.Button
    Friend WithEvents BUT_6 As System.Windows.Forms.Button
    Friend WithEvents BUT_fois As System.Windows.Forms.Button
    Friend WithEvents BUT_1 As System.Windows.Forms.Button
    Friend WithEvents BUT_2 As System.Windows.Forms.Button
    Friend WithEvents BUT_3 As System.Windows.Forms.Button
    Friend WithEvents BUT_moins As System.Windows.Forms.Button
    Friend WithEvents BUT_clear As System.Windows.Forms.Button
    Friend WithEvents BUT_0 As System.Windows.Forms.Button
    Friend WithEvents BUT_point As System.Windows.Forms.Button
    Friend WithEvents BUT_plus As System.Windows.Forms.Button
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents BUT_egal As System.Windows.Forms.Button

    'Form remplace la méthode Dispose pour nettoyer la liste des
    'composants.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne pas la modifier à l'aide de l'éditeur de code.
    Private components As System.ComponentModel.IContainer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.LBL_result = New System.Windows.Forms.Label
        Me.BUT_7 = New System.Windows.Forms.Button
        Me.BUT_8 = New System.Windows.Forms.Button
        Me.BUT_9 = New System.Windows.Forms.Button
        Me.BUT_divise = New System.Windows.Forms.Button
        Me.BUT_4 = New System.Windows.Forms.Button
        Me.BUT_5 = New System.Windows.Forms.Button
        Me.BUT_6 = New System.Windows.Forms.Button
        Me.BUT_fois = New System.Windows.Forms.Button
        Me.BUT_1 = New System.Windows.Forms.Button
        Me.BUT_2 = New System.Windows.Forms.Button
        Me.BUT_3 = New System.Windows.Forms.Button
        Me.BUT_moins = New System.Windows.Forms.Button
        Me.BUT_clear = New System.Windows.Forms.Button
        Me.BUT_0 = New System.Windows.Forms.Button
        Me.BUT_point = New System.Windows.Forms.Button
        Me.BUT_plus = New System.Windows.Forms.Button
        Me.BUT_egal = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.MenuItem1)
        '
        'MenuItem1
        '
        Me.MenuItem1.Text = "Quitter"
        '
        'LBL_result
        '
        Me.LBL_result.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.LBL_result.Location = New System.Drawing.Point(3, 28)
        Me.LBL_result.Name = "LBL_result"
        Me.LBL_result.Size = New System.Drawing.Size(157, 33)
        Me.LBL_result.Text = "99999999"
        Me.LBL_result.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BUT_7
        '
        Me.BUT_7.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BUT_7.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_7.Location = New System.Drawing.Point(3, 64)
        Me.BUT_7.Name = "BUT_7"
        Me.BUT_7.Size = New System.Drawing.Size(56, 41)
        Me.BUT_7.TabIndex = 1
        Me.BUT_7.Text = "7"
        '
        'BUT_8
        '
        Me.BUT_8.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BUT_8.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_8.Location = New System.Drawing.Point(57, 64)
        Me.BUT_8.Name = "BUT_8"
        Me.BUT_8.Size = New System.Drawing.Size(56, 41)
        Me.BUT_8.TabIndex = 2
        Me.BUT_8.Text = "8"
        '
        'BUT_9
        '
        Me.BUT_9.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BUT_9.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_9.Location = New System.Drawing.Point(110, 64)
        Me.BUT_9.Name = "BUT_9"
        Me.BUT_9.Size = New System.Drawing.Size(56, 41)
        Me.BUT_9.TabIndex = 3
        Me.BUT_9.Text = "9"
        '
        'BUT_divise
        '
        Me.BUT_divise.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BUT_divise.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_divise.Location = New System.Drawing.Point(165, 34)
        Me.BUT_divise.Name = "BUT_divise"
        Me.BUT_divise.Size = New System.Drawing.Size(75, 58)
        Me.BUT_divise.TabIndex = 4
        Me.BUT_divise.Text = "/"
        '
        'BUT_4
        '
        Me.BUT_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BUT_4.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_4.Location = New System.Drawing.Point(3, 102)
        Me.BUT_4.Name = "BUT_4"
        Me.BUT_4.Size = New System.Drawing.Size(56, 40)
        Me.BUT_4.TabIndex = 5
        Me.BUT_4.Text = "4"
        '
        'BUT_5
        '
        Me.BUT_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BUT_5.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_5.Location = New System.Drawing.Point(57, 102)
        Me.BUT_5.Name = "BUT_5"
        Me.BUT_5.Size = New System.Drawing.Size(56, 40)
        Me.BUT_5.TabIndex = 6
        Me.BUT_5.Text = "5"
        '
        'BUT_6
        '
        Me.BUT_6.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BUT_6.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_6.Location = New System.Drawing.Point(110, 102)
        Me.BUT_6.Name = "BUT_6"
        Me.BUT_6.Size = New System.Drawing.Size(56, 40)
        Me.BUT_6.TabIndex = 7
        Me.BUT_6.Text = "6"
        '
        'BUT_fois
        '
        Me.BUT_fois.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BUT_fois.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_fois.Location = New System.Drawing.Point(165, 91)
        Me.BUT_fois.Name = "BUT_fois"
        Me.BUT_fois.Size = New System.Drawing.Size(75, 58)
        Me.BUT_fois.TabIndex = 8
        Me.BUT_fois.Text = "*"
        '
        'BUT_1
        '
        Me.BUT_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BUT_1.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_1.Location = New System.Drawing.Point(3, 138)
        Me.BUT_1.Name = "BUT_1"
        Me.BUT_1.Size = New System.Drawing.Size(56, 41)
        Me.BUT_1.TabIndex = 9
        Me.BUT_1.Text = "1"
        '
        'BUT_2
        '
        Me.BUT_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BUT_2.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_2.Location = New System.Drawing.Point(57, 138)
        Me.BUT_2.Name = "BUT_2"
        Me.BUT_2.Size = New System.Drawing.Size(56, 41)
        Me.BUT_2.TabIndex = 10
        Me.BUT_2.Text = "2"
        '
        'BUT_3
        '
        Me.BUT_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BUT_3.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_3.Location = New System.Drawing.Point(110, 138)
        Me.BUT_3.Name = "BUT_3"
        Me.BUT_3.Size = New System.Drawing.Size(56, 41)
        Me.BUT_3.TabIndex = 11
        Me.BUT_3.Text = "3"
        '
        'BUT_moins
        '
        Me.BUT_moins.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BUT_moins.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_moins.Location = New System.Drawing.Point(165, 148)
        Me.BUT_moins.Name = "BUT_moins"
        Me.BUT_moins.Size = New System.Drawing.Size(75, 60)
        Me.BUT_moins.TabIndex = 12
        Me.BUT_moins.Text = "-"
        '
        'BUT_clear
        '
        Me.BUT_clear.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BUT_clear.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_clear.Location = New System.Drawing.Point(3, 175)
        Me.BUT_clear.Name = "BUT_clear"
        Me.BUT_clear.Size = New System.Drawing.Size(56, 79)
        Me.BUT_clear.TabIndex = 13
        Me.BUT_clear.Text = "C"
        '
        'BUT_0
        '
        Me.BUT_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BUT_0.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_0.Location = New System.Drawing.Point(57, 175)
        Me.BUT_0.Name = "BUT_0"
        Me.BUT_0.Size = New System.Drawing.Size(56, 41)
        Me.BUT_0.TabIndex = 14
        Me.BUT_0.Text = "0"
        '
        'BUT_point
        '
        Me.BUT_point.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BUT_point.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_point.Location = New System.Drawing.Point(57, 214)
        Me.BUT_point.Name = "BUT_point"
        Me.BUT_point.Size = New System.Drawing.Size(56, 40)
        Me.BUT_point.TabIndex = 15
        Me.BUT_point.Text = "."
        '
        'BUT_plus
        '
        Me.BUT_plus.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BUT_plus.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_plus.Location = New System.Drawing.Point(165, 207)
        Me.BUT_plus.Name = "BUT_plus"
        Me.BUT_plus.Size = New System.Drawing.Size(75, 58)
        Me.BUT_plus.TabIndex = 16
        Me.BUT_plus.Text = "+"
        '
        'BUT_egal
        '
        Me.BUT_egal.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BUT_egal.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_egal.Location = New System.Drawing.Point(110, 175)
        Me.BUT_egal.Name = "BUT_egal"
        Me.BUT_egal.Size = New System.Drawing.Size(56, 79)
        Me.BUT_egal.TabIndex = 20
        Me.BUT_egal.Text = "="
        '
        'Calc
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.BUT_egal)
        Me.Controls.Add(Me.BUT_moins)
        Me.Controls.Add(Me.BUT_fois)
        Me.Controls.Add(Me.BUT_plus)
        Me.Controls.Add(Me.BUT_point)
        Me.Controls.Add(Me.BUT_0)
        Me.Controls.Add(Me.BUT_clear)
        Me.Controls.Add(Me.BUT_3)
        Me.Controls.Add(Me.BUT_2)
        Me.Controls.Add(Me.BUT_1)
        Me.Controls.Add(Me.BUT_6)
        Me.Controls.Add(Me.BUT_5)
        Me.Controls.Add(Me.BUT_4)
        Me.Controls.Add(Me.BUT_divise)
        Me.Controls.Add(Me.BUT_9)
        Me.Controls.Add(Me.BUT_8)
        Me.Controls.Add(Me.BUT_7)
        Me.Controls.Add(Me.LBL_result)
        Me.Menu = Me.mainMenu1
        Me.MinimizeBox = False
        Me.Name = "Calc"
        Me.Text = "Calc"
        Me.ResumeLayout(False)

    End Sub

End Class

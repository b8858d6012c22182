<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CumulPesees
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
        Me.NUM_nb1 = New TaltaTro.NumericTextBox
        Me.NUM_pds1 = New TaltaTro.NumericTextBox
        Me.ZLB_pds1 = New System.Windows.Forms.Label
        Me.ZLB_eff1 = New System.Windows.Forms.Label
        Me.BUT_valider = New TaltaTro.ButtonKeySensitive
        Me.BUT_annuler = New TaltaTro.ButtonKeySensitive
        Me.NUM_nb2 = New TaltaTro.NumericTextBox
        Me.NUM_pds2 = New TaltaTro.NumericTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.NUM_nb3 = New TaltaTro.NumericTextBox
        Me.NUM_pds3 = New TaltaTro.NumericTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.NUM_nb4 = New TaltaTro.NumericTextBox
        Me.NUM_pds4 = New TaltaTro.NumericTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.NUM_nb5 = New TaltaTro.NumericTextBox
        Me.NUM_pds5 = New TaltaTro.NumericTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.NUM_nbTot = New TaltaTro.NumericTextBox
        Me.NUM_pdsTot = New TaltaTro.NumericTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'NUM_nb1
        '
        Me.NUM_nb1.Location = New System.Drawing.Point(54, 29)
        Me.NUM_nb1.MaxValue = CType(0, Long)
        Me.NUM_nb1.Name = "NUM_nb1"
        Me.NUM_nb1.Size = New System.Drawing.Size(56, 21)
        Me.NUM_nb1.TabChar = Nothing
        Me.NUM_nb1.TabIndex = 0
        '
        'NUM_pds1
        '
        Me.NUM_pds1.Location = New System.Drawing.Point(168, 29)
        Me.NUM_pds1.MaxValue = CType(0, Long)
        Me.NUM_pds1.Name = "NUM_pds1"
        Me.NUM_pds1.Size = New System.Drawing.Size(56, 21)
        Me.NUM_pds1.TabChar = Nothing
        Me.NUM_pds1.TabIndex = 1
        '
        'ZLB_pds1
        '
        Me.ZLB_pds1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ZLB_pds1.Location = New System.Drawing.Point(116, 30)
        Me.ZLB_pds1.Name = "ZLB_pds1"
        Me.ZLB_pds1.Size = New System.Drawing.Size(43, 20)
        Me.ZLB_pds1.Text = "Pds1 :"
        Me.ZLB_pds1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ZLB_eff1
        '
        Me.ZLB_eff1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ZLB_eff1.Location = New System.Drawing.Point(3, 31)
        Me.ZLB_eff1.Name = "ZLB_eff1"
        Me.ZLB_eff1.Size = New System.Drawing.Size(45, 20)
        Me.ZLB_eff1.Text = "Eff1 :"
        Me.ZLB_eff1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BUT_valider
        '
        Me.BUT_valider.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_valider.Location = New System.Drawing.Point(21, 203)
        Me.BUT_valider.Name = "BUT_valider"
        Me.BUT_valider.Size = New System.Drawing.Size(89, 30)
        Me.BUT_valider.TabIndex = 10
        Me.BUT_valider.Text = "&Valider"
        '
        'BUT_annuler
        '
        Me.BUT_annuler.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_annuler.Location = New System.Drawing.Point(135, 203)
        Me.BUT_annuler.Name = "BUT_annuler"
        Me.BUT_annuler.Size = New System.Drawing.Size(89, 30)
        Me.BUT_annuler.TabIndex = 11
        Me.BUT_annuler.Text = "&Annuler"
        '
        'NUM_nb2
        '
        Me.NUM_nb2.Location = New System.Drawing.Point(54, 56)
        Me.NUM_nb2.MaxValue = CType(0, Long)
        Me.NUM_nb2.Name = "NUM_nb2"
        Me.NUM_nb2.Size = New System.Drawing.Size(56, 21)
        Me.NUM_nb2.TabChar = Nothing
        Me.NUM_nb2.TabIndex = 2
        '
        'NUM_pds2
        '
        Me.NUM_pds2.Location = New System.Drawing.Point(168, 56)
        Me.NUM_pds2.MaxValue = CType(0, Long)
        Me.NUM_pds2.Name = "NUM_pds2"
        Me.NUM_pds2.Size = New System.Drawing.Size(56, 21)
        Me.NUM_pds2.TabChar = Nothing
        Me.NUM_pds2.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label1.Location = New System.Drawing.Point(116, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 20)
        Me.Label1.Text = "Pds2 :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(3, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 20)
        Me.Label2.Text = "Eff2 :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NUM_nb3
        '
        Me.NUM_nb3.Location = New System.Drawing.Point(54, 83)
        Me.NUM_nb3.MaxValue = CType(0, Long)
        Me.NUM_nb3.Name = "NUM_nb3"
        Me.NUM_nb3.Size = New System.Drawing.Size(56, 21)
        Me.NUM_nb3.TabChar = Nothing
        Me.NUM_nb3.TabIndex = 4
        '
        'NUM_pds3
        '
        Me.NUM_pds3.Location = New System.Drawing.Point(168, 83)
        Me.NUM_pds3.MaxValue = CType(0, Long)
        Me.NUM_pds3.Name = "NUM_pds3"
        Me.NUM_pds3.Size = New System.Drawing.Size(56, 21)
        Me.NUM_pds3.TabChar = Nothing
        Me.NUM_pds3.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label3.Location = New System.Drawing.Point(116, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 20)
        Me.Label3.Text = "Pds3 :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label4.Location = New System.Drawing.Point(3, 85)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 20)
        Me.Label4.Text = "Eff3 :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NUM_nb4
        '
        Me.NUM_nb4.Location = New System.Drawing.Point(54, 110)
        Me.NUM_nb4.MaxValue = CType(0, Long)
        Me.NUM_nb4.Name = "NUM_nb4"
        Me.NUM_nb4.Size = New System.Drawing.Size(56, 21)
        Me.NUM_nb4.TabChar = Nothing
        Me.NUM_nb4.TabIndex = 6
        '
        'NUM_pds4
        '
        Me.NUM_pds4.Location = New System.Drawing.Point(168, 110)
        Me.NUM_pds4.MaxValue = CType(0, Long)
        Me.NUM_pds4.Name = "NUM_pds4"
        Me.NUM_pds4.Size = New System.Drawing.Size(56, 21)
        Me.NUM_pds4.TabChar = Nothing
        Me.NUM_pds4.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label5.Location = New System.Drawing.Point(116, 111)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 20)
        Me.Label5.Text = "Pds4 :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label6.Location = New System.Drawing.Point(3, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 20)
        Me.Label6.Text = "Eff4 :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NUM_nb5
        '
        Me.NUM_nb5.Location = New System.Drawing.Point(54, 137)
        Me.NUM_nb5.MaxValue = CType(0, Long)
        Me.NUM_nb5.Name = "NUM_nb5"
        Me.NUM_nb5.Size = New System.Drawing.Size(56, 21)
        Me.NUM_nb5.TabChar = Nothing
        Me.NUM_nb5.TabIndex = 8
        '
        'NUM_pds5
        '
        Me.NUM_pds5.Location = New System.Drawing.Point(168, 137)
        Me.NUM_pds5.MaxValue = CType(0, Long)
        Me.NUM_pds5.Name = "NUM_pds5"
        Me.NUM_pds5.Size = New System.Drawing.Size(56, 21)
        Me.NUM_pds5.TabChar = Nothing
        Me.NUM_pds5.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label7.Location = New System.Drawing.Point(116, 138)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 20)
        Me.Label7.Text = "Pds5 :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label8.Location = New System.Drawing.Point(3, 139)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 20)
        Me.Label8.Text = "Eff5 :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NUM_nbTot
        '
        Me.NUM_nbTot.Enabled = False
        Me.NUM_nbTot.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.NUM_nbTot.Location = New System.Drawing.Point(54, 164)
        Me.NUM_nbTot.MaxValue = CType(0, Long)
        Me.NUM_nbTot.Name = "NUM_nbTot"
        Me.NUM_nbTot.Size = New System.Drawing.Size(56, 21)
        Me.NUM_nbTot.TabChar = Nothing
        Me.NUM_nbTot.TabIndex = 37
        '
        'NUM_pdsTot
        '
        Me.NUM_pdsTot.Enabled = False
        Me.NUM_pdsTot.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.NUM_pdsTot.Location = New System.Drawing.Point(168, 164)
        Me.NUM_pdsTot.MaxValue = CType(0, Long)
        Me.NUM_pdsTot.Name = "NUM_pdsTot"
        Me.NUM_pdsTot.Size = New System.Drawing.Size(56, 21)
        Me.NUM_pdsTot.TabChar = Nothing
        Me.NUM_pdsTot.TabIndex = 38
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.Location = New System.Drawing.Point(116, 165)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(43, 20)
        Me.Label9.Text = "TOT :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.Location = New System.Drawing.Point(3, 166)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(45, 20)
        Me.Label10.Text = "TOT :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CumulPesees
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.NUM_nbTot)
        Me.Controls.Add(Me.NUM_pdsTot)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.NUM_nb5)
        Me.Controls.Add(Me.NUM_pds5)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.NUM_nb4)
        Me.Controls.Add(Me.NUM_pds4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.NUM_nb3)
        Me.Controls.Add(Me.NUM_pds3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.NUM_nb2)
        Me.Controls.Add(Me.NUM_pds2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.BUT_valider)
        Me.Controls.Add(Me.BUT_annuler)
        Me.Controls.Add(Me.NUM_nb1)
        Me.Controls.Add(Me.NUM_pds1)
        Me.Controls.Add(Me.ZLB_pds1)
        Me.Controls.Add(Me.ZLB_eff1)
        Me.Menu = Me.mainMenu1
        Me.Name = "CumulPesees"
        Me.Text = "CumulPesees"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NUM_nb1 As TaltaTro.NumericTextBox
    Friend WithEvents NUM_pds1 As TaltaTro.NumericTextBox
    Friend WithEvents ZLB_pds1 As System.Windows.Forms.Label
    Friend WithEvents ZLB_eff1 As System.Windows.Forms.Label
    Friend WithEvents BUT_valider As TaltaTro.ButtonKeySensitive
    Friend WithEvents BUT_annuler As TaltaTro.ButtonKeySensitive
    Friend WithEvents NUM_nb2 As TaltaTro.NumericTextBox
    Friend WithEvents NUM_pds2 As TaltaTro.NumericTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NUM_nb3 As TaltaTro.NumericTextBox
    Friend WithEvents NUM_pds3 As TaltaTro.NumericTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NUM_nb4 As TaltaTro.NumericTextBox
    Friend WithEvents NUM_pds4 As TaltaTro.NumericTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents NUM_nb5 As TaltaTro.NumericTextBox
    Friend WithEvents NUM_pds5 As TaltaTro.NumericTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents NUM_nbTot As TaltaTro.NumericTextBox
    Friend WithEvents NUM_pdsTot As TaltaTro.NumericTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label

End Class

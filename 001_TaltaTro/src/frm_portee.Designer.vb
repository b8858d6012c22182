Partial Public Class FRM_portee
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

    End Sub

#Region "Variables"
    Friend WithEvents DG_portee As MyDataGrid
    Friend WithEvents LBL_titre_form As System.Windows.Forms.Label
    Friend WithEvents BUT_quitter As ButtonKeySensitive
    Friend WithEvents tableStyle As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents NUM_lapine As System.Windows.Forms.TextBox
    Friend WithEvents MNU_menu As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_sortie As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_incident As System.Windows.Forms.MenuItem
    Friend WithEvents DAT_date As DateTextBox
    Friend WithEvents positionColStyle As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents numberColStyle As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents sexeColStyle As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents etatColStyle As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents puceColStyle As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents poidsColStyle As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents LBL_remarque As System.Windows.Forms.Label
    Friend WithEvents NUM_edit As DecimalTextBox
    Friend WithEvents NMU_options As System.Windows.Forms.MenuItem
    Friend WithEvents MNU_calculette As System.Windows.Forms.MenuItem
    Friend WithEvents NUM_max As System.Windows.Forms.TextBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu

#End Region

    'Required by the Windows Form Designer
    'Do not modify the following code.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MNU_menu = New System.Windows.Forms.MenuItem
        Me.MNU_sortie = New System.Windows.Forms.MenuItem
        Me.MNU_incident = New System.Windows.Forms.MenuItem
        Me.NMU_options = New System.Windows.Forms.MenuItem
        Me.MNU_calculette = New System.Windows.Forms.MenuItem
        Me.DG_portee = New MyDataGrid
        Me.tableStyle = New System.Windows.Forms.DataGridTableStyle
        Me.positionColStyle = New System.Windows.Forms.DataGridTextBoxColumn
        Me.numberColStyle = New System.Windows.Forms.DataGridTextBoxColumn
        Me.sexeColStyle = New System.Windows.Forms.DataGridTextBoxColumn
        Me.etatColStyle = New System.Windows.Forms.DataGridTextBoxColumn
        Me.puceColStyle = New System.Windows.Forms.DataGridTextBoxColumn
        Me.poidsColStyle = New System.Windows.Forms.DataGridTextBoxColumn
        Me.LBL_titre_form = New System.Windows.Forms.Label
        Me.BUT_quitter = New ButtonKeySensitive
        Me.NUM_lapine = New System.Windows.Forms.TextBox
        Me.DAT_date = New DateTextBox
        Me.LBL_remarque = New System.Windows.Forms.Label
        Me.NUM_edit = New DecimalTextBox
        Me.NUM_max = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.MNU_menu)
        Me.MainMenu1.MenuItems.Add(Me.NMU_options)
        '
        'MNU_menu
        '
        Me.MNU_menu.MenuItems.Add(Me.MNU_sortie)
        Me.MNU_menu.MenuItems.Add(Me.MNU_incident)
        Me.MNU_menu.Text = "Menu"
        '
        'MNU_sortie
        '
        Me.MNU_sortie.Text = "Sortie"
        '
        'MNU_incident
        '
        Me.MNU_incident.Text = "Incident"
        '
        'NMU_options
        '
        Me.NMU_options.MenuItems.Add(Me.MNU_calculette)
        Me.NMU_options.Text = "Options"
        '
        'MNU_calculette
        '
        Me.MNU_calculette.Text = "Calculette"
        '
        'DG_portee
        '
        Me.DG_portee.BackgroundColor = System.Drawing.Color.FromArgb(CType(128, Byte), CType(128, Byte), CType(128, Byte))
        Me.DG_portee.Location = New System.Drawing.Point(3, 26)
        Me.DG_portee.Name = "DG_portee"
        Me.DG_portee.RowHeadersVisible = False
        Me.DG_portee.Size = New System.Drawing.Size(240, 160)
        Me.DG_portee.TabIndex = 6
        Me.DG_portee.TableStyles.Add(Me.tableStyle)
        '
        'tableStyle
        '
        Me.tableStyle.GridColumnStyles.Add(Me.positionColStyle)
        Me.tableStyle.GridColumnStyles.Add(Me.numberColStyle)
        Me.tableStyle.GridColumnStyles.Add(Me.sexeColStyle)
        Me.tableStyle.GridColumnStyles.Add(Me.etatColStyle)
        Me.tableStyle.GridColumnStyles.Add(Me.puceColStyle)
        Me.tableStyle.GridColumnStyles.Add(Me.poidsColStyle)
        Me.tableStyle.MappingName = "Portee"
        '
        'positionColStyle
        '
        Me.positionColStyle.Format = ""
        Me.positionColStyle.FormatInfo = Nothing
        Me.positionColStyle.MappingName = "Position"
        Me.positionColStyle.NullText = ""
        Me.positionColStyle.Width = 15
        '
        'numberColStyle
        '
        Me.numberColStyle.Format = ""
        Me.numberColStyle.FormatInfo = Nothing
        Me.numberColStyle.HeaderText = "No"
        Me.numberColStyle.MappingName = "NumPetit"
        Me.numberColStyle.NullText = ""
        Me.numberColStyle.Width = 35
        '
        'sexeColStyle
        '
        Me.sexeColStyle.Format = ""
        Me.sexeColStyle.FormatInfo = Nothing
        Me.sexeColStyle.HeaderText = "Sex"
        Me.sexeColStyle.MappingName = "Sexe"
        Me.sexeColStyle.NullText = "1"
        Me.sexeColStyle.Width = 25
        '
        'etatColStyle
        '
        Me.etatColStyle.Format = ""
        Me.etatColStyle.FormatInfo = Nothing
        Me.etatColStyle.HeaderText = "Etat"
        Me.etatColStyle.MappingName = "Etat"
        Me.etatColStyle.NullText = "V"
        Me.etatColStyle.Width = 30
        '
        'puceColStyle
        '
        Me.puceColStyle.Format = ""
        Me.puceColStyle.FormatInfo = Nothing
        Me.puceColStyle.HeaderText = "Puce"
        Me.puceColStyle.MappingName = "Puce"
        Me.puceColStyle.NullText = "0"
        '
        'poidsColStyle
        '
        Me.poidsColStyle.Format = ""
        Me.poidsColStyle.FormatInfo = Nothing
        Me.poidsColStyle.HeaderText = "Poids"
        Me.poidsColStyle.MappingName = "Poids"
        Me.poidsColStyle.NullText = "0"
        Me.poidsColStyle.Width = 40
        '
        'LBL_titre_form
        '
        Me.LBL_titre_form.Location = New System.Drawing.Point(3, 3)
        Me.LBL_titre_form.Name = "LBL_titre_form"
        Me.LBL_titre_form.Size = New System.Drawing.Size(234, 20)
        Me.LBL_titre_form.Text = "[TITRE_FORM]"
        Me.LBL_titre_form.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'BUT_quitter
        '
        Me.BUT_quitter.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BUT_quitter.Location = New System.Drawing.Point(73, 221)
        Me.BUT_quitter.Name = "BUT_quitter"
        Me.BUT_quitter.Size = New System.Drawing.Size(100, 32)
        Me.BUT_quitter.TabIndex = 4
        Me.BUT_quitter.Text = "&Quitter"
        '
        'NUM_lapine
        '
        Me.NUM_lapine.Location = New System.Drawing.Point(211, 244)
        Me.NUM_lapine.Name = "NUM_lapine"
        Me.NUM_lapine.Size = New System.Drawing.Size(26, 21)
        Me.NUM_lapine.TabIndex = 3
        Me.NUM_lapine.Visible = False
        '
        'DAT_date
        '
        Me.DAT_date.Location = New System.Drawing.Point(179, 244)
        Me.DAT_date.Name = "DAT_date"
        Me.DAT_date.Size = New System.Drawing.Size(26, 21)
        Me.DAT_date.TabChar = New Char(0) {"/"c}
        Me.DAT_date.TabIndex = 2
        Me.DAT_date.Visible = False
        '
        'LBL_remarque
        '
        Me.LBL_remarque.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.LBL_remarque.Location = New System.Drawing.Point(3, 189)
        Me.LBL_remarque.Name = "LBL_remarque"
        Me.LBL_remarque.Size = New System.Drawing.Size(237, 15)
        Me.LBL_remarque.Text = "Sexe 1 = Male     Sexe 2 = Femelle"
        Me.LBL_remarque.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'NUM_edit
        '
        Me.NUM_edit.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.NUM_edit.Location = New System.Drawing.Point(84, 165)
        Me.NUM_edit.Name = "NUM_edit"
        Me.NUM_edit.Size = New System.Drawing.Size(100, 19)
        Me.NUM_edit.TabChar = New Char(0) {","c}
        Me.NUM_edit.TabIndex = 0
        Me.NUM_edit.Visible = False
        '
        'NUM_max
        '
        Me.NUM_max.Location = New System.Drawing.Point(2, 244)
        Me.NUM_max.Name = "NUM_max"
        Me.NUM_max.Size = New System.Drawing.Size(26, 21)
        Me.NUM_max.TabIndex = 7
        Me.NUM_max.Text = "25"
        Me.NUM_max.Visible = False
        '
        'FRM_portee
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.NUM_max)
        Me.Controls.Add(Me.NUM_edit)
        Me.Controls.Add(Me.LBL_remarque)
        Me.Controls.Add(Me.DAT_date)
        Me.Controls.Add(Me.NUM_lapine)
        Me.Controls.Add(Me.BUT_quitter)
        Me.Controls.Add(Me.LBL_titre_form)
        Me.Controls.Add(Me.DG_portee)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FRM_portee"
        Me.Text = "Portee"
        Me.ResumeLayout(False)

    End Sub

End Class

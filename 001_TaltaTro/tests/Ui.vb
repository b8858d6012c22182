<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Plays a job as a user would: the program runs on its own STA thread, and each step waits for
''' the program's window it names (or a message box) to be on top, then acts on it. The program's
''' globals are shared, so every test starts from a fresh copy of the sample data.
''' </summary>
Friend Module Ui

    Friend Class Etape
        Public Forme As Type
        Public Message As String
        Public Action As Action(Of Form)
    End Class

    Friend Messages As New List(Of String)

    ''' <summary>Copies 001_TaltaTro/data to a new folder and points REP_PSION at it.</summary>
    Function Donnees() As String
        Dim Source As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "data"))
        Dim Dossier As String = Path.Combine(Path.GetTempPath(), "taltatro-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Dossier)
        For Each Nom As String In Directory.GetFiles(Source)
            File.Copy(Nom, Path.Combine(Dossier, Path.GetFileName(Nom)))
        Next
        Thinit.REP_PSION = Dossier.Replace("/", "\") & "\"
        ' As at a fresh start of the program.
        Thinit.CODE_OPERATEUR = 0
        Thinit.MAX = 0
        Thinit.RIEN = False
        Return Dossier & "/"
    End Function

    Function Sur(Of T As Form)(ByVal Action As Action(Of T)) As Etape
        Return New Etape With {.Forme = GetType(T), .Action = Sub(f) Action(CType(f, T))}
    End Function

    ''' <summary>A message box whose text holds Texte, answered with Reponse.</summary>
    Function Message(ByVal Texte As String, Optional ByVal Reponse As DialogResult = DialogResult.OK) As Etape
        Return New Etape With {.Message = Texte, .Action = Sub(f) f.DialogResult = Reponse}
    End Function

    Function Texte_message(ByVal f As Form) As String
        Dim Champ As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If Champ Is Nothing Then Return Nothing
        Return CStr(Champ.GetValue(f))
    End Function

    ''' <summary>
    ''' Runs Lance (what the user starts, e.g. a menu click) and plays the steps in order. Fails
    ''' when a step's window does not come within 30 seconds, or when the program throws.
    ''' </summary>
    Sub Jouer(ByVal Lance As Action, ByVal ParamArray Etapes() As Etape)
        Dim Erreur As Exception = Nothing
        Dim Suivante As Integer = 0
        Dim Vu As Form = Nothing
        Dim Fil As New Thread(
            Sub()
                Dim Minuteur As New System.Windows.Forms.Timer With {.Interval = 100}
                Dim Gestion As ThreadExceptionEventHandler = Sub(s, e) If Erreur Is Nothing Then Erreur = e.Exception
                AddHandler Application.ThreadException, Gestion
                AddHandler Minuteur.Tick,
                    Sub()
                        If Application.OpenForms.Count = 0 Then Exit Sub
                        Dim Dessus As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                        Dim Texte As String = Texte_message(Dessus)
                        ' Shown, and activated unless it is a message box: several screens do their
                        ' set-up in Activated.
                        If Not Dessus.Visible OrElse (Texte Is Nothing AndAlso Form.ActiveForm IsNot Dessus) Then Exit Sub
                        If Texte IsNot Nothing AndAlso Dessus IsNot Vu Then Messages.Add(Texte)
                        Vu = Dessus
                        If Suivante >= Etapes.Length Then Exit Sub
                        Dim Etape As Etape = Etapes(Suivante)
                        If Etape.Message IsNot Nothing Then
                            If Texte Is Nothing OrElse Not Texte.Contains(Etape.Message) Then Exit Sub
                        ElseIf Not Etape.Forme.IsInstanceOfType(Dessus) Then
                            Exit Sub
                        End If
                        Suivante += 1
                        ' Posted, not run here: a timer does not tick again while its handler runs, and
                        ' the action may open a modal window that the next step acts on.
                        Dessus.BeginInvoke(New MethodInvoker(
                            Sub()
                                Try
                                    ' A screen's Activated may still be queued: it runs first.
                                    Minuteur.Stop()
                                    Application.DoEvents()
                                    Minuteur.Start()
                                    Etape.Action(Dessus)
                                Catch ex As Exception
                                    If Erreur Is Nothing Then Erreur = ex
                                End Try
                            End Sub))
                    End Sub
                Minuteur.Start()
                Try
                    Lance()
                Catch ex As Exception
                    If Erreur Is Nothing Then Erreur = ex
                End Try
                Minuteur.Stop()
                RemoveHandler Application.ThreadException, Gestion
                ' Forms this thread leaves behind, hidden default instances included, go with it.
                For Each Reste As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If Not Reste.InvokeRequired Then Reste.Dispose()
                Next
            End Sub)
        Messages.Clear()
        Fil.SetApartmentState(ApartmentState.STA)
        Fil.Start()
        If Not Fil.Join(30000) Then
            Fil.Abort()
            Throw New TimeoutException("Etapes faites : " & Suivante & " sur " & Etapes.Length & " ; messages : " & String.Join(" | ", Messages), Erreur)
        End If
        If Erreur IsNot Nothing Then Throw New Exception("Le programme a echoue", Erreur)
        Assert.Equal(Etapes.Length, Suivante)
    End Sub

    ''' <summary>
    ''' The menu as start.vb shows it, loaded on the sample data with the first operator chosen.
    ''' </summary>
    Function Menu() As FRM_menu
        Dim Forme As FRM_menu = Global.TaltaTro.My.MyProject.Forms.FRM_menu
        Forme.Show()
        Forme.CBX_operateur.SelectedIndex = 0
        Return Forme
    End Function

    ''' <summary>Opens a menu entry on a fresh menu and plays the steps.</summary>
    Sub Depuis_menu(ByVal Entree As Func(Of FRM_menu, MenuItem), ByVal ParamArray Etapes() As Etape)
        Jouer(Sub()
                  Dim Forme As FRM_menu = Menu()
                  Try
                      Entree(Forme).PerformClick()
                  Finally
                      Forme.Dispose()
                  End Try
              End Sub, Etapes)
    End Sub

    ''' <summary>The band chooser: band of rank Rang, working date Jour.</summary>
    Function Bande(ByVal Rang As Integer, ByVal Jour As String) As Etape
        Return Sur(Of FRM_saisie_num_bande)(Sub(f)
                                                 f.CBX_bande.SelectedIndex = Rang - 1
                                                 f.DAT_date.Text = Jour
                                                 f.CMD_valider.PerformClick()
                                             End Sub)
    End Function

    ''' <summary>A key pressed in a control: raises its KeyDown as the keyboard would.</summary>
    Sub Touche(ByVal Controle As Control, ByVal Cle As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Controle, New Object() {New KeyEventArgs(Cle)})
    End Sub

    ''' <summary>A key typed in a control: its KeyDown, then its KeyPress with the character.</summary>
    Sub Frappe(ByVal Controle As Control, ByVal Cle As Keys, ByVal Caractere As Char)
        Touche(Controle, Cle)
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Controle, New Object() {New KeyPressEventArgs(Caractere)})
    End Sub

    ''' <summary>Sets line n (from 1) of a text data file.</summary>
    Sub Ligne(ByVal Fichier As String, ByVal n As Integer, ByVal Valeur As String)
        Dim Texte() As String = Lignes(Fichier)
        Texte(n - 1) = Valeur
        File.WriteAllLines(Thinit.REP_PSION.Replace("\", "/") & Fichier, Texte)
    End Sub

    ''' <summary>The card of a doe in IDENT.DAT, whatever its place in the file.</summary>
    Function Fiche(ByVal Mere As Integer) As TypFicheMere
        Dim Nom As String = Thinit.REP_PSION & "IDENT.DAT"
        For Rang As Integer = 1 To CInt(Octets("IDENT.DAT").Length \ 136)
            If TypFicheMere.GetInstance(Nom, Rang).NumFemelle = Mere Then Return TypFicheMere.GetInstance(Nom, Rang)
        Next
        Return Nothing
    End Function

    Function Octets(ByVal Fichier As String) As Byte()
        Return File.ReadAllBytes(Thinit.REP_PSION.Replace("\", "/") & Fichier)
    End Function

    Function Lignes(ByVal Fichier As String) As String()
        Return File.ReadAllLines(Thinit.REP_PSION.Replace("\", "/") & Fichier)
    End Function
End Module

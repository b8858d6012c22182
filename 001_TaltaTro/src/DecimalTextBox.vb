''' <summary>
''' Numeric box that allows a single decimal separator, taken from the current culture.
''' </summary>
Public Class DecimalTextBox
    Inherits NumericTextBox

    'la propriete privee _decimalePresente permet de savoir si un separateur de decimales a deja ete entré
    Private _decimalePresente As Boolean = False

    'par defaut le reglage de TabChar est le separateur de decimale de Windows (. ou ,)
    Public Sub New()
        ' NumberDecimalSeparator is a string, and only its first character is kept.
        MyBase.New(New Char() {System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator})
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        'analyser le separateur de decimales (use la propriete TabChar)
        'ex TabChar(0)=.
        If Me.Text.Length = 0 And e.KeyChar = Me.TabChar(0) Then
            e.Handled = True
        Else
            ' A "." typed under a culture using another separator is replaced by that separator at
            ' the caret: "12" then "." gives "12,".
            If Not TabChar(0) = "." AndAlso e.KeyChar = "." Then
                'on intervertit la virgule et le point
                e.Handled = True
                If Not _decimalePresente AndAlso Me.Text.Length > 0 Then
                    Text = Text.Remove(SelectionStart, SelectionLength).Insert(SelectionStart, TabChar(0))
                    SelectionStart = Text.IndexOf(TabChar(0)) + 1
                    _decimalePresente = True
                End If
            End If
            If e.KeyChar = TabChar(0) Then
                ' A second separator is refused.
                If _decimalePresente Then
                    e.Handled = True
                Else
                    _decimalePresente = True
                End If
            End If
        End If

        MyBase.OnKeyPress(e)
    End Sub

    'on supprimer le flag lors du relachement de la touche , backspace. delete,...
    Protected Overrides Sub OnKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs)

        ' Arrow keys leave the text unchanged. Any other key re-arms the separator once it has
        ' been deleted.
        If Not e.KeyValue = Keys.Up And Not e.KeyValue = Keys.Down And Not e.KeyValue = Keys.Left And Not e.KeyValue = Keys.Right Then
            'on pousse la verif de decimales seulement pour pas donner la main sous CE
            'Sous XP , le systeme le fait automatiquement et empêche l'utilisateur de saisir plusieurs séparateurs de décimales
            If Not Me.Text.Length = 0 Then
                If Me.Text.LastIndexOfAny(TabChar) = -1 Then
                    _decimalePresente = False
                End If
            End If
        End If
        MyBase.OnKeyUp(e)
    End Sub


End Class

''' <summary>
''' A button that also clicks on Enter and, when the global OS_PPC equals "MOBILE", shows focus as
''' white text on black. OnGotFocus stores the current colors in the two protected fields and
''' OnLostFocus puts them back, so the two handlers work as a pair.
''' </summary>
Public Class ButtonKeySensitive
    Inherits System.Windows.Forms.Button
    Protected firstBackColor As Color
    Protected firstForeColor As Color
   
    '###############################################################
    ' Détection par Instruction, la touche à enfoncer pour activer
    '###############################################################

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        MyBase.OnKeyPress(e)
        ' Asc gives the character code, and the Enter character's code equals the value of
        ' Keys.Enter, so a key character can be compared with the Keys member.
        If Asc(e.KeyChar) = Keys.Enter Then
            OnClick(e)   'on clique de façon virtuelle
        End If

    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        MyBase.OnGotFocus(e)
        If OS_PPC = "MOBILE" Then
            firstBackColor = BackColor
            firstForeColor = ForeColor
            BackColor = Color.Black
            ForeColor = Color.White
        End If
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        MyBase.OnLostFocus(e)
        If OS_PPC = "MOBILE" Then
            BackColor = firstBackColor
            ForeColor = firstForeColor
        End If
    End Sub

End Class

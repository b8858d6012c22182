Option Explicit On
Public Module ThChaine
#Region "Fonctions publiques de manipulation de chaînes"

    ''' <summary>
    ''' Trims, then cuts to the first iLongueur characters or pads on the right: ("ab", 4, "*")
    ''' gives "ab**".
    ''' </summary>
    Public Function Complete(ByVal sChaine As String, ByVal iLongueur As Integer, ByVal cCaractere As Char) As String
        'cette focntion complète une chaine à atteindre impérativement
        '(complété à droite)

        Dim i As Short
        Dim sChaineComplete As String
        sChaine = Trim(sChaine)
        If sChaine.Length >= iLongueur Then  'si la longueur est superieure
            Complete = Microsoft.VisualBasic.Left(sChaine, iLongueur)   'on tronque la chaine
        Else            'sinon, completion a droite avec le caractere
            sChaineComplete = sChaine
            For i = sChaine.Length To iLongueur - 1
                sChaineComplete = sChaineComplete & cCaractere
            Next

            Complete = sChaineComplete
        End If
    End Function

    ''' <summary>
    ''' Trims, then keeps the last iLongueur characters or pads on the left: ("12345", 3) gives
    ''' "345", ("7", 3, "0") gives "007".
    ''' </summary>
    Public Function Complete_gauche(ByVal sChaine As String, ByVal iLongueur As Integer, ByVal cCaractere As Char) As String
        'cette focntion complète une chaine à atteindre impérativement
        '(complété à gauche)

        Dim i As Short
        Dim sChaineComplete As String
        sChaine = Trim(sChaine)
        If sChaine.Length >= iLongueur Then  'si la longueur est superieure
            Complete_gauche = Right(sChaine, iLongueur)   'on tronque la chaine
        Else            'sinon, completion a gauche avec le caractere
            sChaineComplete = sChaine
            For i = sChaine.Length To iLongueur - 1
                sChaineComplete = cCaractere & sChaineComplete
            Next

            Complete_gauche = sChaineComplete
        End If

    End Function
    ''' <summary>
    ''' Swaps the other separator for SEP_DECIMAL before the string is converted to Double on
    ''' return: with ",", "2.5" becomes "2,5". Text that is not a number, empty text included, makes
    ''' the conversion throw.
    ''' </summary>
    Public Function Convertit_nombre(ByVal sChaine As String) As Double

        Dim ret As String
        ret = Trim(sChaine)

        If InStr(sChaine, ".") <> 0 And SEP_DECIMAL = "," Then
            ret = Replace(sChaine, ".", SEP_DECIMAL)
        ElseIf InStr(sChaine, ",") <> 0 And SEP_DECIMAL = "." Then
            ret = Replace(sChaine, ",", SEP_DECIMAL)
        End If
        Convertit_nombre = ret

    End Function
#End Region
End Module

''' <summary>
''' Pairs a value with display text. ToString returns Text, so list controls show the text rather
''' than the type name.
''' </summary>
Public Class ItemData
    Public Value As Object
    Public Text As String

    Public Sub New(ByVal NewValue As Object, ByVal NewText As String)
        Value = NewValue
        Text = NewText
    End Sub
    Public Overrides Function ToString() As String
        Return Text
    End Function
    'mettre dans laclasse via open Ouvre ToString comme redéfinition 
    'de la fonction de conversion implicite de VB6 et genere ComboBoxItem_ToString (item)
    'avec code coller dans la classe
    'Return ctype(Item, ItemData).Text
    'sinon on affiche le contenu objet
    'une classe ne contenant rien de spéciale
End Class

' Holds a silo stock record (silo code, opening value, stock quantity) and stores it as a fixed
' slot in a binary file addressed by a 1-based position. PutInstance pads or cuts the code to
' exactly 8 characters, and GetInstance trims the padding back off. The file-name overloads open
' the file, delegate to the stream overloads and close it in a Finally block, so the writer and
' reader must stay in the same field order.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Public Class TypStock
     Private _codeSilo As String
     Private _ouverture As Short
     Private _stock As Integer
    Public Sub New()
         ' The default code is eight spaces, the same width as the stored field.
         _codeSilo = "        "
         _ouverture = 0
         _stock = 0

     End Sub
    Public Sub New(ByVal codeSilo As String, ByVal ouverture As Short, ByVal stock As Integer)
        _codeSilo = codeSilo
        _ouverture = ouverture
        _stock = stock
    End Sub

    Public Property codeSilo() As String
        Get
            codeSilo = _codeSilo
        End Get
        Set(ByVal Value As String)
            _codeSilo = Value
        End Set
    End Property

    Public Property ouverture() As Short
        Get
            ouverture = _ouverture
        End Get
        Set(ByVal Value As Short)
            _ouverture = Value
        End Set
    End Property

    Public Property stock() As Integer
        Get
            stock = _stock
        End Get
        Set(ByVal Value As Integer)
            _stock = Value
        End Set
    End Property

    Public Sub PutInstance(ByRef bw As System.IO.BinaryWriter, ByVal pos As Integer)
        Dim c As Char
        Dim i As Integer
        'positionnement sur pos  ! attention : 1ère position = 1 !!!
        bw.BaseStream.Position = (pos - 1) * 14
        'ecriture de la chaine
        For i = 1 To 8
            ' Characters past the eighth are dropped and missing ones become spaces, so "AB" is
            ' written as "AB" followed by six spaces.
            If i <= Len(_codeSilo) Then
                c = CType(Mid(_codeSilo, i, 1), Char)
            Else
                c = CType(" ", Char)
            End If

            ' With one-byte characters each slot is 8 + 2 + 4 = 14 bytes, so pos = 2 starts at
            ' byte 14.
            bw.Write(c)
        Next i
        bw.Write(_ouverture)
        bw.Write(_stock)
    End Sub

    Public Sub PutInstance(ByVal fileName As String, ByVal i As Integer)
        Dim fs As System.IO.FileStream = System.IO.File.Open(fileName, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
        Dim bw As New System.IO.BinaryWriter(fs)

        Try
            PutInstance(bw, i)
        Finally
            bw.Close()
        End Try
    End Sub

    Public Shared Function GetInstance(ByRef br As System.IO.BinaryReader, ByVal pos As Integer) As TypStock

        Dim S As String
        Dim ouverture As Integer
        Dim stock As Integer
        Dim i As Integer
        Dim nouvelInstanceTypStock As TypStock

        ' This uses the same 1-based slot arithmetic as PutInstance.
        br.BaseStream.Position = (pos - 1) * 14
        S = ""
        For i = 1 To 8
            S = S & br.ReadChar
        Next i
        ' Trim removes the padding on both sides, so a code stored as eight spaces comes back as
        ' an empty string.
        S = Trim(S)
        ' The value is read as Int16 into an Integer and then narrowed back to Short by the
        ' constructor.
        ouverture = br.ReadInt16
        stock = br.ReadInt32
        nouvelInstanceTypStock = New TypStock(S, ouverture, stock)
        GetInstance = nouvelInstanceTypStock
    End Function

    Public Shared Function GetInstance(ByVal fileName As String, ByVal i As Integer) As TypStock
        Dim fs As System.IO.FileStream = System.IO.File.Open(fileName, IO.FileMode.Open, IO.FileAccess.Read)
        Dim br As New System.IO.BinaryReader(fs)
        Dim nouvelleInstanceTypStock As TypStock = Nothing
        Try
            ' If the read throws, the exception propagates after Finally closes the file, so no
            ' partial record is returned.
            nouvelleInstanceTypStock = GetInstance(br, i)
        Finally
            br.Close()
        End Try
        Return nouvelleInstanceTypStock
    End Function
End Class

' Holds a value with its text, rendered together as one string.
Namespace TesseraSanitariaMensile2024
Public Class Combo2Colonne
    Public _Valore As String
    Public _Testo As String
    Public Sub New(ByVal Valore As String, ByVal Testo As String)
        _Valore = Valore
        _Testo = Testo
    End Sub

    Public Overrides Function ToString() As String
        ' Joins with one space: value "01" and text "Roma" give "01 Roma".
        Return _Valore & " " & _Testo
    End Function
End Class
End Namespace

' Pairs a value with its display text; both show in one string, value first.
Namespace TesseraSanitaria2026
Public Class Combo2Colonne
    Public _Valore As String
    Public _Testo As String
    Sub New(ByVal Valore As String, ByVal Testo As String)
        _Valore = Valore
        _Testo = Testo
    End Sub
    Public Overrides Function ToString() As String
        ' For example, value "A1" with text "Rome" gives "A1 Rome".
        Return _Valore & " " & _Testo
    End Function
End Class
End Namespace

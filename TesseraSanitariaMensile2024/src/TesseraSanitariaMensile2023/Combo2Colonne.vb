' Holds a value paired with its text, which ToString joins into one display string.
Namespace TesseraSanitariaMensile2023
Public Class Combo2Colonne

    Public _Valore As String
    Public _Testo As String

    Sub New(ByVal Valore As String, ByVal Testo As String)
        _Valore = Valore
        _Testo = Testo
    End Sub

    Public Overrides Function ToString() As String
        ' For example, value "01" and text "Roma" give "01 Roma".
        Return _Valore & " " & _Testo
    End Function

End Class
End Namespace

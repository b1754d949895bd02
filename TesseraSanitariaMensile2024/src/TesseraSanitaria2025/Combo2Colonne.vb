Namespace TesseraSanitaria2025

Public Class Combo2Colonne
    Public _Valore As String
    Public _Testo As String

    ' Costruttore
    Public Sub New(ByVal Valore As String, ByVal Testo As String)
        _Valore = Valore
        _Testo = Testo
    End Sub

    ' Sovrascrive il metodo ToString per restituire una singola stringa
    Public Overrides Function ToString() As String
        ' Drop-down boxes display this text; a Nothing field adds nothing, leaving only the space.
        Return _Valore & " " & _Testo
    End Function
End Class
End Namespace

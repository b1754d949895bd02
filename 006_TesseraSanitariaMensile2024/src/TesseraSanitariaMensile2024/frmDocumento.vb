Namespace TesseraSanitariaMensile2024
''' <summary>
''' Bare declaration, written by its own issue.
''' </summary>
Public Class frmDocumento
    Inherits Form
    Public Sub SetTestata(ByVal NTestata As Long)
    End Sub
End Class
End Namespace

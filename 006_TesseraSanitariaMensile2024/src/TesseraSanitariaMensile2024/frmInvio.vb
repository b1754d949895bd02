Namespace TesseraSanitariaMensile2024
''' <summary>
''' Bare declaration, written by its own issue.
''' </summary>
Public Class frmInvio
    Inherits Form
    Public Sub CreaEInvia(ByVal NomeFileZip As String)
    End Sub
End Class
End Namespace

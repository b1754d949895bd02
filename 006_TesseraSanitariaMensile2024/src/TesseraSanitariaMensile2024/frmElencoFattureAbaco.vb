Namespace TesseraSanitariaMensile2024
''' <summary>
''' Bare declaration, written by its own issue.
''' </summary>
Public Class frmElencoFattureAbaco
    Inherits Form
End Class
End Namespace

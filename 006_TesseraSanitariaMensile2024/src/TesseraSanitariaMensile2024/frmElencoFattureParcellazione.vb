Namespace TesseraSanitariaMensile2024
''' <summary>
''' Bare declaration, written by its own issue.
''' </summary>
Public Class frmElencoFattureParcellazione
    Inherits Form
End Class
End Namespace

' Declares frmConversioni, a class with no members, inside the TesseraSanitariaMensile2024
' namespace.
Imports DevExpress.XtraEditors
Namespace TesseraSanitariaMensile2024
Public Class frmConversioni

End Class
End Namespace

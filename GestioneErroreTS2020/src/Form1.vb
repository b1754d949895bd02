''' <summary>
''' Declares the Form1 class, which defines no members in this code.
''' </summary>
Public Class Form1

End Class

' Declares an empty public class; it holds no fields or methods.
Namespace TesseraSanitaria2020
Public Class Form1

End Class
End Namespace

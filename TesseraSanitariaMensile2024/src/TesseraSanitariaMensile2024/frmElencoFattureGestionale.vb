Namespace TesseraSanitariaMensile2024
''' <summary>
''' The invoices of the company in Mondo Abaco Gestionale, listed and imported as frmElencoFattureParcellazione does.
''' </summary>
Public Class frmElencoFattureGestionale
    Inherits frmElencoFattureParcellazione

    Public Sub New()
        Programma = "Gestionale"
        TitoloRaccordo = "Raccordo prestazioni Gestionale"
        Me.Text = "Importa da Mondo Abaco Gestionale"
    End Sub
End Class
End Namespace

Namespace TesseraSanitariaMensile2024
''' <summary>
''' The invoices of the company in Abaco Enterprise (AbacoUI, whose company code is text), listed and
''' imported as frmElencoFattureParcellazione does.
''' </summary>
Public Class frmElencoFattureAbaco
    Inherits frmElencoFattureParcellazione

    Public Sub New()
        Programma = "AbacoUI"
        TitoloRaccordo = "Raccordo prestazioni Abaco Enterprise"
        CodiceTesto = True
        Me.Text = "Importa da Abaco Enterprise"
    End Sub
End Class
End Namespace

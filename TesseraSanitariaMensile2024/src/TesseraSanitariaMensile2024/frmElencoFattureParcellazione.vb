Namespace TesseraSanitariaMensile2024
''' <summary>
''' The invoices of the company in Mondo Abaco Parcellazione (its database from its registry
''' connection): the checked ones are imported as documents; Raccordo sets each article's expense type.
''' The lists of the other programs inherit it, naming their program.
''' </summary>
Public Class frmElencoFattureParcellazione
    Dim BaseMag As New ADODB.Connection
    Dim CodAz As Object
    Protected Programma As String = "Parcellazione"
    Protected TitoloRaccordo As String = "Raccordo prestazioni Parcellazione"
    Protected CodiceTesto As Boolean = False

    Private Sub frmElencoFattureParcellazione_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CodAz = ApriAltroProgramma(Programma, BaseMag, grFatture)
    End Sub

    Private Sub cmdRaccordo_Click(sender As Object, e As EventArgs) Handles cmdRaccordo.Click
        ApriRaccordo(Me, BaseMag, CodAz, CodiceTesto, TitoloRaccordo)
    End Sub

    Private Sub cmdImporta_Click(sender As Object, e As EventArgs) Handles cmdImporta.Click
        ImportaFatture(Me, BaseMag, CodAz, gvFatture, PBar)
    End Sub

    Private Sub cmdEsci_Click(sender As Object, e As EventArgs) Handles cmdEsci.Click
        Me.Close()
    End Sub

    Private Sub frmElencoFattureParcellazione_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ChiudiAltroProgramma(BaseMag)
    End Sub
End Class
End Namespace

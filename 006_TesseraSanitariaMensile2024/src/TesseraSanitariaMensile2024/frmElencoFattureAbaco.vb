Namespace TesseraSanitariaMensile2024
''' <summary>
''' The invoices of the company in Abaco Enterprise (AbacoUI, its database from its registry
''' connection): the checked ones are imported as documents; Raccordo sets each article's expense type.
''' </summary>
Public Class frmElencoFattureAbaco
    Dim BaseMag As New ADODB.Connection
    Dim CodAz As Object

    Private Sub frmElencoFattureAbaco_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CodAz = ApriAltroProgramma("AbacoUI", BaseMag, grFatture)
    End Sub

    Private Sub cmdRaccordo_Click(sender As Object, e As EventArgs) Handles cmdRaccordo.Click
        ApriRaccordo(Me, BaseMag, CodAz, True, "Raccordo prestazioni Abaco Enterprise")
    End Sub

    Private Sub cmdImporta_Click(sender As Object, e As EventArgs) Handles cmdImporta.Click
        ImportaFatture(Me, BaseMag, CodAz, gvFatture, PBar)
    End Sub

    Private Sub cmdEsci_Click(sender As Object, e As EventArgs) Handles cmdEsci.Click
        Me.Close()
    End Sub

    Private Sub frmElencoFattureAbaco_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ChiudiAltroProgramma(BaseMag)
    End Sub
End Class
End Namespace

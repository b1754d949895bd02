' Shows a grid of region codes and names loaded from the REGIONI table and lets the user pick one.
' The OK button and a row double-click both go through ok, which stores the current row's code in
' CodiceReg and closes the form. Cancel clears CodiceReg before closing. Callers read the choice
' through GetRegione once the form has closed.
Imports Janus.Windows.GridEX

Namespace TesseraSanitaria2020
Public Class frmRegioni
    ''' <summary>
    ''' Empty string means no region was chosen or the user cancelled.
    ''' </summary>
    Dim CodiceReg As String = ""

    Private Sub frmRegioni_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            Dim contin As New OleDb.OleDbConnection(StrConnessione)
            Dim objDataAdapter As New OleDb.OleDbDataAdapter
            Dim objCMD As New OleDb.OleDbCommandBuilder
            Dim objDataSet As New DataSet

            rptcListaRic.BoundMode = BoundMode.Bound
            contin.Open()

            Dim objCommand As New OleDb.OleDbCommand
            objCommand.Connection = contin
            objCommand.CommandText = "SELECT Codice,  Regione FROM REGIONI"

            objDataAdapter.SelectCommand = objCommand
            objCMD = New OleDb.OleDbCommandBuilder(objDataAdapter)
            objDataAdapter.Fill(objDataSet, "REGIONI")
            ' Fill has already copied the rows into the DataSet, so the grid works on disconnected
            ' data after the close.
            contin.Close()

            rptcListaRic.DataSource = objDataSet
            rptcListaRic.DataMember = "REGIONI"
            ' RetrieveStructure builds the grid columns from the bound table, so Columns(0) and
            ' Columns(1) below exist only after this call.
            rptcListaRic.RetrieveStructure()
            rptcListaRic.Update()
            rptcListaRic.UpdateData()
            Try
                Dim colonna As GridEXColumn
                colonna = rptcListaRic.RootTable.Columns(0)
                colonna.Width = 70
                ' Sorting on the code column lists regions by code.
                rptcListaRic.RootTable.SortKeys.Add(colonna)

                colonna = rptcListaRic.RootTable.Columns(1)
                colonna.Width = 250
            Catch ex As Exception
            End Try
        Catch ex As Exception
            GestioneErroreNet(basGestioneErrore.TypeErrore.Applicazione, ex.Message, "clsRicerca - frmRicerca - CaricaArticoli", False)
        End Try
    End Sub

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        ok()
    End Sub

    Private Sub cmdAnnulla_Click(sender As Object, e As EventArgs) Handles cmdAnnulla.Click
        CodiceReg = ""
        Me.Close()
    End Sub

    Public Function GetRegione() As String
        Return CodiceReg
    End Function

    Private Sub rptcListaRic_FormattingRow(sender As Object, e As RowLoadEventArgs) Handles rptcListaRic.FormattingRow

    End Sub
    Private Sub ok()
        ' Resetting first makes GetRegione return empty when no row is current.
        CodiceReg = ""
        Try
            Dim riga As GridEXRow

            riga = rptcListaRic.GetRow()
            If Not riga Is Nothing Then
                ' Cells(0) holds Codice because the SELECT lists it first.
                CodiceReg = riga.Cells(0).Value
            End If
            ' If reading the cell throws, the Catch skips this Close and the form stays open.
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub rptcListaRic_RowDoubleClick(sender As Object, e As RowActionEventArgs) Handles rptcListaRic.RowDoubleClick
        ok()
    End Sub

End Class
End Namespace

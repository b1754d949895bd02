' Lets the user pick a region from the REGIONI table in a grid and returns its code to the caller.
' Loading fills the grid through OLE DB. OK or a double-click stores the selected code and closes
' the form, Cancel clears it, and GetRegione reads it afterwards.
Imports System.Data.OleDb

Namespace TesseraSanitariaMensile2024
Public Class frmRegioni
    ''' <summary>
    ''' Holds "" unless a row was confirmed, so an empty result means no choice.
    ''' </summary>
    Dim CodiceReg As String = ""

    Private Sub frmRegioni_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Dim Conn As OleDbConnection = New OleDbConnection(StrConnessione)
            Dim Adapter As OleDbDataAdapter = New OleDbDataAdapter()
            Dim Builder As OleDbCommandBuilder = New OleDbCommandBuilder()
            Dim DataSet As DataSet = New DataSet()

            Conn.Open()

            Dim oleSelect As New OleDbCommand

            oleSelect.Connection = Conn
            oleSelect.CommandText = "SELECT CODICE, REGIONE FROM REGIONI"

            Adapter.SelectCommand = oleSelect

            Builder = New OleDbCommandBuilder(Adapter)

            Adapter.Fill(DataSet, "REGIONI")

            grSpese.DataSource = DataSet
            grSpese.DataMember = "REGIONI"

            Conn.Close()
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "clsRicerca - frmRicerca - CaricaArticoli", False)
        End Try

    End Sub

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        ok()
    End Sub

    Private Sub cmdAnnulla_Click(sender As Object, e As EventArgs) Handles cmdAnnulla.Click
        CodiceReg = ""
        Me.Close()
    End Sub

    ''' <summary>
    ''' Meant to be read after the form closes; returns "" after Cancel or a failed selection.
    ''' </summary>
    Public Function GetRegione() As String
        Return CodiceReg
    End Function

    Private Sub ok()
        ' Cleared first so a failed lookup cannot leave an earlier choice behind.
        CodiceReg = ""

        Try

            Dim Field As System.Data.DataRowView

            ' Only the first selected row counts. Any exception skips Me.Close, leaving the form
            ' open with CodiceReg empty.
            Field = gvSpese.GetRow(gvSpese.GetSelectedRows()(0))
            If (Field IsNot Nothing) Then
                ' Column 0 is CODICE, following the column order in the SELECT.
                CodiceReg = CStr(Field(0))
            End If

            Me.Close()

        Catch ex As Exception

        End Try


    End Sub

    Private Sub grSpese_DoubleClick(sender As Object, e As EventArgs) Handles grSpese.DoubleClick
        ok()
    End Sub
End Class
End Namespace

' Shows the current company's expense documents in a grid and applies one bulk change to the
' selected rows: it replaces the operation flag, replaces the expense type, or resets the sent
' flag. On load the grid and the four combos are filled. The option buttons decide which group box
' is enabled and which branch cmdEsegui runs. For each selected row, cmdEsegui runs one UPDATE
' through Base, keyed by CodAnaAzienda and the row's Ntestata value, and then reloads the grid.
Imports DevExpress.XtraGrid

Namespace TesseraSanitariaMensile2024
Public Class frmAggiornamentoSpese

    ''' <summary>
    ''' Closes and then disposes the form, and swallows any exception so that exiting never shows an
    ''' error.
    ''' </summary>
    Private Sub cmdEsci_Click(sender As Object, e As EventArgs) Handles cmdEsci.Click
        Try
            Me.Close()
            Me.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmAggiornamentoSpese_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CaricaLista()
        CaricaCombo()
    End Sub

    ''' <summary>
    ''' Fills a DataSet table named DOCUMENTOSPESA with the rows whose CODICEAZ equals
    ''' CodAnaAzienda, then binds the grid to it. The connection is closed right after Fill, so the
    ''' grid works on a disconnected copy. That is why cmdEsegui calls this again after its updates.
    ''' </summary>
    Sub CaricaLista()
        Try
            Dim Conn As New OleDb.OleDbConnection(StrConnessione)
            Dim DtaT As New OleDb.OleDbDataAdapter
            Dim DtbT As New OleDb.OleDbCommandBuilder
            Dim DtsT As New DataSet
            Dim DtcT As OleDb.OleDbCommand
            Dim Rs As New ADODB.Recordset
            Conn.Open()
            DtcT = New OleDb.OleDbCommand
            DtcT.Connection = Conn
            DtcT.CommandText = "SELECT PIVA, DATAEMISSIONE, DISPOSITIVO, NUMDOCUMENTO, DATAPAGAMENTO, flagpagamentoanticipato, flagOperazione, cfCittadino, NTESTATA, Anomalia, tipoSpesa, Importo, Protocollo FROM DOCUMENTICONSPESA WHERE CODICEAZ=" & CodAnaAzienda & ""
            DtaT.SelectCommand = DtcT
            DtbT = New OleDb.OleDbCommandBuilder(DtaT)
            DtaT.Fill(DtsT, "DOCUMENTOSPESA")
            Conn.Close()
            grSpeseD.DataSource = DtsT
            grSpeseD.DataMember = "DOCUMENTOSPESA"
            grSpeseD.Update()
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "clsRicerca - frmRicerca - CaricaArticoli", False)
        End Try
    End Sub

    ''' <summary>
    ''' The operation combos hold full words, and cmdEsegui keeps only their first letter. The
    ''' expense type combos hold the codes that are written to the database verbatim. Each combo
    ''' starts on its first item.
    ''' </summary>
    Private Sub CaricaCombo()
        Try
            cmbTipoOperazioneCorrente.Items.Clear()
            cmbTipoOperazioneCorrente.Items.Add("Inserimento")
            cmbTipoOperazioneCorrente.Items.Add("Variazione")
            cmbTipoOperazioneCorrente.Items.Add("Rimborso")
            cmbTipoOperazioneCorrente.Items.Add("Cancellazione")
            cmbTipoOperazioneCorrente.SelectedIndex = 0
            cmbTipoOperazioneNuova.Items.Clear()
            cmbTipoOperazioneNuova.Items.Add("Inserimento")
            cmbTipoOperazioneNuova.Items.Add("Variazione")
            cmbTipoOperazioneNuova.Items.Add("Rimborso")
            cmbTipoOperazioneNuova.Items.Add("Cancellazione")
            cmbTipoOperazioneNuova.SelectedIndex = 0

            cmbTipoSpesaCorrente.Items.Clear()
            cmbTipoSpesaCorrente.Items.Add("TK")
            cmbTipoSpesaCorrente.Items.Add("FC")
            cmbTipoSpesaCorrente.Items.Add("FV")
            cmbTipoSpesaCorrente.Items.Add("SV")
            cmbTipoSpesaCorrente.Items.Add("SP")
            cmbTipoSpesaCorrente.Items.Add("AD")
            cmbTipoSpesaCorrente.Items.Add("AS")
            cmbTipoSpesaCorrente.Items.Add("SR")
            cmbTipoSpesaCorrente.Items.Add("CT")
            cmbTipoSpesaCorrente.Items.Add("PI")
            cmbTipoSpesaCorrente.Items.Add("IC")
            cmbTipoSpesaCorrente.Items.Add("AA")
            cmbTipoSpesaCorrente.SelectedIndex = 0
            cmbTipoSpesaNuovo.Items.Clear()
            cmbTipoSpesaNuovo.Items.Add("TK")
            cmbTipoSpesaNuovo.Items.Add("FC")
            cmbTipoSpesaNuovo.Items.Add("FV")
            cmbTipoSpesaNuovo.Items.Add("SV")
            cmbTipoSpesaNuovo.Items.Add("SP")
            cmbTipoSpesaNuovo.Items.Add("AD")
            cmbTipoSpesaNuovo.Items.Add("AS")
            cmbTipoSpesaNuovo.Items.Add("SR")
            cmbTipoSpesaNuovo.Items.Add("CT")
            cmbTipoSpesaNuovo.Items.Add("PI")
            cmbTipoSpesaNuovo.Items.Add("IC")
            cmbTipoSpesaNuovo.Items.Add("AA")
            cmbTipoSpesaNuovo.SelectedIndex = 0
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "clsRicerca - frmRicerca - CaricaArticoli", False)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on both check and uncheck, enabling only the group box that matches the selected
    ''' option.
    ''' </summary>
    Private Sub optTipoOperazione_CheckedChanged(sender As Object, e As EventArgs) Handles optTipoOperazione.CheckedChanged

        Try
            gbSpesa.Enabled = OptSpesa.Checked
            grTipoOperazione.Enabled = optTipoOperazione.Checked
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdEsegui_Click(sender As Object, e As EventArgs) Handles cmdEsegui.Click
        Try
            ' Holds grid row handles, not data row indexes, and is empty when nothing is selected.
            Dim SelRows() As Integer = gvSpeseD.GetSelectedRows()
            If SelRows.Length = 0 Then
                MsgBox("Nessun dato selezionato", MsgBoxStyle.Information, "Controllo:")
                Exit Sub
            End If
            Dim CorrenteStr As String
            Dim NuovoValoreStr As String
            Dim Rw As DataRowView
            Try
                Pbar.Visible = True
                ' The whole form is disabled during the loop. The block after the outer Try
                ' re-enables it on both the success and the error path.
                Me.Enabled = False
                ' The maximum is the selection count plus 10, so the bar does not fill up. For
                ' example, 5 selected rows end at value 5 of 15.
                Pbar.Maximum = SelRows.Length + 10
            Catch ex As Exception
            End Try

            For Each RowHandle As Integer In SelRows
                ' The grid is bound to a DataTable, so GetRow yields a DataRowView. Its Ntestata
                ' column identifies the document in every UPDATE below.
                Rw = gvSpeseD.GetRow(RowHandle)
                If optTipoOperazione.Checked = True Then
                    If Len(cmbTipoOperazioneCorrente.Text) > 0 Then
                        If Len(cmbTipoOperazioneNuova.Text) > 0 Then
                            ' For example, Rimborso to Cancellazione gives CorrenteStr 'R' and
                            ' NuovoValoreStr 'C'.
                            CorrenteStr = Mid(cmbTipoOperazioneCorrente.Text, 1, 1)
                            NuovoValoreStr = Mid(cmbTipoOperazioneNuova.Text, 1, 1)
                            ' The row changes only if its stored flag equals the chosen current
                            ' value. Rows with another flag are silently left as they are.
                            Base.Execute("UPDATE DOCUMENTOSPESA SET flagOperazione='" & NuovoValoreStr & "' WHERE CODICEAZ=" & CodAnaAzienda & " AND flagOperazione='" & CorrenteStr & "' AND Ntestata=" & Rw("Ntestata") & "")
                        End If
                    End If
                ElseIf OptSpesa.Checked = True Then
                    If Len(cmbTipoSpesaCorrente.Text) > 0 Then
                        If Len(cmbTipoSpesaNuovo.Text) > 0 Then
                            CorrenteStr = cmbTipoSpesaCorrente.Text
                            NuovoValoreStr = cmbTipoSpesaNuovo.Text
                            ' This branch follows the same current-value match, on table SPESA,
                            ' linked through Ntestataspesa.
                            Base.Execute("UPDATE SPESA SET tipoSpesa='" & NuovoValoreStr & "' WHERE CODICEAZ=" & CodAnaAzienda & " AND tipoSpesa='" & CorrenteStr & "' AND Ntestataspesa=" & Rw("Ntestata") & "")
                        End If
                    End If

                ElseIf optSblocca.Checked = True Then
                    ' Resets INVIATO to 0 without checking any current value.
                    Base.Execute("UPDATE DOCUMENTOSPESA SET INVIATO=0 WHERE CODICEAZ=" & CodAnaAzienda & " AND Ntestata=" & Rw("Ntestata") & "")

                End If
                Try
                    Pbar.Value = Pbar.Value + 1
                    Pbar.Refresh()
                Catch ex As Exception

                End Try

            Next

            ' This message is shown after the loop however many rows the UPDATE statements
            ' actually matched.
            MsgBox("Aggiornamento terminato", MsgBoxStyle.Information, "Controllo:")
            CaricaLista()
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "cmdEsegui_Click", False)

        End Try
        Try
            Pbar.Visible = False
            Me.Enabled = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub OptSpesa_CheckedChanged(sender As Object, e As EventArgs) Handles OptSpesa.CheckedChanged
    End Sub

    ''' <summary>
    ''' When checked, both group boxes are disabled. When unchecked, they are recomputed from the
    ''' other two options.
    ''' </summary>
    Private Sub optSblocca_CheckedChanged(sender As Object, e As EventArgs) Handles optSblocca.CheckedChanged
        If optSblocca.Checked = True Then
            grTipoOperazione.Enabled = False
            gbSpesa.Enabled = False
        Else
            Try
                gbSpesa.Enabled = OptSpesa.Checked
                grTipoOperazione.Enabled = optTipoOperazione.Checked
            Catch ex As Exception

            End Try
        End If
    End Sub
End Class
End Namespace

Namespace TesseraSanitariaMensile2024
''' <summary>
''' Fetches from the Sistema TS the outcome of each protocol of the company's sent documents: saves the
''' outcome zip under pathRicevute, marks the rejected documents through LeggiFileCSVErrori (ANOMALIA set,
''' INVIATO cleared) and shows per protocol the outcome and the error details of the error-detail service.
''' </summary>
Public Class frmScaricaRicevute

    Private Ricevute As New DataSet

    Private Sub frmScaricaRicevute_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CaricaLista()
    End Sub

    Private Sub cmdEsci_Click(sender As Object, e As EventArgs) Handles cmdEsci.Click
        Me.Close()
    End Sub

    ''' <summary>The company's protocols, the newest first, with their outcome still to fetch.</summary>
    Sub CaricaLista()
        Try
            Dim Conn As New OleDb.OleDbConnection(StrConnessione)
            Dim DtaT As New OleDb.OleDbDataAdapter
            Dim DtcT As New OleDb.OleDbCommand
            Ricevute = New DataSet
            Conn.Open()
            DtcT.Connection = Conn
            DtcT.CommandText = "SELECT DISTINCT PROTOCOLLO FROM documentoSpesa WHERE CODICEAZ=" & CodAnaAzienda & " AND LEN(PROTOCOLLO)>0 ORDER BY PROTOCOLLO DESC"
            DtaT.SelectCommand = DtcT
            DtaT.Fill(Ricevute, "RICEVUTE")
            Conn.Close()
            Ricevute.Tables("RICEVUTE").Columns.AddRange({New DataColumn("DATA"), New DataColumn("ESITO"), New DataColumn("INVIATI", GetType(Integer)), New DataColumn("ACCOLTI", GetType(Integer)), New DataColumn("SCARTATI", GetType(Integer))})
            Ricevute.Tables.Add("ERRORI").Columns.AddRange({New DataColumn("PROTOCOLLO"), New DataColumn("CODICE"), New DataColumn("DESCRIZIONE")})
            grRicevute.DataSource = Ricevute
            grRicevute.DataMember = "RICEVUTE"
            grErrori.DataSource = Ricevute
            grErrori.DataMember = "ERRORI"
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "frmScaricaRicevute - CaricaLista", False)
        End Try
    End Sub

    Private Sub cmdPreleva_Click(sender As Object, e As EventArgs) Handles cmdPreleva.Click
        Dim rs As New ADODB.Recordset
        Dim Utente As String = "", Password As String = "", Pin As String = ""
        Try
            rs.Open("SELECT USERNAME, PASSWORD, PIN FROM PROPRIETARIO WHERE CODICEAZ=" & CodAnaAzienda, Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            If rs.EOF = False Then
                Utente = rs("USERNAME").Value & ""
                Password = rs("PASSWORD").Value & ""
                Pin = rs("PIN").Value & ""
            End If
            rs.Close()
            Ricevute.Tables("ERRORI").Clear()
            For Each Riga As DataRow In Ricevute.Tables("RICEVUTE").Rows
                Preleva(Riga, Utente, Password, Pin)
            Next
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "cmdPreleva_Click", False)
        End Try
    End Sub

    ''' <summary>
    ''' One protocol: its outcome into the row; when the service has it, the zip saved as
    ''' pathRicevute\PROTOCOLLO.zip and read by LeggiFileCSVErrori, then the error details of the
    ''' rejected documents. A failed call is shown in the row's ESITO.
    ''' </summary>
    Private Sub Preleva(ByVal Riga As DataRow, ByVal Utente As String, ByVal Password As String, ByVal Pin As String)
        Dim Protocollo As String = CStr(Riga("PROTOCOLLO"))
        Dim NomeZip As String = pathRicevute & "\" & Protocollo & ".zip"
        Try
            Dim Servizio As New EsitoInvio.EsitoInvioDatiSpesa730Service
            Servizio.Credentials = New Net.NetworkCredential(Utente, Password)
            Servizio.PreAuthenticate = True
            Dim Esito As EsitoInvio.ricevutaEsito = Servizio.esitoInvio(Cripta(Pin), Protocollo)
            Riga("ESITO") = Esito.codiceEsito & " " & Esito.descrizioneEsito
            If Esito.esitoZip Is Nothing OrElse Esito.esitoZip.Length = 0 Then Exit Sub
            Riga("DATA") = Esito.dataAccoglienza
            Riga("INVIATI") = Esito.nInviati
            Riga("ACCOLTI") = Esito.nAccolti
            Riga("SCARTATI") = Esito.nScartati
            IO.File.WriteAllBytes(NomeZip, Esito.esitoZip)
            LeggiFileCSVErrori(NomeZip, Protocollo)
            If Esito.nScartati = 0 Then Exit Sub
            Dim Dettaglio As New EsitoErroriCommercialisti.DettaglioErrori730Client(Utente, Password)
            For Each Errore As EsitoErroriCommercialisti.dettaglioEsitoNegativo In Dettaglio.dettaglioErrori(New EsitoErroriCommercialisti.datiInput With {.pinCode = Cripta(Pin), .protocollo = Protocollo})
                Ricevute.Tables("ERRORI").Rows.Add(Protocollo, Errore.codice, Errore.descrizione)
            Next
            Dettaglio.Close()
        Catch ex As Net.WebException
            Dim Risposta = TryCast(ex.Response, Net.HttpWebResponse)
            Riga("ESITO") = "Prelievo non riuscito: " & If(Risposta Is Nothing, ex.Message, CInt(Risposta.StatusCode) & " " & Risposta.StatusDescription)
        Catch ex As Exception
            Riga("ESITO") = "Prelievo non riuscito: " & ex.Message
        End Try
    End Sub

End Class
End Namespace

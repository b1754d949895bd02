Namespace TesseraSanitariaMensile2024
''' <summary>
''' Sends the company's documents not yet sent: the chosen ones go into the 730 file (part 001), its
''' zip goes to the Sistema TS through CreaEInvia, which records the protocol on them.
''' </summary>
Public Class frmInvio

    ''' <summary>The documents (NTESTATA) the zip being sent holds; CreaEInvia marks them sent.</summary>
    Private DocumentiInviati As New List(Of Long)

    Private Sub frmInvio_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CaricaLista()
    End Sub

    Private Sub cmdEsci_Click(sender As Object, e As EventArgs) Handles cmdEsci.Click
        Me.Close()
    End Sub

    Sub CaricaLista()
        Try
            Dim Conn As New OleDb.OleDbConnection(StrConnessione)
            Dim DtaT As New OleDb.OleDbDataAdapter
            Dim DtsT As New DataSet
            Dim DtcT As New OleDb.OleDbCommand
            Conn.Open()
            DtcT.Connection = Conn
            DtcT.CommandText = "SELECT NTESTATA, DATAEMISSIONE, NUMDOCUMENTO, DATAPAGAMENTO, flagOperazione, cfCittadino, Anomalia FROM DOCUMENTISENZASPESA WHERE CODICEAZ=" & CodAnaAzienda & " AND INVIATO=0 ORDER BY DATAEMISSIONE, NUMDOCUMENTO"
            DtaT.SelectCommand = DtcT
            DtaT.Fill(DtsT, "DOCUMENTOSPESA")
            Conn.Close()
            grSpese.DataSource = DtsT
            grSpese.DataMember = "DOCUMENTOSPESA"
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "frmInvio - CaricaLista", False)
        End Try
    End Sub

    ''' <summary>
    ''' The licence rules frmInvioFileEsterno applies: a demo-month licence may not create the file;
    ''' a single-company licence may not send once another active company has sent documents.
    ''' </summary>
    Private Function LicenzaConsenteInvio() As Boolean
        Dim lic As New Licenza2026.Licenza
        Dim rs As New ADODB.Recordset
        Dim f As New frmLicenza
        Dim AltraAzienda As Boolean
        Call lic.ControlloLicenza()
        If lic.RestuisciM30GG Then
            f.TipoMessaggio(True, False)
            f.ShowDialog(Me)
            Return False
        End If
        If lic.RestuiscimLicenzaMultiAz = False Then
            rs.Open("SELECT Proprietario.CODICEAZ FROM Proprietario INNER JOIN documentoSpesa ON Proprietario.CODICEAZ = documentoSpesa.CODICEAZ " _
                    & "WHERE Proprietario.ELIMINATA=0 AND Proprietario.CODICEAZ<>" & CodAnaAzienda & " AND LEN(PROTOCOLLO)>0", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            AltraAzienda = Not rs.EOF
            rs.Close()
            If AltraAzienda Then
                f.TipoMessaggio(False, True)
                f.ShowDialog(Me)
                Return False
            End If
        End If
        Return True
    End Function

    Private Sub cmdInvia_Click(sender As Object, e As EventArgs) Handles cmdInvia.Click
        Try
            Dim Righe() As Integer = gvSpese.GetSelectedRows()
            Dim NomeZip As String
            If LicenzaConsenteInvio() = False Then Exit Sub
            If Righe.Length = 0 Then
                MsgBox("Nessun documento selezionato", MsgBoxStyle.Information, "Controllo:")
                Exit Sub
            End If
            Dim creaFile As New clsFileXMLts2025.clsCreaFilexml
            Call creaFile.InzializzaDLL(StrConnessione, CodAnaAzienda, CartellaDtb, pathAllegati, False, True, UtenteUI, GuidProgramma)
            If creaFile.CreaFile() = False Then Exit Sub
            DocumentiInviati.Clear()
            For Each Riga As Integer In Righe
                DocumentiInviati.Add(CLng(gvSpese.GetRow(Riga)("NTESTATA")))
                creaFile.CreaSezioneSpesa(DocumentiInviati.Last)
            Next
            ' An empty name means the zip was not written or the file is not valid: nothing is sent.
            NomeZip = creaFile.SalvaFileXml(False, "")
            If Len(NomeZip) = 0 Then Exit Sub
            CreaEInvia(NomeZip)
            CaricaLista()
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "cmdInvia_Click", False)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the zip to the Sistema TS with the company's credentials (USERNAME and PASSWORD, the PIN
    ''' encrypted by Cripta), records the protocol it returns on the documents the zip holds
    ''' (PROTOCOLLO, INVIATO) and shows it; a refusal is shown and records nothing.
    ''' </summary>
    Public Sub CreaEInvia(ByVal NomeFileZip As String)
        Dim rs As New ADODB.Recordset
        Dim Servizio As New InvioSpese.InvioTelematicoSpeseSanitarie730p
        Dim Ricevuta As InvioSpese.ricevutaInvio
        Dim Pin As String = ""
        Try
            rs.Open("SELECT USERNAME, PASSWORD, PIN FROM PROPRIETARIO WHERE CODICEAZ=" & CodAnaAzienda, Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            If rs.EOF = False Then
                Servizio.Credentials = New Net.NetworkCredential(CStr(rs("USERNAME").Value & ""), CStr(rs("PASSWORD").Value & ""))
                Pin = rs("PIN").Value & ""
            End If
            rs.Close()
            Servizio.PreAuthenticate = True
            Ricevuta = Servizio.inviaFile(IO.Path.GetFileName(NomeFileZip), Cripta(Pin), IO.File.ReadAllBytes(NomeFileZip))
            If Len(Ricevuta.protocollo) = 0 Then
                MsgBox("Invio non accolto: " & Ricevuta.codiceEsito & " " & Ricevuta.descrizioneEsito, MsgBoxStyle.Critical, "Controllo:")
                Exit Sub
            End If
            For Each Ntestata As Long In DocumentiInviati
                Dim Cmd As New ADODB.Command
                Cmd.ActiveConnection = Base
                Cmd.CommandText = "UPDATE documentoSpesa SET PROTOCOLLO=?, INVIATO=" & StringaBool & " WHERE NTESTATA=" & Ntestata & " AND CODICEAZ=" & CodAnaAzienda
                Cmd.Parameters.Append(Cmd.CreateParameter("PROTOCOLLO", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, Ricevuta.protocollo))
                Cmd.Execute()
            Next
            MsgBox("Invio eseguito, protocollo " & Ricevuta.protocollo & " del " & Ricevuta.dataAccoglienza, MsgBoxStyle.Information, "Controllo:")
        Catch ex As Net.WebException
            Dim Risposta = TryCast(ex.Response, Net.HttpWebResponse)
            MsgBox("Invio non riuscito: " & If(Risposta Is Nothing, ex.Message, CInt(Risposta.StatusCode) & " " & Risposta.StatusDescription), MsgBoxStyle.Critical, "Controllo:")
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "CreaEInvia", False)
        End Try
    End Sub

End Class
End Namespace

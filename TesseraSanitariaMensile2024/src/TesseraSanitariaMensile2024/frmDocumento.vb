Namespace TesseraSanitariaMensile2024
''' <summary>
''' One expense document of the current company: its header (documentoSpesa, idDocumentoFiscale,
''' NumDOcumentoFiscale, and IDRIMBORSO for a refund) and its expense lines (Spesa), all under one
''' NTESTATA. The save checks what the CSV import checks for a row and writes ANOMALIA as it does.
''' </summary>
Public Class frmDocumento
    ''' <summary>
    ''' -1 marks a document not yet saved: the child queries in SetTestata and the header query in
    ''' Salva then run with -1. Controlla runs its duplicate check only while it is -1. Salva
    ''' replaces it with the header's Ntestata, which the later child rows use.
    ''' </summary>
    Private NTestataDoc As Long = -1
    ''' <summary>
    ''' The expense lines, all as text. Each column defaults to "", so a row added from the grid has
    ''' empty strings rather than DBNull, which Controlla's Len tests and String assignments rely
    ''' on.
    ''' </summary>
    Private DTSpesa As DataTable
    ''' <summary>
    ''' Split with no delimiter splits on spaces, giving the 12 codes that fill cmbTipoSpesa and
    ''' that Controlla accepts.
    ''' </summary>
    Private ReadOnly CodiciSpesa() As String = Split("TK FC FV SV SP AD AS SR CT PI IC AA")

    ''' <summary>
    ''' Fills the lists and loads the document NTestata of the current company; -1 (or a number the
    ''' company lacks) opens an empty new document with the company's partita IVA.
    ''' </summary>
    Public Sub SetTestata(ByVal NTestata As Long)
        Dim Rs As New ADODB.Recordset
        Try
            ' Stays -1 unless the header query below finds the document for this company.
            NTestataDoc = -1
            ' The stored codes are the first letters of these items: I, V, R, C and F, D.
            cmbOperazione.Items.AddRange(New Object() {"Inserimento", "Variazione", "Rimborso", "Cancellazione"})
            cmbOperazione.SelectedIndex = 0
            cmbTipoDocumento.Items.AddRange(New Object() {"Fattura", "Documento commerciale"})
            cmbTipoDocumento.SelectedIndex = 0
            For Each Codice As String In CodiciSpesa
                cmbTipoSpesa.Items.Add(Codice)
            Next
            ' The leading comma yields an empty first item, so "no flag" can be chosen, followed
            ' by 1 and 2.
            For Each Codice As String In Split(",1,2", ",")
                cmbTipo.Items.Add(Codice)
            Next
            ' As above, an empty nature comes first, then N1 to N6.
            For Each Codice As String In Split(",N1,N2,N3,N4,N5,N6", ",")
                cmbNatura.Items.Add(Codice)
            Next
            txtPIVA.Text = PIVAProprietario
            DTSpesa = New DataTable
            For Each Campo As String In Split("tipoSpesa flagTipoSpesa importo AliquotaIva naturaIVA")
                ' The column names must match SPESA's fields, since loading copies each field by
                ' column name.
                DTSpesa.Columns.Add(Campo, GetType(String)).DefaultValue = ""
            Next

            Rs.Open("SELECT * FROM DOCUMENTISENZASPESA WHERE NTESTATA=" & NTestata & " AND CODICEAZ=" & CodAnaAzienda, Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            If Not Rs.EOF Then
                NTestataDoc = NTestata
                If IsDate(Rs("dataEmissione").Value) Then dtpDataEmissione.Value = Rs("dataEmissione").Value
                txtPIVA.Text = Rs("pIva").Value & ""
                txtDispositivo.Text = Rs("dispositivo").Value & ""
                txtNumDocumento.Text = Rs("NumDocumento").Value & ""
                If IsDate(Rs("dataPagamento").Value) Then dtpDataPagamento.Value = Rs("dataPagamento").Value
                chkPagamentoAnticipato.Checked = (Rs("flagPagamentoAnticipato").Value & "" = "1")
                ' Maps the stored letter to its item, e.g. "R" gives InStr 3 and index 2,
                ' Rimborso. A null flag becomes "I" through the appended "I", giving index 0. A
                ' letter outside IVRC gives InStr 0, so index -1 clears the selection.
                cmbOperazione.SelectedIndex = InStr("IVRC", UCase(Mid(Rs("flagOperazione").Value & "I", 1, 1))) - 1
                txtCF.Text = Rs("cfCittadino").Value & ""
                chkOpposizione.Checked = (Val(Rs("flagOpposizione").Value & "") <> 0)
                If Rs("tipoDocumento").Value & "" = "D" Then cmbTipoDocumento.SelectedIndex = 1
                chkPagamentoTracciato.Checked = (Rs("pagamentoTracciato").Value & "" = "SI")
            End If
            Rs.Close()

            ' For a new document NTestataDoc is still -1 here, as it is in the SPESA query below.
            Rs.Open("SELECT * FROM IDRIMBORSO WHERE NTESTATASPESA=" & NTestataDoc & " AND CODICEAZ=" & CodAnaAzienda, Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            If Not Rs.EOF Then
                dtpDataRimborso.Value = Rs("DATAEMISSIONE").Value
                txtDispositivoRimborso.Text = Rs("DISPOSITIVO").Value & ""
                txtNumDocumentoRimborso.Text = Rs("NUMDOCUMENTO").Value & ""
            End If
            Rs.Close()

            Rs.Open("SELECT * FROM SPESA WHERE NTESTATASPESA=" & NTestataDoc & " AND CODICEAZ=" & CodAnaAzienda, Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            While Not Rs.EOF
                Dim Riga As DataRow = DTSpesa.NewRow
                For Each Colonna As DataColumn In DTSpesa.Columns
                    ' Every value is turned into a string, so a null field becomes "".
                    Riga(Colonna) = Rs(Colonna.ColumnName).Value & ""
                Next
                DTSpesa.Rows.Add(Riga)
                Rs.MoveNext()
            End While
            Rs.Close()
            Rs = Nothing
            grSpesa.DataSource = DTSpesa
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "SetTestata", False)
        End Try
    End Sub

    Private Sub cmbOperazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOperazione.SelectedIndexChanged
        ' The refund box is usable only while the chosen operation starts with R; Controlla and
        ' Salva also use its fields only for R.
        gbRimborso.Enabled = (Mid(cmbOperazione.Text, 1, 1) = "R")
    End Sub

    Private Sub cmdAggiungiSpesa_Click(sender As Object, e As EventArgs) Handles cmdAggiungiSpesa.Click
        ' The new row takes the "" defaults and becomes the grid's last row, which is then
        ' selected for editing.
        DTSpesa.Rows.Add()
        gvSpesa.SelectRow(gvSpesa.RowCount - 1)
    End Sub

    Private Sub cmdRimuoviSpesa_Click(sender As Object, e As EventArgs) Handles cmdRimuoviSpesa.Click
        For Each Handle As Integer In gvSpesa.GetSelectedRows
            ' Deleted rows stay in DTSpesa but DataTable.Select() skips them, so Controlla and
            ' Salva neither check nor write them.
            CType(gvSpesa.GetRow(Handle), DataRowView).Delete()
        Next
    End Sub

    Private Sub cmdEsci_Click(sender As Object, e As EventArgs) Handles cmdEsci.Click
        Me.Close()
    End Sub

    Private Sub cmdSalva_Click(sender As Object, e As EventArgs) Handles cmdSalva.Click
        ' Every check runs before any write. Salva returns False on a failure, which keeps the
        ' form open.
        If Not Controlla() Then Exit Sub
        If Not Salva() Then Exit Sub
        ' The list that opened the form reloads on the saved document.
        Dim Elenco As frmElenco = TryCast(Me.Owner, frmElenco)
        ' After Salva, NTestataDoc holds the saved header's number, including for a new document.
        If Elenco IsNot Nothing Then Elenco.CaricaLista(NTestataDoc)
        Me.Close()
    End Sub

    ''' <summary>
    ''' The import's checks of a row, in its order, with its messages (an expense line is named by its
    ''' row in the grid); then, for a new document, the refusal of a number and date already present.
    ''' </summary>
    Private Function Controlla() As Boolean
        Dim Msg As String = ""
        Dim Emissione As Date = dtpDataEmissione.Value.Date
        Dim Pagamento As Date = dtpDataPagamento.Value.Date
        Dim Operazione As String = Mid(cmbOperazione.Text, 1, 1)
        Dim Righe() As DataRow = DTSpesa.Select()
        ' The trimmed values are written back, so Salva stores what was checked.
        txtDispositivo.Text = Trim(txtDispositivo.Text)
        txtNumDocumento.Text = Trim(txtNumDocumento.Text)
        txtCF.Text = Trim(txtCF.Text)

        ' The first failing test wins. E.g. with AnnoModello 2024, a payment on 31/12/2023 fails
        ' the 01/01 test before the year test. A payment before the issue date without the advance
        ' flag is caught earlier still.
        If Len(txtPIVA.Text) = 0 Then
            Msg = "Campo obbligatorio Partita IVA"
        ElseIf Len(txtDispositivo.Text) = 0 Then
            Msg = "Campo obbligatorio Nr dispositivo"
        ElseIf Len(txtNumDocumento.Text) = 0 Then
            Msg = "Campo obbligatorio Nr documento"
        ElseIf Len(txtCF.Text) = 0 Then
            Msg = "Campo obbligatorio Codice Fiscale cittadino"
        ElseIf Righe.Length = 0 Then
            Msg = "Campo obbligatorio Spesa"
        ElseIf Year(Emissione) > AnnoModello Then
            Msg = "Anno non gestito, la data del documento può essere solo dell'anno " & AnnoModello.ToString
        ElseIf Not IsNumeric(txtDispositivo.Text) Then
            Msg = "Numero dispositivo errato"
        ElseIf Not Operazione Like "[IVRC]" Then
            Msg = "Operazione non corretta, valori ammessi I,V,R,C"
        ElseIf Pagamento < Emissione And Not chkPagamentoAnticipato.Checked Then
            Msg = "La data di pagamento può essere inferiore alla data di emissione solo in caso di pagamento anticipato"
        ElseIf Pagamento < DateSerial(AnnoModello, 1, 1) Then
            Msg = "La data di pagamento non può essere inferiore alla data 01/01/" & AnnoModello
        ElseIf Year(Pagamento) <> AnnoModello Then
            Msg = "L'anno della data di pagamento non può essere diverso dall'anno " & AnnoModello
        ElseIf Emissione < DateSerial(2014, 1, 1) Then
            Msg = "La data emissione non può essere inferiore alla data 01/01/2014"
        End If

        For I As Integer = 0 To Righe.Length - 1
            ' Header errors stop the loop before any line is read, and the first line error ends
            ' it.
            If Len(Msg) > 0 Then Exit For
            Dim Spesa As String = Righe(I)("tipoSpesa")
            Dim Tipo As String = Righe(I)("flagTipoSpesa")
            ' The number is 1-based among the rows Select() returned, that is, excluding deleted
            ' ones.
            Dim Riga As String = " riga " & I + 1
            If Len(Spesa) = 0 Then
                Msg = "Campo obbligatorio Spesa" & Riga
            ElseIf Len(Righe(I)("importo")) = 0 Then
                Msg = "Campo obbligatorio Importo" & Riga
            ElseIf Array.IndexOf(CodiciSpesa, Spesa) < 0 Then
                Msg = "Spesa non ricunoscuita" & Riga & " valori ammessi TK, FC, FV, AD, AS, SR, CT, PI, IC, AA"
            ElseIf Not ControlloTipoSpesa(Spesa) Then
                ' This message comes from StringaControlloSpesa as it is and does not name the
                ' row.
                Msg = StringaControlloSpesa
            ElseIf Not IsNumeric(Righe(I)("importo")) Then
                Msg = "Importo errato" & Riga
            ElseIf Len(Righe(I)("AliquotaIva")) > 0 And Not IsNumeric(Righe(I)("AliquotaIva")) Then
                Msg = "Aliquota Iva errata" & Riga
            ElseIf Len(Tipo) > 0 And Not ((Tipo = "1" And Spesa = "TK") Or (Tipo = "2" And Spesa = "SR")) Then
                Msg = "Il campo vale:" & Environment.NewLine & "1 con tipo TK (ticket di pronto soccorso)" & Environment.NewLine & "2 con tipo SR (visita in intramoenia)" & Riga
            End If
        Next

        If Len(Msg) = 0 And Operazione = "R" Then
            txtDispositivoRimborso.Text = Trim(txtDispositivoRimborso.Text)
            txtNumDocumentoRimborso.Text = Trim(txtNumDocumentoRimborso.Text)
            ' Refund fields are checked and trimmed only for operation R.
            If Len(txtDispositivoRimborso.Text) = 0 Or Not IsNumeric(txtDispositivoRimborso.Text) Then
                Msg = "Nr dispositivo rimborso non valido"
            ElseIf Len(txtNumDocumentoRimborso.Text) = 0 Then
                Msg = "Nr documento rimborso non valido"
            End If
        End If

        ' Editing an existing document skips the duplicate lookup, so its own number and date do
        ' not block it.
        If Len(Msg) = 0 And NTestataDoc = -1 Then
            If ControlloFatturaGiaPresente(txtNumDocumento.Text, Emissione) Then
                Msg = "Documento già presente con questo numero e questa data di emissione"
            End If
        End If

        If Len(Msg) > 0 Then
            MsgBox(Msg, MsgBoxStyle.Information, "Controllo:")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Writes the header and, after removing the old ones, the fiscal id, number, refund and expense
    ''' rows under the document's NTESTATA. A saved document is one still to send.
    ''' </summary>
    Private Function Salva() As Boolean
        Dim Rs As New ADODB.Recordset
        Dim Righe() As DataRow = DTSpesa.Select()
        Dim Operazione As String = Mid(cmbOperazione.Text, 1, 1)
        Try
            Rs.Open("SELECT * FROM DOCUMENTOSPESA WHERE NTESTATA=" & NTestataDoc & " AND CODICEAZ=" & CodAnaAzienda, Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            ' A new header gets an empty PROTOCOLLO; an existing one keeps its protocol.
            If Rs.EOF Then
                Rs.AddNew()
                Rs("PROTOCOLLO").Value = ""
            End If
            Rs("CODICEAZ").Value = CodAnaAzienda
            Rs("dataPagamento").Value = dtpDataPagamento.Value.Date
            Rs("flagPagamentoAnticipato").Value = If(chkPagamentoAnticipato.Checked, "1", "")
            Rs("flagOperazione").Value = Operazione
            Rs("cfCittadinoCRY").Value = Cripta(txtCF.Text)
            Rs("cfCittadino").Value = txtCF.Text
            Rs("flagOpposizione").Value = chkOpposizione.Checked
            ' Stores F or D, the letters SetTestata reads back.
            Rs("tipoDocumento").Value = Mid(cmbTipoDocumento.Text, 1, 1)
            Rs("pagamentoTracciatoNEW").Value = If(chkPagamentoTracciato.Checked, "SI", "NO")
            Rs("INVIATO").Value = False

            ' The anomalies the import writes; they do not stop the save.
            Dim Anomalia As String = ""
            If Not clsCheckCFPIVA.CheckCodFiscale(txtCF.Text) Then
                Anomalia = "IL CF DEL CITTADINO RISULTA FORMALMENTE ERRATO"
            End If
            ' CDec relies on Controlla having accepted every importo as numeric. One negative line
            ' is enough, and the text is added only once.
            For Each Riga As DataRow In Righe
                If CDec(Riga("importo")) < 0 Then
                    Anomalia = Anomalia & " NON SONO AMMESSI IMPORTI NEGATIVI"
                    Exit For
                End If
            Next
            ' E.g. with a valid CF, a refund whose number and date equal the document's gives
            ' ANOMALIA " NUMERO E DATA FATTURA DA RIMBORSARE UGUALI A NUMERO E DATA DOCUMENTO",
            ' with a leading space.
            If Operazione = "R" And dtpDataRimborso.Value.Date = dtpDataEmissione.Value.Date And txtNumDocumentoRimborso.Text = txtNumDocumento.Text Then
                Anomalia = Anomalia & " NUMERO E DATA FATTURA DA RIMBORSARE UGUALI A NUMERO E DATA DOCUMENTO"
            End If
            Rs("ANOMALIA").Value = Anomalia
            Rs.Update()
            ' Read after Update, so a new header yields the number the child rows below are stored
            ' under.
            NTestataDoc = Rs("Ntestata").Value
            Rs.Close()
            Rs = Nothing

            For Each Tabella As String In Split("idDocumentoFiscale NumDOcumentoFiscale IDRIMBORSO Spesa")
                ' All four child tables are cleared and rewritten. Lines removed in the grid
                ' disappear, and a refund row is dropped when the operation is no longer R.
                Base.Execute(StringaDelete & Tabella & " WHERE NTESTATASPESA=" & NTestataDoc & " AND CODICEAZ=" & CodAnaAzienda)
            Next
            NuovaRiga("idDocumentoFiscale", "pIva dataEmissione", txtPIVA.Text, dtpDataEmissione.Value.Date)
            ' Controlla ensured the device number is numeric, so CDec does not fail here.
            NuovaRiga("NumDOcumentoFiscale", "dispositivo NumDocumento", CDec(txtDispositivo.Text), txtNumDocumento.Text)
            If Operazione = "R" Then
                NuovaRiga("IDRIMBORSO", "pIva DATAEMISSIONE DISPOSITIVO NUMDOCUMENTO", txtPIVA.Text, dtpDataRimborso.Value.Date, CDec(txtDispositivoRimborso.Text), txtNumDocumentoRimborso.Text)
            End If
            For Each Riga As DataRow In Righe
                ' An empty AliquotaIva is stored as DBNull; a filled one is stored as a decimal,
                ' like importo.
                NuovaRiga("Spesa", "tipoSpesa flagTipoSpesa importo AliquotaIva naturaIVA", Riga("tipoSpesa"), Riga("flagTipoSpesa"), CDec(Riga("importo")),
                          If(Len(Riga("AliquotaIva")) > 0, CDec(Riga("AliquotaIva")), DBNull.Value), Riga("naturaIVA"))
            Next
            Return True
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "frmDocumento - Salva", False)
        End Try
        ' Reached only through the Catch, after GestioneErroreNet has reported the error.
        Return False
    End Function

    ''' <summary>Adds a row of the document to Tabella: the company, NTESTATASPESA and the named fields.</summary>
    Private Sub NuovaRiga(ByVal Tabella As String, ByVal Campi As String, ByVal ParamArray Valori() As Object)
        Dim Rs As New ADODB.Recordset
        Dim Nomi() As String = Split(Campi)
        ' The query serves to get an updatable recordset with the table's columns for AddNew; the
        ' row's key comes from NTestataDoc.
        Rs.Open("SELECT * FROM " & Tabella & " WHERE NTESTATASPESA=-1", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        Rs.AddNew()
        Rs("CODICEAZ").Value = CodAnaAzienda
        Rs("NTESTATASPESA").Value = NTestataDoc
        For I As Integer = 0 To Nomi.Length - 1
            ' Names and values pair by position, so Valori needs at least as many items as Campi
            ' has words, or the index fails.
            Rs(Nomi(I)).Value = Valori(I)
        Next
        Rs.Update()
        Rs.Close()
    End Sub
End Class
End Namespace

''' <summary>
''' frmDocumento as frmElenco opens it: SetTestata(-1) for a new document, SetTestata(NTESTATA) to edit one,
''' then Salva ed esci, which checks the document as the CSV import checks a row.
''' </summary>
Public Class DocumentoTests

    ''' <summary>
    ''' 10 May of the model year. The rejection cases can then set the payment date to 9 May, one
    ''' day earlier.
    ''' </summary>
    Private ReadOnly Emissione As Date = DateSerial(AnnoModello, 5, 10)

    ''' <summary>A shown document form of the current company filled with a valid document A1 with one SR line of 100.</summary>
    Private Function Compilato(Optional ByVal NTestata As Long = -1, Optional ByVal Elenco As frmElenco = Nothing) As frmDocumento
        Dim f As New frmDocumento
        ' SetTestata comes before Show so the form loads that header when shown. -1 means a new
        ' document, and any other number returns the form with the loaded values.
        f.SetTestata(NTestata)
        ' Showing it owned by frmElenco lets a successful save reload that list.
        f.Show(Elenco)
        If NTestata <> -1 Then Return f
        f.dtpDataEmissione.Value = Emissione
        f.dtpDataPagamento.Value = Emissione
        f.txtDispositivo.Text = "1"
        f.txtNumDocumento.Text = "A1"
        f.txtCF.Text = "RSSMRA80A01H501U"
        ' Adds an empty spending row to the grid. Its columns are then set through the row's
        ' DataRowView.
        f.cmdAggiungiSpesa.PerformClick()
        Riga(f, 0)("tipoSpesa") = "SR"
        Riga(f, 0)("importo") = "100"
        Return f
    End Function

    Private Shared Function Riga(ByVal f As frmDocumento, ByVal n As Integer) As DataRowView
        ' Grid rows are bound DataRowViews, so writing a column changes the form's data table.
        Return CType(f.gvSpesa.GetRow(n), DataRowView)
    End Function

    ''' <summary>Presses Salva ed esci; returns the messages shown.</summary>
    Private Shared Function Salva(ByVal f As frmDocumento) As List(Of String)
        Using d As New Dialoghi()
            f.cmdSalva.PerformClick()
            ' Lets the form handle what the save posted before the messages are read.
            Application.DoEvents()
            Return d.Messaggi
        End Using
    End Function

    <Fact>
    Public Sub NuovoDocumentoSalvatoERicaricatoInElenco()
        Avvia()
        NuovaAzienda("Medico")
        Dim Elenco As New frmElenco
        Elenco.chkTutte.Checked = True
        Dim f = Compilato(-1, Elenco)
        Riga(f, 0)("AliquotaIva") = "22"
        f.chkPagamentoTracciato.Checked = True
        ' An advance payment may precede the issue date.
        f.dtpDataPagamento.Value = Emissione.AddDays(-1)
        ' Without this flag the earlier payment date would be refused, as the 9 May rejection case
        ' shows.
        f.chkPagamentoAnticipato.Checked = True

        Assert.Empty(Salva(f))

        ' A successful save hides the form and reloads the owner's list with the one document.
        Assert.False(f.Visible)
        Assert.Equal(1, Elenco.gvSpese.RowCount)
        Dim n = CLng(Valore("SELECT NTESTATA FROM DOCUMENTICONSPESA"))
        Assert.Equal(n, CLng(CType(Elenco.gvSpese.GetRow(0), DataRowView)("NTESTATA")))
        Assert.Equal("A1|1|01234567890|RSSMRA80A01H501U|I|SR|100.0|22.0|SI|0||1",
                     Valore("SELECT NumDocumento || '|' || dispositivo || '|' || pIva || '|' || cfCittadino || '|' || flagOperazione || '|' || tipoSpesa || '|' || importo || '|' || AliquotaIva || '|' || pagamentoTracciatoNEW || '|' || INVIATO || '|' || ANOMALIA || '|' || flagPagamentoAnticipato FROM DOCUMENTICONSPESA WHERE CODICEAZ=" & CodAnaAzienda))
        Assert.Equal(Emissione, CDate(Valore("SELECT dataEmissione FROM idDocumentoFiscale WHERE NTESTATASPESA=" & n)))
        ' The CF is kept also encrypted with SanitelCF.cer: the Sistema TS key reads it back.
        Dim chiave As New Xml.XmlDocument
        chiave.Load(Radice & "/stubs/SistemaTS/SanitelCF.key.xml")
        Dim rsa As New Security.Cryptography.RSACryptoServiceProvider
        rsa.FromXmlString(chiave.DocumentElement.OuterXml)
        Dim cry = CStr(Valore("SELECT cfCittadinoCRY FROM documentoSpesa WHERE Ntestata=" & n))
        Assert.Equal("RSSMRA80A01H501U", Text.Encoding.UTF8.GetString(rsa.Decrypt(Convert.FromBase64String(cry), False)))
    End Sub

    <Fact>
    Public Sub ModificaDocumentoRiscriveLeTabelleSottoLaStessaTestata()
        Avvia()
        NuovaAzienda("Medico")
        ' A first saved document gives the edit something to reopen.
        Assert.Empty(Salva(Compilato()))
        Dim n = CLng(Valore("SELECT Ntestata FROM documentoSpesa"))

        Dim f = Compilato(n)
        Assert.Equal("A1", f.txtNumDocumento.Text)
        Assert.Equal(Emissione, f.dtpDataEmissione.Value.Date)
        Assert.Equal(1, f.gvSpesa.RowCount)
        Assert.Equal("SR", Riga(f, 0)("tipoSpesa"))
        ' Index 2 is the refund operation. It enables the refund group and is stored as R.
        f.cmbOperazione.SelectedIndex = 2
        Assert.True(f.gbRimborso.Enabled)
        f.dtpDataRimborso.Value = DateSerial(AnnoModello, 3, 1)
        f.txtDispositivoRimborso.Text = "1"
        f.txtNumDocumentoRimborso.Text = "A0"
        f.cmdAggiungiSpesa.PerformClick()
        Riga(f, 1)("tipoSpesa") = "AA"
        Riga(f, 1)("importo") = "20"

        Assert.Empty(Salva(f))

        ' The edit keeps the same header: still one document, now with two spending lines, 100 +
        ' 20 = 120.
        Assert.Equal(1L, CLng(Valore("SELECT COUNT(*) FROM documentoSpesa")))
        Assert.Equal("R|120.0|2", Valore("SELECT flagOperazione || '|' || SUM(importo) || '|' || COUNT(*) FROM DOCUMENTICONSPESA WHERE NTESTATA=" & n))
        Assert.Equal(1L, CLng(Valore("SELECT COUNT(*) FROM idDocumentoFiscale WHERE NTESTATASPESA=" & n)))
        Assert.Equal("1|A0", Valore("SELECT DISPOSITIVO || '|' || NUMDOCUMENTO FROM IDRIMBORSO WHERE NTESTATASPESA=" & n))
    End Sub

    <Fact>
    Public Sub AnomalieScritteComeNellImport()
        Avvia()
        NuovaAzienda("Medico")
        Dim f = Compilato()
        ' An invalid CF, a negative amount and a refund with the same number and date as the
        ' document each add their text to ANOMALIA. The document is still saved, and no message is
        ' shown.
        f.txtCF.Text = "RSSMRA80A01H501X"
        Riga(f, 0)("importo") = "-5"
        f.cmbOperazione.SelectedIndex = 2
        f.dtpDataRimborso.Value = Emissione
        f.txtDispositivoRimborso.Text = "1"
        f.txtNumDocumentoRimborso.Text = "A1"

        Assert.Empty(Salva(f))

        Assert.Equal("IL CF DEL CITTADINO RISULTA FORMALMENTE ERRATO NON SONO AMMESSI IMPORTI NEGATIVI NUMERO E DATA FATTURA DA RIMBORSARE UGUALI A NUMERO E DATA DOCUMENTO",
                     Valore("SELECT ANOMALIA FROM documentoSpesa"))
    End Sub

    <Fact>
    Public Sub DocumentoRifiutatoSenzaScrivereNulla()
        Avvia()
        NuovaAzienda("Medico")
        ' The saved A1 stays in the table, so that the last case meets a duplicate.
        Assert.Empty(Salva(Compilato()))
        Dim Casi As New List(Of Tuple(Of Action(Of frmDocumento), String)) From {
            Caso(Sub(f) f.txtCF.Text = "", "Campo obbligatorio Codice Fiscale cittadino"),
            Caso(Sub(f) f.dtpDataEmissione.Value = DateSerial(AnnoModello + 1, 1, 2), "Anno non gestito, la data del documento può essere solo dell'anno " & AnnoModello),
            Caso(Sub(f) f.txtDispositivo.Text = "X", "Numero dispositivo errato"),
            Caso(Sub(f) f.dtpDataPagamento.Value = DateSerial(AnnoModello, 5, 9), "La data di pagamento può essere inferiore alla data di emissione solo in caso di pagamento anticipato"),
            Caso(Sub(f) f.dtpDataPagamento.Value = DateSerial(AnnoModello + 1, 1, 2), "L'anno della data di pagamento non può essere diverso dall'anno " & AnnoModello),
            Caso(Sub(f) Riga(f, 0)("tipoSpesa") = "FC", "Tipologia non ammessa, per Medico utilizzare SR, IC, AA"),
            Caso(Sub(f) Riga(f, 0)("importo") = "cento", "Importo errato riga 1"),
            Caso(Sub(f) Riga(f, 0)("flagTipoSpesa") = "1", "Il campo vale:" & Environment.NewLine & "1 con tipo TK (ticket di pronto soccorso)" & Environment.NewLine & "2 con tipo SR (visita in intramoenia) riga 1"),
            Caso(Sub(f) f.cmbOperazione.SelectedIndex = 2, "Nr dispositivo rimborso non valido"),
            Caso(Sub(f) f.txtNumDocumento.Text = "A1", "Documento già presente con questo numero e questa data di emissione")}

        For Each c In Casi
            ' Each case starts from a valid form numbered B2 and changes one field. It must get
            ' exactly one message and leave the form open.
            Dim f = Compilato()
            f.txtNumDocumento.Text = "B2"
            c.Item1.Invoke(f)
            Assert.Equal(c.Item2, Assert.Single(Salva(f)))
            Assert.True(f.Visible)
            f.Close()
        Next
        ' The rejected attempts wrote nothing: only the first document and its single spending
        ' line remain.
        Assert.Equal(1L, CLng(Valore("SELECT COUNT(*) FROM documentoSpesa")))
        Assert.Equal(1L, CLng(Valore("SELECT COUNT(*) FROM Spesa")))
    End Sub

    Private Shared Function Caso(ByVal a As Action(Of frmDocumento), ByVal m As String) As Tuple(Of Action(Of frmDocumento), String)
        Return Tuple.Create(a, m)
    End Function

End Class

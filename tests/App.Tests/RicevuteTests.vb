''' <summary>
''' Fetching receipts (frmScaricaRicevute) from the stand-in Sistema TS after a send, and the reading of the
''' outcome CSV (LeggiFileCSVErrori). The zip steps run behind Chilkat's licence check, which each test sets.
''' </summary>
Public Class RicevuteTests

    ''' <summary>A document of the chosen company, not sent, with one expense line.</summary>
    Private Function Documento(ByVal numero As String, Optional ByVal cf As String = "RSSMRA80A01H501U", Optional ByVal pagamento As String = "03/06/2024", Optional ByVal importo As String = "50") As Long
        ' Each optional argument lets a test make one document the service discards: another
        ' fiscal code, a negative amount, or a payment date in another year. The #...# literal is
        ' read month first.
        Base.Execute("INSERT INTO documentoSpesa (CODICEAZ, cfCittadino, cfCittadinoCRY, dataPagamento, flagOperazione, INVIATO) VALUES (" & CodAnaAzienda & ", '" & cf & "', '" & Cripta(cf) & "', #" & pagamento & "#, 'I', 0)")
        Documento = CLng(Valore("SELECT MAX(Ntestata) FROM documentoSpesa"))
        Base.Execute("INSERT INTO idDocumentoFiscale VALUES (" & CodAnaAzienda & ", " & Documento & ", '" & PIVAProprietario & "', #03/05/2024#)")
        Base.Execute("INSERT INTO NumDOcumentoFiscale VALUES (" & CodAnaAzienda & ", " & Documento & ", 1, '" & numero & "')")
        Base.Execute("INSERT INTO Spesa VALUES (" & CodAnaAzienda & ", " & Documento & ", 'SR', '', " & importo & ", 0, 'N2')")
    End Function

    Private Function Anomalia(ByVal ntestata As Long) As String
        ' Appending "" turns a Null field into an empty string, so a document without an anomaly
        ' reads as "".
        Return CStr(Valore("SELECT ANOMALIA FROM documentoSpesa WHERE Ntestata=" & ntestata) & "")
    End Function

    <Fact>
    Public Sub PrelevaLeRicevuteEMarcaIDocumentiScartati()
        Avvia()
        NuovaAzienda()
        Dim buono = Documento("A1")
        Dim cf = Documento("A2", "RSSMRA80A01H501X")
        Dim negativo = Documento("A3", importo:="-5")
        Dim anno = Documento("A4", pagamento:="12/30/2023")
        Chilkat.Zip.UnlockedForTests = True
        Using f As New frmInvio, d As New Dialoghi()
            f.Show()
            f.gvSpese.SelectAll()
            ' The send runs in its own Using, so its message box is answered before the receipts
            ' are fetched.
            f.cmdInvia.PerformClick()
        End Using
        Dim protocollo = CStr(Valore("SELECT PROTOCOLLO FROM documentoSpesa WHERE Ntestata=" & buono))
        Using f As New frmScaricaRicevute, d As New Dialoghi()
            f.Show()
            f.cmdPreleva.PerformClick()
            Assert.Empty(d.Messaggi)
            Dim riga = CType(f.gvRicevute.GetRow(0), DataRowView)
            ' Four documents are sent, one is accepted and three are discarded, matching A1
            ' through A4 above.
            Assert.Equal({protocollo, "002 File elaborato con scarti: documenti scartati 3 su 4", "4", "1", "3"}, {riga("PROTOCOLLO"), riga("ESITO"), riga("INVIATI"), riga("ACCOLTI"), riga("SCARTATI")}.Select(Function(v) CStr(v)))
            Assert.Equal({"E01", "E02", "E04"}, Enumerable.Range(0, f.gvErrori.RowCount).Select(Function(i) CStr(f.gvErrori.GetRow(i)("CODICE"))))
            ' The description joins the partita IVA, the issue date, the device/number pair and
            ' the reason.
            Assert.Equal("Documento " & PIVAProprietario & " del 2024-03-05 n. 1/A2: Codice fiscale del cittadino formalmente errato", f.gvErrori.GetRow(0)("DESCRIZIONE"))
        End Using
        Assert.True(IO.File.Exists(pathRicevute & "/" & protocollo & ".zip"))
        Assert.Equal({"", "Codice fiscale del cittadino formalmente errato", "Importo negativo", "Data di pagamento fuori dall'anno 2024"}, {buono, cf, negativo, anno}.Select(AddressOf Anomalia))
        ' Only the accepted document stays sent. The three discarded ones return to INVIATO 0 but
        ' keep their protocol.
        Assert.Equal(buono, CLng(Valore("SELECT Ntestata FROM documentoSpesa WHERE INVIATO=-1")))
        Assert.Equal(3L, CLng(Valore("SELECT COUNT(*) FROM documentoSpesa WHERE INVIATO=0 AND PROTOCOLLO='" & protocollo & "'")))
    End Sub

    ''' <summary>An outcome zip written by hand, named as ApriFileCSV expects it.</summary>
    Private Function Esito(ByVal protocollo As String, ByVal ParamArray righe() As String) As String
        Esito = pathRicevute & "/" & protocollo & ".zip"
        ' The CSV entry inside the zip carries the protocol's name as well, so the code under test
        ' can find it from the protocol alone.
        Using z = IO.Compression.ZipFile.Open(Esito, IO.Compression.ZipArchiveMode.Create), w As New IO.StreamWriter(z.CreateEntry(protocollo & ".csv").Open())
            ' Counting from zero, column 10 is DESCRIZIONE. Its text becomes the anomaly.
            w.WriteLine("PROTOCOLLO,DATA,NOME,RIGA,PIVA,DATAEMISSIONE,DISPOSITIVO,NUMDOCUMENTO,DATAPAGAMENTO,CODICI,DESCRIZIONE")
            For Each r In righe
                w.WriteLine(r)
            Next
        End Using
    End Function

    ''' <summary>
    ''' The header row is skipped; a row marks the document of its partita IVA, date, device and number
    ''' only under the protocol read, with the first 255 characters of column 10 (quoted commas kept);
    ''' a row of no document is skipped; with Chilkat locked nothing is read.
    ''' </summary>
    <Fact>
    Public Sub LeggiFileCSVErroriMarcaSoloIDocumentiDelProtocollo()
        Avvia()
        NuovaAzienda()
        ' a1 and b1 share partita IVA, date, device and number A1. Only the protocol set below
        ' tells them apart, so b1 must stay unmarked.
        Dim a1 = Documento("A1"), a2 = Documento("A2"), b1 = Documento("A1")
        Base.Execute("UPDATE documentoSpesa SET PROTOCOLLO='P1', INVIATO=-1")
        Base.Execute("UPDATE documentoSpesa SET PROTOCOLLO='P2' WHERE Ntestata=" & b1)
        ' The text is 14 + 300 = 314 characters long and holds a comma. This tests both the quoted
        ' field and the cut to 255.
        Dim testo = "Errore, lungo " & New String("x"c, 300)
        ' The second row's number, Z9, matches no document, so it is skipped without error.
        Dim zip = Esito("P1", "P1,,,1," & PIVAProprietario & ",2024-03-05,1,A1,,E01,""" & testo & """", "P1,,,2," & PIVAProprietario & ",2024-03-05,1,Z9,,E02,manca")
        ' With the check locked, the only message starts with "UnlockComponent:" and a1 keeps no
        ' anomaly.
        Chilkat.Zip.UnlockedForTests = False
        Using d As New Dialoghi()
            LeggiFileCSVErrori(zip, "P1")
            Assert.StartsWith("UnlockComponent:", d.Messaggi(0))
        End Using
        Assert.Equal("", Anomalia(a1))
        Chilkat.Zip.UnlockedForTests = True
        LeggiFileCSVErrori(zip, "P1")
        Assert.Equal({Left(testo, 255), "", ""}, {a1, a2, b1}.Select(AddressOf Anomalia))
        ' a2 and b1 stay sent, so the count is 2. Only the marked a1 goes back to INVIATO 0.
        Assert.Equal(2L, CLng(Valore("SELECT COUNT(*) FROM documentoSpesa WHERE INVIATO=-1 AND Ntestata<>" & a1)))
        Assert.Equal(0L, CLng(Valore("SELECT INVIATO FROM documentoSpesa WHERE Ntestata=" & a1)))
    End Sub

    ''' <summary>A protocol the Sistema TS does not know, and a company without password (401).</summary>
    <Fact>
    Public Sub ProtocolloInesistenteECredenzialiMancanti()
        Avvia()
        NuovaAzienda()
        Dim a1 = Documento("A1")
        ' No receipt exists for protocol P999.
        Base.Execute("UPDATE documentoSpesa SET PROTOCOLLO='P999', INVIATO=-1")
        Chilkat.Zip.UnlockedForTests = True
        Using f As New frmScaricaRicevute, d As New Dialoghi()
            f.Show()
            f.cmdPreleva.PerformClick()
            Assert.Equal("003 Protocollo P999 inesistente", f.gvRicevute.GetRow(0)("ESITO"))
            Base.Execute("UPDATE PROPRIETARIO SET PASSWORD=''")
            f.cmdPreleva.PerformClick()
            ' The second fetch replaces the same row's outcome with the 401 text.
            Assert.Equal("Prelievo non riuscito: 401 Unauthorized", f.gvRicevute.GetRow(0)("ESITO"))
            Assert.Empty(d.Messaggi)
        End Using
        Assert.False(IO.File.Exists(pathRicevute & "/P999.zip"))
        ' A failed fetch saves no zip and leaves the document sent.
        Assert.Equal(-1L, CLng(Valore("SELECT INVIATO FROM documentoSpesa WHERE Ntestata=" & a1)))
    End Sub

End Class

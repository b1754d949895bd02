''' <summary>
''' Drives the CSV import screen from file to database. Each test starts the program, makes a new
''' company, writes semicolon-separated rows built by Riga into a new file, picks that file through
''' the file dialog with ApriFile, and gets back the messages Dialoghi recorded. The database is
''' then checked for documents, expenses, refund links, anomalies and the encrypted fiscal code, and
''' the log the import opens is read through an xdg recorder. The theory shows the checking pass
''' stops at the first bad row and writes nothing. Other tests cover the sample file, overwriting
''' expenses and a file with no data rows.
''' </summary>
Public Class ImportCSVTests

    Private Const CF As String = "RSSMRA80A01H501U"
    ''' <summary>
    ''' The 13 column headings of the import file. The sample file must contain exactly this one
    ''' line.
    ''' </summary>
    Private Const INTESTAZIONE As String = "1) DATA EMISSIONE;2) NR DISPOSITIVO;3) NR DOCUMENTO;4) DATA PAGAMENTO;5) PAGAMENTO ANTICIPATO;6) OPERAZIONE;7) CODICE FISCALE CITTADINO;8) SPESA;9) TIPO;10) IMPORTO;11) RIMBORSO DATA EMISSIONE;12) RIMBORSO NR DISPOSITIVO;13) RIMBORSO NR DOCUMENTO;"

    ''' <summary>Mono's file dialog lists the folder on a worker thread: Open once the list shows the file.</summary>
    Private Shared ReadOnly ApriFile As New Action(Of Form)(Sub(dlg)
                                                                 ' Waits up to 500 × 10 ms (about 5 seconds), pumping
                                                                 ' messages so the list can fill. Open is pressed
                                                                 ' even if the list stays empty.
                                                                 Dim lista = dlg.Controls.OfType(Of ListView)().Single()
                                                                 For i = 1 To 500
                                                                     If lista.Items.Count > 0 Then Exit For
                                                                     Application.DoEvents()
                                                                     Threading.Thread.Sleep(10)
                                                                 Next
                                                                 dlg.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                                                             End Sub)

    ''' <summary>Writes the rows to a .csv in a folder of its own, picks it in the file dialog and presses Importa; returns the messages shown.</summary>
    Private Shared Function Importa(ByVal righe As String(), Optional ByVal intestazioni As Boolean = True, Optional ByVal sovrascrivi As Boolean = False) As List(Of String)
        ' A new folder on each call, so the file dialog lists only this file.
        Dim file = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName & "/spese.csv"
        IO.File.WriteAllLines(file, If(intestazioni, {INTESTAZIONE}.Concat(righe), righe).ToArray())
        ' FileName is preset so the dialog opens on this file, and ApriFile confirms it.
        Using f As New frmImportCSV, d As New Dialoghi(ApriFile)
            f.Show()
            f.chkIntestazioni.Checked = intestazioni
            f.chkSovSpese.Checked = sovrascrivi
            f.OpenFileDialog.FileName = file
            f.cmdImporta.PerformClick()
            ' Skip(1) drops the entry recorded for the file dialog. ToList copies the messages
            ' before Using disposes the form and Dialoghi.
            Return d.Messaggi.Skip(1).ToList()
        End Using
    End Function

    ''' <summary>
    ''' Builds one 13-field row: payment date equal to emission date, device 1, no advance payment,
    ''' field 9 empty, and rimborso filling the last three fields. For example, Riga("2024-03-01",
    ''' "F1") gives "2024-03-01;1;F1;2024-03-01;NO;I;" &amp; CF &amp; ";SR;;100;;;".
    ''' </summary>
    Private Shared Function Riga(ByVal data As String, ByVal numero As String, Optional ByVal operazione As String = "I", Optional ByVal cf As String = CF, Optional ByVal spesa As String = "SR", Optional ByVal importo As String = "100", Optional ByVal rimborso As String = ";;") As String
        Return data & ";1;" & numero & ";" & data & ";NO;" & operazione & ";" & cf & ";" & spesa & ";;" & importo & ";" & rimborso
    End Function

    <Fact>
    Public Sub GeneraFileEsempioSostituisceIlFileConLeIntestazioni()
        Avvia()
        NuovaAzienda()
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
        ' A file with other content already exists, so the program asks before overwriting it. The
        ' answers are OK to a first empty message, Yes to the overwrite question, and OK to
        ' "Creazione terminata".
        IO.File.WriteAllText(cartella & "/DocumentoSpesa.csv", "vecchio" & vbLf)
        Using f As New frmImportCSV, d As New Dialoghi("OK", "Yes", "OK")
            f.Show()
            f.FolderBrowserDialogCSV.SelectedPath = cartella
            f.cmdGeneraFileEsempio.PerformClick()
            Assert.Equal({"", "Il file " & cartella & "\DocumentoSpesa.csv esiste già, vuoi sovrascriverlo?", "Creazione terminata"}, d.Messaggi)
        End Using
        Assert.Equal({INTESTAZIONE}, IO.File.ReadAllLines(cartella & "/DocumentoSpesa.csv"))
    End Sub

    <Fact>
    Public Sub ImportaNuoviRimborsiAnomalieESaltaGliInviati()
        Avvia()
        NuovaAzienda()
        ' F0 of 01/02/2024 is already sent.
        Base.Execute("INSERT INTO documentoSpesa (CODICEAZ, INVIATO, ANOMALIA) VALUES (" & CodAnaAzienda & ", -1, 'inviato')")
        ' The header number of F0, used later to show the import neither changed it nor gave it
        ' expenses.
        Dim inviato = Valore("SELECT MAX(Ntestata) FROM documentoSpesa")
        Base.Execute("INSERT INTO idDocumentoFiscale (CODICEAZ, NTESTATASPESA, dataEmissione) VALUES (" & CodAnaAzienda & ", " & inviato & ", #02/01/2024#)")
        Base.Execute("INSERT INTO NumDOcumentoFiscale (CODICEAZ, NTESTATASPESA, dispositivo, NumDocumento) VALUES (" & CodAnaAzienda & ", " & inviato & ", 1, 'F0')")
        ' The log file opens through xdg-open: a recorder is the default application of text files.
        Dim xdg = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
        IO.Directory.CreateDirectory(xdg & "/applications")
        ' The recorder appends the content of the opened file to "aperto", so the log's lines can
        ' be read from there.
        IO.File.WriteAllText(xdg & "/r.sh", "#!/bin/sh" & vbLf & "cat ""$1"" >> " & xdg & "/aperto" & vbLf)
        Process.Start("chmod", "+x " & xdg & "/r.sh").WaitForExit()
        IO.File.WriteAllText(xdg & "/applications/r.desktop", "[Desktop Entry]" & vbLf & "Type=Application" & vbLf & "Name=r" & vbLf & "Exec=" & xdg & "/r.sh %f" & vbLf)
        IO.File.WriteAllText(xdg & "/mimeapps.list", "[Default Applications]" & vbLf & "text/plain=r.desktop" & vbLf)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", xdg)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", xdg)
        Dim messaggi As List(Of String)
        Try
            messaggi = Importa({Riga("2024-03-01", "F1"),
                                Riga("2024-03-05", "F2", "R", rimborso:="2024-03-01;1;F1"),
                                Riga("2024-03-06", "F3", cf:="RSSMRA80A01H501X", spesa:="IC", importo:="-20"),
                                Riga("2024-03-07", "F4", "R", rimborso:="2024-03-07;1;F4"),
                                Riga("2024-02-01", "F0", importo:="10"),
                                Riga("2024-03-01", "F1", spesa:="AA", importo:="15")})
        Finally
            ' The variables are reset in Finally, so even a failed import leaves later tests with
            ' the normal defaults.
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Nothing)
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", Nothing)
        End Try
        Assert.Equal({"Import terminato con anomalie, verrà aperto un file di log", "Sono stati selezionati dei documenti già inviati, per importare documenti già inviati utilizzare la funzione Aggiornamento spese e selezionare 'Sblocca documenti già inviati'"}, messaggi)
        Dim f1 = Valore("SELECT Ntestata FROM DOCUMENTISENZASPESA WHERE NumDocumento='F1'")
        ' The two F1 rows share a number and a date, so they make one document with two expenses:
        ' SR 100.0 and AA 15.0.
        Assert.Equal("SR 100.0;AA 15.0", Valore("SELECT GROUP_CONCAT(tipoSpesa || ' ' || importo, ';') FROM Spesa WHERE Ntestataspesa=" & f1))
        Assert.Equal("F1 " & CF & " I 0", Valore("SELECT NumDocumento || ' ' || cfCittadino || ' ' || flagOperazione || ' ' || INVIATO FROM DOCUMENTISENZASPESA WHERE Ntestata=" & f1))
        ' cfCittadinoCRY holds the fiscal code encrypted with RSA. Decrypting with the test key
        ' and PKCS#1 v1.5 padping (fOAEP False) must give CF back.
        Dim chiave As New Xml.XmlDocument, rsa As New Security.Cryptography.RSACryptoServiceProvider
        chiave.Load(Radice & "/stubs/SistemaTS/SanitelCF.key.xml")
        rsa.FromXmlString(chiave.DocumentElement.OuterXml)
        Assert.Equal(CF, Text.Encoding.UTF8.GetString(rsa.Decrypt(Convert.FromBase64String(CStr(Valore("SELECT cfCittadinoCRY FROM documentoSpesa WHERE Ntestata=" & f1))), False)))
        ' F2's refund row points to F1: device 1, emitted 2024-03-01.
        Assert.Equal("F2:F1 1 2024-03-01", Valore("SELECT d.NumDocumento || ':' || r.NUMDOCUMENTO || ' ' || r.DISPOSITIVO || ' ' || date(r.DATAEMISSIONE) FROM IDRIMBORSO r JOIN NumDOcumentoFiscale d ON d.NTESTATASPESA = r.NTESTATASPESA WHERE d.NumDocumento='F2'"))
        ' F3 collects both of its anomalies in one text, separated by a space. F4's text starts
        ' with a space.
        Assert.Equal("IL CF DEL CITTADINO RISULTA FORMALMENTE ERRATO NON SONO AMMESSI IMPORTI NEGATIVI", Valore("SELECT Anomalia FROM DOCUMENTISENZASPESA WHERE NumDocumento='F3'"))
        Assert.Equal(" NUMERO E DATA FATTURA DA RIMBORSARE UGUALI A NUMERO E DATA DOCUMENTO", Valore("SELECT Anomalia FROM DOCUMENTISENZASPESA WHERE NumDocumento='F4'"))
        ' F0 keeps its anomaly "inviato" and gets no expense, because it was already sent.
        Assert.Equal("inviato 0", Valore("SELECT ANOMALIA || ' ' || (SELECT COUNT(*) FROM Spesa WHERE Ntestataspesa=" & inviato & ") FROM documentoSpesa WHERE Ntestata=" & inviato))
        ' Waits up to 5 seconds until the recorded file ends with a newline, meaning the recorder
        ' has finished writing.
        For i = 1 To 50
            If IO.File.Exists(xdg & "/aperto") AndAlso IO.File.ReadAllText(xdg & "/aperto").EndsWith(vbLf) Then Exit For   ' written whole
            Threading.Thread.Sleep(100)
        Next
        Dim registro = IO.File.ReadAllLines(xdg & "/aperto")
        ' The log has four lines. The first is about F3's fiscal code and the third about F4's
        ' refund.
        Assert.Equal(4, registro.Length)
        Assert.StartsWith("IL CF DEL CITTADINO RISULTA FORMALMENTE ERRATO Nr. documento:F3", registro(0))
        Assert.Contains("NUMERO E DATA FATTURA DA RIMBORSARE UGUALI A NUMERO E DATA DOCUMENTO Nr. documento:F4", registro(2))

        ' Again without the header row and with "Sovrascrivi spese esistenti": F1's expenses are replaced; F5,
        ' paid in advance (TRUE), keeps its flag. The first log goes: a log named for the same second would
        ' read as this import's anomalies.
        For Each registroImport In IO.Directory.GetFiles(pathAllegati, "*.txt")
            IO.File.Delete(registroImport)
        Next
        ' This time there is no header and "Sovrascrivi" is on. F5's payment date comes before its
        ' emission date, which the theory shows is allowed only with advance payment (TRUE here).
        ' F1's old expenses are replaced by one IC 40.0, and F0 to F5 all exist.
        Assert.Equal({"Import terminato"}, Importa({Riga("2024-03-01", "F1", spesa:="IC", importo:="40"), "2024-03-10;1;F5;2024-03-08;TRUE;I;" & CF & ";SR;;50;;;"}, False, True))
        Assert.Equal("IC 40.0", Valore("SELECT GROUP_CONCAT(tipoSpesa || ' ' || importo, ';') FROM Spesa WHERE Ntestataspesa=" & f1))
        Assert.Equal("F0 F1 F2 F3 F4 F5", Valore("SELECT GROUP_CONCAT(NumDocumento, ' ') FROM DOCUMENTISENZASPESA"))
        Assert.Equal("1", Valore("SELECT flagPagamentoAnticipato FROM DOCUMENTISENZASPESA WHERE NumDocumento='F5'"))
    End Sub

    ''' <summary>A good row, then the bad one (line 3 of the file): the checking pass stops there and writes nothing.</summary>
    <Theory>
    <InlineData(";1;F2;2024-03-02;NO;I;" & CF & ";SR;;10;;;", "Campo obbligatorio riga 3 colonna 1")>
    <InlineData("2024-13-45;1;F2;2024-03-02;NO;I;" & CF & ";SR;;10;;;", "Data emissione errata riga 3")>
    <InlineData("2025-03-02;1;F2;2025-03-02;NO;I;" & CF & ";SR;;10;;;", "Anno non gestito, la data del documento può essere solo dell'anno 2024")>
    <InlineData("2024-03-02;A;F2;2024-03-02;NO;I;" & CF & ";SR;;10;;;", "Numero dispositivo errato riga 3")>
    <InlineData("2024-03-02;1;F2;ieri;NO;I;" & CF & ";SR;;10;;;", "Data pagamento errata riga 3")>
    <InlineData("2024-03-02;1;F2;2024-03-02;FORSE;I;" & CF & ";SR;;10;;;", "Pagamento anticipato non corretto riga 3")>
    <InlineData("2024-03-02;1;F2;2024-03-02;NO;X;" & CF & ";SR;;10;;;", "Operazione non corretta riga 3")>
    <InlineData("2024-03-02;1;F2;2024-03-01;NO;I;" & CF & ";SR;;10;;;", "La data di pagamento può essere inferiore alla data di emissione solo in caso di pagamento anticipato riga 3")>
    <InlineData("2023-12-30;1;F2;2023-12-31;NO;I;" & CF & ";SR;;10;;;", "La data di pagamento non può essere inferiore alla data 01/01/2024  riga 3")>
    <InlineData("2024-12-30;1;F2;2025-01-02;NO;I;" & CF & ";SR;;10;;;", "L'anno della data di pagamento non può essere diverso dall'anno 2024  riga 3")>
    <InlineData("2013-12-30;1;F2;2024-01-02;SI;I;" & CF & ";SR;;10;;;", "La data emissione non può essere inferiore alla data 01/01/2014 riga 3")>
    <InlineData("2024-03-02;1;F2;2024-03-02;NO;I;" & CF & ";sr;;10;;;", "Spesa non ricunoscuita riga 3")>
    <InlineData("2024-03-02;1;F2;2024-03-02;NO;I;" & CF & ";TK;;10;;;", "Tipologia non ammessa, per Medico utilizzare SR, IC, AA")>
    <InlineData("2024-03-02;1;F2;2024-03-02;NO;I;" & CF & ";SR;;dieci;;;", "Importo errato riga 3")>
    <InlineData("2024-03-02;1;F2;2024-03-02;NO;I;" & CF & ";SR;1;10;;;", "Il campo vale:")>
    <InlineData("2024-03-02;1;F2;2024-03-02;NO;R;" & CF & ";SR;;10;;;", "Data rimborso non valida riga 3")>
    <InlineData("2024-03-02;1;F2;2024-03-02;NO;R;" & CF & ";SR;;10;2024-03-01;B;F1", "Nr dispositivo rimborso non valido riga 3")>
    <InlineData("2024-03-02;1;F2;2024-03-02;NO;R;" & CF & ";SR;;10;2024-03-01;1;", "Nr documento rimborso non valido riga 3")>
    Public Sub IlControlloSiFermaAllaPrimaRigaErrata(ByVal errata As String, ByVal messaggio As String)
        Avvia()
        NuovaAzienda()
        Dim messaggi = Importa({Riga("2024-03-01", "F1"), errata})
        Assert.StartsWith(messaggio, Assert.Single(messaggi))
        Assert.Null(Valore("SELECT Ntestata FROM documentoSpesa"))
    End Sub

    <Fact>
    Public Sub UnFileSenzaRigheEVuoto()
        Avvia()
        NuovaAzienda()
        ' Importa writes the header by default, so a file holding only the header counts as empty.
        Assert.Equal({"Il file é vuoto"}, Importa({}))
    End Sub

End Class

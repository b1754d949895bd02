''' <summary>
''' Import from the suite's other programs (frmElencoFattureParcellazione, Gestionale, Abaco) and the
''' article mapping (frmRaccordoParcellazione), on the stand-in database stubs/AltriProgrammi/Fatture.sql.
''' </summary>
Public Class ImportazioniTests

    ''' <summary>
    ''' The message shown when an import ends with anomalies and opens its log file.
    ''' </summary>
    Private Const Log As String = "Import terminato con anomalie, verrà aperto un file di log"

    Public Sub New()
        ' xUnit makes a new instance for each test, so every test runs in Italian culture. The
        ' program's dates then read day/month/year, for example "18/04/2024" in the log.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
    End Sub

    ''' <summary>The other program's database made from the stand-in schema and saved as its connection.</summary>
    Private Shared Function AltroProgramma(programma As String) As ADODB.Connection
        ' Builds a new database in a temp file from the SQL schema using the sqlite3 command under
        ' bash. It then saves the path as that program's connection setting and returns an open
        ' connection to it.
        Dim db = IO.Path.Combine(IO.Path.GetTempPath(), programma & Guid.NewGuid().ToString("N") & ".mdb")
        ' UseShellExecute False runs bash directly, and bash -c performs the input redirect.
        Dim p = Process.Start(New ProcessStartInfo("bash", "-c ""sqlite3 '" & db & "' < '" & Radice & "/stubs/AltriProgrammi/Fatture.sql'""") With {.UseShellExecute = False})
        p.WaitForExit()
        SaveSetting(programma, "Costanti", "Connessione", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & db)
        AltroProgramma = New ADODB.Connection
        AltroProgramma.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & db)
    End Function

    Private Shared Function Leggi(db As ADODB.Connection, sql As String) As Object
        Dim rs As New ADODB.Recordset
        rs.Open(sql, db, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        ' The first field of the first row, or Nothing when the query returns no rows.
        Leggi = If(rs.EOF, Nothing, rs.Fields(0).Value)
        rs.Close()
    End Function

    ''' <summary>The Parcellazione list of a fresh company of partita IVA 01234567890, shown.</summary>
    Private Shared Function Elenco(ByRef altro As ADODB.Connection) As frmElencoFattureParcellazione
        Avvia()
        NuovaAzienda()
        ' altro is returned ByRef so the test can change the other program's data after the list
        ' is shown.
        altro = AltroProgramma("Parcellazione")
        Elenco = New frmElencoFattureParcellazione
        Elenco.Show()
    End Function

    ''' <summary>Checks the rows of the invoice list, imports them and returns the messages shown.</summary>
    Private Shared Function Importa(f As frmElencoFattureParcellazione, ParamArray righe() As Integer) As String()
        ' Clears the selection first, so only the given row handles are imported.
        f.gvFatture.ClearSelection()
        For Each r In righe
            f.gvFatture.SelectRow(r)
        Next
        Using d As New Dialoghi()
            f.cmdImporta.PerformClick()
            Return d.Messaggi.ToArray()
        End Using
    End Function

    ''' <summary>
    ''' The program opens its log through xdg-open: text files open with a command doing nothing, in
    ''' place of the machine's editor (mimeapps.list of XDG_CONFIG_HOME, applications of XDG_DATA_HOME), until the test ends.
    ''' </summary>
    Private Shared Sub ApriTestiSenzaEditor()
        ' The "nulla" entry runs true, which ignores the file and exits. The variables stay set
        ' until the test clears them itself.
        Dim xdg = IO.Path.Combine(IO.Path.GetTempPath(), "xdg" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(xdg & "/applications")
        IO.File.WriteAllText(xdg & "/mimeapps.list", "[Default Applications]" & vbLf & "text/plain=nulla.desktop" & vbLf)
        IO.File.WriteAllText(xdg & "/applications/nulla.desktop", "[Desktop Entry]" & vbLf & "Type=Application" & vbLf & "Name=nulla" & vbLf & "Exec=true %f" & vbLf)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", xdg)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", xdg)
    End Sub

    Private Shared Function Documenti(numero As String) As Integer
        ' Counts expense rows, not documents: DOCUMENTICONSPESA has one row per expense of a
        ' number in the current company.
        Return CInt(Valore("SELECT COUNT(*) FROM DOCUMENTICONSPESA WHERE CODICEAZ=" & CodAnaAzienda & " AND NumDocumento='" & numero & "'"))
    End Function

    <Fact>
    Public Sub ImportaLeFattureScelteComeDocumenti()
        Dim altro As ADODB.Connection = Nothing
        Dim f = Elenco(altro)
        Assert.Equal(3, f.gvFatture.RowCount)   ' the invoices of 2024, not the one of 2023
        ' Rows 0 and 1 are the invoices 2/2024 and 1/2024. 3/2024, in row 2, is left out.
        Assert.Equal({"Import terminato"}, Importa(f, 0, 1))
        f.Close()

        Dim n = Valore("SELECT Ntestata FROM DOCUMENTISENZASPESA WHERE NumDocumento='2/2024' AND CODICEAZ=" & CodAnaAzienda)
        Assert.Equal(#3/5/2024#, Valore("SELECT dataEmissione FROM DOCUMENTISENZASPESA WHERE Ntestata=" & n))
        Assert.Equal(#3/20/2024#, Valore("SELECT dataPagamento FROM DOCUMENTISENZASPESA WHERE Ntestata=" & n))
        Assert.Equal("VRDGPP75C15F205S", Valore("SELECT cfCittadino FROM DOCUMENTISENZASPESA WHERE Ntestata=" & n))
        Assert.Equal("I", Valore("SELECT flagOperazione FROM DOCUMENTISENZASPESA WHERE Ntestata=" & n))
        Assert.Equal("", Valore("SELECT ANOMALIA FROM DOCUMENTISENZASPESA WHERE Ntestata=" & n))
        Assert.Equal(1L, Valore("SELECT dispositivo FROM DOCUMENTISENZASPESA WHERE Ntestata=" & n))
        Assert.Equal(2, Documenti("2/2024"))    ' one expense per invoice line, with its article's type
        Assert.Equal(110.0, Valore("SELECT SUM(importo) FROM SPESA WHERE tipoSpesa='SR' AND Ntestataspesa=" & n))
        Assert.Equal(1, Documenti("1/2024"))
        Assert.Equal(0, Documenti("3/2024"))
    End Sub

    <Fact>
    Public Sub UnaFatturaGiaImportataSostituisceLeSpeseQuellaInviataRestaESiSegnala()
        Dim altro As ADODB.Connection = Nothing
        Dim f = Elenco(altro)
        Importa(f, 0, 1)
        ' Marks 1/2024 as sent with a protocol and sets both invoices' line amounts to 100.
        ' Importing again replaces 2/2024's two expenses (200 in all), while 1/2024 keeps its old
        ' 120 and the program reports the sent document.
        Base.Execute("UPDATE documentoSpesa SET INVIATO=-1, PROTOCOLLO='P1' WHERE Ntestata=(SELECT NTESTATASPESA FROM NumDOcumentoFiscale WHERE NumDocumento='1/2024')")
        altro.Execute("UPDATE RIGHEFATTURA SET IMPORTO=100 WHERE NFATTURA IN (1, 2)")

        Dim messaggi = Importa(f, 0, 1)
        f.Close()
        Assert.Equal("Import terminato", messaggi(0))
        Assert.StartsWith("Sono stati selezionati dei documenti già inviati", messaggi(1))
        Assert.Equal(2, Documenti("2/2024"))
        Assert.Equal(200.0, Valore("SELECT SUM(importo) FROM DOCUMENTICONSPESA WHERE NumDocumento='2/2024'"))
        Assert.Equal(120.0, Valore("SELECT SUM(importo) FROM DOCUMENTICONSPESA WHERE NumDocumento='1/2024'"))
    End Sub

    <Fact>
    Public Sub UnaFatturaConArticoloSenzaTipoSpesaONonAmmessoNonSiImportaESiRegistra()
        Dim altro As ADODB.Connection = Nothing
        Dim f = Elenco(altro)
        ApriTestiSenzaEditor()
        ' Row 2 is 3/2024, whose article ECO first has no expense type and then has FC. Both times
        ' nothing is imported and the log is opened.
        Assert.Equal({Log}, Importa(f, 2))
        Assert.Equal(0, Documenti("3/2024"))
        altro.Execute("UPDATE ARTICOLI SET TIPOSPESA='FC' WHERE CODICEART='ECO'")   ' not for a Medico
        Assert.Equal({Log}, Importa(f, 2))
        f.Close()
        ' The xdg variables are reset before the assertions, so a failure leaves no override
        ' behind.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Nothing)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Nothing)
        Assert.Equal(0, Documenti("3/2024"))
        ' Joins every ImportFatture log in the attachments folder, because each import writes its
        ' own file.
        Dim testo = String.Join("", IO.Directory.GetFiles(pathAllegati, "ImportFatture*.txt").Select(Function(x) IO.File.ReadAllText(x)))
        Assert.Contains("ARTICOLO ECO SENZA TIPO SPESA, IMPOSTARLO NEL RACCORDO PRESTAZIONI Nr. documento:3/2024, data emissione:18/04/2024", testo)
        Assert.Contains("Tipologia non ammessa, per Medico utilizzare SR, IC, AA, ARTICOLO ECO DI TIPO FC Nr. documento:3/2024", testo)
    End Sub

    <Fact>
    Public Sub IlRaccordoSalvaIlTipoSpesaDegliArticoliSelezionati()
        Dim altro As ADODB.Connection = Nothing
        Dim f = Elenco(altro)
        Dim articoli As Integer
        Dim raccordo As Action(Of Form) =
            Sub(r)
                Dim fr = DirectCast(r, frmRaccordoParcellazione)
                articoli = fr.gvSpeseD.RowCount
                fr.gvSpeseD.ClearSelection()
                For i = 0 To fr.gvSpeseD.RowCount - 1
                    Dim riga = DirectCast(fr.gvSpeseD.GetRow(i), DataRowView)
                    ' Only selected rows are saved. ECO is set to SR and selected, so it is saved.
                    ' CERT is set to AA but not selected, so it keeps SR. VIS is cleared and
                    ' selected, so it is saved empty.
                    If riga("Codice") = "ECO" Then riga("tipoSpesa") = fr.cmbTipoSpesa.Items(8) : fr.gvSpeseD.SelectRow(i)   ' SR - ...
                    If riga("Codice") = "CERT" Then riga("tipoSpesa") = fr.cmbTipoSpesa.Items(12)   ' AA, not selected
                    If riga("Codice") = "VIS" Then riga("tipoSpesa") = "" : fr.gvSpeseD.SelectRow(i)
                Next
                fr.cmdSalvaEsci.PerformClick()
            End Sub
        Using d As New Dialoghi(raccordo)
            f.cmdRaccordo.PerformClick()
        End Using
        f.Close()
        Assert.Equal(3, articoli)
        Assert.Equal("SR", Leggi(altro, "SELECT TIPOSPESA FROM ARTICOLI WHERE CODICEART='ECO'"))
        Assert.Equal("SR", Leggi(altro, "SELECT TIPOSPESA FROM ARTICOLI WHERE CODICEART='CERT'"))
        Assert.Equal("", Leggi(altro, "SELECT TIPOSPESA FROM ARTICOLI WHERE CODICEART='VIS'"))

        ' Articles that cannot be read are reported and the mapping stays usable.
        altro.Execute("DROP TABLE ARTICOLI")
        ' With ARTICOLI dropped, loading the articles opens frmGestioneErrore, and the mapping
        ' form stays enabled.
        Using r As New frmRaccordoParcellazione, d As New Dialoghi()
            r.SetCodAnaAziendaMAG(1, GetSetting("Parcellazione", "Costanti", "Connessione"), "", "Raccordo")
            Assert.Equal({"frmGestioneErrore"}, d.Messaggi)
            Assert.True(r.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub OgniProgrammaApreLaSuaConnessioneETrovaLAziendaPerPartitaIva()
        Avvia()
        NuovaAzienda()
        Dim abaco = AltroProgramma("AbacoUI")
        For Each t In {"AZIENDE", "ARTICOLI", "FATTURE"}
            ' Setting CODICEAZ to 'A01' in all three tables keeps Abaco's company, articles and
            ' invoices linked through the text code.
            abaco.Execute("UPDATE " & t & " SET CODICEAZ='A01'")   ' AbacoUI's company codes are text
        Next
        ' Giving Gestionale's company another partita IVA means the new company is not found
        ' there.
        AltroProgramma("Gestionale").Execute("UPDATE AZIENDE SET PIVA='99999999999'")

        Dim articoli As Integer
        Dim conta As Action(Of Form) =
            Sub(r)
                articoli = DirectCast(r, frmRaccordoParcellazione).gvSpeseD.RowCount
                r.Close()
            End Sub
        Using d As New Dialoghi(conta)
            Dim a As New frmElencoFattureAbaco
            a.Show()
            Assert.Equal(3, a.gvFatture.RowCount)
            a.cmdRaccordo.PerformClick()
            a.Close()
        End Using
        Assert.Equal(3, articoli)

        ' The Gestionale list answers the "not found" message with OK and shows no invoices.
        Using d As New Dialoghi("OK")
            Dim g As New frmElencoFattureGestionale
            g.Show()
            Assert.Equal({"L'azienda con partita IVA 01234567890 non è presente in Gestionale"}, d.Messaggi)
            Assert.Equal(0, g.gvFatture.RowCount)
            g.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ImportaAbilitaGestionaleEdEnterpriseSulleLoroConnessioniEApronoLeFatture()
        Avvia()
        NuovaAzienda()
        SaveSetting("Gestionale", "Costanti", "Connessione", "")
        SaveSetting("AbacoUI", "Costanti", "Connessione", "")
        Using i As New frmImportIniziale
            i.Show()
            ' With both connections empty, both import buttons are disabled.
            Assert.False(i.cmbImportMAG.Enabled OrElse i.cmbImportMAA.Enabled)
        End Using
        AltroProgramma("Gestionale")
        AltroProgramma("AbacoUI")
        Dim elenchi As New List(Of String)
        Dim conta As Action(Of Form) = Sub(f)
            ' DirectCast works only because both list forms are, or inherit from,
            ' frmElencoFattureParcellazione. Each list is recorded with its row count and closed.
            elenchi.Add(f.GetType().Name & " " & DirectCast(f, frmElencoFattureParcellazione).gvFatture.RowCount)
            f.Close()
        End Sub
        Using i As New frmImportIniziale, d As New Dialoghi(conta, conta)
            i.Show()
            i.cmbImportMAG.PerformClick()
            i.cmbImportMAA.PerformClick()
        End Using
        Assert.Equal({"frmElencoFattureGestionale 3", "frmElencoFattureAbaco 3"}, elenchi)
    End Sub

End Class

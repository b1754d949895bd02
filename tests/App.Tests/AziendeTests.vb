''' <summary>
''' The company list (frmInputAzienda) and what it opens. The list is shown, never closed: closing it
''' ends the process.
''' </summary>
Public Class AziendeTests

    ''' <summary>
    ''' Both values pass the program's checks: the CodiceFiscale and PartitaIVA theories below
    ''' expect True for them, and they reject variants of them with a different last character.
    ''' </summary>
    Private Const CF As String = "RSSMRA80A01H501U"
    Private Const PIVA As String = "12345678903"

    ''' <summary>
    ''' Returns the list already shown, so its load code has filled the grid. Callers dispose it
    ''' through Using rather than closing it.
    ''' </summary>
    Private Shared Function Lista() As frmInputAzienda
        Lista = New frmInputAzienda
        Lista.Show()
    End Function

    ''' <summary>Runs a form's private handler of a link or grid event.</summary>
    Private Shared Sub Evento(ByVal f As Form, ByVal gestore As String)
        ' Handlers are non-public instance methods taking (sender, e). Both arguments are passed
        ' as Nothing, so this works only for handlers that do not read them. An unknown name makes
        ' GetMethod return Nothing, and the Invoke call then throws.
        f.GetType().GetMethod(gestore, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, Nothing})
    End Sub

    ''' <summary>A company as the program saves it (its text fields empty, not null).</summary>
    Private Shared Function Azienda(ByVal nome As String) As Integer
        ' Every code and credential field is written as an empty string and ELIMINATA is left to
        ' its column default. The list test relies on that default keeping the company visible
        ' until it is set to -1.
        Base.Execute("INSERT INTO PROPRIETARIO (DENOMINAZIONE, cfProprietario, pIva, codiceRegione, codiceAsl, codiceSSA, USERNAME, PASSWORD, PIN) VALUES ('" & nome & "', '" & CF & "', '" & PIVA & "', '', '', '', '', '', '')")
        ' The new code is read back as the highest CODICEAZ. This holds as long as codes grow with
        ' each insert and nothing else writes between the two statements.
        Return CInt(Valore("SELECT MAX(CODICEAZ) FROM PROPRIETARIO"))
    End Function

    ''' <summary>Answers frmProprietario: fills it, presses its save button, closes it if it stays open.</summary>
    Private Shared Function Scheda(ByVal compila As Action(Of frmProprietario)) As Action(Of Form)
        ' The returned handler gets the window Dialoghi intercepts. It assumes that window is a
        ' frmProprietario, so DirectCast throws for any other form.
        Return Sub(f)
            compila(DirectCast(f, frmProprietario))
            DirectCast(f, frmProprietario).cmdCambioAzienda.PerformClick()
            ' Pressing save may already have closed and disposed the card. The check avoids a
            ' second close, and otherwise closes the card so the code that opened it can go on.
            If Not f.IsDisposed Then f.Close()
        End Sub
    End Function

    ''' <summary>Waits up to 10 s for what a started process does.</summary>
    Private Shared Sub Attendi(ByVal fatto As Func(Of Boolean))
        ' 100 tries 100 ms apart make the 10 s. On timeout it returns silently, and the caller's
        ' assertion then reports the failure.
        For i = 1 To 100
            If fatto() Then Return
            Threading.Thread.Sleep(100)
        Next
    End Sub

    ''' <summary>
    ''' Reverses the program's encryption with the private key kept in the test stubs. The stored
    ''' text is Base64 of RSA with PKCS#1 v1.5 padding (Decrypt's False argument), and the plain
    ''' bytes are UTF-8.
    ''' </summary>
    Private Shared Function Decifra(ByVal cifrato As String) As String
        Dim chiave As New Xml.XmlDocument
        chiave.Load(Radice & "/stubs/SistemaTS/SanitelCF.key.xml")
        Dim rsa As New Security.Cryptography.RSACryptoServiceProvider
        rsa.FromXmlString(chiave.DocumentElement.OuterXml)
        Return Text.Encoding.UTF8.GetString(rsa.Decrypt(Convert.FromBase64String(cifrato), False))
    End Function

    <Fact>
    Public Sub ListaDelleAziendeNonEliminatePerNome()
        Avvia()
        Using l = Lista()
            ' An empty table gives no rows, and the three buttons that act on a selected company
            ' stay disabled.
            Assert.Equal(0, l.rptcLista.RowCount)
            Assert.False(l.cmdModifica.Enabled OrElse l.cmdEliminaAzienda.Enabled OrElse l.cmdGestioneFattureElettroniche.Enabled)
        End Using
        ' Three companies, one of them then marked deleted, so the list's filter and its order are
        ' both checked.
        Azienda("Studio Verdi") : Azienda("Farmacia Bianchi") : Azienda("Ottica Rossi")
        Base.Execute("UPDATE PROPRIETARIO SET ELIMINATA=-1 WHERE DENOMINAZIONE='Ottica Rossi'")
        Using l = Lista()
            Assert.Equal("Sistema tessera sanitaria 2024", l.Text)
            ' Column 1 holds the name. Rows come sorted by name, and the company with ELIMINATA=-1
            ' is left out.
            Assert.Equal({"Farmacia Bianchi", "Studio Verdi"}, l.rptcLista.GetRows().Select(Function(r) CStr(r.Cells(1).Value)))
            Assert.True(l.cmdModifica.Enabled AndAlso l.cmdEliminaAzienda.Enabled AndAlso l.cmdGestioneFattureElettroniche.Enabled)
        End Using
        ' A list that cannot be read is reported and the form stays usable.
        Base.Execute("DROP TABLE PROPRIETARIO")
        ' Dialoghi is created before the list so it catches the error window the load opens. The
        ' only recorded message is that window's form name.
        Using d As New Dialoghi(), l = Lista()
            Assert.Equal({"frmGestioneErrore"}, d.Messaggi)
            Assert.True(l.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub NuovaAziendaConIlCodiceFiscaleCifrato()
        Avvia()
        Dim compila = Sub(p As frmProprietario)
            p.txtDenomazione.Text = "Studio Rossi"
            p.txtCF.Text = CF
            p.txtPIVA.Text = PIVA
        End Sub
        ' Dialoghi answers the frmProprietario opened by the new-company button with the Scheda
        ' handler, which fills and saves it.
        Using l = Lista(), d As New Dialoghi(Scheda(compila))
            l.cmdCreaNuova.PerformClick()
            ' The list, reloaded after the save, has the new company in its current row.
            Assert.Equal("Studio Rossi", l.rptcLista.GetRow().Cells(1).Value)
        End Using
        ' The encrypted column must decrypt, with the stub key, to the same fiscal code typed in
        ' the card.
        Assert.Equal(CF, Decifra(CStr(Valore("SELECT cfProprietarioCRY FROM PROPRIETARIO WHERE DENOMINAZIONE='Studio Rossi'"))))
    End Sub

    <Fact>
    Public Sub SenzaLicenzaMultiaziendaUnaSolaAzienda()
        Avvia()
        ' One company already exists, so any further company is refused under this licence.
        Azienda("Studio Verdi")
        Dim testo As String = ""
        ' The message is copied out before the licence form is closed, because the assertions run
        ' after the Using block.
        Dim leggi As Action(Of Form) = Sub(f)
            testo = DirectCast(f, frmLicenza).txtMessaggio.Text
            f.Close()
        End Sub
        Using l = Lista(), d As New Dialoghi(leggi)
            l.cmdCreaNuova.PerformClick()
        End Using
        Assert.Equal("Versione licenza mono aziendale impossibile creare una nuova azienda.", testo)
        ' The count stays at the single company inserted above, so nothing was added.
        Assert.Equal(1L, CLng(Valore("SELECT COUNT(*) FROM PROPRIETARIO")))
    End Sub

    <Fact>
    Public Sub ModificaCaricaLaSchedaEPortaLaPartitaIVASuiDocumenti()
        Avvia()
        Azienda("Farmacia Bianchi")
        Dim cod = Azienda("Studio Verdi")
        ' A fiscal document that carries the company's current VAT number, to show that the change
        ' spreads to it.
        Base.Execute("INSERT INTO idDocumentoFiscale (CODICEAZ, NTESTATASPESA, pIva) VALUES (" & cod & ", 1, '" & PIVA & "')")
        Dim caricata As String = ""
        Dim cambia = Sub(p As frmProprietario)
            caricata = p.txtDenomazione.Text
            p.txtPIVA.Text = "01234567897"
        End Sub
        Using l = Lista(), d As New Dialoghi(Scheda(cambia))
            ' Row 1 is Studio Verdi, because the list sorts Farmacia Bianchi first.
            l.rptcLista.Row = 1
            Evento(l, "rptcLista_RowDoubleClick")
            ' After the save and reload, the selection stays on the edited company.
            Assert.Equal(1, l.rptcLista.Row)
        End Using
        Assert.Equal("Studio Verdi", caricata)
        ' Saving the card also rewrote pIva on that company's fiscal documents.
        Assert.Equal("01234567897", Valore("SELECT pIva FROM idDocumentoFiscale WHERE CODICEAZ=" & cod))
    End Sub

    ''' <summary>The saved option (here ente) wins over the default option of the saved type.</summary>
    <Fact>
    Public Sub LaSchedaRiapreLEnteComeEnte()
        Avvia()
        ' Saved as Farmacia/Struttura with ENTE=-1 and region, ASL and SSA codes filled, so saving
        ' raises no missing-field message.
        Base.Execute("INSERT INTO PROPRIETARIO (DENOMINAZIONE, cfProprietario, cfProprietarioTitolare, pIva, codiceRegione, codiceAsl, codiceSSA, USERNAME, PASSWORD, PIN, TIPOLOGIA, ENTE) VALUES ('ASL', '" & CF & "', '" & CF & "', '" & PIVA & "', '030', '210', '000111', '', '', '', 'Farmacia/Struttura', -1)")
        ' frmProprietario loads the company whose code is in CodAnaAzienda.
        CodAnaAzienda = CInt(Valore("SELECT MAX(CODICEAZ) FROM PROPRIETARIO"))
        Using p As New frmProprietario, d As New Dialoghi()
            p.Show()
            Assert.True(p.optTipoR.Checked)
            p.cmdCambioAzienda.PerformClick()
            Assert.Empty(d.Messaggi)
        End Using
        ' After saving, ENTE is still -1 and codiceRegione is still 030.
        Assert.Equal("-1 030", Valore("SELECT ENTE || ' ' || codiceRegione FROM PROPRIETARIO"))
    End Sub

    <Theory>
    <InlineData("Farmacia/Struttura", CF, PIVA, "", "OK", "Campo obbligatorio", False)>
    <InlineData("Medico", "", PIVA, "", "OK", "Campo obbligatorio", False)>
    <InlineData("Medico", "RSSMRA80A01H501X", PIVA, "", "No", "Codice fiscale Medico errato, vuoi continuare?", False)>
    <InlineData("Medico", "RSSMRA80A01H501X", PIVA, "", "Yes", "Codice fiscale Medico errato, vuoi continuare?", True)>
    <InlineData("Medico", CF, "12345678900", "", "No", "Partita IVA errata, vuoi continuare?", False)>
    <InlineData("Medico", CF, PIVA, CF, "OK", "Campo SEDE obbligatorio", False)>
    Public Sub ControlloDatiChiedeOFerma(tipo As String, cf As String, piva As String, intermediario As String, risposta As String, messaggio As String, salvata As Boolean)
        Avvia()
        ' A code of 0 opens the card with no company loaded.
        CodAnaAzienda = 0
        ' The single answer goes to the one question each case raises, and its text is recorded.
        ' In the cases, Farmacia/Struttura without region codes and an intermediary without SEDE
        ' stop the save, and only a Yes to a wrong CF lets it through.
        Using p As New frmProprietario, d As New Dialoghi(risposta)
            p.Show()
            p.cmbTipo.Text = tipo
            p.txtDenomazione.Text = "Studio"
            p.txtCF.Text = cf
            p.txtPIVA.Text = piva
            p.txtOpzionale1.Text = intermediario
            p.cmdCambioAzienda.PerformClick()
            Assert.Equal({messaggio}, d.Messaggi)
        End Using
        ' The table starts empty, so any DENOMINAZIONE means the card saved.
        Assert.Equal(salvata, Valore("SELECT DENOMINAZIONE FROM PROPRIETARIO") IsNot Nothing)
    End Sub

    <Theory>
    <InlineData(CF, True)>
    <InlineData("rssmra80a01h501u", True)>
    <InlineData("RSSMRA80A01H501X", False)>
    <InlineData("RSSMRA80A01H501", False)>
    Public Sub CodiceFiscale(cf As String, valido As Boolean)
        ' Lower case is accepted. A different last character or a 15-character code is rejected.
        Assert.Equal(valido, CheckCodFiscale(cf))
    End Sub

    <Theory>
    <InlineData(PIVA, "IT", True)>
    <InlineData("12345678900", "IT", False)>
    <InlineData("1234567890", "", False)>
    <InlineData("00000000000", "IT", False)>
    <InlineData("123456789", "DE", True)>
    <InlineData("12345678", "DE", False)>
    Public Sub PartitaIVA(piva As String, stato As String, valida As Boolean)
        ' Italian numbers pass only with the right final digit, and all zeros fail. For DE, 9
        ' digits pass and 8 fail. 10 digits with an empty country fail.
        Assert.Equal(valida, CheckPartitaIVA(piva, stato))
    End Sub

    <Fact>
    Public Sub IlCodiceRegioneSiScegliDaRegioni()
        Avvia()
        CodAnaAzienda = 0
        Dim scegli As Action(Of Form) = Sub(f)
            ' Selecting grid row 2 and confirming must put that row's code, 030, in the region
            ' box.
            DirectCast(f, frmRegioni).gvSpese.SelectRow(2)
            DirectCast(f, frmRegioni).cmdOk.PerformClick()
        End Sub
        Using p As New frmProprietario, d As New Dialoghi(scegli)
            p.Show()
            p.cmbTipo.Text = "Farmacia/Struttura"
            ' The region box holds exactly one child Button, which opens frmRegioni. Single throws
            ' if there is not exactly one.
            p.txtCodiceRegione.Controls.OfType(Of Button)().Single().PerformClick()
            Assert.Equal("030", p.txtCodiceRegione.Text)
        End Using
    End Sub

    <Fact>
    Public Sub EliminaDopoLaConfermaSegnaLAziendaEliminata()
        Avvia()
        ' Farmacia Bianchi sorts first, so it is the company selected when the list opens and the
        ' one Elimina targets.
        Dim cod = Azienda("Farmacia Bianchi")
        Azienda("Studio Verdi")
        Using l = Lista(), d As New Dialoghi("Yes")
            l.cmdEliminaAzienda.PerformClick()
            Assert.Equal({"Confermi l'eliminazione dell'azienda Farmacia Bianchi?"}, d.Messaggi)
            Assert.Equal({"Studio Verdi"}, l.rptcLista.GetRows().Select(Function(r) CStr(r.Cells(1).Value)))
        End Using
        ' The delete is logical: the row stays in the table, with ELIMINATA set to -1.
        Assert.Equal(-1L, CLng(Valore("SELECT ELIMINATA FROM PROPRIETARIO WHERE CODICEAZ=" & cod)))
    End Sub

    <Fact>
    Public Sub DocumentiApreLElencoDellAziendaScelta()
        Avvia()
        Azienda("Farmacia Bianchi")
        Dim cod = Azienda("Studio Verdi")
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Using l = Lista()
            l.rptcLista.Row = 1
            l.cmdGestioneFattureElettroniche.PerformClick()
            ' The documents list opens owned by the company list. Single fails if none, or more
            ' than one, is open.
            Dim elenco = Application.OpenForms.OfType(Of frmElenco)().Single(Function(f) f.Owner Is l)
            ' Opening it sets the shared current company code and VAT number from the selected
            ' row.
            Assert.Equal(cod, CodAnaAzienda)
            Assert.Equal(PIVA, PIVAProprietario)
            ' Hiding the list first shows that closing frmElenco makes it visible again.
            l.Hide()
            elenco.Close()
            Assert.True(l.Visible)
        End Using
        Threading.Thread.CurrentThread.CurrentCulture = cultura
    End Sub

    <Fact>
    Public Sub LinkEPdfSiApronoConXdgOpen()
        Avvia()
        Dim registro = IO.Path.GetTempFileName()
        ' BROWSER names a script that appends its first argument to the temp file, so each opened
        ' page or PDF leaves one line.
        IO.File.WriteAllText(registro & ".sh", "#!/bin/sh" & vbLf & "echo ""$1"" >> " & registro & vbLf)
        Process.Start("chmod", "+x " & registro & ".sh").WaitForExit()
        Environment.SetEnvironmentVariable("BROWSER", registro & ".sh")
        For Each pdf In {"DM31072018.pdf", "albiprofessionali.pdf"}
            ' The PDFs are copied next to the program, where the commands that open them look for
            ' them.
            IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, pdf), IO.Path.Combine(Application.StartupPath, pdf), True)
        Next
        Using l = Lista(), lic As New frmLicenza
            l.cmdHelp.PerformClick()
            l.cmdFaq.PerformClick()
            l.cmdNoteOnLine.PerformClick()
            l.UiContextMenu1.Strip.Items(0).PerformClick()
            l.UiContextMenu2.Strip.Items(2).PerformClick()
            Evento(lic, "LinkLabel1_LinkClicked")
        End Using
        ' Openings finish asynchronously, so the test waits for all six lines: four pages and two
        ' PDFs.
        Attendi(Function() IO.File.ReadAllLines(registro).Length = 6)
        Environment.SetEnvironmentVariable("BROWSER", Nothing)
        Dim sito = "https://www.zallafen.it/prodotti/tesserasanitaria/"
        ' Both sides are sorted because the openings may finish in any order.
        Assert.Equal({sito & "faq.aspx", sito & "listino.aspx", sito & "manuale.aspx", sito & "novitaversione.aspx",
                      Application.StartupPath & "/DM31072018.pdf", Application.StartupPath & "/albiprofessionali.pdf"}.OrderBy(Function(x) x), IO.File.ReadAllLines(registro).OrderBy(Function(x) x))
    End Sub

    ''' <summary>These links end the process: a second runner runs the one in AZIENDE_LINK.</summary>
    <Theory>
    <InlineData("lblSalvataggio_LinkClicked", "TS2024 BACKUP")>
    <InlineData("lblRipristino_LinkClicked", "TS2024 RIPRISTINO")>
    Public Sub SalvataggioERipristinoChiudono(link As String, richiesta As String)
        ' Set only in the child runner. There the test opens the list and fires the named link,
        ' which ends that process.
        Dim figlio = Environment.GetEnvironmentVariable("AZIENDE_LINK")
        If figlio IsNot Nothing Then
            Avvia()
            Using l = Lista(), d As New Dialoghi("Yes")
                Evento(l, figlio)
            End Using
            Return
        End If
        ' Log of the backup program copied next to the program. It is deleted first so only this
        ' run's request is read.
        Dim registro = IO.Path.Combine(Application.StartupPath, "ZallaFenBackup.log")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ZallaFenBackup.exe"), IO.Path.Combine(Application.StartupPath, "ZallaFenBackup.exe"), True)
        IO.File.Delete(registro)
        ' Runs this same test again in a separate mono process, because the link ends the process
        ' it runs in.
        Dim avvio As New ProcessStartInfo("mono", """" & Application.ExecutablePath & """ """ & GetType(AziendeTests).Assembly.Location & """ -noshadow -method App.Tests.AziendeTests.SalvataggioERipristinoChiudono") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        avvio.EnvironmentVariables("AZIENDE_LINK") = link
        Using runner = Process.Start(avvio)
            ' Output containing "Total:" would mean the child runner went on after the link
            ' instead of ending.
            Assert.DoesNotContain("Total:", runner.StandardOutput.ReadToEnd())
        End Using
        Attendi(Function() IO.File.Exists(registro))
        ' The backup program logs exactly one request, which is backup or restore depending on the
        ' link.
        Assert.Equal({richiesta}, IO.File.ReadAllLines(registro))
    End Sub

End Class

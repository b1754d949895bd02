''' <summary>The document list (frmElenco) of the chosen company and the screens it opens.</summary>
Public Class ElencoTests
    Implements IDisposable

    ' Closes what a test left open, but the company list: closing it ends the program.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The ToList copies the open-form list before any form is closed, because closing a form
        ' removes it from Application.OpenForms while the loop runs.
        For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) Not TypeOf x Is frmInputAzienda).ToList()
            f.Close()
        Next
    End Sub

    ''' <summary>
    ''' Adds one document for the current company across the four tables a document spans, all
    ''' linked by its header number, and returns that number so tests can look it up later. Each
    ''' document is marked sent (INVIATO -1) with operation 'I' and one SP expense of 10. emissione
    ''' goes between # delimiters, so it is month/day/year: "03/15/2024" is March 15. protocollo and
    ''' anomalia default to empty text.
    ''' </summary>
    Private Shared Function Documento(numero As String, emissione As String, Optional protocollo As String = "", Optional anomalia As String = "") As Long
        Base.Execute("INSERT INTO documentoSpesa (CODICEAZ, flagOperazione, INVIATO, PROTOCOLLO, ANOMALIA) VALUES (" & CodAnaAzienda & ", 'I', -1, '" & protocollo & "', '" & anomalia & "')")
        ' Reads back the number of the row just inserted as the highest Ntestata, then uses it as
        ' the key for the three linked tables.
        Dim n = CLng(Valore("SELECT MAX(Ntestata) FROM documentoSpesa"))
        Base.Execute("INSERT INTO idDocumentoFiscale VALUES (" & CodAnaAzienda & ", " & n & ", '01234567890', #" & emissione & "#)")
        Base.Execute("INSERT INTO NumDOcumentoFiscale VALUES (" & CodAnaAzienda & ", " & n & ", 1, '" & numero & "')")
        Base.Execute("INSERT INTO Spesa VALUES (" & CodAnaAzienda & ", " & n & ", 'SP', '', 10, 0, '')")
        Return n
    End Function

    ' Wider than its columns, so a row has room right of its cells: there the right-click menu opens.
    Private Shared Function Elenco() As frmElenco
        Dim f As New frmElenco With {.Width = 1250}
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Flattens a menu tree depth-first, each item before the items of its dropdown, so a caption
    ''' can be found at any depth. An item that is not a ToolStripDropDownItem adds only itself.
    ''' </summary>
    Private Shared Function Tutte(items As ToolStripItemCollection) As IEnumerable(Of ToolStripItem)
        Return items.Cast(Of ToolStripItem)().SelectMany(Function(i) {i}.Concat(If(TypeOf i Is ToolStripDropDownItem, Tutte(DirectCast(i, ToolStripDropDownItem).DropDownItems), {})))
    End Function

    ' Clicks the menu, toolbar or right-click menu item with that caption.
    Private Shared Sub Voce(f As frmElenco, testo As String)
        ' Searches the right-click menu MDESTRO first, then every ToolStrip docked in the top bar.
        ' First throws when no item has exactly that caption, so a changed caption fails the test
        ' here.
        Tutte(f.MDESTRO.Items).Concat(f.barDockControlTop.Controls.OfType(Of ToolStrip)().SelectMany(Function(s) Tutte(s.Items))).First(Function(v) v.Text = testo).PerformClick()
    End Sub

    Private Shared Sub Mouse(f As frmElenco, metodo As String, tasto As MouseButtons, x As Integer, y As Integer)
        ' Calls the grid's protected mouse handler through reflection, the way a real click
        ' reaches it, with one click. The 5-pixel offset moves the point off the cell's top-left
        ' border: x=100, y=40 arrives as (105, 45). Invoke throws if metodo is not a non-public
        ' instance method of that type.
        Tabella(f).GetType().GetMethod(metodo, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Tabella(f), {New MouseEventArgs(tasto, 1, x + 5, y + 5, 0)})
    End Sub

    Private Shared Sub MenuDestro(f As frmElenco, riga As Integer)
        ' Presses the right button 10 pixels from the grid's right edge, on the top of the row.
        ' Because Elenco makes the form 1250 wide, that spot lies past the last column.
        Mouse(f, "OnMouseDown", MouseButtons.Right, Tabella(f).ClientSize.Width - 10, Tabella(f).GetRowDisplayRectangle(riga, True).Top)
    End Sub

    Private Shared Function Tabella(f As frmElenco) As DataGridView
        ' Takes the DataGridView as the first child of grSpese. The conversion from Control is
        ' implicit, so it fails at run time if that child is another type.
        Return f.grSpese.Controls(0)
    End Function

    ' Selects the row of that document alone; returns its row handle.
    Private Shared Function Seleziona(v As DevExpress.XtraGrid.Views.Grid.GridView, numero As String) As Integer
        ' Assigning to the function name sets its return value. First throws when no row carries
        ' that number. Positions 0 to RowCount-1 are used directly as row handles.
        Seleziona = Enumerable.Range(0, v.RowCount).First(Function(r) v.GetRow(r)("NUMDOCUMENTO") = numero)
        ' SelectRow adds to the current selection, so clearing it first leaves only this row
        ' selected.
        v.ClearSelection()
        v.SelectRow(Seleziona)
    End Function

    Private Shared Function Aperto(titolo As String) As Form
        ' Single throws when no open form, or more than one, has that title. A dialog that failed
        ' to open, or opened twice, therefore fails the test here.
        Return Application.OpenForms.Cast(Of Form)().Single(Function(x) x.Text = titolo)
    End Function

    Private Shared Sub Attendi(fatto As Func(Of Boolean))
        ' Polls every 100 ms, 300 times at most (about 30 seconds), and returns as soon as the
        ' condition holds. A timeout returns silently and leaves the next assertion to fail.
        For i = 1 To 300
            If fatto() Then Exit Sub
            Threading.Thread.Sleep(100)
        Next
    End Sub

    <Fact>
    Public Sub ElencoDelPeriodoODiTutte()
        Avvia()
        NuovaAzienda()
        ' X1 belongs to a first company, so it must not appear in the list of the company created
        ' next.
        Documento("X1", "03/15/2024")
        NuovaAzienda()
        Documento("A1", "03/15/2024")
        ' A2 is the only document with a protocol and an anomaly. It is the one expected in red
        ' below.
        Documento("A2", "12/31/2024", "P1", "Errore 1")
        ' B1 dates from 2023, outside the period shown by default. It appears only once chkTutte
        ' is checked, which raises the count to 3.
        Documento("B1", "12/31/2023")
        ' The Parcellazione connection is set, and the Gestionale one emptied, only while the list
        ' opens. The assertions on the two import buttons show the list reads these settings when
        ' it opens. The Parcellazione one is cleared right after so later tests do not see it.
        SaveSetting("Parcellazione", "Costanti", "Connessione", "Provider=x")
        SaveSetting("Gestionale", "Costanti", "Connessione", "")
        Dim f = Elenco()
        SaveSetting("Parcellazione", "Costanti", "Connessione", "")
        ' Opening the list also stores the program name among the update settings and writes
        ' today's date into the AGGIORNAMENTO constant.
        Assert.Equal("TesseraSanitariaMensile2024", GetSetting("ZallaFenLiveUpdate", "InfoProgramma", "NomeProgramma"))
        Assert.Equal(Today.ToShortDateString(), Valore("SELECT DESCRIZIONE FROM COSTANTI WHERE CODICE='AGGIORNAMENTO'"))
        Assert.Equal({"A1", "A2"}, Enumerable.Range(0, f.gvSpese.RowCount).Select(Function(r) CStr(f.gvSpese.GetRow(r)("NUMDOCUMENTO"))).OrderBy(Function(x) x))
        Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Always, f.ImportParcellazioneButton.Visibility)
        Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Never, f.ImportaGestionaleButton.Visibility)
        Dim rossi As New List(Of String)
        ' The handler records the document number of every cell formatted in red. Distinct is
        ' needed because a row can be formatted more than once.
        AddHandler Tabella(f).CellFormatting, Sub(s, e) If e.CellStyle.ForeColor = Drawing.Color.Red Then rossi.Add(f.gvSpese.GetRow(e.RowIndex)("NUMDOCUMENTO"))
        ' Reading every row's FormattedValue makes the DataGridView raise CellFormatting, so the
        ' handler above sees each row.
        Tabella(f).Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(0).FormattedValue).ToList()
        Assert.Equal({"A2"}, rossi.Distinct())

        ' Checking "tutte" disables the date picker. The list reloads only on Aggiorna, and then
        ' shows B1 too: 3 rows, since X1 belongs to the other company.
        f.chkTutte.Checked = True
        Assert.False(f.DtpDa.Enabled)
        f.cmdAggiorna.PerformClick()
        Assert.Equal(3, f.gvSpese.RowCount)

        ' With ListaAvvio set to "No", a newly opened list starts with no rows. The setting is
        ' reset at once so other lists open filled.
        SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "ListaAvvio", "No")
        f = Elenco()
        SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "ListaAvvio", "")
        Assert.Equal(0, f.gvSpese.RowCount)
    End Sub

    <Fact>
    Public Sub RimuoviChiedeConfermaENonTogliIDocumentiInviati()
        Avvia()
        NuovaAzienda()
        Documento("A1", "03/15/2024")
        Documento("A2", "03/16/2024", "P2")
        ' All three documents are sent. A1 has no protocol, A2 has one, and A3 has both a protocol
        ' and an anomaly.
        Dim a3 = Documento("A3", "03/17/2024", "P3", "Errore 3")
        Dim f = Elenco()
        Seleziona(f.gvSpese, "A1")
        ' A1's confirmation is answered No, so A1 stays. A2's is answered Yes, after which the
        ' program refuses because A2 was already sent, and that message is answered OK.
        Using d As New Dialoghi("No", "Yes", "OK")
            Voce(f, "Rimuovi documento")
            Seleziona(f.gvSpese, "A2")
            Voce(f, "Rimuovi documento")
            Assert.Equal({"Confermi l'eliminazione?", "Confermi l'eliminazione?", "Non è possibile eliminare un documento già inviato"}, d.Messaggi)
        End Using

        ' Removes A3 through the right-click menu. Although A3 has a protocol, its anomaly lets it
        ' go: no row of it remains in the header table or any of the three linked tables.
        MenuDestro(f, Seleziona(f.gvSpese, "A3"))
        Assert.True(f.MDESTRO.Visible)
        Using New Dialoghi("Yes")
            Voce(f, "Rimuovi documento")
        End Using
        For Each dove In {"documentoSpesa WHERE Ntestata", "idDocumentoFiscale WHERE NTESTATASPESA", "NumDOcumentoFiscale WHERE NTESTATASPESA", "Spesa WHERE NTESTATASPESA"}
            Assert.Null(Valore("SELECT CODICEAZ FROM " & dove & "=" & a3))
        Next
        Assert.Equal(2, f.gvSpese.RowCount)
    End Sub

    <Fact>
    Public Sub ModificaENuovoApronoIlDocumento()
        Avvia()
        NuovaAzienda()
        Documento("A1", "03/15/2024")
        Documento("A2", "03/16/2024", "P2")
        Dim f = Elenco()
        Seleziona(f.gvSpese, "A2")
        ' A2 has a protocol, so editing it first shows a warning. Answering No opens no editor,
        ' which is why the list owns no form afterwards.
        Using d As New Dialoghi("No")
            Voce(f, "Modifica documento")
            Assert.StartsWith("Attenzione, il documento è già stato inviato", d.Messaggi.Single())
        End Using
        Assert.Empty(f.OwnedForms)

        Dim riga = Seleziona(f.gvSpese, "A1")
        Dim cella = Tabella(f).GetCellDisplayRectangle(1, riga, True)
        ' Double-clicking a cell in column 1 of A1's row opens an owned, visible frmDocumento
        ' showing A1's number.
        Mouse(f, "OnMouseDoubleClick", MouseButtons.Left, cella.X, cella.Y)
        Assert.Equal("A1", DirectCast(f.OwnedForms.Single(Function(x) x.Visible), frmDocumento).txtNumDocumento.Text)

        ' Given a form action, Dialoghi runs it on the form "Nuovo documento" opens, which closes
        ' it at once, and records the form's type name.
        Using d As New Dialoghi(New Action(Of Form)(Sub(x) x.Close()))
            Voce(f, "Nuovo documento")
            Assert.Equal({"frmDocumento"}, d.Messaggi)
        End Using
    End Sub

    <Fact>
    Public Sub EsportaInExcelEApre()
        Avvia()
        NuovaAzienda()
        Documento("A1", "03/15/2024")
        Documento("A2", "03/16/2024")
        Dim aperti = IO.Path.GetTempFileName()
        ' The program opens the export through the program named in BROWSER. This script appends
        ' its first argument to a temp file, which tells the test which path was opened. chmod
        ' makes the script executable.
        IO.File.WriteAllText(aperti & ".sh", "#!/bin/sh" & vbLf & "echo ""$1"" >> " & aperti & vbLf)
        Process.Start("chmod", "+x " & aperti & ".sh").WaitForExit()
        Environment.SetEnvironmentVariable("BROWSER", aperti & ".sh")
        Voce(Elenco(), "Esporta in Excel")
        ' The export is opened without blocking, so the test waits until the script has written
        ' the path.
        Attendi(Function() IO.File.ReadAllText(aperti) <> "")
        Assert.Equal(CartellaDownload & "/frmElenco.xlsx", IO.File.ReadAllText(aperti).Trim())
        ' The header row is used as the keys, so each cell is read by its caption, for example
        ' "Nr.Documento".
        Dim righe = MiniExcelLibs.MiniExcel.Query(CartellaDownload & "/frmElenco.xlsx", useHeaderRow:=True).Cast(Of IDictionary(Of String, Object))()
        Assert.Equal({"A1", "A2"}, righe.Select(Function(r) CStr(r("Nr.Documento"))).OrderBy(Function(x) x))
    End Sub

    <Fact>
    Public Sub StampaColonneRaggruppaESelezionaTutti()
        Avvia()
        NuovaAzienda()
        Documento("A1", "03/15/2024")
        Documento("A2", "03/16/2024")
        Dim f = Elenco()
        Voce(f, "Stampa lista")
        ' The preview form's first control holds a single PictureBox with the page image. A page
        ' wider than it is tall shows the list prints in landscape.
        Dim pagina = Aperto("Anteprima di stampa").Controls(0).Controls.OfType(Of PictureBox)().Single().Image
        Assert.True(pagina.Width > pagina.Height)

        ' Opens the right-click menu on row 0. "Aggiungi campi alla lista" then opens a
        ' CheckedListBox whose items are the grid's columns, and checking or unchecking an item
        ' shows or hides that column at once.
        MenuDestro(f, 0)
        Voce(f, "Aggiungi campi alla lista")
        Dim colonne = Aperto("Colonne").Controls.OfType(Of CheckedListBox)().Single()
        colonne.SetItemChecked(colonne.Items.IndexOf(f.PIVACOLUMN), True)
        colonne.SetItemChecked(colonne.Items.IndexOf(f.CFCOLUMN), False)
        Assert.True(f.PIVACOLUMN.Visible)
        Assert.False(f.CFCOLUMN.Visible)

        Voce(f, "Raggruppa")
        ' The group panel is grSpese's second child, and Raggruppa makes it visible.
        Dim pannello = f.grSpese.Controls(1)
        Assert.True(pannello.Visible)
        Dim t = Tabella(f), data = t.Columns.Cast(Of DataGridViewColumn)().Single(Function(c) c.HeaderText = "Data").Index
        ' Drags the "Data" header into the panel. The press is on the header cell (row -1), and
        ' the release is at the panel's top, converted to grid coordinates by subtracting the
        ' grid's own top. The panel then shows a button for the grouped column.
        Mouse(f, "OnMouseDown", MouseButtons.Left, t.GetCellDisplayRectangle(data, -1, True).X, 0)
        Mouse(f, "OnMouseUp", MouseButtons.Left, 0, pannello.Top - t.Top)
        Assert.Contains(pannello.Controls.OfType(Of Button)(), Function(b) b.Visible AndAlso b.Text.StartsWith("Data"))

        Voce(f, "Seleziona tutti")
        Assert.Equal({0, 1}, f.gvSpese.GetSelectedRows())
    End Sub

    <Fact>
    Public Sub InformazioniEControlloAggiornamenti()
        Avvia()
        NuovaAzienda()
        ' Copies the updater's three files into a new temp folder and sets it as the update path,
        ' so "Controllo aggiornamenti" runs them from there.
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.GetTempFileName() & ".d").FullName
        For Each file In {"SyveTec.exe", "SyveTec.exe.config", "SyveTecWebServiceLiveUpdate.dll"}
            IO.File.Copy(Radice & "/stubs/SyveTec/bin/Debug/" & file, cartella & "/" & file)
        Next
        SaveSetting("ZallaFenLiveUpdate", "Costanti", "PathLiveUpdate", cartella & "/")
        Dim f = Elenco()
        Voce(f, "Informazioni su...")
        Dim about As frmAbout = f.OwnedForms.Single()
        Assert.Equal({"Tessera Sanitaria Mensile 2024", "Versione: 24.1.0", "Copyright © 2024"}, {about.ApplicationTitle.Text, about.Version.Text, about.Copyright.Text})

        ' Sets the update date back, so the check has an old date to replace with today's.
        Base.Execute("UPDATE COSTANTI SET DESCRIZIONE='01/01/2024' WHERE CODICE='AGGIORNAMENTO'")
        Voce(f, "Controllo aggiornamenti")
        Assert.Equal("No", GetSetting("ZallaFenLiveUpdate", "InfoProgramma", "AutoVerAggiornamento"))
        Assert.Equal(Today.ToShortDateString(), Valore("SELECT DESCRIZIONE FROM COSTANTI WHERE CODICE='AGGIORNAMENTO'"))
        Attendi(Function() IO.File.Exists(cartella & "/SyveTec.log"))
        ' The path setting is deleted before the assertion, so a failing assertion cannot leave it
        ' set for later tests.
        DeleteSetting("ZallaFenLiveUpdate", "Costanti", "PathLiveUpdate")
        Assert.StartsWith("TesseraSanitariaMensile2024 release 24001000: access logged", IO.File.ReadAllLines(cartella & "/SyveTec.log")(0))
    End Sub

    <Fact>
    Public Sub AggiornamentoSpeseNeiTreModi()
        Avvia()
        NuovaAzienda()
        Dim a1 = Documento("A1", "03/15/2024")
        Dim a2 = Documento("A2", "03/16/2024")
        ' Setting A2's operation to R makes the two documents differ for the bulk update below.
        Base.Execute("UPDATE documentoSpesa SET flagOperazione='R' WHERE Ntestata=" & a2)
        Using d As New Dialoghi(New Action(Of Form)(Sub(x) x.Close()))
            Voce(Elenco(), "Aggiornamento spese")
            Assert.Equal({"frmAggiornamentoSpese"}, d.Messaggi)
        End Using
        ' Reads one column for A1 and for A2 by appending each header number to the SQL, for
        ' example "…WHERE Ntestata=" & a1.
        Dim Campi = Function(sql As String) {Valore(sql & a1), Valore(sql & a2)}

        Dim f As New frmAggiornamentoSpese
        f.Show()
        Dim v = f.gvSpeseD
        Using d As New Dialoghi()
            ' The first Esegui runs with nothing selected and gets "Nessun dato selezionato". Then
            ' both rows are selected and operation index 1 is run: A1 becomes V, while A2 keeps
            ' its R.
            f.cmdEsegui.PerformClick()
            v.SelectRow(0) : v.SelectRow(1)
            f.cmbTipoOperazioneNuova.SelectedIndex = 1
            f.cmdEsegui.PerformClick()
            Assert.Equal({"V", "R"}, Campi("SELECT flagOperazione FROM documentoSpesa WHERE Ntestata="))
            Assert.Equal("V", v.GetRow(Seleziona(v, "A1"))("flagOperazione"))

            ' In expense mode only A2 is selected, so only its SP expense becomes TK.
            f.OptSpesa.Checked = True
            Seleziona(v, "A2")
            f.cmbTipoSpesaCorrente.SelectedItem = "SP" : f.cmbTipoSpesaNuovo.SelectedItem = "TK"
            f.cmdEsegui.PerformClick()
            Assert.Equal({"SP", "TK"}, Campi("SELECT tipoSpesa FROM Spesa WHERE Ntestataspesa="))

            ' In unlock mode A2's INVIATO goes from -1 to 0, and each of the three runs ends with
            ' "Aggiornamento terminato".
            f.optSblocca.Checked = True
            Seleziona(v, "A2")
            f.cmdEsegui.PerformClick()
            Assert.Equal({-1L, 0L}, Campi("SELECT INVIATO FROM documentoSpesa WHERE Ntestata="))
            Assert.Equal({"Nessun dato selezionato", "Aggiornamento terminato", "Aggiornamento terminato", "Aggiornamento terminato"}, d.Messaggi)
        End Using
    End Sub

    <Fact>
    Public Sub ChiusuraMostraLElencoAziende()
        Avvia()
        NuovaAzienda()
        Dim aziende As New frmInputAzienda
        Dim f As New frmElenco
        ' Shown with the company list as its owner, closing the document list makes the owner
        ' visible again. The owner is then hidden so no visible company list is left behind.
        f.Show(aziende)
        f.Close()
        Assert.True(aziende.Visible)
        aziende.Hide()
    End Sub

End Class

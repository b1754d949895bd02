''' <summary>
''' Part 001 on a database made from the program's schema (Dati.sql), one for the run: the library keeps
''' the connection it opens first. Its settings are read under the program's key.
''' </summary>
Public Class CreaFileXmlTests

    ''' <summary>
    ''' A fresh folder under the system temp path for each run, shared by every test as both the
    ''' local settings folder and the output folder.
    ''' </summary>
    Private Shared ReadOnly Cartella As String = IO.Path.Combine(IO.Path.GetTempPath(), "ts001" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Shared initializers run in textual order, so Cartella is set before Installa reads it; if
    ''' this line came first, the script and the connection string would see Nothing.
    ''' </summary>
    Private Shared ReadOnly Connessione As String = Installa()

    Private Shared Function Installa() As String
        ' Goes four directory levels up from the test binaries to reach the folder that holds
        ' scripts/install-db.sh.
        Dim radice = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../.."))
        ' Both paths are wrapped in quotes so spaces survive bash, and WaitForExit makes sure the
        ' script has finished before the connection string is returned.
        Process.Start(New ProcessStartInfo("bash", """" & radice & "/scripts/install-db.sh"" """ & Cartella & """") With {.UseShellExecute = False}).WaitForExit()
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Cartella & "/Dati.mdb;Jet OLEDB:Database Password=DB_PASSWORD;"
    End Function

    ''' <summary>A company with the given partita IVA and, when asked, its refund of document 6 with two expense lines.</summary>
    Private Shared Function Libreria(ByVal piva As String, Optional ByRef ntestata As Long = 0) As clsCreaFilexml
        Dim cn As New ADODB.Connection
        cn.Open(Connessione)
        ' CODICEAZ is not supplied, so the database assigns it and the MAX query below reads it
        ' back as this company's code.
        cn.Execute("INSERT INTO PROPRIETARIO (DENOMINAZIONE, cfProprietario, cfProprietarioCRY, pIva, ELIMINATA) VALUES ('Studio', 'RSSMRA80A01H501U', 'CFPCIFRATO', '" & piva & "', 0)")
        Dim rs As New ADODB.Recordset
        rs.Open("SELECT MAX(CODICEAZ) FROM PROPRIETARIO", cn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        Dim az = CLng(rs.Fields(0).Value)
        rs.Close()
        ' Jet date literals are month/day, so #03/06/2024# becomes 6 March 2024, which the first
        ' test expects as dataPagamento 2024-03-06.
        cn.Execute("INSERT INTO documentoSpesa (CODICEAZ, cfCittadino, cfCittadinoCRY, dataPagamento, flagPagamentoAnticipato, flagOperazione, flagOpposizione, INVIATO) VALUES (" & az & ", 'VRDLGI70A01H501X', 'CFCCIFRATO', #03/06/2024#, '', 'R', 0, 0)")
        rs.Open("SELECT MAX(Ntestata) FROM documentoSpesa", cn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        ' The new header number goes back to the caller through the ByRef parameter, so the test
        ' can build this document's section.
        ntestata = CLng(rs.Fields(0).Value)
        rs.Close()
        ' These INSERTs give no column names, so their values must follow the table's column
        ' order; #03/05/2024# becomes 5 March, expected as dataEmissione 2024-03-05.
        cn.Execute("INSERT INTO idDocumentoFiscale VALUES (" & az & ", " & ntestata & ", '" & piva & "', #03/05/2024#)")
        cn.Execute("INSERT INTO NumDOcumentoFiscale VALUES (" & az & ", " & ntestata & ", 1, '7')")
        ' The first expense line has amount 50 and no VAT rate, so its voceSpesa has only
        ' tipoSpesa and importo 50.00.
        cn.Execute("INSERT INTO Spesa VALUES (" & az & ", " & ntestata & ", 'SR', '', 50, NULL, '')")
        ' The second line has flag '1', amount -12.5 and rate 22, expected as -12.50 and 22.00.
        cn.Execute("INSERT INTO Spesa VALUES (" & az & ", " & ntestata & ", 'TK', '1', -12.5, 22, '')")
        ' The refund dated #02/01/2024# (1 February) with number '6' becomes the idRimborso
        ' element.
        cn.Execute("INSERT INTO IDRIMBORSO VALUES (" & az & ", " & ntestata & ", '" & piva & "', #02/01/2024#, 1, '6')")
        cn.Close()
        SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "CartellaLocale", Cartella)
        ' An empty ForzaVal leaves schema validation on.
        SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "ForzaVal", "")
        Libreria = New clsCreaFilexml
        Libreria.InzializzaDLL(Connessione, az, Cartella, Cartella, False, True, "", "")
    End Function

    <Fact>
    Public Sub IlFileDelRimborsoConDueVociDiSpesa()
        Dim ntestata As Long
        Dim crea = Libreria("01234567890", ntestata)
        Chilkat.Zip.UnlockedForTests = True
        ' CreaFile is called before any sections are added.
        Assert.True(crea.CreaFile())
        crea.CreaSezioneSpesa(ntestata)
        ' The expected XML has only one documentoSpesa, so this call with -1 adds no second
        ' document.
        crea.CreaSezioneSpesa(-1)
        Dim zip = crea.SalvaFileXml(False, "")
        Assert.EndsWith("01234567890_730.zip", zip)
        Assert.True(IO.File.Exists(zip))
        ' The unzipped XML is read from the TEMP environment folder, not from Cartella.
        Dim xml = XDocument.Load(Environment.GetEnvironmentVariable("TEMP") & "/01234567890_730.xml")
        Assert.Equal("730_precompilata_new.xsd", xml.Root.Attribute(XNamespace.Get("http://www.w3.org/2001/XMLSchema-instance") + "noNamespaceSchemaLocation").Value)
        ' Only the root's child elements are joined, without formatting, so the root's own
        ' attributes are checked by the assertion above instead.
        Assert.Equal("<proprietario><cfProprietario>CFPCIFRATO</cfProprietario></proprietario>" &
            "<documentoSpesa><idSpesa><pIva>01234567890</pIva><dataEmissione>2024-03-05</dataEmissione><numDocumentoFiscale><dispositivo>1</dispositivo><numDocumento>7</numDocumento></numDocumentoFiscale></idSpesa>" &
            "<dataPagamento>2024-03-06</dataPagamento><flagOperazione>R</flagOperazione><cfCittadino>CFCCIFRATO</cfCittadino>" &
            "<voceSpesa><tipoSpesa>SR</tipoSpesa><importo>50.00</importo></voceSpesa><voceSpesa><tipoSpesa>TK</tipoSpesa><flagTipoSpesa>1</flagTipoSpesa><importo>-12.50</importo><aliquotaIVA>22.00</aliquotaIVA></voceSpesa>" &
            "<idRimborso><pIva>01234567890</pIva><dataEmissione>2024-02-01</dataEmissione><numDocumentoFiscale><dispositivo>1</dispositivo><numDocumento>6</numDocumento></numDocumentoFiscale></idRimborso></documentoSpesa>",
            String.Concat(xml.Root.Elements().Select(Function(e) e.ToString(SaveOptions.DisableFormatting))))
    End Sub

    ''' <summary>A file against its schema: errors written to the validation file, no zip name; ForzaVal skips the check.</summary>
    <Fact>
    Public Sub LaValidazioneFallitaESegnalata()
        Dim crea = Libreria("11111111111")
        Chilkat.Zip.UnlockedForTests = True
        Dim esterno = IO.Path.Combine(Cartella, "esterno.xml")
        ' This file has a documentoSpesa without idSpesa, which the schema check is expected to
        ' report.
        IO.File.WriteAllText(esterno, "<precompilata><proprietario><cfProprietario>X</cfProprietario></proprietario><documentoSpesa><flagOperazione>X</flagOperazione></documentoSpesa></precompilata>")
        ' xdg-open opens the validation file with a copy to "aperto" as the default application of text files.
        Dim xdg = IO.Directory.CreateDirectory(IO.Path.Combine(Cartella, "xdg/applications")).Parent.FullName
        IO.File.WriteAllText(xdg & "/applications/r.desktop", "[Desktop Entry]" & vbLf & "Type=Application" & vbLf & "Name=r" & vbLf & "Exec=cp %f " & xdg & "/aperto" & vbLf)
        IO.File.WriteAllText(xdg & "/mimeapps.list", "[Default Applications]" & vbLf & "text/plain=r.desktop" & vbLf)
        ' Both XDG variables point at the temp tree, so the default application set up above is
        ' the one used.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", xdg)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", xdg)
        ' An empty return means the file failed validation and no zip name was given.
        Assert.Equal("", crea.SalvaFileXml(False, esterno))
        ' The copy runs outside this process, so the loop polls up to 50 times at 100 ms, about 5
        ' seconds.
        For i = 1 To 50
            If IO.File.Exists(xdg & "/aperto") AndAlso IO.File.ReadAllText(xdg & "/aperto").EndsWith(vbLf) Then Exit For   ' written whole
            Threading.Thread.Sleep(100)
        Next
        Assert.Contains("idSpesa", IO.File.ReadAllText(xdg & "/aperto"))
        SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "ForzaVal", "1")
        ' ForzaVal is set again before InzializzaDLL is called a second time, here with company
        ' code 0.
        crea.InzializzaDLL(Connessione, 0, Cartella, Cartella, False, True, "", "")
        Assert.EndsWith("730.zip", crea.SalvaFileXml(False, esterno))
    End Sub

    ''' <summary>Chilkat's licence check stays in force: locked, the zip is refused with its message.</summary>
    <Fact>
    Public Sub SenzaSbloccoNessunoZip()
        Dim crea = Libreria("22222222222")
        Chilkat.Zip.UnlockedForTests = False
        Assert.True(crea.CreaFile())
        ' Dialoghi collects the messages shown while it is open; Single requires exactly one.
        Using d As New Dialoghi()
            Assert.Equal("", crea.SalvaFileXml(False, ""))
            Assert.Contains("is not valid", d.Messaggi.Single())
        End Using
        ' The locked library must leave no zip named after the partita IVA in the output folder.
        Assert.False(IO.File.Exists(IO.Path.Combine(Cartella, "22222222222_730.zip")))
    End Sub

End Class

''' <summary>
''' Tests the program's startup: Conversioni on a new database, on one where a step fails, on one
''' already converted, and copying companies from a previous-year database, plus two runs of the
''' built executable under mono. The Conversioni tests start from Avvia and read results back
''' through Valore, while AziendaAnnoPrecedente writes a 2023 database and points the 2023 settings
''' at it. The process tests give each run a new temporary HOME, so the settings Mono keeps under it
''' start empty or as the test writes them. The licence message is then closed with xdotool.
''' </summary>
Public Class AvvioTests

    <Fact>
    Public Sub ConversioniSuUnDatabaseNuovo()
        Avvia(converti:=False)
        Assert.Null(Valore("SELECT Major FROM Release"))
        Assert.True(Conversioni())
        Dim versione = GetType(frmStart).Assembly.GetName().Version
        ' The version is stored as three zero-padded three-digit parts joined together, so version
        ' 1.2.3 must read back as "001002003".
        Assert.Equal(Format(versione.Major, "000") & Format(versione.Minor, "000") & Format(versione.Revision, "000"), Valore("SELECT Major || Minor || Revision FROM Release"))
        Assert.Equal(5L, CLng(Valore("SELECT COUNT(*) FROM REGIONI WHERE CODICE IN ('250','601','602','603','604')")))
        Assert.Equal(0L, CLng(Valore("SELECT COUNT(*) FROM DOCUMENTICONSPESA")))
    End Sub

    ''' <summary>A failed step is reported, gives False and leaves the version unstored, so it runs again.</summary>
    <Fact>
    Public Sub ConversioniConUnPassoFallitoNonSegnaLaVersione()
        Avvia(converti:=False)
        ' Removing REGIONI is what makes a conversion step fail here.
        Base.Execute("DROP TABLE REGIONI")
        Using d As New Dialoghi()
            Assert.False(Conversioni())
            ' Only the error form may appear; any other dialog fails the test.
            Assert.Equal({"frmGestioneErrore"}, d.Messaggi)
        End Using
        Assert.Null(Valore("SELECT Major FROM Release"))
    End Sub


    <Fact>
    Public Sub ConversioniSuUnDatabaseGiaConvertitoNonRipeteNulla()
        Avvia()
        NuovaAzienda()
        ' The count is taken before the second run, so any regions added again would show up.
        Dim regioni = Valore("SELECT COUNT(*) FROM REGIONI")
        AziendaAnnoPrecedente()
        Assert.True(Conversioni())
        Assert.Equal(regioni, Valore("SELECT COUNT(*) FROM REGIONI"))
        Assert.Equal(1L, CLng(Valore("SELECT COUNT(*) FROM Release")))
        ' The company from NuovaAzienda stays the only row, so without forcing, the previous
        ' year's companies are not copied into a database already converted.
        Assert.Equal(1L, CLng(Valore("SELECT COUNT(*) FROM PROPRIETARIO")))
        ' Forced, the import adds only the companies missing here, also in the 2023 version's.
        SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "ForzaturaAnnoPrecedente", "1")
        ' Giving the 2022 setting the 2023 connection lets the forced 2023 conversion below read a
        ' previous-year database.
        SaveSetting("TesseraSanitariaMAMensile2022", "Costanti", "Connessione", GetSetting("TesseraSanitariaMAMensile2023", "Costanti", "Connessione"))
        SaveSetting("TesseraSanitariaMAMensile2023", "Costanti", "ForzaturaAnnoPrecedente", "1")
        Using d As New Dialoghi()
            Assert.True(Conversioni())
            Assert.True(TesseraSanitariaMensile2023.basConversioni.Conversioni())
            Assert.Empty(d.Messaggi)
        End Using
        Assert.Equal(1L, CLng(Valore("SELECT COUNT(*) FROM PROPRIETARIO")))
    End Sub

    <Fact>
    Public Sub ConversioniCopiaLeAziendeDellAnnoPrecedente()
        Avvia(converti:=False)
        AziendaAnnoPrecedente()
        Assert.True(Conversioni())
        ' Only the company with ELIMINATA 0 is copied; the one marked -1 is left out, so one row
        ' remains.
        Assert.Equal(1L, CLng(Valore("SELECT COUNT(*) FROM PROPRIETARIO")))
        Assert.Equal("Studio Rossi", Valore("SELECT DENOMINAZIONE FROM PROPRIETARIO"))
        Assert.Equal("Odontoiatra", Valore("SELECT TIPOLOGIA FROM PROPRIETARIO"))
    End Sub

    ''' <summary>A 2023 database, set as the previous year's, with one company and one deleted.</summary>
    Private Sub AziendaAnnoPrecedente()
        ' A new folder for each call keeps repeated runs from sharing a database.
        Dim cartella = IO.Path.Combine(IO.Path.GetTempPath(), "ts2023" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(cartella)
        Dim dati = InstallaDatabase(cartella)
        Dim cn As New ADODB.Connection
        cn.Open(CostruisciStringaConnessioneAccess(dati))
        cn.Execute("INSERT INTO PROPRIETARIO (DENOMINAZIONE, cfProprietario, pIva, TIPOLOGIA, ELIMINATA) VALUES ('Studio Rossi', 'RSSMRA80A01H501U', '01234567890', 'Odontoiatra', 0)")
        cn.Execute("INSERT INTO PROPRIETARIO (DENOMINAZIONE, cfProprietario, pIva, TIPOLOGIA, ELIMINATA) VALUES ('Studio chiuso', 'VRDLGI70A01H501X', '09876543210', 'Medico', -1)")
        cn.Close()
        ' The 2023 Connessione setting is where Conversioni finds the previous year's database.
        SaveSetting("TesseraSanitariaMAMensile2023", "Costanti", "Connessione", dati)
    End Sub

    ''' <summary>
    ''' The program as a user starts it: the splash, then the licence check against the stand-in
    ''' activation service, which refuses; its message is answered and the program ends.
    ''' </summary>
    <Fact>
    Public Sub LAvvioFinisceAlControlloDellaLicenza()
        Dim casa = IO.Path.Combine(IO.Path.GetTempPath(), "home" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(casa)
        AvviaComeUnUtente(casa)
        ' The settings file exists under the new HOME only if the start wrote its settings before
        ' ending.
        Assert.True(IO.File.Exists(casa & "/.mono/registry/CurrentUser/software/vb and vba program settings/tesserasanitariamamensile2024/costanti/values.xml"))
    End Sub

    ''' <summary>A saved folder that is gone: the start makes the default folders again, Ricevute inside Allegati.</summary>
    <Fact>
    Public Sub LAvvioRifaLeCartelleSeQuellaSalvataManca()
        Dim casa = IO.Path.Combine(IO.Path.GetTempPath(), "home" & Guid.NewGuid().ToString("N"))
        Dim costanti = casa & "/.mono/registry/CurrentUser/software/vb and vba program settings/tesserasanitariamamensile2024/costanti"
        IO.Directory.CreateDirectory(costanti)
        ' The saved CartellaLocale names a folder that does not exist under the new home.
        IO.File.WriteAllText(costanti & "/values.xml", "<values><value name=""CartellaLocale"" type=""string"">" & casa & "/manca</value></values>")
        Dim ricevute = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "/ZallaFen/TesseraSanitariaMensile2024/Allegati/Ricevute"
        ' Ricevute is deleted only when empty, so a folder holding files is left, and the check
        ' below shows the start made it again.
        If IO.Directory.Exists(ricevute) AndAlso Not IO.Directory.EnumerateFileSystemEntries(ricevute).Any() Then IO.Directory.Delete(ricevute)
        AvviaComeUnUtente(casa)
        Assert.True(IO.Directory.Exists(ricevute))
    End Sub

    ''' <summary>Runs the program with the given home folder, answers the licence message and waits for its end.</summary>
    Private Shared Sub AvviaComeUnUtente(ByVal casa As String)
        ' UseShellExecute must be False for the HOME environment variable to be passed to the
        ' process.
        Dim avvio As New ProcessStartInfo("mono", """" & GetType(frmStart).Assembly.Location & """") With {.UseShellExecute = False}
        avvio.EnvironmentVariables("HOME") = casa
        Dim programma = Process.Start(avvio)
        Dim finestra = ""
        ' Polls up to 300 times at 200 ms each, about a minute, stopping when the program exits or
        ' the window appears.
        For i = 1 To 300
            If programma.WaitForExit(200) Then Exit For
            finestra = Xdotool("search --name ""Controllo Licenza""")
            If finestra <> "" Then Exit For
        Next
        Assert.NotEqual("", finestra)
        ' Search can print several window ids, one per line; only the first gets the Return key.
        Xdotool("key --window " & finestra.Split(CChar(vbLf))(0) & " Return")
        Assert.True(programma.WaitForExit(30000))
        ' After the message is answered, the program must end within 30 seconds with exit code 0.
        Assert.Equal(0, programma.ExitCode)
    End Sub

    Private Shared Function Xdotool(ByVal argomenti As String) As String
        Dim p = Process.Start(New ProcessStartInfo("xdotool", argomenti) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim uscita = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        ' Trimming drops the trailing newline, so a search with no match returns "".
        Return uscita.Trim()
    End Function
End Class

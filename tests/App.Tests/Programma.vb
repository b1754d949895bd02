''' <summary>
''' Test helper: leaves the program as its start leaves it behind the licence check (its folders and
''' settings, a database installed from Dati.sql by scripts/install-db.sh and opened by RiapriDTB, then
''' Conversioni), and makes companies and documents through SQL as test data.
''' </summary>
Public Module Programma

    Public ReadOnly Radice As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../.."))

    ''' <summary>Creates Dati.mdb from the schema in the folder, as the install step does.</summary>
    Public Function InstallaDatabase(ByVal cartella As String) As String
        Dim p = Process.Start(New ProcessStartInfo("bash", """" & Radice & "/scripts/install-db.sh"" """ & cartella & """") With {.UseShellExecute = False})
        p.WaitForExit()
        Assert.Equal(0, p.ExitCode)
        Return cartella & "/Dati.mdb"
    End Function

    ''' <summary>A fresh program year folder with its settings and database; returns the folder.</summary>
    Public Function Avvia(Optional ByVal converti As Boolean = True) As String
        Dim cartella = IO.Path.Combine(IO.Path.GetTempPath(), "ts" & Guid.NewGuid().ToString("N"))
        pathAllegati = cartella & "/Allegati"
        pathRicevute = pathAllegati & "/Ricevute"
        CartellaDownload = pathAllegati & "/Download"
        IO.Directory.CreateDirectory(pathRicevute)
        IO.Directory.CreateDirectory(CartellaDownload)
        SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "TipoServer", "ACCESS")
        SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "CartellaLocale", pathAllegati)
        SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "CartellaDownload", CartellaDownload)
        SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "Connessione", InstallaDatabase(cartella))
        SaveSetting("TesseraSanitariaMAMensile2023", "Costanti", "Connessione", "")   ' no previous year's database
        ' The program reads SanitelCF.cer beside its executable, here the test runner.
        Dim cer = IO.Path.Combine(Application.StartupPath, "SanitelCF.cer")
        If Not IO.File.Exists(cer) Then IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SanitelCF.cer"), cer)
        RiapriDTB()
        ' Part 001 keeps the connection it opened first (InzializzaDLL opens it only when closed): a fresh start has none.
        Dim libreria = CType(GetType(clsFileXMLts2025.clsCreaFilexml).Assembly.GetType("clsFileXMLts2025.basCostanti").GetField("Base").GetValue(Nothing), ADODB.Connection)
        If libreria.State = 1 Then libreria.Close()
        Using d As New Dialoghi()
            If converti Then Assert.True(Conversioni())
            Assert.Empty(d.Messaggi)
        End Using
        Return cartella
    End Function

    ''' <summary>Adds a company and chooses it as the company list does.</summary>
    Public Function NuovaAzienda(Optional ByVal tipologia As String = "Medico", Optional ByVal piva As String = "01234567890") As Integer
        Base.Execute("INSERT INTO PROPRIETARIO (DENOMINAZIONE, cfProprietario, pIva, TIPOLOGIA, USERNAME, PASSWORD, PIN, ELIMINATA) VALUES ('Studio " & tipologia & "', 'RSSMRA80A01H501U', '" & piva & "', '" & tipologia & "', 'utente', 'segreta', '1234', 0)")
        CodAnaAzienda = CInt(Valore("SELECT MAX(CODICEAZ) FROM PROPRIETARIO"))
        PIVAProprietario = piva
        Return CodAnaAzienda
    End Function

    ''' <summary>The first field of the first row of the query, or Nothing when there is no row.</summary>
    Public Function Valore(ByVal sql As String) As Object
        Dim rs As New ADODB.Recordset
        rs.Open(sql, Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        Valore = If(rs.EOF, Nothing, rs.Fields(0).Value)
        rs.Close()
    End Function

End Module

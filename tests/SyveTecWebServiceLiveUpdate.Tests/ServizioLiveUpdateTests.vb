' Round trips of the live-update client (Reference.vb) through the stand-in service on 127.0.0.1:8765
' (its address is the client's setting). Each test works on a program name of its own.
Public Class ServizioLiveUpdateTests

    ''' <summary>
    ''' xUnit makes a new instance of this class for each test, so every test gets its own client
    ''' and program name.
    ''' </summary>
    Private ReadOnly Servizio As New ServizioLiveUpdate()
    ''' <summary>
    ''' A unique name keeps rows from other tests and earlier runs out of what Righe returns.
    ''' </summary>
    Private ReadOnly Nome As String = "Prova" & Guid.NewGuid().ToString("N")

    Private Function Righe(ByVal Tabella As String) As DataRow()
        ' The whole table is fetched in NRelease order and then filtered here by name. Because of
        ' that order, tests can index rows by release.
        Dim ds = Servizio.RestituisciDataset("SELECT * FROM " & Tabella & " ORDER BY NRelease", Tabella)
        Return ds.Tables(Tabella).Select().Where(Function(r) Nome.Equals(r("NomeProgramma"))).ToArray()
    End Function

    <Fact>
    Public Sub LogDiAccessoRegistraLAccesso()
        Dim quando As New Date(2024, 3, 5, 10, 30, 0)
        Assert.True(Servizio.LogDiAccesso(Nome, quando, 1000002, "PC1"))
        Dim r = Assert.Single(Righe("Accessi"))
        Assert.Equal(quando, CDate(r("DataAccesso")))
        Assert.Equal(1000002L, CLng(r("NRelease")))
        Assert.Equal("PC1", r("CodiceMacchina"))
        ' The plain LogDiAccesso stores no level, so Livello stays Null.
        Assert.True(r.IsNull("Livello"))
    End Sub

    <Fact>
    Public Sub LogDiAccessoNewRegistraLivelloEPrimoAccesso()
        ' The newer variant stores the level and the first-access date as given.
        Assert.True(Servizio.LogDiAccessoNew(Nome, Now, 1000003, "PC2", "Demo", "01/02/2024"))
        Dim r = Assert.Single(Righe("Accessi"))
        Assert.Equal("Demo", r("Livello"))
        Assert.Equal("01/02/2024", r("DataPrimoAccesso"))
    End Sub

    <Fact>
    Public Sub AggiornaDatiProgrammiDisponibiliAggiungeESostituisceLaRelease()
        Assert.True(Servizio.AggiornaDatiProgrammiDisponibili(Nome, 1001000, "http://127.0.0.1:8765/vecchia", New Date(2024, 1, 1), 5))
        ' A second call for the same release replaces its URL, date and priority instead of adding
        ' a row. A different release adds a row, giving 2 rows, with release 1001000 first.
        Assert.True(Servizio.AggiornaDatiProgrammiDisponibili(Nome, 1001000, "http://127.0.0.1:8765/nuova", New Date(2024, 2, 1), 3))
        Assert.True(Servizio.AggiornaDatiProgrammiDisponibili(Nome, 1002000, "http://127.0.0.1:8765/altra", New Date(2024, 3, 1), 1))
        Dim r = Righe("ProgrammiDisponibili")
        Assert.Equal(2, r.Length)
        Assert.Equal("http://127.0.0.1:8765/nuova", r(0)("URLPaginaAggiornamento"))
        Assert.Equal(New Date(2024, 2, 1), CDate(r(0)("DataInizioValidita")))
        Assert.Equal(3L, CLng(r(0)("Priorita")))
        Assert.Equal(1002000L, CLng(r(1)("NRelease")))
    End Sub

    <Fact>
    Public Sub EliminaDatiProgrammiDisponibiliTogliePoiNonTrovaLaRelease()
        Servizio.AggiornaDatiProgrammiDisponibili(Nome, 1001000, "http://127.0.0.1:8765/a", Today, 1)
        Servizio.AggiornaDatiProgrammiDisponibili(Nome, 1002000, "http://127.0.0.1:8765/b", Today, 1)
        Assert.True(Servizio.EliminaDatiProgrammiDisponibili(Nome, 1001000))
        ' The second delete finds no row and returns False.
        Assert.False(Servizio.EliminaDatiProgrammiDisponibili(Nome, 1001000))
        Assert.Equal(1002000L, CLng(Assert.Single(Righe("ProgrammiDisponibili"))("NRelease")))
    End Sub

    <Fact>
    Public Sub RestituisciDatasetAsyncPortaLeRigheNellaTabellaRichiesta()
        Servizio.AggiornaDatiProgrammiDisponibili(Nome, 1001000, "http://127.0.0.1:8765/a", Today, 1)
        Dim esito As RestituisciDatasetCompletedEventArgs = Nothing
        Dim fatto As New Threading.ManualResetEvent(False)
        ' The handler stores the result before setting the event, so esito is filled once WaitOne
        ' returns True. The wait gives up after 10 seconds.
        AddHandler Servizio.RestituisciDatasetCompleted, Sub(s, e)
                                                             esito = e
                                                             fatto.Set()
                                                         End Sub
        ' The table name passed here is the name the result's table carries.
        Servizio.RestituisciDatasetAsync("SELECT NomeProgramma, NRelease FROM ProgrammiDisponibili", "Elenco")
        Assert.True(fatto.WaitOne(10000))
        Assert.Null(esito.Error)
        Assert.Contains(esito.Result.Tables("Elenco").Select(), Function(r) Nome.Equals(r("NomeProgramma")))
    End Sub

    <Fact>
    Public Sub RestituisciDatasetDiUnaQueryErrataDaUnaSoapException()
        ' A query on a table that does not exist comes back as a SoapException whose message names
        ' the table.
        Dim ex = Assert.Throws(Of Web.Services.Protocols.SoapException)(Function() Servizio.RestituisciDataset("SELECT * FROM Nessuna", "Nessuna"))
        Assert.Contains("Nessuna", ex.Message)
    End Sub
End Class

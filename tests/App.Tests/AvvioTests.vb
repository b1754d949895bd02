Public Class AvvioTests

    <Fact>
    Public Sub ConversioniSuUnDatabaseNuovo()
        Avvia(converti:=False)
        Assert.Null(Valore("SELECT Major FROM Release"))
        Assert.True(Conversioni())
        Dim versione = GetType(frmStart).Assembly.GetName().Version
        Assert.Equal(Format(versione.Major, "000") & Format(versione.Minor, "000") & Format(versione.Revision, "000"), Valore("SELECT Major || Minor || Revision FROM Release"))
        Assert.Equal(5L, CLng(Valore("SELECT COUNT(*) FROM REGIONI WHERE CODICE IN ('250','601','602','603','604')")))
        Assert.Equal(0L, CLng(Valore("SELECT COUNT(*) FROM DOCUMENTICONSPESA")))
    End Sub

End Class

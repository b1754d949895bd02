''' <summary>
''' Checks the error handler in two ways: that it writes its log line into the folder read from the
''' CartellaLocale setting, and that it returns the dialog's answer, or True when no dialog is
''' shown. CartellaLog points that setting at a new temporary folder before each call, so each test
''' reads a log file of its own.
''' </summary>
Public Class GestioneErroreTests

    Private Shared Function CartellaLog() As String
        Dim cartella = IO.Path.Combine(IO.Path.GetTempPath(), "log" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(cartella)
        ' The handler takes its log folder from this setting, so the setting is saved before any
        ' call.
        SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "CartellaLocale", cartella)
        Return cartella
    End Function

    <Fact>
    Public Sub ScriveLaRigaDiLogNellaCartellaLocale()
        Dim cartella = CartellaLog()
        ' With the fourth argument True, no dialog is shown, the call returns True, and exactly
        ' one log line is written.
        Dim esito = New GestioneErroreTS2020.clsGestioneErrore().GestioneErrore("5", "Divisione per zero", "CaricaLista", True, "testo", False, "utente", "guid")
        Assert.True(esito)
        Dim righe = IO.File.ReadAllLines(IO.Path.Combine(cartella, "TesseraSanitariaMA2020.txt"))
        Assert.Single(righe)
        Assert.StartsWith("Errore nr.5, Divisione per zero CaricaLista  try:True ", righe(0))
    End Sub

    <Fact>
    Public Sub RestituisceLaRispostaDellaFinestraOppureTrueSenzaFinestra()
        CartellaLog()
        Dim gestione As New GestioneErroreTS2020.clsGestioneErrore()
        Dim noVisibile As Boolean
        ' The first dialog is answered with Yes_Button, giving True. The second is answered by the
        ' Action, which checks that No_Button is visible and then presses it, giving False.
        Using d As New Dialoghi("Yes_Button", CType(Sub(f As Form)
                                                        noVisibile = f.Controls("No_Button").Visible
                                                        DirectCast(f.Controls("No_Button"), Button).PerformClick()
                                                    End Sub, Action(Of Form)))
            Assert.True(gestione.GestioneErrore("1", "a", "b", False, "testo", False, "u", "g"))
            Assert.False(gestione.GestioneErrore("2", "a", "b", False, "testo", True, "u", "g"))
            Assert.True(noVisibile)
            Assert.Equal(2, d.Messaggi.Count)
        End Using
        ' This call runs outside Dialoghi. With the fourth argument True no dialog opens, so it
        ' returns True.
        Assert.True(gestione.GestioneErrore("3", "a", "b", True, "testo", True, "u", "g"))
    End Sub
End Class

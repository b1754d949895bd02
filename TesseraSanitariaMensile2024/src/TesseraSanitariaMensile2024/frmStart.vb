Option Compare Text

Imports Registrazione2025.clsRegistrazione
Imports System.Globalization
Imports System.Threading

Namespace TesseraSanitariaMensile2024
Public NotInheritable Class frmStart

    Dim CodiceGuid As String

    Private Sub frmStart_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Dim customculture As CultureInfo
        Dim sAppoggio As String

        'rileva versione e nome dell'applicazione
        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        '
        Version.Text = Version.Text & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
        Copyright.Text = My.Application.Info.Copyright

        ' The separators are set explicitly on top of it-IT, so comma is the decimal and dot the
        ' group separator; 1234.5 formatted with N2 shows as 1.234,50.
        customculture = CultureInfo.CreateSpecificCulture("it-IT")
        customculture.NumberFormat.CurrencyDecimalSeparator = ","
        customculture.NumberFormat.CurrencyGroupSeparator = "."
        customculture.NumberFormat.NumberDecimalSeparator = ","
        customculture.NumberFormat.NumberGroupSeparator = "."
        customculture.DateTimeFormat.DateSeparator = "/"
        ' Set on this UI thread only, for formatting and for the UI; other threads keep the
        ' system culture.
        Thread.CurrentThread.CurrentCulture = customculture
        Thread.CurrentThread.CurrentUICulture = customculture

        CodiceGuid = ""
        UtenteDemo = True

        SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "TipoServer", "ACCESS")

        ' CartellaLocale stores the Allegati folder, not the base folder, so on later runs
        ' sAppoggio holds that Allegati path. An empty value, which is also the default when the
        ' key is missing, triggers the defaults below.
        sAppoggio = GetSetting("TesseraSanitariaMAMensile2024", "Costanti", "CartellaLocale", "")

        If Len(sAppoggio) = 0 Then

            ' The default base folder sits under common application data and includes
            ' AnnoProgramma, so each program year gets its own tree. Dati.mdb goes in the base
            ' folder and the three subfolders go under Allegati.
            sAppoggio = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\ZallaFen\TesseraSanitariaMensile" & AnnoProgramma

            pathAllegati = sAppoggio & "\Allegati"
            pathRicevute = pathAllegati & "\Ricevute"
            CartellaDownload = pathAllegati & "\Download"

            If Not (IO.Directory.Exists(pathAllegati)) Then

                IO.Directory.CreateDirectory(pathAllegati)

            End If

            If Not (IO.Directory.Exists(pathRicevute)) Then

                IO.Directory.CreateDirectory(pathRicevute)

            End If

            If Not (IO.Directory.Exists(CartellaDownload)) Then

                IO.Directory.CreateDirectory(CartellaDownload)

            End If
            '
            SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "CartellaLocale", pathAllegati)
            SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "CartellaDownload", CartellaDownload)
            SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "Connessione", sAppoggio & "\Dati.mdb")
            SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "NomeServerSQL", "")
            SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "NomeDBSQL", "")
            '

        End If

        ' This branch rebuilds the defaults when the stored folder no longer exists. After the
        ' first branch, the base folder already exists because CreateDirectory made it as a
        ' parent, so this is skipped. A stored D:\Dati\Allegati that exists is kept and gives
        ' pathRicevute D:\Dati\Allegati\Ricevute.
        If Not (IO.Directory.Exists(sAppoggio)) Then

            sAppoggio = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\ZallaFen\TesseraSanitariaMensile" & AnnoProgramma

            pathAllegati = sAppoggio & "\Allegati"
            pathRicevute = pathAllegati & "\Ricevute"
            CartellaDownload = sAppoggio & "\Allegati\Download"

            If Not (IO.Directory.Exists(pathAllegati)) Then

                IO.Directory.CreateDirectory(pathAllegati)

            End If

            If Not (IO.Directory.Exists(pathRicevute)) Then

                IO.Directory.CreateDirectory(pathRicevute)

            End If

            If Not (IO.Directory.Exists(CartellaDownload)) Then

                IO.Directory.CreateDirectory(CartellaDownload)

            End If
            '
            SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "CartellaLocale", pathAllegati)
            SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "CartellaDownload", CartellaDownload)
            SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "Connessione", sAppoggio & "\Dati.mdb")
            SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "NomeServerSQL", "")
            SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "NomeDBSQL", "")
            '

        End If

        ''
        pathAllegati = GetSetting("TesseraSanitariaMAMensile2024", "Costanti", "CartellaLocale", "")
        CartellaDownload = GetSetting("TesseraSanitariaMAMensile2024", "Costanti", "CartellaDownload", "")
        pathRicevute = pathAllegati & "\Ricevute"
        '

        TimerSettaNuova.Enabled = True

    End Sub

    Private Sub EseguiProgramma()

        ' Timer1 is switched off first so a later tick cannot re-enter this method while the steps
        ' below run, since DoEvents in PrimoControlloLicenza keeps processing timer messages.
        Timer1.Enabled = False

        PrimoControlloLicenza()

        RiapriDTB()
        Me.Refresh()

        ''segue taglia in produzione
        '
        Test = System.IO.File.Exists("C:\Lavori\ZallaFen\TesseraSanitariaMensile2024\TesseraSanitaria\Compilati\TesseraSanitariaMensile2024.sln")
        ''

        Cursor.Current = Cursors.WaitCursor
        lblStato.Text = "Ci siamo quasi, ancora un attimo di pazienza."

        ' The main form opens only when Conversioni returns True; on False this form stays open
        ' and nothing further runs.
        If Conversioni() Then
            Cursor.Current = Cursors.Default
            Me.Enabled = True
            frmInputAzienda.Show()
            Me.Close()
            Me.Dispose()

        End If

    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick

        EseguiProgramma()

    End Sub

    Private Sub TimerSetta_Tick(sender As System.Object, e As System.EventArgs) Handles TimerSettaNuova.Tick

        ' Turning this timer off makes it fire once. Starting Timer1 from here lets the status
        ' text paint before EseguiProgramma occupies the UI thread.
        TimerSettaNuova.Enabled = False
        Try

            lblStato.Text = "Stiamo preparando il tuo ambiente di lavoro"

            Timer1.Enabled = True

        Catch ex As Exception

            GestioneErroreNet(0, ex.Message, "timersetta", False)

        End Try

    End Sub

    Private Sub PrimoControlloLicenza()

        Dim mmRegistrazione As New Registrazione2025.clsRegistrazione

        mmRegistrazione.ControlloAttivazione(False)
        Cursor.Current = Cursors.Default

        ' The loop waits until FinitoAttivazione becomes True, calling DoEvents so pending UI
        ' messages are still processed; if it never turns True, this method never returns.
        While Not (mmRegistrazione.FinitoAttivazione)

            Application.DoEvents()

        End While

        ' When no licence is present, End stops the whole process at once, without the rest of
        ' startup or a normal closing of forms.
        If mmRegistrazione.PresenzaLicenza = False Then

            End

        End If

        mmRegistrazione = Nothing


    End Sub

End Class
End Namespace

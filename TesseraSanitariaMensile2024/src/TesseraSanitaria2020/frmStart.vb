' Startup splash form that fixes the thread culture to Italian number and date formats, shows
' application info and fades out over time. A click on the form or its labels, or a tick of
' Timer1, starts the launch sequence. That sequence finds the database file (from the saved
' setting, the default folder or a file dialog) and builds the connection. It then prepares the
' attachment folders, checks the licence and opens the connection. It runs the conversions and,
' only if they succeed, opens frmInputAzienda and closes itself.
Imports Registrazione2025
Imports System.Environment
Imports System.IO
Namespace TesseraSanitaria2020
Public NotInheritable Class frmStart

    Private Sub frmStart_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' A new it-IT culture can pick up the user's regional overrides, so the separators below
        ' are set explicitly to keep comma decimals, dot grouping, "/" dates and ":" times.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("it-IT")
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator = ","
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyGroupSeparator = "."
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = ","
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator = "."
        System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.DateSeparator = "/"
        System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.TimeSeparator = ":"

        '   ' Assegna il titolo dell'applicazione, se specificato
        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            ' In caso contrario, assegna il titolo dell'applicazione dal nome file dell'eseguibile
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        Version.Text = Version.Text & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision

        SaveSetting("TesseraSanitariaMA2020", "Costanti", "Versione", My.Application.Info.Version.Major & My.Application.Info.Version.Minor & My.Application.Info.Version.Revision)

        SaveSetting("TesseraSanitariaMA2020", "Run", "Invio", "")

        Copyright.Text = My.Application.Info.Copyright

        ' Test is True only when the solution file sits next to the executable.
        Test = File.Exists(Application.StartupPath & "\TesseraSanitaria2020.sln")

        Timer1.Enabled = True
        Timer2.Enabled = True

        ' Opacity starts fully visible; Timer2 lowers it from here.
        ValoreOP = 1


    End Sub

    Private Sub Form_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick, PictureBoxLogo.MouseClick, Version.MouseClick, Copyright.MouseClick, ApplicationTitle.MouseClick
        EseguiProgramma()
    End Sub

    ''' <summary>
    ''' Shared by the click handlers and Timer1. The timers and the form are disabled at once so
    ''' further ticks or clicks cannot restart the sequence while it runs.
    ''' </summary>
    Private Sub EseguiProgramma()
        LanciaLogDiAccesso()
        Timer1.Enabled = False
        Timer2.Enabled = False
        Me.Enabled = False

        Cursor.Current = Cursors.WaitCursor


        PosFileDtb = GetSetting("TesseraSanitariaMA2020", "Costanti", "Connessione")

        ' With no saved path, a default is built and saved. If AnnoProgramma were 2024, the file
        ' would be CommonApplicationData\…\TesseraSanitaria2024\Dati.mdb.
        If Trim(PosFileDtb) = "" Then
            CartellaDtb = GetFolderPath(SpecialFolder.CommonApplicationData) & "\ZallaFen\TesseraSanitaria" & AnnoProgramma
            PosFileDtb = CartellaDtb & "\Dati.mdb"
            SaveSetting("TesseraSanitariaMA2020", "Costanti", "Connessione", PosFileDtb)
        End If

        If File.Exists(PosFileDtb) Then
            StrConnessione = CostruisciStringaConnessione(PosFileDtb)
            Base.ConnectionString = StrConnessione
            CartellaDtb = Path.GetDirectoryName(PosFileDtb)

        Else
            ' The form is re-enabled so the user can work with the file dialog. If the dialog's
            ' FileName equals "Dati.mdb", the application ends; otherwise the chosen file becomes
            ' the saved connection.
            Me.Enabled = True
            openfiledialogDatabase.InitialDirectory = GetFolderPath(SpecialFolder.CommonApplicationData)
            openfiledialogDatabase.ShowDialog()

            If Not openfiledialogDatabase.FileName = "Dati.mdb" Then
                SaveSetting("TesseraSanitariaMA2020", "Costanti", "Connessione", openfiledialogDatabase.FileName)
                PosFileDtb = openfiledialogDatabase.FileName
                CartellaDtb = Path.GetDirectoryName(PosFileDtb)
                StrConnessione = CostruisciStringaConnessione(PosFileDtb)
                Base.ConnectionString = StrConnessione
            Else
                End
            End If
        End If

        SaveSetting("TesseraSanitariaMA2020", "Costanti", "CartellaLocale", CartellaDtb)

        ' Folder creation failures are reported through GestioneErroreNet without stopping
        ' startup.
        pathAllegati = CartellaDtb & "\Allegati"
        If Not IO.Directory.Exists(pathAllegati) Then
            Try
                Directory.CreateDirectory(pathAllegati)
            Catch ex As Exception
                GestioneErroreNet(0, ex.Message, "creazione pathallegati", False)
            End Try
        End If

        pathRicevute = CartellaDtb & "\Allegati\Ricevute"
        If Not IO.Directory.Exists(pathRicevute) Then
            Try
                Directory.CreateDirectory(pathRicevute)
            Catch ex As Exception
                GestioneErroreNet(0, ex.Message, "creazione Directory", False)
            End Try
        End If


        ' The licence is checked before the database is opened; with no licence the application
        ' ends here.
        PrimoControlloLicenza()

        Base.CursorLocation = ADODB.CursorLocationEnum.adUseServer

        ' An open failure is reported here, and the conversions still run.
        Try
            Base.Open()
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "Base.Open", False)
        End Try


        lblConversioni.Visible = True
        ' Lets the conversion label paint before Conversioni blocks the UI thread.
        Application.DoEvents()

        ' If Conversioni returns False, the splash stays open but disabled, with both timers off.
        If Conversioni() Then
            lblConversioni.Visible = False
            Cursor.Current = Cursors.Default

            Me.Enabled = True
            frmInputAzienda.Show()

            Me.Close()
            Dispose()
        End If

    End Sub

    Private Sub PrimoControlloLicenza()
        Dim Rg As New clsRegistrazione
        Rg.ControlloAttivazione(False)
        Cursor.Current = Cursors.Default
        ' Pumps messages until the registration object reports it has finished, so its own UI
        ' stays responsive.
        Do While Not Rg.FinitoAttivazione
            Application.DoEvents()
        Loop
        If Rg.PresenzaLicenza = False Then
            End
        End If
        Rg = Nothing
    End Sub


    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick

        EseguiProgramma()



    End Sub

    Private Sub MainLayoutPanel_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs)

    End Sub

    Private ValoreOP As Double

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Each tick lowers opacity by 0.05, so starting from 1 it reaches 0 after 20 ticks.
        ValoreOP -= 0.05
        Me.Opacity = ValoreOP
    End Sub
End Class
End Namespace

' Holds the program-wide state and helpers shared by the other modules: the year constants,
' database paths, the shared ADODB connection Base and the current company code. Its helpers
' format document numbers, check for duplicate documents, build the Jet connection string and
' build the date literals (DQ, Rora) that queries embed. Other helpers extract a CSV from a zip
' and export a grid. Two routines read per-user settings with GetSetting, write the program's name
' and version with SaveSetting, and then start external executables through ApriLink.
Imports ADODB
Namespace TesseraSanitaria2020
Module basCostanti

    Public AnnoModello As Short = 2019
    ''' <summary>
    ''' Used in the settings section name "TesseraSanitaria " &amp; AnnoProgramma and in the program
    ''' name written to settings.
    ''' </summary>
    Public AnnoProgramma As Short = 2020
    Public StrConnessione As String = ""
    Public PosFileDtb As String = ""
    Public PosFileDtbTmp As String = ""
    Public CartellaDtb As String
    Public pathRicevute As String
    ''' <summary>
    ''' Single connection shared by the queries here and in basCSV; it must be open before they run.
    ''' </summary>
    Public Base As New ADODB.Connection
    ''' <summary>
    ''' Company filter used in the queries on documents.
    ''' </summary>
    Public CodAnaAzienda As Integer
    Public PIVAProprietario As String = ""
    Public pathAllegati As String
    Public Test As Boolean

    ''' <summary>
    ''' A numeric number is padded to at least five digits: "42" gives "00042", "123456" stays
    ''' "123456". "12.7" rounds through CLng to "00013". Non-numeric text is returned unchanged, and
    ''' an empty string returns "".
    ''' </summary>
    Public Function FormattaNfatt(ByVal Nfatt As String) As String
        Dim Tmp As String = ""
        Try
            If Len(Nfatt) = 0 Then Return Tmp
            If IsNumeric(Nfatt) = True Then
                Tmp = Format(CLng(Nfatt), "00000")
            Else
                Tmp = Nfatt
            End If
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "basCostanti - FormattaNfatt", False)
        End Try
        Return Tmp
    End Function

    Public Function ControlloFatturaGiaPresente(ByVal Nfatt As String, ByVal DataFatt As String) As Boolean
        Dim Tmp As Boolean = False
        Try
            ' The date string is normalised to a short date and then parsed again. An unparsable
            ' date throws, and the function returns False.
            DataFatt = FormatDateTime(DataFatt, DateFormat.ShortDate)
            Dim rsRicevute As New ADODB.Recordset
            ' True when any document without expense has the same date, number and company.
            rsRicevute.Open("SELECT * FROM DOCUMENTISENZASPESA WHERE DATAEMISSIONE=" & DQ(CDate(DataFatt), "MM/dd/yyyy") & " AND NumDocumento='" & Replace(Nfatt, "'", "''") & "' AND CODICEAZ=" & CodAnaAzienda, Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            If rsRicevute.EOF = False Then Tmp = True
            rsRicevute.Close()
            rsRicevute = Nothing
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "ControlloFatturaGiaPresente", False)
        End Try
        Return Tmp
    End Function

    Public Function CostruisciStringaConnessione(ByVal PathD As String) As String
        ' Uses the Jet 4.0 OLE DB provider, with the path inserted exactly as given.
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PathD & ";Jet OLEDB:Database Password=<DB_PASSWORD>;"
    End Function

    Public Sub LanciaLogDiAccesso()
        Dim Priorita As String = ""
        Priorita = GetSetting("ZallaFenLiveUpdate", "TesseraSanitaria " & AnnoProgramma, "Priorità", "")
        ' A priority setting of "0" skips the launch; a missing setting reads as "" and allows it.
        If Priorita <> "0" Then
            Dim Posizioneprg As String = GetSetting("ZallaFenLiveUpdate", "Costanti", "PathLiveUpdate", System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) + "\WelvaNor\ZallaFenLiveUpdate\")
            SaveSetting("ZallaFenLiveUpdate", "Costanti", "PathLiveUpdate", Posizioneprg)
            SaveSetting("ZallaFenLiveUpdate", "InfoProgramma", "NomeProgramma", "TesseraSanitaria " & AnnoProgramma)
            Dim RelSegreteria As String

            ' Major, then minor and revision padded to three digits each: version 3.2.15 gives
            ' "3002015".
            RelSegreteria = My.Application.Info.Version.Major & Format(My.Application.Info.Version.Minor, "000") & Format(My.Application.Info.Version.Revision, "000")
            SaveSetting("ZallaFenLiveUpdate", "InfoProgramma", "RelProgramma", RelSegreteria)
            If System.IO.File.Exists(Posizioneprg & "ZallaFenLogAccesso.exe") Then
                ApriLink(Posizioneprg & "ZallaFenLogAccesso.exe")
            End If
        End If


    End Sub
    ''' <summary>
    ''' Opens the file or link through the shell. If that throws, it shows the "Open with" dialog
    ''' through rundll32. A failure of that second Start is not caught here.
    ''' </summary>
    Public Sub ApriLink(ByVal ILink As String)
        Dim Proc As New Process()
        Try
            Proc.StartInfo.FileName = (ILink)
            Proc.StartInfo.Arguments = ("")
            Proc.StartInfo.UseShellExecute = True
            Proc.Start()
        Catch
            Proc.StartInfo.FileName = "rundll32.exe"
            Proc.StartInfo.Arguments = "shell32.dll,OpenAs_RunDLL " & ILink
            Proc.Start()
        End Try
    End Sub


    Public Sub ControlloAggiornamentoSito(Automatico As Boolean)
        Dim Rs As New ADODB.Recordset
        Dim ControlloAggiornamento As Boolean = False
        Dim Priorita As String = ""

        Priorita = GetSetting("ZallaFenLiveUpdate", "TesseraSanitaria " & AnnoProgramma, "Priorità", "")
        Try
            ' Priority "0" turns off the once-a-day check, which means the updater is started on
            ' every call.
            If Priorita = "0" Then
                Automatico = False
            End If
            If Automatico = True Then
                'verifico che non sia già stata effettuata la marcatura
                Rs.Open("SELECT * FROM COSTANTI WHERE CODICE='AGGIORNAMENTO'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                ' With no AGGIORNAMENTO row, one is created holding today's date and nothing is
                ' launched. Later calls launch only when today is after the stored date, so an
                ' automatic run happens at most once a day. A stored value that is not a date
                ' never triggers a launch.
                If Rs.EOF = True Then
                    Rs.AddNew()
                    Rs("Codice").Value = "AGGIORNAMENTO"
                    Rs("descrizione").Value = CStr(CDate(FormatDateTime(Now, DateFormat.ShortDate)))
                    Rs.Update()
                    ControlloAggiornamento = False
                ElseIf IsDate(Rs("descrizione").Value) Then
                    If CDate(FormatDateTime(Now, DateFormat.ShortDate)) > CDate(FormatDateTime(Rs("descrizione").Value, DateFormat.ShortDate)) Then
                        ControlloAggiornamento = True
                    End If
                End If
                Rs.Close()
            Else
                ControlloAggiornamento = True
            End If
            If ControlloAggiornamento = True Then

                Dim Posizioneprg As String = GetSetting("ZallaFenLiveUpdate", "Costanti", "PathLiveUpdate", System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) + "\WelvaNor\ZallaFenLiveUpdate\")

                If Not System.IO.File.Exists(Posizioneprg & "ZallaFenLiveUpdate.exe") Then
                    ' Falls back to a fixed Program Files folder when the executable is not at the
                    ' stored path. That folder is then saved as the new path.
                    If System.IO.File.Exists("C:\Programmi\WelvaNor\ZallaFenLiveUpdate\ZallaFenLiveUpdate.exe") Then
                        Posizioneprg = "C:\Programmi\WelvaNor\ZallaFenLiveUpdate\"
                    End If
                End If
                SaveSetting("ZallaFenLiveUpdate", "Costanti", "PathLiveUpdate", Posizioneprg)
                SaveSetting("ZallaFenLiveUpdate", "InfoProgramma", "NomeProgramma", "TesseraSanitaria " & AnnoProgramma)


                Dim RelSegreteria As String

                RelSegreteria = My.Application.Info.Version.Major & Format(My.Application.Info.Version.Minor, "000") & Format(My.Application.Info.Version.Revision, "000")
                SaveSetting("ZallaFenLiveUpdate", "InfoProgramma", "RelProgramma", RelSegreteria)
                If System.IO.File.Exists(Posizioneprg & "ZallaFenLiveUpdate.exe") Then
                    ApriLink(Posizioneprg & "ZallaFenLiveUpdate.exe")
                End If
                ' Stores today as the date of the last check. If the row does not exist yet, as
                ' can happen in manual mode, nothing is stored.
                Rs.Open("SELECT * FROM COSTANTI WHERE CODICE='AGGIORNAMENTO'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If Rs.EOF = False Then
                    Rs("Codice").Value = "AGGIORNAMENTO"
                    Rs("descrizione").Value = CStr(CDate(FormatDateTime(Now, DateFormat.ShortDate)))
                    Rs.Update()
                End If
                Rs.Close()
            End If
        Catch ex As Exception
            ' Any error, including database errors, is shown to the user and swallowed.
            MsgBox(ex.Message, MsgBoxStyle.Information, "Controllo:")
        End Try
    End Sub
    'restituisce il valore TOTALE della combobox cui corrisponde il valore VALORE
    Public Function SelezioneCombo(ByVal Valore As String, ByVal comboBox As Janus.Windows.GridEX.GridEXDropDown) As String
        ' A blank Valore returns "" without scanning.
        Dim Tmp As String = ""
        If Len(Trim(Valore)) = 0 Then Return Tmp
        Try
            Dim Riga As Janus.Windows.GridEX.GridEXRow
            Dim Posiz As Short
            For Each Riga In comboBox.GetRows
                ' Matches on a substring of the first cell, not on equality. Valore "01" is found
                ' in "101 - X" when that row comes before "01 - Y". The first match wins, and no
                ' match returns "".
                Posiz = InStr(1, Riga.Cells(0).Value, Valore)
                If Posiz > 0 Then
                    Tmp = Riga.Cells(0).Value
                    Exit For
                End If
            Next
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "SelezioneCombo", False)
        End Try
        Return Tmp
    End Function




    'passaggio della data/ora in formato utility IB                                                   
    Public Function Rora(ByVal Oraf As DateTime, Optional ByVal TipoServer As String = "") As String
        ' Both branches wrap the value in '#'. "Microsoft SQL Server" or "SI" orders the date as
        ' yyyy/MM/dd, and any other value uses MM/dd/yyyy. The time is appended in the current
        ' culture's long time format.
        Select Case TipoServer
            Case "Microsoft SQL Server", "SI"
                Rora = "#" + Format(Oraf, "yyyy/MM/dd") + " " & FormatDateTime(Oraf, DateFormat.LongTime) + "#"
            Case Else
                Rora = "#" + Format(Oraf, "MM/dd/yyyy") + " " & FormatDateTime(Oraf, DateFormat.LongTime) + "#"
        End Select
    End Function
    '--------------------------------------------------------------------------------------------------------
    Public Function DQ(ByVal DataVB As Date, Optional ByVal Formato As String = "MM/dd/yyyy", Optional ByVal TipoServer As String = "") As String
        '2009.02.05 - Controllo per utilizzare yyyy/MM/dd se lo script sotto SQL Server
        Select Case TipoServer
            ' For the SQL Server case, the date is quoted as 'yyyy/MM/dd' and Formato is ignored.
            ' Otherwise it becomes a Jet literal: 5 March 2024 gives "#03/05/2024#".
            Case "Microsoft SQL Server", "SI"
                DQ = "'" + Format(DataVB, "yyyy/MM/dd") + "'"
            Case Else
                DQ = "#" + Format(DataVB, Formato) + "#"
        End Select
    End Function

    ''' <summary>
    ''' Extracts the whole archive into TEMP and expects a CSV with the archive's base name, e.g.
    ''' R1.zip or R1.ZIP gives R1.csv. Returns that path, or "" on any failure.
    ''' </summary>
    Public Function ApriFileCSV(ByVal NomeFileZip As String, ByVal Apri As Boolean) As String
        Dim Tmp As String = ""
        Try

            Dim zip As New Chilkat.Zip

            ' Every ".zip" in the file name is replaced, ignoring case.
            Dim nuovoNomeFile As String = Replace(System.IO.Path.GetFileName(NomeFileZip), ".zip", ".csv", , , CompareMethod.Text)
            ' Files are extracted into the user's TEMP folder and overwrite files with the same
            ' names there.
            Dim Cartella As String = System.Environment.GetEnvironmentVariable("TEMP")

            zip.EnableEvents = True

            ' The first step is to unlock the component. 
            Dim Success As Boolean = zip.UnlockComponent("<CHILKAT_UNLOCK_CODE>")
            If Success <> True Then
                MsgBox(zip.LastErrorText, MsgBoxStyle.Information, "Controllo:")
                Return Tmp
            End If
            'riusiamo la variabile Success
            Success = zip.OpenZip(NomeFileZip)
            If Success <> True Then
                MsgBox(zip.LastErrorText, MsgBoxStyle.Critical, "Controllo:")
                Return Tmp
            End If
            Dim Unziptutti As Integer = zip.Unzip(Cartella)
            ' -1 means the extraction failed. The check below still runs, so a CSV left by an
            ' earlier extraction would still be returned.
            If Unziptutti = -1 Then
                MsgBox(zip.LastErrorText)
            End If
            If System.IO.File.Exists(Cartella & "\" & nuovoNomeFile) Then
                Tmp = Cartella & "\" & nuovoNomeFile
                If Apri = True Then
                    ApriLink(Cartella & "\" & nuovoNomeFile)
                End If
            Else
                ' The message shows only the folder, not the missing file name.
                MsgBox("File " & Cartella & "\" & " non trovato", MsgBoxStyle.Information, "Controllo:")
            End If

        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "ApriFileCSV", False)
        End Try
        Return Tmp
    End Function

    ''' <summary>
    ''' Despite the name, the grid is written as an XML file. All rows and child tables are
    ''' included.
    ''' </summary>
    Public Sub EsportaCSVJanus(ByVal Lista As Janus.Windows.GridEX.GridEX)
        Try
            Dim SaveFileDialog1 As New System.Windows.Forms.SaveFileDialog
            Dim ExporterElenco As New Janus.Windows.GridEX.Export.GridEXExporter
            SaveFileDialog1.DefaultExt = "xml"
            SaveFileDialog1.Filter = "file dati xml|*xml"
            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ExporterElenco.GridEX = Lista
                ExporterElenco.ExportMode = Janus.Windows.GridEX.ExportMode.AllRows
                ExporterElenco.IncludeChildTables = True
                ' FileMode.Create overwrites an existing file.
                Using objStream As New System.IO.FileStream(SaveFileDialog1.FileName, System.IO.FileMode.Create)
                    ExporterElenco.Export(objStream)
                End Using
                MsgBox("Esportazione terminata", MsgBoxStyle.Information, "Controllo:")
            End If

        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "EsportaCSVJanus", False)
        End Try

    End Sub

    Public Sub ImportSpeseGiaInviate()
        ' Only shows the message; it changes no data.
        MsgBox("Sono stati selezionati dei documenti già inviati, per importare documenti già inviati utilizzare la funzione Aggiornamento spese e selezionare 'Sblocca documenti già inviati'", MsgBoxStyle.Information, "Controllo:")
    End Sub


End Module
End Namespace

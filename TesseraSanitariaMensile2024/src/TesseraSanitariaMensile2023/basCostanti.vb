' Holds the program's shared state and helpers. This includes the global ADODB connection Base,
' the company code, and SQL fragments that RiapriDTB sets for Access or SQL Server from registry
' settings. DQ and Rora build date literals for the same server type, which they read from the
' registry on every call, and ControlloFatturaGiaPresente uses them with Base and CodAnaAzienda.
' ApriFileCSV extracts a zip into TEMP and returns the CSV path used by the import in basCSV. The
' update routines keep a once-a-day marker in COSTANTI and write program data to the registry.
' RiapriDTB must run before anything that uses Base.
Imports System
Namespace TesseraSanitariaMensile2024
Module basCostanti

    Public Class InformazioniUtente

        Public UtenteDemo As Boolean


        Public GuidProgramma As String

        Public NomeServer As String

        Public NomeDatabase As String
        Public NomeDatabaseFE As String
        Public CartellaUI As String
        Public Errore As String
    End Class

    ''' <summary>
    ''' Numeric input is rounded to a Long and padded to five digits, e.g. "42" gives "00042",
    ''' "12.7" gives "00013" and "123456" stays as is. Other text returns unchanged, and empty input
    ''' returns an empty string. A value too large for Long throws, is reported, and returns an
    ''' empty string.
    ''' </summary>
    Public Function FormattaNfatt(ByVal Nfatt As String) As String
        Dim StrNumFatt As String

        FormattaNfatt = ""

        Try

            If Len(Nfatt) = 0 Then Exit Function

            If IsNumeric(Nfatt) = True Then
                StrNumFatt = Format(CLng(Nfatt), "00000")
            Else
                StrNumFatt = Nfatt
            End If

            FormattaNfatt = StrNumFatt

        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "basCostanti - FormattaNfatt", False)
        End Try
    End Function

    Public GuidProgramma As String = ""
    ''' <summary>
    ''' StringaBool and StringaDelete are filled by RiapriDTB to match the server type and stay
    ''' empty until it runs.
    ''' </summary>
    Public StringaBool As String = ""
    Public StringaDelete As String = ""
    Public Base As New ADODB.Connection
    Public CodAnaAzienda As Integer
    Public AnnoProgramma As Integer = 2024
    Public AnnoModello As Integer = AnnoProgramma
    Public CartellaDtb As String
    Public UtenteDemo As Boolean
    Public StrConnessione As String = ""
    Public PosFileDtbTmp As String = ""
    Public PIVAProprietario As String = ""

    Public UtenteUI As String = ""
    Public CartellaDownload As String

    Public pathRicevute As String
    Public pathAllegati As String
    Public Test As Boolean

    '******************************************************

    Public Sub RiapriDTB()
        ' Rebuilds Base from the registry: the TipoServer setting chooses the connection string
        ' and the SQL fragments, and defaults to SQL Server when the key is missing. A value other
        ' than the two handled cases leaves StrConnessione and the fragments unchanged, and the
        ' open is attempted with whatever they held.
        Dim TipoServer As String
        Dim NomeDBSQL As String
        Dim NomeServerSQL As String
        Dim NomeDB As String


        TipoServer = GetSetting("TesseraSanitariaMAMensile2024", "Costanti", "TipoServer", "Microsoft SQL Server")
        NomeServerSQL = GetSetting("TesseraSanitariaMAMensile2024", "Costanti", "NomeServerSQL", "")
        NomeDBSQL = GetSetting("TesseraSanitariaMAMensile2024", "Costanti", "NomeDBSQL", "")


        Select Case TipoServer
            Case "ACCESS"
                NomeDB = GetSetting("TesseraSanitariaMAMensile2024", "Costanti", "Connessione", "")
                ' Writing the value back creates the key, empty, when it did not exist.
                SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "Connessione", NomeDB)

                StrConnessione = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                           "Data Source=" & NomeDB & ";" & _
                           "Jet OLEDB:Database " & _
                           "Password=DB_PASSWORD;"
                ' Access takes "DELETE * FROM" and stores true as -1, while SQL Server stores true
                ' as 1; callers build their statements from these strings.
                StringaDelete = "DELETE * FROM "
                StringaBool = "-1"

            Case "Microsoft SQL Server"
                '**********************************
                StrConnessione = "Provider=sqloledb;" & _
                       "Data Source=" & NomeServerSQL & ";" & _
                       "Initial Catalog=" & NomeDBSQL & ";" & _
                       "User Id=WELDANEX;" & _
                       "Password=DB_PASSWORD;"
                ' SQL Server takes no "*" between DELETE and FROM.
                StringaDelete = "DELETE FROM "
                StringaBool = "1"

        End Select
        Try
            ' ADO raises an error when closing a connection that is not open, so that error is
            ' ignored in its own Try.
            Base.Close()

        Catch ex As Exception

        End Try
        Try
            ' A fresh connection object replaces the old one; if Open fails, the error is reported
            ' and Base stays closed.
            Base = Nothing
            Base = New ADODB.Connection
            Base.ConnectionString = StrConnessione
            Base.Open()

        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "RiapriDTB", False)

        End Try

    End Sub


    ''' <summary>
    ''' Opens a file or URL with its associated program through the shell. If that throws, e.g. when
    ''' no association exists (under Mono, for any document or link), xdg-open opens it, with "/" for "\". Exceptions from that
    ''' fallback are not caught here.
    ''' </summary>
    Public Sub ApriLink(ByVal ILink As String) '"C:\windows"
        Dim ChiamaProc As New System.Diagnostics.Process

        Dim Tsystem As String = System.Environment.GetFolderPath(Environment.SpecialFolder.System)
        Try
            ChiamaProc.StartInfo.FileName = ILink
            ChiamaProc.StartInfo.Arguments = ""
            ChiamaProc.StartInfo.UseShellExecute = True
            ChiamaProc.Start()

        Catch ex As Exception
            ChiamaProc.StartInfo.FileName = "xdg-open"

            ' The quotes keep a path with spaces as one argument.
            ChiamaProc.StartInfo.Arguments = """" & Replace(ILink, "\", "/") & """"
            ChiamaProc.Start()


        End Try
    End Sub

    '*************************************************

    Public Function SelezioneComboDev(ByVal Valore As String, ByVal comboBox As DevExpress.XtraEditors.Repository.RepositoryItemComboBox) As String

        ' Returns the first item that contains Valore anywhere in its text, not only at the start.
        ' For example, "01" matches both "01 - A" and "101 - B", and whichever comes first is
        ' returned. A blank Valore or no match returns an empty string.
        Dim i As Integer, Posiz As Short

        SelezioneComboDev = ""

        If Len(Trim(Valore)) = 0 Then Exit Function

        Try
            For i = 0 To comboBox.Items.Count - 1
                Posiz = InStr(1, comboBox.Items(i), Valore)
                If Posiz > 0 Then
                    SelezioneComboDev = comboBox.Items(i)
                    Exit For
                End If
            Next i
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "SelezioneComboDev", False)
        End Try
    End Function


    ''' <summary>
    ''' Builds a date-time literal for the configured server: SQL Server gets quotes and year-first
    ''' order, Access gets # and month-first order, and any other setting gets the plain CStr text.
    ''' The time part follows the regional long-time format, e.g. '2024/03/05 14:30:00' when that
    ''' format is HH:mm:ss.
    ''' </summary>
    Public Function Rora(ByVal Oraf As Date) As String

        Dim NewTipoServer As String
        Rora = CStr(Oraf)

        NewTipoServer = GetSetting("TesseraSanitariaMAMensile2024", "Costanti", "TipoServer", "Microsoft SQL Server")

        Select Case NewTipoServer

            Case "Microsoft SQL Server"
                Rora = "'" & Format(Oraf, "yyyy/MM/dd") & " " & FormatDateTime(Oraf, DateFormat.LongTime) & "'"

            Case "ACCESS"
                Rora = "#" & Format(Oraf, "MM/dd/yyyy") & " " & FormatDateTime(Oraf, DateFormat.LongTime) & "#"

        End Select
    End Function

    ''' <summary>
    ''' The server type always comes from the registry, and Formato applies only to Access. For
    ''' example, 5 March 2024 gives '2024/03/05' for SQL Server and #03/05/2024# for Access. In
    ''' Format the "/" stands for the current culture's date separator, and string arguments are
    ''' converted to Date on the call.
    ''' </summary>
    Public Function DQ(ByVal DataVB As Date, Optional ByVal Formato As String = "MM/dd/yyyy", Optional ByVal TipoServer As String = "") As String
        Dim NewTipoServer As String

        DQ = CStr(DataVB)

        NewTipoServer = GetSetting("TesseraSanitariaMAMensile2024", "Costanti", "TipoServer", "Microsoft SQL Server")

        Select Case NewTipoServer

            Case "Microsoft SQL Server"
                DQ = "'" & Format(DataVB, "yyyy/MM/dd") & "'"

            Case "ACCESS"
                DQ = "#" & Format(DataVB, Formato) & "#"

        End Select
    End Function

#Disable Warning BC42105 ' La funzione non restituisce un valore su tutti i percorsi del codice. L'istruzione return non specificata causa il retroritorno di un valore null al chiamante.
    ''' <summary>
    ''' Extracts the zip into the TEMP folder and expects a CSV named like the zip, e.g. "esito.zip"
    ''' gives "esito.csv". Returns the CSV's full path, or an empty string when unlocking, opening
    ''' or finding the file fails. With Apri set, the file is also opened through ApriLink.
    ''' </summary>
    Function ApriFileCSV(ByVal NomeFileZip As String, ByVal Apri As Boolean) As String
#Enable Warning BC42105 ' La funzione non restituisce un valore su tutti i percorsi del codice. L'istruzione return non specificata causa il retroritorno di un valore null al chiamante.
        ApriFileCSV = ""

        Try
            Dim chilkatZipFat As New Chilkat.Zip
            Dim success As Boolean
            Dim NomeFileCSV As String
            ' Replace is case-sensitive here, so a name ending in ".ZIP" keeps that extension and
            ' the file is not found.
            NomeFileCSV = Replace(System.IO.Path.GetFileName(NomeFileZip), ".zip", ".csv")
            Dim pathunzip As String = Environment.GetEnvironmentVariable("TEMP")
            chilkatZipFat.EnableEvents = True
            success = chilkatZipFat.UnlockComponent("CHILKAT_UNLOCK_CODE")

            If success <> True Then
                MsgBox(chilkatZipFat.LastErrorText, MsgBoxStyle.Information, "Controllo:")
                Exit Function
            End If

            success = chilkatZipFat.OpenZip(NomeFileZip)

            If success <> True Then
                MsgBox(chilkatZipFat.LastErrorText, MsgBoxStyle.Critical, "Controllo:")
                Exit Function
            End If

            Dim unzippedCount As Integer
            unzippedCount = chilkatZipFat.Unzip(pathunzip)
            If unzippedCount <> -1 Then
            Else
                MsgBox(chilkatZipFat.LastErrorText)
            End If


            If System.IO.File.Exists(pathunzip & "\" & NomeFileCSV) Then
                ApriFileCSV = (pathunzip & "\" + NomeFileCSV)
                If Apri = True Then
                    ApriLink(pathunzip & "\" & NomeFileCSV)
                End If
            Else
                MsgBox("File " & pathunzip & "\ non trovato", MsgBoxStyle.Information, "Controllo:")
            End If

        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "ApriFileCSV", False)

        End Try

    End Function


    Public Sub ImportSpeseGiaInviate()
        MsgBox("Sono stati selezionati dei documenti già inviati, per importare documenti già inviati utilizzare la funzione Aggiornamento spese e selezionare 'Sblocca documenti già inviati'", MsgBoxStyle.Information, "Controllo:")
    End Sub

    ''' <summary>
    ''' Scans the UI users file for the first node named Tipo and returns the first text node read
    ''' after it, e.g. &lt;Server&gt;HOST&lt;/Server&gt; with Tipo "Server" gives "HOST". If the
    ''' matched element is empty, the text of a later node is returned instead. Names compare
    ''' case-sensitively, and a missing file or bad XML returns an empty string with no message.
    ''' </summary>
    Public Function RestituisciValoreXML(ByVal Tipo As String) As String
        Dim myXmlReader As System.Xml.XmlTextReader
        Dim PathUI_XML As String
        Dim Match As Boolean = False
        RestituisciValoreXML = ""

        Try
            'lettura XML 
            PathUI_XML = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\WelvaNor\WeldaNex\UtentiUI.xml"
            myXmlReader = New System.Xml.XmlTextReader(PathUI_XML)
            myXmlReader.XmlResolver = Nothing
            myXmlReader.MoveToContent()

            'controllare che cosa ho letto 
            While myXmlReader.Read()

                If Tipo = myXmlReader.Name Then
                    Match = True
                End If
                If Match Then
                    If myXmlReader.NodeType = Xml.XmlNodeType.Text Then
                        RestituisciValoreXML = myXmlReader.Value
                        Exit While
                    End If


                End If

            End While
            myXmlReader.Close()
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' In automatic mode, the COSTANTI row AGGIORNAMENTO stores the date of the last check. The
    ''' first run only creates that row with today's date, and later runs proceed only on a day
    ''' after the stored one. Manual mode, which is also forced when the Priorita setting is "0",
    ''' always proceeds. Proceeding means saving path, name and version to the registry, starting
    ''' the updater if its exe exists, and stamping today's date on the row.
    ''' </summary>
    Public Sub ControlloAggiornamentoSito(ByVal Automatico As Boolean)

        Dim RsAggiornamento As New ADODB.Recordset
        Dim ControlloEseguito As Boolean = False
        Dim PrioritaLanciata As String

        PrioritaLanciata = GetSetting("ZallaFenLiveUpdate", "TesseraSanitariaMensile" & AnnoProgramma, "Priorita", "")

        Try
            If PrioritaLanciata = "0" Then Automatico = False

            If Automatico = False Then
                SaveSetting("ZallaFenLiveUpdate", "InfoProgramma", "AutoVerAggiornamento", "No")
            Else
                SaveSetting("ZallaFenLiveUpdate", "InfoProgramma", "AutoVerAggiornamento", "Si")

            End If

            If Automatico = True Then

                RsAggiornamento.Open("SELECT * FROM COSTANTI WHERE CODICE='AGGIORNAMENTO'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                If RsAggiornamento.EOF = True Then
                    RsAggiornamento.AddNew()
                    RsAggiornamento.Fields("Codice").Value = "AGGIORNAMENTO"
                    RsAggiornamento.Fields("descrizione").Value = CStr(CDate(FormatDateTime(Now, DateFormat.ShortDate)))
                    RsAggiornamento.Update()
                    ControlloEseguito = False

                Else

                    ' A description that is not a date keeps ControlloEseguito False, so the
                    ' automatic check never proceeds until the row is changed.
                    If IsDate(RsAggiornamento.Fields("descrizione").Value) = True Then
                        If CDate(FormatDateTime(Now, DateFormat.ShortDate)) > CDate(FormatDateTime(RsAggiornamento.Fields("descrizione").Value, DateFormat.ShortDate)) Then
                            ControlloEseguito = True
                        End If
                    End If
                End If
                RsAggiornamento.Close()
            Else
                ControlloEseguito = True
            End If

            If ControlloEseguito = True Then
                Dim NomeProgramma As String = "TesseraSanitariaMensile" & AnnoProgramma
                Dim PathLiveUpdate As String
                Dim RelProgramma As String

                PathLiveUpdate = GetSetting("ZallaFenLiveUpdate", "Costanti", "PathLiveUpdate", System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\WelvaNor\ZallaFenLiveUpdate\")
                ' Falls back to the fixed Programmi folder when the exe is not in the configured
                ' one; the chosen path is saved either way.
                If System.IO.File.Exists(PathLiveUpdate & "SyveTec.exe") = False Then
                    If System.IO.File.Exists("C:\Programmi\WelvaNor\ZallaFenLiveUpdate\" & "SyveTec.exe") = True Then
                        PathLiveUpdate = "C:\Programmi\WelvaNor\ZallaFenLiveUpdate\"
                    End If
                End If
                SaveSetting("ZallaFenLiveUpdate", "Costanti", "PathLiveUpdate", PathLiveUpdate)
                SaveSetting("ZallaFenLiveUpdate", "InfoProgramma", "NomeProgramma", NomeProgramma)
                RelProgramma = My.Application.Info.Version.Major & (Format(My.Application.Info.Version.Minor, "000")) & (Format(My.Application.Info.Version.Revision, "000"))

                SaveSetting("ZallaFenLiveUpdate", "InfoProgramma", "RelProgramma", RelProgramma)

                If System.IO.File.Exists(PathLiveUpdate & "SyveTec.exe") = True Then
                    ApriLink(PathLiveUpdate & "SyveTec.exe")
                End If
                RsAggiornamento.Open("SELECT * FROM COSTANTI WHERE CODICE='AGGIORNAMENTO'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If RsAggiornamento.EOF = False Then

                    RsAggiornamento.Fields("Codice").Value = "AGGIORNAMENTO"
                    RsAggiornamento.Fields("descrizione").Value = CStr(CDate(FormatDateTime(Now, DateFormat.ShortDate)))
                    RsAggiornamento.Update()
                End If
                RsAggiornamento.Close()
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "Controllo:")
        End Try

    End Sub
    ''' <summary>
    ''' Writes the updater path, program name and version to the registry unless Priorita is "0"; it
    ''' starts nothing. The random default is used only when the key is missing and is never saved.
    ''' </summary>
    Public Sub LanciaLogDiAccesso()
        Dim rn As Integer
        Dim PathLiveUpdate As String
        Dim PrioritaLanciata As String
        Dim RelProgramma As String

        Randomize() ' Inizializza il generatore
        ' Rnd lies in [0,1), so 9*Rnd()+2 lies in [2,11) and Int gives 2 to 10; the default is
        ' therefore never "0".
        rn = Int((10 - 1) * Rnd() + 2)
        PrioritaLanciata = GetSetting("ZallaFenLiveUpdate", "TesseraSanitariaMensile" & AnnoProgramma, "Priorita", CStr(rn))

        If PrioritaLanciata <> "0" Then

            PathLiveUpdate = GetSetting("ZallaFenLiveUpdate", "Costanti", "PathLiveUpdate", System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\WelvaNor\ZallaFenLiveUpdate\")

            SaveSetting("ZallaFenLiveUpdate", "Costanti", "PathLiveUpdate", PathLiveUpdate)
            SaveSetting("ZallaFenLiveUpdate", "InfoProgramma", "NomeProgramma", "TesseraSanitariaMensile" & AnnoProgramma)

            RelProgramma = My.Application.Info.Version.Major & (Format(My.Application.Info.Version.Minor, "000")) & (Format(My.Application.Info.Version.Revision, "000"))

            SaveSetting("ZallaFenLiveUpdate", "InfoProgramma", "RelProgramma", RelProgramma)
        End If
    End Sub

    ''' <summary>
    ''' DataFatt is parsed with CDate and cut to the short date, which drops any time, before DQ
    ''' turns it into a literal. Returns True when a DOCUMENTISENZASPESA row of the current company
    ''' has that date and number. An unparsable date is reported and returns False.
    ''' </summary>
    Public Function ControlloFatturaGiaPresente(ByVal Nfatt As String, ByVal DataFatt As String) As Boolean
        Dim RsFAttura As ADODB.Recordset
        Dim CmdFattura As ADODB.Command

        ControlloFatturaGiaPresente = False

        Try

            DataFatt = FormatDateTime(CDate(DataFatt), DateFormat.ShortDate)

            RsFAttura = New ADODB.Recordset
            CmdFattura = New ADODB.Command
            CmdFattura.ActiveConnection = Base
            CmdFattura.CommandText = "SELECT * FROM DOCUMENTISENZASPESA WHERE DATAEMISSIONE=" & DQ(CDate(DataFatt)) & " AND NumDocumento=? AND CODICEAZ=" & CodAnaAzienda & ""
            CmdFattura.Parameters.Append(CmdFattura.CreateParameter("NumDocumento", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, If(Nfatt, "")))
            RsFAttura.Open(CmdFattura, , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

            If RsFAttura.EOF = False Then
                ControlloFatturaGiaPresente = True
            End If
            RsFAttura.Close()
            RsFAttura = Nothing

        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "ControlloFatturaGiaPresente", False)
        End Try

    End Function

End Module
End Namespace

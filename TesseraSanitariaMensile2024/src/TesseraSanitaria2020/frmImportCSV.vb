' Lets the user write a sample expense CSV and import such a file into the expense tables, working
' on the shared connection Base for the company CodAnaAzienda and the year AnnoModello. The import
' reads the whole file into one Chilkat Csv, separated by semicolons, and makes two passes over
' it. The first pass only validates, and it stops at the first bad cell with a message. The second
' pass runs only if every row passed, and it writes each row into a header in DOCUMENTOSPESA, its
' idDOCUMENTOFISCALE and NumDOcumentoFiscale rows, an IDRIMBORSO row for refunds, and one SPESA
' row. Rows that match a document already marked as sent are skipped, and they cause
' ImportSpeseGiaInviate to run once the import ends.
Imports System.Windows.Forms
Imports System.IO
Imports Chilkat
Imports ADODB


Namespace TesseraSanitariaMensile2024
Public Class frmImportCSV
    ''' <summary>
    ''' Asks for a folder, asks before overwriting DocumentoSpesa.csv there, and writes the file
    ''' from a query on DOCUMENTICONSPESA. Cancelling the folder dialog or refusing the overwrite
    ''' returns without writing anything.
    ''' </summary>
    Private Sub cmdGeneraFileEsempio_Click(sender As Object, e As EventArgs) Handles cmdGeneraFileEsempio.Click
        Try

            Dim MsgBoxR As MsgBoxResult
            Dim rsd As New ADODB.Recordset
            Dim PathSalva As String
            Dim NomeFile As String

            NomeFile = "DocumentoSpesa.csv"
            FolderBrowserDialogCSV.Description = "Cartella dove salvare i fiel testate e riche"
            FolderBrowserDialogCSV.ShowNewFolderButton = True


            If FolderBrowserDialogCSV.ShowDialog = DialogResult.Cancel Then
                Exit Sub
            End If


            ' A backslash is always added, so choosing C:\Dati gives the target
            ' C:\Dati\DocumentoSpesa.csv.
            PathSalva = FolderBrowserDialogCSV.SelectedPath & "\"
            If PathSalva <> "" Then
                If File.Exists(PathSalva & NomeFile) Then
                    MsgBoxR = MsgBox("Il file " & PathSalva & NomeFile & " esiste già, vuoi sovrascriverlo?", MsgBoxStyle.YesNo + MsgBoxStyle.Information + MsgBoxStyle.DefaultButton2, "Controllo:")
                    If MsgBoxR = vbYes Then
                        Try
                            ' A failed delete is only reported, and execution goes on to write the
                            ' file.
                            Kill(PathSalva & NomeFile)
                        Catch ex As Exception
                            GestioneErroreNet(0, ex.Message, "cmdGeneraFileEsempio_Click", False)
                        End Try
                    Else
                        Exit Sub
                    End If
                End If

                rsd = New ADODB.Recordset
                ' The aliases become the sample file's column captions. Their order and count (13
                ' columns) match the column indexes the import reads. The columns are the view's own.
                rsd.Open("SELECT  dataEmissione AS [Data Emissione], dispositivo AS [Nr dispositivo], NumDocumento AS [Nr documento], " & _
                         "dataPagamento AS [Data Pagamento], flagPagamentoAnticipato AS [Pagamento Anticipato], flagOperazione as [Operazione], cfCittadinoCRY AS [Codice Fiscale cittadino]," & _
                         " tipoSpesa as [Spesa], flagTipoSpesa as [Tipo], Importo, dataEmissione AS [Rimborso Data Emissione], dispositivo AS [Rimborso Nr dispositivo], NumDocumento AS [Rimborso Nr documento]" & _
                         " FROM DOCUMENTICONSPESA WHERE NTESTATA=-1", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

                ' The recordset must stay open until this call returns, and it is closed only
                ' afterwards.
                CreaFileCSV(rsd, PathSalva & NomeFile, Me, PathSalva & NomeFile, True, False)

                rsd.Close()
                rsd = Nothing

                MsgBox("Creazione terminata", MsgBoxStyle.Information, "Controllo:")

            End If

        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "cmdGeneraFileEsempio_Click", False)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the chosen CSV, validates every row, then imports the rows. Every early stop uses Exit
    ''' Try, so control always reaches the restore steps after the outer Try, which re-enable the
    ''' form and hide the progress bar and the status label.
    ''' </summary>
    Private Sub cmdImporta_Click(sender As Object, e As EventArgs) Handles cmdImporta.Click
        Try
            Dim myCsv As New Chilkat.Csv
            Dim strFileName As String
            ' The last folder used comes from the registry through GetSetting and is saved again
            ' after a file is chosen, so the dialog opens there next time.
            Dim UltimaPath As String = GetSetting("TesseraSanitariaMAMensile2024", "Costanti", "UltimaPath", "")
            Dim righa As Integer
            Dim NumRighe As Integer
            Dim Success As Boolean
            Dim rs As New Recordset
            Dim CodiceSpesa As String = ""
            Dim Ntestata As Long
            Dim NomeCampo As String
            Dim PathLog As String

            Dim passo As Short = 1
            Dim MsgBoxR As MsgBoxResult
            ' CartellaLocale is the folder where the anomaly log for this run is written.
            Dim CartellaLocale As String = GetSetting("TesseraSanitariaMAMensile2024", "Costanti", "CartellaLocale", "")

            Dim DataProtocollo As String = GetSetting("TesseraSanitariaMAMensile2024", "Costanti", "DataProtocolloImport", "")
            Dim PROT As String = ""

            ' This ListView is never shown. It only serves as a set of the header numbers whose
            ' SPESA rows were already deleted in this run, and its placeholder item "codice" never
            ' matches a §n§ key.
            Dim Lsv As New ListView
            Dim item As New ListViewItem
            ' Set when any row matches a document already sent. It runs ImportSpeseGiaInviate
            ' after the import instead of writing that row.
            Dim RiimportaSpese As Boolean = False

            Lsv.Items.Add("codice")
            Lsv.View = View.Details
            ' Any stored DataProtocolloImport setting makes the current time, as text, the
            ' PROTOCOLLO of every row imported in this run. Otherwise PROTOCOLLO is empty.
            If Len(DataProtocollo) > 0 Then
                PROT = Now.ToString
            End If
            ' The name joins second, minute, hour, year, month and day, each zero-padded, so
            ' second 5 and minute 7 give a name starting "0507". The end of the import treats the
            ' existence of this file as the sign that anomalies were logged.
            PathLog = CartellaLocale & "\" & Format(Now, "ssmmHHyyyyMMdd") & ".txt"
            ' The form stays disabled for the whole import and is re-enabled only after the outer
            ' Try.
            Me.Enabled = False
            lblStato.Visible = True
            lblStato.Text = "Controllo file in corso..."
            lblStato.Refresh()

            Cursor.Current = Cursors.WaitCursor
            Pbar.Value = Pbar.Minimum
            Pbar.Visible = True
            If chkIntestazioni.Checked Then
                passo = 2
            End If
            myCsv.HasColumnNames = chkIntestazioni.Checked

            myCsv.Delimiter = ";"

            If Len(UltimaPath) > 0 Then
                If Directory.Exists(UltimaPath) Then
                    OpenFileDialog.InitialDirectory = UltimaPath
                End If
            End If


            ' Cancelling the dialog jumps past the whole import to the restore steps.
            If OpenFileDialog.ShowDialog() = DialogResult.Cancel Then Exit Try

            strFileName = OpenFileDialog.FileName

            If strFileName <> "" Then
                Success = myCsv.LoadFile(strFileName)
                If Success <> True Then
                    MsgBox(myCsv.LastErrorText)
                    GestioneErroreNet(0, myCsv.LastErrorText, "cmdImporta_Click", True)
                    Exit Try
                End If
            End If

            SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "UltimaPath", Path.GetDirectoryName(strFileName))

            NumRighe = myCsv.NumRows

            If NumRighe = 0 Then
                MsgBox("Il file é vuoto", MsgBoxStyle.Information, "Controllo:")
                Exit Try
            End If
            Try
                ' The maximum is the row count plus 10, so one increment per row never goes past
                ' it. The empty Catch ignores any error the control raises.
                Pbar.Maximum = NumRighe + 10
                Me.Refresh()
            Catch ex As Exception

            End Try
            NomeCampo = "DocumentoSpesa.csv"

            ' Validation pass: nothing is written here, so a single bad row anywhere stops the
            ' import before any table changes.
            For righa = 0 To NumRighe - 1
                ' Columns 0 to 9 are required, except 4 (early payment) and 8 (expense flag). The
                ' message gives the column 1-based, so an empty index 6 is reported as "colonna
                ' 7".
                For i = 0 To 9
                    Select Case i
                        Case 4, 8

                        Case Else
                            If Len(myCsv.GetCell(righa, i)) = 0 Then
                                MsgBox("Campo obbligatorio riga " & righa + passo & " colonna " & i + 1, MsgBoxStyle.Information, "Controllo file: " & NomeCampo)
                                Exit Try
                            End If
                    End Select
                Next

                If Not IsDate(myCsv.GetCell(righa, 0)) Then
                    MsgBox("Data emissione errata riga " & righa + passo, MsgBoxStyle.Information, "Controllo file: " & NomeCampo)
                    Exit Try
                End If
                ' The issue year may be earlier than AnnoModello but not later. The year of the
                ' payment date is checked separately below.
                If Year(CDate(myCsv.GetCell(righa, 0))) > AnnoModello Then
                    MsgBox("Anno non gestito, la data del documento può essere solo dell'anno " & AnnoModello.ToString, MsgBoxStyle.Information, "Controllo:")
                    Exit Try
                End If
                If Not IsNumeric(myCsv.GetCell(righa, 1)) Then
                    MsgBox("Numero dispositivo errato riga " & righa + passo, MsgBoxStyle.Information, "Controllo file: " & NomeCampo)
                    Exit Try
                End If
                If Not IsDate(myCsv.GetCell(righa, 3)) Then
                    MsgBox("Data pagamento errata riga " & righa + passo, MsgBoxStyle.Information, "Controllo file: " & NomeCampo)
                    Exit Try
                End If


                ' An empty value is allowed and counts as "not paid early" in the date check
                ' below.
                Select Case UCase(myCsv.GetCell(righa, 4))
                    Case "SI", "NO", "0", "1", "TRUE", "FALSE", ""
                    Case Else
                        MsgBox("Pagamento anticipato non corretto riga " & righa + passo & ", valori ammessi SI/NO o 0/1", MsgBoxStyle.Information, "Controllo file: " & NomeCampo)
                        Exit Try
                End Select

                Select Case UCase(myCsv.GetCell(righa, 5))
                    Case "I", "V", "R", "C"
                    Case Else
                        MsgBox("Operazione non corretta riga " & righa + passo & ", valori ammessi I,V,R,C", MsgBoxStyle.Information, "Controllo file: " & NomeCampo)
                        Exit Try
                End Select

                ' Both dates are cut to the short-date form before they are compared, so times are
                ' ignored. A payment dated before the issue date passes only when column 4 is SI,
                ' 1 or TRUE.
                If CDate(FormatDateTime(myCsv.GetCell(righa, 3), DateFormat.ShortDate)) < CDate(FormatDateTime(myCsv.GetCell(righa, 0), DateFormat.ShortDate)) Then
                    Select Case UCase(myCsv.GetCell(righa, 4))
                        Case "NO", "0", "FALSE", ""
                            MsgBox("La data di pagamento può essere inferiore alla data di emissione solo in caso di pagamento anticipato riga " & righa + passo, MsgBoxStyle.Information, "Controllo file: " & NomeCampo)
                            Exit Try
                    End Select
                End If

                ' With AnnoModello 2024, a payment on 31/12/2023 fails here, and one on 02/01/2025
                ' passes here but fails the year check that follows.
                If CDate(FormatDateTime(myCsv.GetCell(righa, 3), DateFormat.ShortDate)) < DateSerial(AnnoModello, 1, 1) Then
                    MsgBox("La data di pagamento non può essere inferiore alla data 01/01/" & AnnoModello & "  riga " & righa + passo, MsgBoxStyle.Information, "Controllo file: " & NomeCampo)
                    Exit Try
                End If

                ' The payment year must be AnnoModello, which also limits the issue date.
                If Year(CDate(myCsv.GetCell(righa, 3))) <> AnnoModello Then
                    MsgBox("L'anno della data di pagamento non può essere diverso dall'anno " & AnnoModello & "  riga " & righa + passo, MsgBoxStyle.Information, "Controllo file: " & NomeCampo)
                    Exit Try
                End If
                ' This fixed lower bound on the issue date applies whatever AnnoModello is.
                If CDate(FormatDateTime(myCsv.GetCell(righa, 0), DateFormat.ShortDate)) < CDate("01/01/2014") Then
                    MsgBox("La data emissione non può essere inferiore alla data 01/01/2014 riga " & righa + passo, MsgBoxStyle.Information, "Controllo file: " & NomeCampo)
                    Exit Try
                End If


                ' The comparison is case-sensitive because no UCase is applied, so "tk" is
                ' rejected while "TK" passes.
                Select Case myCsv.GetCell(righa, 7)
                    Case "TK", "FC", "FV", "AD", "AS", "SR", "CT", "PI", "IC", "AA", "SV", "SP"
                    Case Else
                        MsgBox("Spesa non ricunoscuita riga " & righa + passo & " valori ammessi TK, FC, FV, AD, AS, SR, CT, PI, IC, AA", MsgBoxStyle.Information, "Controllo file: " & NomeCampo)
                        Exit Try

                End Select

                ' When ControlloTipoSpesa refuses the code, the message shown is whatever
                ' StringaControlloSpesa holds at that point.
                If Not ControlloTipoSpesa(myCsv.GetCell(righa, 7)) Then
                    MsgBox(StringaControlloSpesa, MsgBoxStyle.Information + MsgBoxStyle.DefaultButton2, "Controllo:")
                    Exit Try
                End If

                If Not IsNumeric(myCsv.GetCell(righa, 9)) Then
                    MsgBox("Importo errato riga " & righa + passo, MsgBoxStyle.Information, "Controllo file: " & NomeCampo)
                    Exit Try
                End If
                ' A non-empty flag must be 1 with spesa TK, or 2 with spesa SR. For example, flag
                ' 2 with TK, or flag 3 with any spesa, stops the import.
                If Len(myCsv.GetCell(righa, 8)) > 0 Then
                    Dim Controlla As Boolean = False
                    Dim tipo As String = myCsv.GetCell(righa, 8)
                    Dim spesa As String = myCsv.GetCell(righa, 7)

                    Select Case tipo
                        Case "1"
                            If spesa = "TK" Then
                                Controlla = True
                            End If
                        Case "2"
                            If spesa = "SR" Then
                                Controlla = True
                            End If
                        Case ""
                            Controlla = True
                    End Select


                    If Not Controlla Then
                        MsgBox("Il campo vale:" & Environment.NewLine & "1 con tipo TK (ticket di pronto soccorso)" & Environment.NewLine & "2 con tipo SR (visita in intramoenia) riga " & righa + passo)

                        Exit Try
                    End If
                End If


                ' Only refunds (operation R) need the refunded document's date, device number and
                ' document number in columns 10 to 12. For other operations those columns are
                ' ignored.
                If UCase(myCsv.GetCell(righa, 5)) = "R" Then
                    If Len(myCsv.GetCell(righa, 10)) = 0 Then
                        MsgBox("Data rimborso non valida riga " & righa + passo, MsgBoxStyle.Information, "Controllo:")
                        Exit Try
                    End If
                    If Not IsDate(myCsv.GetCell(righa, 10)) Then
                        MsgBox("Data rimborso non valida riga " & righa + passo, MsgBoxStyle.Information, "Controllo:")
                        Exit Try
                    End If
                    If Len(myCsv.GetCell(righa, 11)) = 0 Then
                        MsgBox("Nr dispositivo rimborso non valido riga " & righa + passo, MsgBoxStyle.Information, "Controllo:")
                        Exit Try
                    End If
                    If Not IsNumeric(myCsv.GetCell(righa, 11)) Then
                        MsgBox("Nr dispositivo rimborso non valido riga " & righa + passo, MsgBoxStyle.Information, "Controllo:")
                        Exit Try
                    End If
                    If Len(myCsv.GetCell(righa, 12)) = 0 Then
                        MsgBox("Nr documento rimborso non valido riga " & righa + passo, MsgBoxStyle.Information, "Controllo:")
                        Exit Try
                    End If
                End If
                Try
                    ' Advances the bar by one per validated row. The empty Catch keeps a display
                    ' error from stopping the validation.
                    Pbar.Value = Pbar.Value + 1
                    Pbar.Refresh()
                Catch ex As Exception

                End Try

            Next righa

            Try
                Pbar.Maximum = NumRighe + 10
            Catch ex As Exception

            End Try
            NomeCampo = "DocumentoSpesa.csv"

            ' Resets the bar for the write pass, which counts the same rows again.
            NumRighe = myCsv.NumRows
            Try
                Pbar.Value = Pbar.Minimum
                Pbar.Refresh()
                Pbar.Maximum = NumRighe + 10
            Catch ex As Exception

            End Try
            lblStato.Text = "Import in corso..." & NomeCampo
            lblStato.Refresh()
            ' Write pass: the rows are processed in file order, and each one either is skipped as
            ' already sent or writes its header and child rows.
            For righa = 0 To NumRighe - 1
                ' -2 is the header number used when no existing document matches. The
                ' DOCUMENTOSPESA lookup below is then expected to come back empty, and a new
                ' header is added.
                Ntestata = -2
                rs = New Recordset
                ' Matches on the issue date, the first 20 characters of the document number with
                ' single quotes doubled, the company, and INVIATO=-1 (VB True). A match means the
                ' document was already sent, so this row writes nothing.
                rs.Open("SELECT TOP 1 * FROM DOCUMENTISENZASPESA WHERE dataEmissione=" & DQ(CDate(FormatDateTime(myCsv.GetCell(righa, 0), DateFormat.ShortDate)), "MM/dd/yyyy", "") & " AND NumDocumento='" & Replace(Mid(myCsv.GetCell(righa, 2), 1, 20), "'", "''") & "' AND CODICEAZ=" & CodAnaAzienda & " AND INVIATO=-1", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                If Not rs.EOF Then
                    rs.Close()
                    rs = Nothing
                    RiimportaSpese = True

                Else
                    rs.Close()
                    rs = Nothing
                    rs = New Recordset
                    ' The same lookup without the INVIATO filter. An unsent document already in
                    ' the database gives its NTESTATA, so re-importing it updates that header and
                    ' does not create a second one.
                    rs.Open("SELECT TOP 1 * FROM DOCUMENTISENZASPESA WHERE dataEmissione=" & DQ(CDate(FormatDateTime(myCsv.GetCell(righa, 0), DateFormat.ShortDate)), "MM/dd/yyyy", "") & " AND NumDocumento='" & Replace(Mid(myCsv.GetCell(righa, 2), 1, 20), "'", "''") & "' AND CODICEAZ=" & CodAnaAzienda & "", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

                    If Not rs.EOF Then
                        Ntestata = rs!Ntestata
                    End If
                    rs.Close()
                    rs = Nothing

                    rs = New Recordset
                    ' Opened for update: an existing header is edited in place, otherwise a new
                    ' one is added.
                    rs.Open("SELECT * FROM DOCUMENTOSPESA WHERE NTESTATA=" & Ntestata & "", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                    If rs.EOF Then
                        rs.AddNew()
                    End If

                    rs!CODICEAZ = CodAnaAzienda
                    rs!dataPagamento = CDate(FormatDateTime(myCsv.GetCell(righa, 3), DateFormat.ShortDate))
                    ' 1, SI, YES or TRUE store "1". Every other accepted value stores an empty
                    ' flag.
                    rs!flagPagamentoAnticipato = ""
                    Select Case UCase(myCsv.GetCell(righa, 4))
                        Case "1", "SI", "YES", "TRUE"
                            rs!flagPagamentoAnticipato = "1"

                    End Select
                    rs!flagOperazione = UCase(Mid(myCsv.GetCell(righa, 5), 1, 1))
                    ' The tax code is cut to 16 characters and kept twice, once as it is and once
                    ' passed through Cripta.
                    rs!cfCittadinoCRY = Cripta(Mid(myCsv.GetCell(righa, 6), 1, 16))
                    rs!cfCittadino = Mid(myCsv.GetCell(righa, 6), 1, 16)
                    ' The row is marked unsent again even if it was updated, so a later import
                    ' that matches it is not treated as already sent.
                    rs!INVIATO = False
                    rs!PROTOCOLLO = PROT
                    ' ANOMALIA starts empty and each check appends to it. Each log line carries
                    ' the text gathered so far, so a bad tax code together with a negative amount
                    ' writes two lines, and the second holds both messages.
                    rs!ANOMALIA = ""

                    If Not clsCheckCFPIVA.CheckCodFiscale(myCsv.GetCell(righa, 6)) Then
                        rs!ANOMALIA = "IL CF DEL CITTADINO RISULTA FORMALMENTE ERRATO"

                        GestioneImportCSV(rs!ANOMALIA & " Nr. documento:" & Mid(myCsv.GetCell(righa, 2), 1, 20) & ", data emissione:" & CDate(FormatDateTime(myCsv.GetCell(righa, 0), DateFormat.ShortDate)), PathLog, False)
                    End If
                    If CDec(myCsv.GetCell(righa, 9)) < 0 Then
                        rs!ANOMALIA = rs!ANOMALIA & " NON SONO AMMESSI IMPORTI NEGATIVI"

                        GestioneImportCSV(rs!ANOMALIA & " Nr. documento:" & Mid(myCsv.GetCell(righa, 2), 1, 20) & ", data emissione:" & CDate(FormatDateTime(myCsv.GetCell(righa, 0), DateFormat.ShortDate)), PathLog, False)
                    End If

                    ' For a refund, an anomaly is recorded when the refunded document has the same
                    ' date and the same first 20 characters of number as this document. The row is
                    ' still imported.
                    If UCase(myCsv.GetCell(righa, 5)) = "R" Then
                        If Len(myCsv.GetCell(righa, 0)) > 0 Then

                            If IsDate(myCsv.GetCell(righa, 0)) Then
                                If Len(myCsv.GetCell(righa, 10)) > 0 Then
                                    If IsDate(myCsv.GetCell(righa, 10)) Then
                                        If CDate(FormatDateTime(myCsv.GetCell(righa, 10), DateFormat.ShortDate)) = CDate(FormatDateTime(myCsv.GetCell(righa, 0), DateFormat.ShortDate)) Then
                                            If Len(Mid(myCsv.GetCell(righa, 12), 1, 20)) > 0 Then
                                                If Len(Mid(myCsv.GetCell(righa, 2), 1, 20)) > 0 Then

                                                    If Mid(myCsv.GetCell(righa, 2), 1, 20) = Mid(myCsv.GetCell(righa, 12), 1, 20) Then
                                                        rs!ANOMALIA = rs!ANOMALIA & " NUMERO E DATA FATTURA DA RIMBORSARE UGUALI A NUMERO E DATA DOCUMENTO"

                                                        GestioneImportCSV(rs!ANOMALIA & " Nr. documento:" & Mid(myCsv.GetCell(righa, 2), 1, 20) & ", data emissione:" & CDate(FormatDateTime(myCsv.GetCell(righa, 0), DateFormat.ShortDate)), PathLog, False)
                                                    End If

                                                End If
                                            End If

                                        End If

                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' Ntestata is read back after Update, so a header just added gives its own
                    ' number, which keys every child row below.
                    rs.Update()
                    Ntestata = rs!Ntestata
                    rs.Close()

                    rs = Nothing

                    rs = New Recordset
                    ' There is one idDOCUMENTOFISCALE row per header. An existing one is
                    ' overwritten, otherwise one is added.
                    rs.Open("SELECT * FROM idDOCUMENTOFISCALE WHERE NTESTATASPESA=" & Ntestata & "", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                    If rs.EOF Then
                        rs.AddNew()
                    End If
                    rs!CODICEAZ = CodAnaAzienda
                    rs!NTESTATASPESA = Ntestata
                    rs!pIva = PIVAProprietario
                    rs!dataEmissione = CDate(FormatDateTime(myCsv.GetCell(righa, 0), DateFormat.ShortDate))

                    rs.Update()
                    rs.Close()

                    rs = Nothing
                    rs = New Recordset
                    ' NumDOcumentoFiscale follows the same pattern, one row per header that is
                    ' either updated or added.
                    rs.Open("SELECT * FROM NumDOcumentoFiscale WHERE NTESTATASPESA=" & Ntestata & "", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If rs.EOF Then
                        rs.AddNew()
                    End If
                    rs!CODICEAZ = CodAnaAzienda
                    rs!NTESTATASPESA = Ntestata
                    rs!dispositivo = CDec(myCsv.GetCell(righa, 1))
                    rs!NumDocumento = Mid(myCsv.GetCell(righa, 2), 1, 20)

                    rs.Update()
                    rs.Close()

                    rs = Nothing

                    '----------------------------------salvo gli eventuali rimborsi per le fatture
                    If UCase(myCsv.GetCell(righa, 5)) = "R" Then

                        rs = New Recordset
                        ' Written only for refunds. An IDRIMBORSO row left over from an earlier
                        ' import as R stays when the document is imported again with another
                        ' operation.
                        rs.Open("SELECT * FROM IDRIMBORSO WHERE NTESTATASPESA=" & Ntestata & "", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                        If rs.EOF Then
                            rs.AddNew()
                        End If
                        rs!CODICEAZ = CodAnaAzienda
                        rs!NTESTATASPESA = Ntestata
                        rs!DATAEMISSIONE = CDate(FormatDateTime(myCsv.GetCell(righa, 10), DateFormat.ShortDate))
                        rs!DISPOSITIVO = CDec(myCsv.GetCell(righa, 11))
                        rs!NUMDOCUMENTO = Mid(myCsv.GetCell(righa, 12), 1, 20)

                        rs.Update()
                        rs.Close()

                        rs = Nothing

                    End If


                    ' With chkSovSpese, a header's SPESA rows are deleted the first time that
                    ' header appears in this run, and then its §n§ key is recorded. For example,
                    ' three CSV lines for header 57 give one delete followed by three inserts,
                    ' which leaves three rows. Without the option, re-importing adds rows next to
                    ' the old ones. Base is closed and reopened after the delete, before the next
                    ' recordset opens.
                    If chkSovSpese.Checked Then
                        'Elimino le spese esistenti delle Fatture già presenti
                        item = Lsv.FindItemWithText("§" & Ntestata.ToString & "§")

                        If item Is Nothing Then
                            Base.Execute("DELETE * FROM  SPESA WHERE NTESTATASPESA=" & Ntestata)
                            Base.Close()
                            Base.Open()
                            item = New ListViewItem
                            item.Text = "§" & Ntestata.ToString & "§"
                            Lsv.Items.Add(item)
                        End If
                    End If
                    rs = New Recordset
                    rs.Open("SELECT * FROM SPESA WHERE NTESTATASPESA=" & Ntestata & "", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                    ' AddNew is always called, so each imported CSV line adds exactly one SPESA
                    ' row, and several lines for the same document add several expense rows to one
                    ' header.
                    rs.AddNew()
                    rs!CODICEAZ = CodAnaAzienda
                    rs!Ntestataspesa = Ntestata

                    rs!tipoSpesa = Mid(myCsv.GetCell(righa, 7), 1, 2)
                    rs!flagTipoSpesa = ""
                    If Len(myCsv.GetCell(righa, 8)) > 0 Then
                        rs!flagTipoSpesa = Mid(myCsv.GetCell(righa, 8), 1, 1)
                    End If
                    ' Negative amounts are stored as they are. Only the anomaly recorded above
                    ' marks them.
                    rs!importo = CDec(myCsv.GetCell(righa, 9))

                    rs.Update()
                    rs.Close()

                    rs = Nothing


                End If
                Try
                    Pbar.Value = Pbar.Value + 1
                    Pbar.Refresh()
                Catch ex As Exception

                End Try

            Next righa


            Try
                Pbar.Value = Pbar.Maximum
                Pbar.Refresh()
                ' The message tells the user that a log file will be opened, then passes PathLog
                ' to GestioneImportCSV with True.
                If File.Exists(PathLog) Then
                    MsgBox("Import terminato con anomalie, verrà aperto un file di log", MsgBoxStyle.Information, "Controllo:")
                    GestioneImportCSV("", PathLog, True)
                Else
                    MsgBox("Import terminato", MsgBoxStyle.Information, "Controllo:")

                End If


                ' Runs after the closing message, once for the whole file, when any row was
                ' skipped as already sent.
                If RiimportaSpese Then

                    ImportSpeseGiaInviate()

                End If
                Pbar.Value = Pbar.Minimum
                Pbar.Refresh()

            Catch ex As Exception

            End Try

        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "cmdImporta_Click", False)

        End Try

        ' Reached after every path through the outer Try, including errors and early exits, so the
        ' form is always usable again.
        Me.Enabled = True
        lblStato.Visible = False
        Cursor.Current = Cursors.Default
        Pbar.Value = Pbar.Minimum
        Pbar.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the page that describes the CSV file format, through ApriLink.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ApriLink("https://www.software-house.example/prodotti/tesserasanitaria/filecsv.aspx")

    End Sub

    Private Sub OpenFileDialog_FileOk(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog.FileOk

    End Sub
End Class
End Namespace

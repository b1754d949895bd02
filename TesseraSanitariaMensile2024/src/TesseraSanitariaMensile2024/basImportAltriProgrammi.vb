Imports System.IO

Namespace TesseraSanitariaMensile2024
''' <summary>
''' What the three import forms (frmElencoFattureParcellazione, frmElencoFattureGestionale,
''' frmElencoFattureAbaco) share: the other program's database opened from its registry connection,
''' its invoices of the program year for the current company, the article mapping, and the import
''' of the chosen invoices as documents, written as frmImportCSV writes them.
''' </summary>
Module basImportAltriProgrammi

    Private Function Comando(ByVal Db As ADODB.Connection, ByVal Sql As String, ByVal Valori() As Object) As ADODB.Command
        Comando = New ADODB.Command
        Comando.ActiveConnection = Db
        Comando.CommandText = Sql
        For Each V As Object In Valori
            Dim Tipo As ADODB.DataTypeEnum = ADODB.DataTypeEnum.adVarWChar
            If TypeOf V Is Date Then
                Tipo = ADODB.DataTypeEnum.adDate
            ElseIf TypeOf V Is Integer OrElse TypeOf V Is Long Then
                Tipo = ADODB.DataTypeEnum.adInteger
            End If
            Comando.Parameters.Append(Comando.CreateParameter("", Tipo, ADODB.ParameterDirectionEnum.adParamInput, 255, V))
        Next
    End Function

    ''' <summary>The recordset of a query whose ? marks take the values in order.</summary>
    Private Function ApriRs(ByVal Db As ADODB.Connection, ByVal Sql As String, ByVal ParamArray Valori() As Object) As ADODB.Recordset
        ApriRs = New ADODB.Recordset
        ApriRs.Open(Comando(Db, Sql, Valori), , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
    End Function

    ''' <summary>
    ''' Opens Db on the connection the other program saved (registry Programma\Costanti\Connessione),
    ''' finds there the current company by its partita IVA and lists its invoices of the program year in
    ''' the grid. Returns the company's code in that program, Nothing when it is not there.
    ''' </summary>
    Public Function ApriAltroProgramma(ByVal Programma As String, ByVal Db As ADODB.Connection, ByVal Griglia As DevExpress.XtraGrid.GridControl) As Object
        ApriAltroProgramma = Nothing
        Try
            Db.ConnectionString = GetSetting(Programma, "Costanti", "Connessione", "")
            Db.Open()
            Dim Rs = ApriRs(Db, "SELECT CODICEAZ FROM AZIENDE WHERE PIVA=?", PIVAProprietario)
            If Not Rs.EOF Then ApriAltroProgramma = Rs("CODICEAZ").Value
            Rs.Close()
            If ApriAltroProgramma Is Nothing Then
                MsgBox("L'azienda con partita IVA " & PIVAProprietario & " non è presente in " & Programma, MsgBoxStyle.Information, "Controllo:")
            End If

            ' With no company the code is Nothing (NULL), so no invoice is listed.
            Rs = ApriRs(Db, "SELECT FATTURE.NFATTURA, FATTURE.NUMERO, FATTURE.DATA, FATTURE.DATAPAGAMENTO, FATTURE.CLIENTE, FATTURE.CFCLIENTE, SUM(RIGHEFATTURA.IMPORTO) AS TOTALE " &
                        "FROM FATTURE INNER JOIN RIGHEFATTURA ON FATTURE.NFATTURA = RIGHEFATTURA.NFATTURA WHERE FATTURE.CODICEAZ=? AND FATTURE.DATA>=? AND FATTURE.DATA<? " &
                        "GROUP BY FATTURE.NFATTURA, FATTURE.NUMERO, FATTURE.DATA, FATTURE.DATAPAGAMENTO, FATTURE.CLIENTE, FATTURE.CFCLIENTE ORDER BY FATTURE.DATA, FATTURE.NUMERO",
                        ApriAltroProgramma, New Date(AnnoProgramma, 1, 1), New Date(AnnoProgramma + 1, 1, 1))
            Dim Dt As New DataTable
            For Each F As ADODB.Field In Rs.Fields
                Dt.Columns.Add(F.Name, GetType(Object))
            Next
            While Not Rs.EOF
                Dim Riga = Dt.NewRow
                For i = 0 To Rs.Fields.Count - 1
                    Riga(i) = Rs.Fields(i).Value
                Next
                Dt.Rows.Add(Riga)
                Rs.MoveNext()
            End While
            Rs.Close()
            Griglia.DataSource = Dt
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "ApriAltroProgramma " & Programma, False)
        End Try
    End Function

    Public Sub ChiudiAltroProgramma(ByVal Db As ADODB.Connection)
        Try
            If Db.State <> 0 Then Db.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the article mapping on the same database: Parcellazione and Gestionale pass their numeric
    ''' company code, AbacoUI its text code (CodiceTesto).
    ''' </summary>
    Public Sub ApriRaccordo(ByVal Owner As Form, ByVal Db As ADODB.Connection, ByVal CodAz As Object, ByVal CodiceTesto As Boolean, ByVal Titolo As String)
        Try
            Dim Frm As New frmRaccordoParcellazione
            If CodiceTesto Then
                Frm.SetCodAnaAziendaMAG(0, Db.ConnectionString, CStr(CodAz), Titolo)
            Else
                Frm.SetCodAnaAziendaMAG(CLng(CodAz), Db.ConnectionString, "", Titolo)
            End If
            Frm.ShowDialog(Owner)
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "ApriRaccordo", False)
        End Try
    End Sub

    ''' <summary>
    ''' Imports the invoices checked in the grid as documents of the current company, as frmImportCSV
    ''' writes its rows: one document per invoice (operation I, device 1), its expenses replaced by one
    ''' per invoice line with the TIPOSPESA of the line's article, anomalies saved and logged. An invoice
    ''' already sent is skipped and reported at the end; one with an article whose expense type is
    ''' missing or not allowed to the company is skipped and logged.
    ''' </summary>
    Public Sub ImportaFatture(ByVal Frm As Form, ByVal Db As ADODB.Connection, ByVal CodAz As Object, ByVal Gv As DevExpress.XtraGrid.Views.Grid.GridView, ByVal PBar As ProgressBar)
        Dim Scelte() As Integer = Gv.GetSelectedRows()
        If Scelte.Length = 0 Then
            MsgBox("Nessun dato selezionato", MsgBoxStyle.Information, "Controllo:")
            Exit Sub
        End If
        Dim PathLog As String = pathAllegati & "\ImportFatture" & Format(Now, "yyyyMMddHHmmss") & ".txt"
        Dim GiaInviate As Boolean = False
        Dim Rs As ADODB.Recordset
        Frm.Enabled = False
        PBar.Value = 0
        PBar.Maximum = Scelte.Length
        PBar.Visible = True
        Try
            For Each Scelta As Integer In Scelte
                Dim Fattura As DataRowView = Gv.GetRow(Scelta)
                Dim Numero As String = Mid(Fattura("NUMERO"), 1, 20)
                Dim Emissione As Date = CDate(Fattura("DATA")).Date
                Dim Rif As String = " Nr. documento:" & Numero & ", data emissione:" & Emissione
                Dim Spese As New List(Of Object())
                Dim Scarto As String = ""

                Rs = ApriRs(Db, "SELECT CODICEART, IMPORTO FROM RIGHEFATTURA WHERE NFATTURA=?", Fattura("NFATTURA"))
                While Not Rs.EOF
                    Dim Art = ApriRs(Db, "SELECT TIPOSPESA FROM ARTICOLI WHERE CODICEAZ=? AND CODICEART=?", CodAz, Rs("CODICEART").Value)
                    Dim Tipo As String = If(Art.EOF, "", Trim(Art("TIPOSPESA").Value & ""))
                    Art.Close()
                    If Len(Tipo) = 0 Then
                        Scarto = "ARTICOLO " & Rs("CODICEART").Value & " SENZA TIPO SPESA, IMPOSTARLO NEL RACCORDO PRESTAZIONI"
                    ElseIf Not ControlloTipoSpesa(Tipo) Then
                        Scarto = StringaControlloSpesa & ", ARTICOLO " & Rs("CODICEART").Value & " DI TIPO " & Tipo
                    End If
                    Spese.Add({Tipo, Rs("IMPORTO").Value})
                    Rs.MoveNext()
                End While
                Rs.Close()

                Dim Ntestata As Long = -2
                Dim Inviata As Boolean = False
                Rs = ApriRs(Base, "SELECT TOP 1 Ntestata, INVIATO FROM DOCUMENTISENZASPESA WHERE dataEmissione=? AND NumDocumento=? AND CODICEAZ=?", Emissione, Numero, CodAnaAzienda)
                If Not Rs.EOF Then
                    Ntestata = Rs("Ntestata").Value
                    Inviata = CBool(Rs("INVIATO").Value)
                End If
                Rs.Close()

                If Inviata Then
                    ' Left as it is, reported at the end by ImportSpeseGiaInviate.
                    GiaInviate = True
                ElseIf Len(Scarto) > 0 Then
                    GestioneImportParcellazione(Scarto & Rif, PathLog, False)
                Else
                    Rs = ApriRs(Base, "SELECT * FROM DOCUMENTOSPESA WHERE NTESTATA=?", Ntestata)
                    If Rs.EOF Then
                        Rs.AddNew()
                    End If
                    Rs!CODICEAZ = CodAnaAzienda
                    Rs!dataPagamento = CDate(Fattura("DATAPAGAMENTO")).Date
                    ' A payment before the invoice date is an advance payment.
                    Rs!flagPagamentoAnticipato = If(CDate(Fattura("DATAPAGAMENTO")).Date < Emissione, "1", "")
                    Rs!flagOperazione = "I"
                    Rs!cfCittadinoCRY = Cripta(Mid(Fattura("CFCLIENTE") & "", 1, 16))
                    Rs!cfCittadino = Mid(Fattura("CFCLIENTE") & "", 1, 16)
                    Rs!INVIATO = False
                    Rs!PROTOCOLLO = ""
                    Rs!ANOMALIA = ""
                    If Not clsCheckCFPIVA.CheckCodFiscale(Fattura("CFCLIENTE") & "") Then
                        Rs!ANOMALIA = "IL CF DEL CITTADINO RISULTA FORMALMENTE ERRATO"
                        GestioneImportParcellazione(Rs!ANOMALIA & Rif, PathLog, False)
                    End If
                    If Spese.Exists(Function(S) S(1) < 0) Then
                        Rs!ANOMALIA = Rs!ANOMALIA & " NON SONO AMMESSI IMPORTI NEGATIVI"
                        GestioneImportParcellazione(Rs!ANOMALIA & Rif, PathLog, False)
                    End If
                    Rs.Update()
                    Ntestata = Rs!Ntestata
                    Rs.Close()

                    Rs = ApriRs(Base, "SELECT * FROM idDOCUMENTOFISCALE WHERE NTESTATASPESA=?", Ntestata)
                    If Rs.EOF Then
                        Rs.AddNew()
                    End If
                    Rs!CODICEAZ = CodAnaAzienda
                    Rs!NTESTATASPESA = Ntestata
                    Rs!pIva = PIVAProprietario
                    Rs!dataEmissione = Emissione
                    Rs.Update()
                    Rs.Close()

                    Rs = ApriRs(Base, "SELECT * FROM NumDOcumentoFiscale WHERE NTESTATASPESA=?", Ntestata)
                    If Rs.EOF Then
                        Rs.AddNew()
                    End If
                    Rs!CODICEAZ = CodAnaAzienda
                    Rs!NTESTATASPESA = Ntestata
                    Rs!dispositivo = 1
                    Rs!NumDocumento = Numero
                    Rs.Update()
                    Rs.Close()

                    ' The invoice is read whole each time, so its expenses replace those of an earlier import.
                    Comando(Base, "DELETE * FROM SPESA WHERE NTESTATASPESA=?", {Ntestata}).Execute()
                    Rs = ApriRs(Base, "SELECT * FROM SPESA WHERE NTESTATASPESA=?", Ntestata)
                    For Each S In Spese
                        Rs.AddNew()
                        Rs!CODICEAZ = CodAnaAzienda
                        Rs!Ntestataspesa = Ntestata
                        Rs!tipoSpesa = S(0)
                        Rs!flagTipoSpesa = ""
                        Rs!importo = S(1)
                        Rs.Update()
                    Next
                    Rs.Close()
                End If
                PBar.Value = PBar.Value + 1
            Next

            If File.Exists(PathLog) Then
                MsgBox("Import terminato con anomalie, verrà aperto un file di log", MsgBoxStyle.Information, "Controllo:")
                GestioneImportParcellazione("", PathLog, True)
            Else
                MsgBox("Import terminato", MsgBoxStyle.Information, "Controllo:")
            End If
            If GiaInviate Then
                ImportSpeseGiaInviate()
            End If
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "ImportaFatture", False)
        End Try
        Frm.Enabled = True
        PBar.Visible = False
    End Sub

End Module
End Namespace

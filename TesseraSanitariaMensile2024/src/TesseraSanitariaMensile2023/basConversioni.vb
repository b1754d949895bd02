' Brings the shared ADO database (Base) up to the running application version and fills in data at
' start-up. Conversioni compares a version read from the Release table with the assembly version.
' When the database is older, it runs Conversioni10000 and CreaViste and then stamps the new
' version. Whether or not a conversion ran, it then calls VerificaAnnoPrecedente, which copies
' owners from the previous year's Access file into PROPRIETARIO. The other functions are helpers:
' schema probes for fields, tables and field sizes, a schema.ini writer for delimited text
' imports, an expense-type check per owner type, and the Jet connection string builder.
Imports System.IO

Namespace TesseraSanitariaMensile2023
Module basConversioni

    Private Fase As String = ""

    ''' <summary>
    ''' Both versions are nine-digit strings with three zero-padded digits per part, so they compare
    ''' as numbers: 1.10.0 gives 001010000, which is larger than 001009005 from 1.9.5.
    ''' </summary>
    Private VersioneCheConverte As String
    Private VersioneDatabase As String
    ''' <summary>
    ''' Filled by ControlloTipoSpesa with a message listing the expense types allowed for the
    ''' current owner, for callers to show after a False result.
    ''' </summary>
    Public StringaControlloSpesa As String = ""

    Public Function Conversioni() As Boolean
        On Error GoTo Errore

        Conversioni = True

        Dim Db As New ADODB.Recordset

        ' Major, Minor and Revision of the running assembly, each padded to three digits; version
        ' 2.3.15 becomes 002003015.
        VersioneCheConverte = Format(My.Application.Info.Version.Major, "000") & Format(My.Application.Info.Version.Minor, "000") & Format(My.Application.Info.Version.Revision, "000")

        ' Fallback used when Release has no row or any of its three parts is null or not numeric;
        ' any newer application version then triggers the conversion.
        VersioneDatabase = "001000000"

        ' Cursor type 3 and lock type 3 are keyset and optimistic; the same settings are used
        ' again below to write the row.
        Db.Open("SELECT * FROM Release", Base, 3, 3)
        If Not Db.EOF Then
            If Not IsDBNull(Db.Fields("Major").Value) Then
                If IsNumeric(Db.Fields("Major").Value) Then
                    If Not IsDBNull(Db.Fields("Minor").Value) Then
                        If IsNumeric(Db.Fields("Minor").Value) Then
                            If Not IsDBNull(Db.Fields("Revision").Value) Then
                                If IsNumeric(Db.Fields("Revision").Value) Then
                                    ' CInt normalises the stored parts before repadding, so a
                                    ' stored Minor of 5 and one of 005 both give 005.
                                    VersioneDatabase = Format(CInt(Db.Fields("Major").Value), "000") & Format(CInt(Db.Fields("Minor").Value), "000") & Format(CInt(Db.Fields("Revision").Value), "000")
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        Db.Close()

        ' Only an upgrade converts: an equal or newer stored version skips both steps, so an older
        ' build run against a newer database changes nothing here.
        If CLng(VersioneDatabase) < CLng(VersioneCheConverte) Then
            Conversioni10000()
            CreaViste()

            ' The version is stored only after a conversion with no failed step, so the next
            ' start skips it. Release keeps one row: it is overwritten, or added when the table
            ' is empty.
            If Conversioni Then
                Db.Open("SELECT * FROM Release", Base, 3, 3)
                If Db.EOF Then
                    Db.AddNew()
                End If
                Db.Fields("Major").Value = Format(My.Application.Info.Version.Major, "000")
                Db.Fields("Minor").Value = Format(My.Application.Info.Version.Minor, "000")
                Db.Fields("Revision").Value = Format(My.Application.Info.Version.Revision, "000")
                Db.Update()
                Db.Close()
            End If
        End If

        ' Runs whether or not a conversion happened, so PROPRIETARIO can be seeded from the
        ' previous year without an upgrade.
        VerificaAnnoPrecedente()

        Exit Function
' Resume Next continues with the statement after the one that failed, so later conversion steps
' and the import still run; the Release update is skipped. The False result tells the caller that
' a step failed.
Errore:
        Conversioni = False
        Call GestioneErroreNet(Err.Number, Err.Description, "Conversioni", False)
        Resume Next
    End Function

    ''' <summary>
    ''' Seeds PROPRIETARIO from the previous year's database. Without the forcing setting, it acts
    ''' only when the current table has no rows. With the setting, the import runs anyway, and
    ''' owners already present under the same tax code are skipped. The setting is cleared at the
    ''' end, so a forced import happens once.
    ''' </summary>
    Private Sub VerificaAnnoPrecedente()
        Dim cnS As New ADODB.Connection
        Try
            Dim rsP As New ADODB.Recordset
            Dim rsS As New ADODB.Recordset
            Dim strConnessione As String
            Dim Forzatura As String
            Dim PathDati As String
            Dim sRip As String = ""

            ' Any non-empty value of this setting forces the import; its content is not otherwise
            ' read.
            Forzatura = GetSetting("TesseraSanitariaMAMensile2023", "Costanti", "ForzaturaAnnoPrecedente", "")
            If Len(Forzatura) = 0 Then
                rsP.Open("SELECT TOP 1 * FROM PROPRIETARIO", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                If Not rsP.EOF Then
                    rsP.Close()
                    rsP = Nothing
                    Exit Sub
                End If
                rsP.Close()
                rsP = Nothing
            End If

            ' The previous year's file path comes from the 2022 application's settings. An empty
            ' value or a missing file skips the import, but the forcing setting is still cleared
            ' below.
            strConnessione = GetSetting("TesseraSanitariaMAMensile2022", "Costanti", "Connessione", "")

            If Len(strConnessione) > 0 Then
                If File.Exists(strConnessione) Then
                    sRip = CostruisciStringaConnessioneAccess(strConnessione)
                    cnS.ConnectionString = sRip

                    PathDati = Path.GetDirectoryName(strConnessione)

                    sRip = CostruisciStringaConnessioneAccess(strConnessione)
                    cnS.ConnectionString = sRip
                    cnS.Open()

                    rsS = New ADODB.Recordset
                    ' Owners marked as deleted in the old file are not carried over.
                    rsS.Open("SELECT * FROM PROPRIETARIO WHERE ELIMINATA=0", cnS, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                    While Not rsS.EOF
                        rsP = New ADODB.Recordset
                        ' Single quotes are doubled so the tax code stays inside the SQL literal.
                        ' The optimistic lock makes the recordset updatable for AddNew. An owner already
                        ' in the current database is not added again.
                        rsP.Open("SELECT TOP 1 * FROM PROPRIETARIO WHERE cfProprietario='" & Replace(rsS.Fields("cfProprietario").Value & "", "'", "''") & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                        If rsP.EOF Then
                            rsP.AddNew()

                            ' Set to an empty string first, so the field has a value even when the
                            ' old row holds null.
                            rsP.Fields("codiceSSA").Value = ""

                            If Not IsDBNull(rsS.Fields("codiceRegione").Value) Then
                                rsP.Fields("codiceRegione").Value = rsS.Fields("codiceRegione").Value
                            End If

                            If Not IsDBNull(rsS.Fields("codiceAsl").Value) Then
                                rsP.Fields("codiceAsl").Value = rsS.Fields("codiceAsl").Value
                            End If

                            If Not IsDBNull(rsS.Fields("codiceSSA").Value) Then
                                rsP.Fields("codiceSSA").Value = rsS.Fields("codiceSSA").Value
                            End If

                            If Not IsDBNull(rsS.Fields("cfProprietarioTitolareCRY").Value) Then
                                rsP.Fields("cfProprietarioTitolareCRY").Value = rsS.Fields("cfProprietarioTitolareCRY").Value
                            End If

                            If Not IsDBNull(rsS.Fields("cfProprietarioCRY").Value) Then
                                rsP.Fields("cfProprietarioCRY").Value = rsS.Fields("cfProprietarioCRY").Value
                            End If

                            If Not IsDBNull(rsS.Fields("DENOMINAZIONE").Value) Then
                                rsP.Fields("DENOMINAZIONE").Value = rsS.Fields("DENOMINAZIONE").Value
                            End If

                            If Not IsDBNull(rsS.Fields("ELIMINATA").Value) Then
                                rsP.Fields("ELIMINATA").Value = rsS.Fields("ELIMINATA").Value
                            End If

                            If Not IsDBNull(rsS.Fields("pIva").Value) Then
                                rsP.Fields("pIva").Value = rsS.Fields("pIva").Value
                            End If

                            If Not IsDBNull(rsS.Fields("cfProprietarioTitolare").Value) Then
                                rsP.Fields("cfProprietarioTitolare").Value = rsS.Fields("cfProprietarioTitolare").Value
                            End If

                            If Not IsDBNull(rsS.Fields("cfProprietario").Value) Then
                                rsP.Fields("cfProprietario").Value = rsS.Fields("cfProprietario").Value
                            End If

                            If Not IsDBNull(rsS.Fields("USERNAME").Value) Then
                                rsP.Fields("USERNAME").Value = rsS.Fields("USERNAME").Value
                            End If

                            If Not IsDBNull(rsS.Fields("PASSWORD").Value) Then
                                rsP.Fields("PASSWORD").Value = rsS.Fields("PASSWORD").Value
                            End If

                            If Not IsDBNull(rsS.Fields("PIN").Value) Then
                                rsP.Fields("PIN").Value = rsS.Fields("PIN").Value
                            End If

                            If Not IsDBNull(rsS.Fields("Opzionale1").Value) Then
                                rsP.Fields("Opzionale1").Value = rsS.Fields("Opzionale1").Value
                            End If

                            If Not IsDBNull(rsS.Fields("ENTE").Value) Then
                                rsP.Fields("ENTE").Value = rsS.Fields("ENTE").Value
                            End If

                            ' TIPOLOGIA
                            rsP.Fields("TIPOLOGIA").Value = "Medico"
                            ' The default Medico stays when the old row has no type, and
                            ' ControlloTipoSpesa then allows SR, IC and AA for that owner.
                            If Not IsDBNull(rsS.Fields("TIPOLOGIA").Value) Then
                                rsP.Fields("TIPOLOGIA").Value = rsS.Fields("TIPOLOGIA").Value
                            End If
                            ' TIPOLOGIA

                            rsP.Update()
                        End If

                        rsP.Close()
                        rsP = Nothing

                        rsS.MoveNext()
                    End While

                    rsS.Close()
                    rsS = Nothing

                    cnS.Close()
                    cnS = Nothing

                End If
            End If

            ' Reached only when no error occurred; an exception leaves the setting in place, so a
            ' forced import is tried again on the next run.
            SaveSetting("TesseraSanitariaMAMensile2023", "Costanti", "ForzaturaAnnoPrecedente", "")

        Catch ex As Exception
            ' Errors are logged, not rethrown, so a failed import does not change the result of
            ' Conversioni.
            Call GestioneErroreNet(Err.Number, Err.Description, "VerificaAnnoPrecedente", False)
            ' Closing the previous year's connection closes its recordsets too.
            If cnS IsNot Nothing AndAlso cnS.State = 1 Then cnS.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Tests whether a table has every listed field by querying them; any error on open, for a
    ''' missing table or field, gives False. For example, ("Spesa", "importo", "tipoSpesa") runs
    ''' SELECT TOP 10 importo, tipoSpesa FROM [Spesa] ORDER BY importo, tipoSpesa. Field names are
    ''' not bracketed, so they must be plain identifiers. With no field names the SQL is incomplete,
    ''' the open fails and the result is False.
    ''' </summary>
    Public Function VerificaEsistenzaCampo(ByVal Tabella As String, ParamArray Campo() As Object) As Boolean
        On Error Resume Next

        Dim Db As New ADODB.Recordset
        Dim Sql As String
        Dim c As Integer
        Dim Stringa As String = ""
        Dim xL As Integer
        Dim xU As Integer

        xL = LBound(Campo)
        xU = UBound(Campo)

        For c = xL To xU
            If c = LBound(Campo) Then
                Stringa = Campo(c)
            Else
                Stringa = Stringa & ", " & Campo(c)
            End If
        Next

        Sql = "SELECT TOP 10 " & Stringa & " FROM [" & Tabella & "] ORDER BY " & Stringa


        Db.Open(Sql, Base, 3, 1)
        If Err.Number <> 0 Then
            VerificaEsistenzaCampo = False
        Else
            ' The recordset is closed only on success, because on failure it never opened.
            Db.Close()
            VerificaEsistenzaCampo = True
        End If
    End Function

    ''' <summary>
    ''' Writes schema.ini, which the Jet text driver reads to parse sFileName as a headerless, ANSI,
    ''' semicolon-delimited file whose columns are all text. sPath is joined directly to the file
    ''' name, so it must end with a path separator. An existing schema.ini is overwritten, so it
    ''' holds a section for one file at a time.
    ''' </summary>
    Public Function CreateSchemaFile(ByVal sPath As String, ByVal sFileName As String, ByVal iNCampi As Integer) As Boolean
        Dim iCont As Integer

        Using objStreamWriter As New StreamWriter(sPath & "schema.ini")

            objStreamWriter.WriteLine("[" & sFileName & "]")
            objStreamWriter.WriteLine("ColNameHeader = False")
            objStreamWriter.WriteLine("CharacterSet = ANSI")
            objStreamWriter.WriteLine("Format = Delimited(;)")
            ' MaxScanRows 0 makes the driver scan the whole file rather than guess types from the
            ' first rows; the explicit Text columns keep values such as codes with leading zeros
            ' as text.
            objStreamWriter.WriteLine("MaxScanRows = 0")
            For iCont = 0 To iNCampi - 1
                ' Columns are named Col1 to ColN: iNCampi 3 writes Col1, Col2 and Col3, and 0
                ' writes no column lines.
                objStreamWriter.WriteLine("Col" & Format((iCont + 1), "") & "=" & "Col" & Format((iCont + 1), "") & "  Text")
            Next iCont
            ' True is set only after every line was written; a failure to open or write raises out
            ' of the function instead.
            CreateSchemaFile = True
            objStreamWriter.Close()
        End Using
    End Function

    ''' <summary>
    ''' Any failure opening the table counts as absent, so a table the connection cannot read also
    ''' gives False. The name is not bracketed, so a name with spaces fails.
    ''' </summary>
    Private Function VerificaEsistenzaTabella(ByVal NOME As String) As Boolean
        Dim Db As New ADODB.Recordset

        VerificaEsistenzaTabella = True
        Try
            Db.Open("SELECT TOP 1 * FROM " & NOME & "", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            Db.Close()
        Catch ex As Exception
            VerificaEsistenzaTabella = False
        End Try
        Db = Nothing
    End Function

    ''' <summary>
    ''' True only when the field exists and its defined size equals Dimensione as text; a
    ''' 50-character field matches "50". A missing field and a different size both give False, and
    ''' name matching ignores case.
    ''' </summary>
    Private Function VerificaDimensioneCampo(ByVal Tabella As String, ByVal NOME As String, ByVal Dimensione As String) As Boolean
        Dim Trovato As Boolean = False

        Dim RS As New ADODB.Recordset
        ' The table itself is opened as the source in order to read its field definitions; the
        ' rows are not examined.
        RS.Open("[" & Tabella & "]", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        Dim c As ADODB.Field
        For Each c In RS.Fields
            If UCase(c.Name) = UCase(NOME) Then
                If CStr(c.DefinedSize) = Dimensione Then
                    Trovato = True
                    Exit For
                End If
            End If
        Next
        RS.Close()
        RS = Nothing

        VerificaDimensioneCampo = Trovato
    End Function

    ''' <summary>
    ''' Adds any of five REGIONI codes that are missing. Each is looked up by CODICE first, so
    ''' running the conversion again inserts no duplicates and leaves existing names unchanged.
    ''' </summary>
    Private Sub Conversioni10000()
        Dim rs As ADODB.Recordset

        rs = New ADODB.Recordset
        rs.Open("SELECT * FROM REGIONI WHERE CODICE='601'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.EOF Then
            rs.AddNew()
            rs.Fields("Codice").Value = "601"
            rs.Fields("Regione").Value = "Strutture autorizzate"
            rs.Update()
        End If
        rs.Close()
        rs = Nothing

        rs = New ADODB.Recordset
        rs.Open("SELECT * FROM REGIONI WHERE CODICE='602'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.EOF Then
            rs.AddNew()
            rs.Fields("Codice").Value = "602"
            rs.Fields("Regione").Value = "Strutture autorizzate alla vendita al dettaglio"
            rs.Update()
        End If
        rs.Close()
        rs = Nothing

        rs = New ADODB.Recordset
        rs.Open("SELECT * FROM REGIONI WHERE CODICE='604'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.EOF Then
            rs.AddNew()
            rs.Fields("Codice").Value = "604"
            rs.Fields("Regione").Value = "Ottici"
            rs.Update()
        End If
        rs.Close()
        rs = Nothing

        rs = New ADODB.Recordset
        rs.Open("SELECT * FROM REGIONI WHERE CODICE='250'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.EOF Then
            rs.AddNew()
            rs.Fields("Codice").Value = "250"
            rs.Fields("Regione").Value = "Sanità militare"
            rs.Update()
        End If
        rs.Close()
        rs = Nothing

        rs = New ADODB.Recordset
        rs.Open("SELECT * FROM REGIONI WHERE CODICE='603'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.EOF Then
            rs.AddNew()
            rs.Fields("Codice").Value = "603"
            rs.Fields("Regione").Value = "Parafarmacie interne ANMIG"
            rs.Update()
        End If
        rs.Close()
        rs = Nothing
    End Sub
    ''' <summary>
    ''' Replaces two existing objects with views that join documentoSpesa to its fiscal document
    ''' rows and, for the first view, to its expense lines. Each view is rebuilt only if an object
    ''' with that name already opens; when it is absent, no view is created.
    ''' </summary>
    Private Sub CreaViste()
        If VerificaEsistenzaTabella("DOCUMENTICONSPESA") = True Then
            Base.Execute("DROP TABLE DOCUMENTICONSPESA")
            Base.Close()
            Base.Open()
            ' The joins match on both Ntestata and CODICEAZ, so a document yields one row per
            ' matching expense line, and the inner joins leave out documents with no fiscal or
            ' expense rows.
            Base.Execute("CREATE VIEW DOCUMENTICONSPESA AS SELECT documentoSpesa.*, idDocumentoFiscale.pIva, idDocumentoFiscale.dataEmissione, NumDOcumentoFiscale.dispositivo, NumDOcumentoFiscale.NumDocumento, Spesa.Ntestataspesa, Spesa.tipoSpesa, Spesa.flagTipoSpesa, Spesa.importo, Spesa.AliquotaIva, Spesa.naturaIVA FROM((documentoSpesa INNER JOIN idDocumentoFiscale On (documentoSpesa.Ntestata = idDocumentoFiscale.NTESTATASPESA) And (documentoSpesa.CODICEAZ = idDocumentoFiscale.CODICEAZ)) INNER JOIN NumDOcumentoFiscale On (documentoSpesa.Ntestata = NumDOcumentoFiscale.NTESTATASPESA) And (documentoSpesa.CODICEAZ = NumDOcumentoFiscale.CODICEAZ)) INNER JOIN Spesa On (documentoSpesa.CODICEAZ = Spesa.CODICEAZ) And (documentoSpesa.Ntestata = Spesa.Ntestataspesa)")
        End If

        If VerificaEsistenzaTabella("DOCUMENTISENZASPESA") = True Then
            Base.Execute("DROP TABLE DOCUMENTISENZASPESA")
            Base.Close()
            Base.Open()
            ' pagamentoTracciatoNEW is exposed as pagamentoTracciato, so readers of the view keep
            ' the older column name.
            Base.Execute("CREATE VIEW DOCUMENTISENZASPESA AS SELECT idDocumentoFiscale.pIva, idDocumentoFiscale.dataEmissione, NumDOcumentoFiscale.dispositivo, NumDOcumentoFiscale.NumDocumento, documentoSpesa.dataPagamento, documentoSpesa.flagPagamentoAnticipato, documentoSpesa.flagOperazione, documentoSpesa.cfCittadino, documentoSpesa.Ntestata, documentoSpesa.CODICEAZ, documentoSpesa.INVIATO, documentoSpesa.Anomalia, documentoSpesa.PROTOCOLLO, documentoSpesa.pagamentoTracciatoNEW as pagamentoTracciato, documentoSpesa.flagOpposizione, documentoSpesa.tipoDocumento FROM (documentoSpesa INNER JOIN idDocumentoFiscale ON (documentoSpesa.CODICEAZ = idDocumentoFiscale.CODICEAZ) AND (documentoSpesa.Ntestata = idDocumentoFiscale.NTESTATASPESA)) INNER JOIN NumDOcumentoFiscale ON (documentoSpesa.CODICEAZ = NumDOcumentoFiscale.CODICEAZ) AND (documentoSpesa.Ntestata = NumDOcumentoFiscale.NTESTATASPESA)")
        End If
    End Sub

    ''' <summary>
    ''' Checks an expense type against the TIPOLOGIA of the owner selected by CodAnaAzienda and
    ''' leaves in StringaControlloSpesa the types allowed for that owner. If no owner row is found
    ''' or an error is logged, the result is False and the message holds only its opening words. For
    ''' example, a Veterinario with SR gives False and the message "Tipologia non ammessa, per
    ''' Veterinario utilizzare FV, SV".
    ''' </summary>
    Public Function ControlloTipoSpesa(TipoSpesa As String) As Boolean
        ControlloTipoSpesa = False

        StringaControlloSpesa = "Tipologia non ammessa, per"

        Try
            Dim rs As ADODB.Recordset

            rs = New ADODB.Recordset
            ' CodAnaAzienda is inserted without quotes, so CODICEAZ is compared with a numeric
            ' literal.
            rs.Open("SELECT * FROM PROPRIETARIO WHERE CODICEAZ=" & CodAnaAzienda & "", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            If Not rs.EOF Then
                StringaControlloSpesa = StringaControlloSpesa & " " & rs.Fields("TIPOLOGIA").Value
                ' Matching is on the exact stored text; a type that is not listed, including an
                ' unexpected spelling, falls to Case Else and allows only SP.
                Select Case rs.Fields("TIPOLOGIA").Value
                    Case "Medico", "Odontoiatra"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SR, IC, AA"
                        Select Case TipoSpesa
                            Case "SR", "IC", "AA"
                                ControlloTipoSpesa = True
                        End Select

                    Case "Veterinario"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare FV, SV"
                        Select Case TipoSpesa
                            Case "FV", "SV"
                                ControlloTipoSpesa = True
                        End Select

                    Case "Psicologo"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SP, AA"
                        Select Case TipoSpesa
                            Case "SP", "AA"
                                ControlloTipoSpesa = True
                        End Select

                    Case "Infermiere"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SP"
                        Select Case TipoSpesa
                            Case "SP"
                                ControlloTipoSpesa = True
                        End Select

                    Case "Ostetrica"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SP"
                        Select Case TipoSpesa
                            Case "SP"
                                ControlloTipoSpesa = True
                        End Select

                    Case "Radiologo"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SP"
                        Select Case TipoSpesa
                            Case "SP"
                                ControlloTipoSpesa = True
                        End Select

                    Case "Farmacia/Struttura"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare TK, FC, FV, AD, AS, SR, CT, PI, IC, AA"
                        Select Case TipoSpesa
                            ' The same ten codes as in the message above, in a different order.
                            Case "TK", "FC", "AD", "AS", "SR", "PI", "IC", "AA", "FV", "CT"
                                ControlloTipoSpesa = True
                        End Select

                    Case "Parafarmacia"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare FC, FV, AD, AS, PI, AA"
                        Select Case TipoSpesa
                            Case "FC", "FV", "AD", "AS", "PI", "AA"
                                ControlloTipoSpesa = True
                        End Select

                    Case "Ottico"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare AD, AA"
                        Select Case TipoSpesa
                            Case "AD", "AA"
                                ControlloTipoSpesa = True
                        End Select

                    Case "Tecnico sanitario di laboratorio biomedico", "Tecnico audiometrista", "Tecnico ortopedico", "Tecnico di neurofisiopatologia", "Tecnico fisiopatologia cardiocircolatoria e perfusione"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SP"
                        Select Case TipoSpesa
                            Case "SP"
                                ControlloTipoSpesa = True
                        End Select

                    Case "Igienista dentale", "Dietista"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SP"
                        Select Case TipoSpesa
                            Case "SP"
                                ControlloTipoSpesa = True
                        End Select

                    Case "Fisioterapista"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SP"
                        Select Case TipoSpesa
                            Case "SP"
                                ControlloTipoSpesa = True
                        End Select

                    Case "Logopedista"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SP"
                        Select Case TipoSpesa
                            Case "SP"
                                ControlloTipoSpesa = True
                        End Select

                    Case "Podologo"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SP"
                        Select Case TipoSpesa
                            Case "SP"
                                ControlloTipoSpesa = True
                        End Select

                    Case "Professionista sanitario"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SP"
                        Select Case TipoSpesa
                            Case "SP"
                                ControlloTipoSpesa = True
                        End Select

                    Case Else
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SP"
                        Select Case TipoSpesa
                            Case "SP"
                                ControlloTipoSpesa = True
                        End Select
                End Select
            End If
            rs.Close()
            rs = Nothing

        Catch ex As Exception
            ' Only the message is logged, with 0 as the number, and the result stays False.
            Call GestioneErroreNet(0, ex.Message, "ControlloTipoSpesa", False)
        End Try
    End Function

    ''' <summary>
    ''' Builds a Jet 4.0 OLE DB connection string for an Access file, including its database
    ''' password; the path is inserted as given, so a semicolon in it would split the string.
    ''' </summary>
    Public Function CostruisciStringaConnessioneAccess(ByVal PathD As String) As String
        CostruisciStringaConnessioneAccess = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PathD & ";Jet OLEDB:Database Password=DATABASE_PASSWORD_PLACEHOLDER;"
    End Function

End Module
End Namespace

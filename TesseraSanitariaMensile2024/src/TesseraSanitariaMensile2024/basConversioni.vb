' Upgrades the program's Access database at start-up and provides the schema and rule checks used
' by the rest of the program. Conversioni builds a nine-digit version from the Release table and
' compares it with the running program's version. When the database is older, it adds missing
' REGIONI codes, recreates the two document views and writes the new version back. Whatever the
' versions, it then tries to import owners from the previous year's database. The helpers probe
' tables, fields and field sizes through the shared Base connection, CreateSchemaFile describes
' semicolon-delimited text files for the text driver, and ControlloTipoSpesa checks an expense
' code against the owner's category. Option Compare Text makes the = and Select Case string
' comparisons in this module case-insensitive.
Option Compare Text

Imports System.IO

Namespace TesseraSanitariaMensile2024
Module basConversioni

    ''' <summary>
    ''' Nine-digit version of the running program, three zero-padded digits each for major, minor
    ''' and revision; version 1.2.3 becomes "001002003".
    ''' </summary>
    Dim VersioneCheConverte As String
    ''' <summary>
    ''' Same nine-digit form, read from the Release table, so both versions can be compared as
    ''' numbers after CLng.
    ''' </summary>
    Dim VersioneDatabase As String

    Dim Fase As String = ""

    ''' <summary>
    ''' Message built by ControlloTipoSpesa that names the owner's category and its allowed expense
    ''' codes. It is rebuilt on every call and is left set even when the check passes.
    ''' </summary>
    Public StringaControlloSpesa As String = ""

    ''' <summary>
    ''' The conversion and view rebuild run only when the stored version is lower than the
    ''' program's, and the stored version is updated only after both steps succeed. Any failed
    ''' step gives False.
    ''' </summary>
    Public Function Conversioni() As Boolean

        '@ ----------------------------------------------------
        '@ Effettua le conversioni necessarie

        On Error GoTo Errore

        ' Starts as True; only the error handler sets it to False, and the version write below
        ' depends on it.
        Conversioni = True

        ' The same recordset object is used for the read of Release and, after closing, for the
        ' write.
        Dim rs As New ADODB.Recordset

        'Versione che mi converte
        VersioneCheConverte = Format(My.Application.Info.Version.Major, "000") & Format(My.Application.Info.Version.Minor, "000") & Format(My.Application.Info.Version.Revision, "000")

        'Versione database (primo numero subversione, da subversione 1 a 999 corrisponde alla 1.01 al 9.99 (015 * 666)
        VersioneDatabase = "001000000"   '1 000 000 e' la versione di Marzo 2012 - Prima versione

        ' Only the first row of Release is read, and the write below updates that same row.
        rs.Open("SELECT * FROM Release", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        ' If Release is empty, or if Major, Minor or Revision is null or non-numeric,
        ' VersioneDatabase keeps its default and the conversion steps run.
        If Not rs.EOF Then
            If Not IsDBNull(rs.Fields("Major").Value) Then
                If IsNumeric(rs.Fields("Major").Value) Then
                    If Not IsDBNull(rs.Fields("Minor").Value) Then
                        If IsNumeric(rs.Fields("Minor").Value) Then
                            If Not IsDBNull(rs.Fields("Revision").Value) Then
                                If IsNumeric(rs.Fields("Revision").Value) Then
                                    ' Each part is padded to three digits, so a stored 1, 2, 3
                                    ' becomes "001002003". The numeric comparison below orders
                                    ' versions correctly only while each part stays within 0 to
                                    ' 999.
                                    VersioneDatabase = Format(CInt(rs.Fields("Major").Value), "000") & Format(CInt(rs.Fields("Minor").Value), "000") & Format(CInt(rs.Fields("Revision").Value), "000")
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        rs.Close()

        ' Example: a database at 001000000 (1000000) against a program at 001002003 (1002003) runs
        ' the steps, while an equal or newer database skips them.
        If CLng(VersioneDatabase) < CLng(VersioneCheConverte) Then


            'VERIFICHE SU NUOVE VERSIONI CHE CONVERTONO IL DATABASE *** BEGIN ***

            Conversioni10000()

            '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
            '@@ AGGIORNA IL CONTENUTO DELLE VISTE PER CHI HA TUTTE E DUE LE PARTI        @@
            '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@

            CreaViste()

            'VERIFICHE SU NUOVE VERSIONI CHE CONVERTONO IL DATABASE *** END ***

            'NUMERO VERSIONE
            ' Stored only when no step failed, so a failed conversion runs again on the next start.
            If Conversioni Then
                ' The recordset was closed after the read, so it is opened again here; an empty
                ' Release table gets its first row through AddNew.
                rs.Open("SELECT * FROM Release", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If rs.EOF Then
                    rs.AddNew()
                End If
                ' The parts are stored as zero-padded text, which the read above turns back into
                ' numbers with CInt.
                rs.Fields("Major").Value = Format(My.Application.Info.Version.Major, "000")
                rs.Fields("Minor").Value = Format(My.Application.Info.Version.Minor, "000")
                rs.Fields("Revision").Value = Format(My.Application.Info.Version.Revision, "000")
                rs.Update()
                rs.Close()
            End If

        End If

        'CONTROLLO SU NUOVO PROGRAMMA PER INSERIRE EVENTUALI PROPRIETARI DELL ANNO PRECEDENTE MANCANTI
        VerificaAnnoPrecedente()

        ' Leaves before the handler on the normal path.
        Exit Function
Errore:
        Conversioni = False
        GestioneErroreNet(Err.Number, Err.Description, "Conversioni", False)
        ' Resume Next continues with the statement after the one that failed, so the remaining
        ' steps still run once the error has been reported; the result stays False.
        Resume Next
    End Function

    ''' <summary>
    ''' Imports owners from the previous year's database into PROPRIETARIO. It proceeds only when
    ''' the current table is empty or the ForzaturaAnnoPrecedente setting is non-empty. It reads the
    ''' previous year's database path from the 2023 program's settings and copies each non-deleted
    ''' owner whose cfProprietario is not yet present. The forcing setting is cleared at the end, so
    ''' a forced import happens once.
    ''' </summary>
    Private Sub VerificaAnnoPrecedente()
        'Questa routine va inserita solo con il primo agg del programma più recente dell'anno prec
        Dim MyCn As New ADODB.Connection
        Try


            Dim rsC As New ADODB.Recordset
            Dim rsOh As New ADODB.Recordset

            Dim PathExBase As String

            Dim strConnessione As String = ""
            Dim PathExeB As String

            ' A non-empty value skips the emptiness check and forces the import even when owners
            ' already exist; duplicates are still avoided by the per-owner lookup below.
            Dim Forzatura As String = GetSetting("TesseraSanitariaMAMensile2024", "Costanti", "ForzaturaAnnoPrecedente", "")
            If Len(Forzatura) = 0 Then
                ' Any existing owner row ends the routine here; on this path the forcing setting
                ' is already empty, so nothing needs clearing.
                rsC.Open("SELECT TOP 1 * FROM PROPRIETARIO", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                If Not rsC.EOF Then
                    rsC.Close()
                    rsC = Nothing
                    Exit Sub
                End If
                rsC.Close()
                rsC = Nothing
            End If


            'PATH DATABASE
            PathExBase = GetSetting("TesseraSanitariaMAMensile2023", "Costanti", "Connessione")

            ' Nothing is copied when the previous year's setting is missing or names a file that
            ' does not exist; the forcing setting is still cleared below.
            If Len(PathExBase) > 0 Then

                If File.Exists(PathExBase) Then
                    strConnessione = CostruisciStringaConnessioneAccess(PathExBase)

                    MyCn.ConnectionString = strConnessione

                    PathExeB = Path.GetDirectoryName(PathExBase)

                    strConnessione = CostruisciStringaConnessioneAccess(PathExBase)

                    MyCn.ConnectionString = strConnessione
                    ' Opens a second connection to the previous year's file, while Base stays on
                    ' the current database.
                    MyCn.Open()

                    rsOh = New ADODB.Recordset
                    ' ELIMINATA=0 limits the copy to owners not marked as deleted, so every copied
                    ' row carries 0 in ELIMINATA.
                    rsOh.Open("SELECT * FROM PROPRIETARIO WHERE ELIMINATA=0", MyCn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

                    Do While Not rsOh.EOF

                        rsC = New ADODB.Recordset
                        ' Single quotes in the tax code are doubled so the value stays a valid SQL
                        ' string literal. An owner already in the current database is not added
                        ' again.
                        rsC.Open("SELECT TOP 1 * FROM PROPRIETARIO WHERE cfProprietario='" & Replace(rsOh.Fields("cfProprietario").Value & "", "'", "''") & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                        ' EOF means the tax code is absent from the current database, so a new row
                        ' is built from the source row.
                        If rsC.EOF Then
                            rsC.AddNew()
                            ' codiceSSA first gets an empty string, so the new row has a value
                            ' even when the source field is null.
                            rsC.Fields("codiceSSA").Value = ""
                            ' Each field is copied only when the source holds a value; a null
                            ' source field leaves the new row's default in place.
                            If Not IsDBNull(rsOh.Fields("codiceRegione").Value) Then rsC.Fields("codiceRegione").Value = rsOh.Fields("codiceRegione").Value
                            If Not IsDBNull(rsOh.Fields("codiceAsl").Value) Then rsC.Fields("codiceAsl").Value = rsOh.Fields("codiceAsl").Value

                            If Not IsDBNull(rsOh.Fields("codiceSSA").Value) Then rsC.Fields("codiceSSA").Value = rsOh.Fields("codiceSSA").Value

                            If Not IsDBNull(rsOh.Fields("cfProprietarioTitolareCRY").Value) Then rsC.Fields("cfProprietarioTitolareCRY").Value = rsOh.Fields("cfProprietarioTitolareCRY").Value
                            If Not IsDBNull(rsOh.Fields("cfProprietarioCRY").Value) Then rsC.Fields("cfProprietarioCRY").Value = rsOh.Fields("cfProprietarioCRY").Value

                            If Not IsDBNull(rsOh.Fields("DENOMINAZIONE").Value) Then rsC.Fields("DENOMINAZIONE").Value = rsOh.Fields("DENOMINAZIONE").Value

                            If Not IsDBNull(rsOh.Fields("ELIMINATA").Value) Then rsC.Fields("ELIMINATA").Value = rsOh.Fields("ELIMINATA").Value
                            If Not IsDBNull(rsOh.Fields("pIva").Value) Then rsC.Fields("pIva").Value = rsOh.Fields("pIva").Value
                            If Not IsDBNull(rsOh.Fields("cfProprietarioTitolare").Value) Then rsC.Fields("cfProprietarioTitolare").Value = rsOh.Fields("cfProprietarioTitolare").Value
                            If Not IsDBNull(rsOh.Fields("cfProprietario").Value) Then rsC.Fields("cfProprietario").Value = rsOh.Fields("cfProprietario").Value
                            If Not IsDBNull(rsOh.Fields("USERNAME").Value) Then rsC.Fields("USERNAME").Value = rsOh.Fields("USERNAME").Value
                            If Not IsDBNull(rsOh.Fields("PASSWORD").Value) Then rsC.Fields("PASSWORD").Value = rsOh.Fields("PASSWORD").Value
                            If Not IsDBNull(rsOh.Fields("PIN").Value) Then rsC.Fields("PIN").Value = rsOh.Fields("PIN").Value
                            If Not IsDBNull(rsOh.Fields("Opzionale1").Value) Then rsC.Fields("Opzionale1").Value = rsOh.Fields("Opzionale1").Value
                            If Not IsDBNull(rsOh.Fields("ENTE").Value) Then rsC.Fields("ENTE").Value = rsOh.Fields("ENTE").Value
                            ' TIPOLOGIA defaults to "Medico" and is overwritten only when the
                            ' source category is not null.
                            rsC.Fields("TIPOLOGIA").Value = "Medico"
                            If Not IsDBNull(rsOh.Fields("TIPOLOGIA").Value) Then rsC.Fields("TIPOLOGIA").Value = rsOh.Fields("TIPOLOGIA").Value

                            rsC.Update()
                        End If
                        rsC.Close()
                        rsC = Nothing

                        rsOh.MoveNext()
                    Loop

                    rsOh.Close()
                    rsOh = Nothing

                    MyCn.Close()
                    MyCn = Nothing

                End If
            End If

            ' Reached after a completed run whether or not a previous-year database was found, so
            ' the forcing setting takes effect only once.
            SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "ForzaturaAnnoPrecedente", "")
        Catch ex As Exception
            ' Errors are reported, not raised, so the caller carries on. Closing the previous
            ' year's connection closes its recordsets too.
            GestioneErroreNet(Err.Number, Err.Description, "VerificaAnnoPrecedente", False)
            ' State 1 is adStateOpen, so only an open connection is closed.
            If MyCn IsNot Nothing AndAlso MyCn.State = 1 Then MyCn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when every named field can be selected and sorted in Tabella, and False on any
    ''' error. The names are joined into one list, so ("Spesa", "importo", "naturaIVA") gives SELECT
    ''' TOP 10 importo, naturaIVA FROM [Spesa] ORDER BY importo, naturaIVA. An empty list produces a
    ''' query with no columns, which fails and returns False.
    ''' </summary>
    Function VerificaEsistenzaCampo(ByVal Tabella As String, ParamArray Campo() As Object) As Boolean
        'ESISTENZA CAMPO
        'NEL CASO SI TROVI UN ERRORE IN CHIUSURA CON SQL CHE NON TROVINI I CAMPI ESISTENTI
        'SE IL CASO INSERISCERE DUE TOP 10 INVECE CHE UNO SOLO

        On Error Resume Next

        Dim rs As New ADODB.Recordset
        Dim StrCampi As String
        Dim I As Integer
        Dim QUERY As String

        QUERY = ""

        For I = LBound(Campo) To UBound(Campo)
            If I = LBound(Campo) Then
                QUERY = Campo(I)
            Else
                QUERY = QUERY & ", " & Campo(I)
            End If
        Next
        StrCampi = QUERY

        ' The same list feeds both SELECT and ORDER BY, so a name unknown to the table makes the
        ' query fail.
        QUERY = "SELECT TOP 10 " & QUERY & " FROM [" & Tabella & "] ORDER BY " & StrCampi & ""
        rs.Open(QUERY, Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        ' With On Error Resume Next, a failed Open shows up as a nonzero Err.Number instead of an
        ' exception.
        If Err.Number <> 0 Then
            VerificaEsistenzaCampo = False
        Else
            ' The recordset is closed only when Open succeeded; after a failure there is nothing
            ' to close.
            rs.Close()
            VerificaEsistenzaCampo = True
        End If

    End Function

    ''' <summary>
    ''' Writes schema.ini in sPath, describing sFileName as headerless, ANSI, semicolon-delimited
    ''' text whose iNCampi columns are all read as text and named Col1, Col2 and so on. sPath is
    ''' joined directly to "schema.ini", so it must end with a path separator. An existing
    ''' schema.ini is overwritten. A write error reaches the caller, because the Try has a Finally
    ''' but no Catch.
    ''' </summary>
    Function CreateSchemaFile(ByVal sPath As String, ByVal sFileName As String, ByVal iNCampi As Integer) As Boolean

        Dim oStream As StreamWriter
        Dim i As Integer

        oStream = New StreamWriter(sPath & "schema.ini")
        Try

            oStream.WriteLine("[" & sFileName & "]")
            oStream.WriteLine("ColNameHeader = False")
            oStream.WriteLine("CharacterSet = ANSI")
            oStream.WriteLine("Format = Delimited(;)")
            ' MaxScanRows = 0 makes the text driver scan the whole file, but every column is
            ' declared below as Text.
            oStream.WriteLine("MaxScanRows = 0")

            For i = 0 To iNCampi - 1
                ' Example: iNCampi 2 writes Col1=Col1  Text and Col2=Col2  Text; a count of zero
                ' or less writes no column lines.
                oStream.WriteLine("Col" & Format$(i + 1) + "=" & "Col" & Format$(i + 1) & "  Text")
            Next
            ' Set to True only after every line has been written.
            CreateSchemaFile = True

            Call oStream.Close()
        Finally
            If Not oStream Is Nothing Then
                oStream.Dispose()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Probes a table or view by selecting its first row through Base; any error, such as an
    ''' unknown name, gives False. The name is inserted as given, without brackets.
    ''' </summary>
    Private Function VerificaEsistenzaTabella(ByVal NOME As String) As Boolean

        Dim adotableDef As New ADODB.Recordset
        VerificaEsistenzaTabella = True
        Try
            adotableDef.Open("SELECT TOP 1 * FROM " & NOME & "", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            adotableDef.Close()
        Catch ex As Exception
            VerificaEsistenzaTabella = False
        End Try
        adotableDef = Nothing
    End Function

    ''' <summary>
    ''' Returns True only when Tabella has a field named NOME, matched case-insensitively, whose
    ''' DefinedSize as text equals Dimensione; for a text field of size 50, pass "50". A missing
    ''' field gives False, while a missing table raises an error to the caller.
    ''' </summary>
    Private Function VerificaDimensioneCampo(ByVal Tabella As String, ByVal NOME As String, ByVal Dimensione As String) As Boolean

        VerificaDimensioneCampo = False

        Dim rsx As ADODB.Field
        Dim Rs As New ADODB.Recordset


        ' The bracketed table name alone is the source, so every field of the table is listed in
        ' Rs.Fields.
        Rs.Open("[" & Tabella & "]", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        For Each rsx In Rs.Fields
            If UCase(rsx.Name) = UCase(NOME) Then
                If CStr(rsx.DefinedSize) = Dimensione Then
                    VerificaDimensioneCampo = True
                    Exit For
                End If
            End If
        Next
        Rs.Close()
        Rs = Nothing
    End Function

    ''' <summary>
    ''' Adds five REGIONI codes (601, 602, 604, 250 and 603) with their descriptions. Each code is
    ''' inserted only when absent, so rerunning after a failed conversion adds no duplicates.
    ''' </summary>
    Private Sub Conversioni10000()

        Dim Rs As ADODB.Recordset

        'REGIONE
        Rs = New ADODB.Recordset
        ' Each block follows the same pattern: look up the code, add it only on EOF, then close
        ' the recordset before the next lookup.
        Rs.Open("SELECT * FROM REGIONI WHERE CODICE='601'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Rs.EOF Then
            Rs.AddNew()
            Rs.Fields("Codice").Value = "601"
            Rs.Fields("Regione").Value = "Strutture autorizzate"
            Rs.Update()
        End If
        Rs.Close()
        Rs = Nothing

        'REGIONE 
        Rs = New ADODB.Recordset
        Rs.Open("SELECT * FROM REGIONI WHERE CODICE='602'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Rs.EOF Then
            Rs.AddNew()
            Rs.Fields("Codice").Value = "602"
            Rs.Fields("Regione").Value = "Strutture autorizzate alla vendita al dettaglio"
            Rs.Update()
        End If
        Rs.Close()
        Rs = Nothing

        'REGIONE
        Rs = New ADODB.Recordset
        Rs.Open("SELECT * FROM REGIONI WHERE CODICE='604'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Rs.EOF Then
            Rs.AddNew()
            Rs.Fields("Codice").Value = "604"
            Rs.Fields("Regione").Value = "Ottici"
            Rs.Update()
        End If
        Rs.Close()
        Rs = Nothing

        'REGIONE 250
        Rs = New ADODB.Recordset
        Rs.Open("SELECT * FROM REGIONI WHERE CODICE='250'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Rs.EOF Then
            Rs.AddNew()
            Rs.Fields("Codice").Value = "250"
            Rs.Fields("Regione").Value = "Sanità militare"
            Rs.Update()
        End If
        Rs.Close()
        Rs = Nothing

        'REGIONE
        Rs = New ADODB.Recordset
        Rs.Open("SELECT * FROM REGIONI WHERE CODICE='603'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Rs.EOF Then
            Rs.AddNew()
            Rs.Fields("Codice").Value = "603"
            Rs.Fields("Regione").Value = "Parafarmacie interne ANMIG"
            Rs.Update()
        End If
        Rs.Close()
        Rs = Nothing

    End Sub

    ''' <summary>
    ''' Recreates the DOCUMENTICONSPESA and DOCUMENTISENZASPESA views by dropping and creating each
    ''' one. A view is rebuilt only when the probe finds it already present; an absent view is not
    ''' created here. Both views join documentoSpesa to its fiscal document tables on both CODICEAZ
    ''' and Ntestata.
    ''' </summary>
    Private Sub CreaViste()

        ' Because the joins are inner joins, a document without matching rows in
        ' idDocumentoFiscale, NumDOcumentoFiscale or Spesa does not appear, and a document with
        ' several Spesa rows appears once per row.
        If VerificaEsistenzaTabella("DOCUMENTICONSPESA") Then

            'AGGIORNA LA VISTA
            Base.Execute("DROP TABLE DOCUMENTICONSPESA")
            ' Base is closed and reopened with its existing connection settings between the drop
            ' and the create.
            Base.Close()
            Base.Open()

            'Dettaglio spesa

            'documentoSpesa            cfCittadino, dataPagamento, flagOpposizione, flagOperazione, flagPagamentoAnticipato, tipoDocumento, pagamentoTracciato
            'idDocumentoFiscale        dataEmissione, pIva
            'NumDocumentoFiscale       dispositivo, numDocumento
            'Spesa                     AliquotaIva, tipoSpesa,importo

            Base.Execute("CREATE VIEW DOCUMENTICONSPESA AS SELECT documentoSpesa.*, idDocumentoFiscale.pIva, idDocumentoFiscale.dataEmissione, NumDOcumentoFiscale.dispositivo, NumDOcumentoFiscale.NumDocumento, Spesa.Ntestataspesa, Spesa.tipoSpesa, Spesa.flagTipoSpesa, Spesa.importo, Spesa.AliquotaIva, Spesa.naturaIVA FROM((documentoSpesa INNER JOIN idDocumentoFiscale On (documentoSpesa.Ntestata = idDocumentoFiscale.NTESTATASPESA) And (documentoSpesa.CODICEAZ = idDocumentoFiscale.CODICEAZ)) INNER JOIN NumDOcumentoFiscale On (documentoSpesa.Ntestata = NumDOcumentoFiscale.NTESTATASPESA) And (documentoSpesa.CODICEAZ = NumDOcumentoFiscale.CODICEAZ)) INNER JOIN Spesa On (documentoSpesa.CODICEAZ = Spesa.CODICEAZ) And (documentoSpesa.Ntestata = Spesa.Ntestataspesa)")
        End If

        ' This view leaves out Spesa, so it lists documents without their expense lines and
        ' exposes pagamentoTracciatoNEW under the name pagamentoTracciato.
        If VerificaEsistenzaTabella("DOCUMENTISENZASPESA") Then

            'AGGIORNA LA VISTA
            Base.Execute("DROP TABLE DOCUMENTISENZASPESA")
            Base.Close()
            Base.Open()

            'NTestata (documentoSpesa)

            'Codice Aziendale (documentoSpesa)

            'Documenti fiscali
            'DataEmissione (idDocumentoFiscale)
            'NumDOcumento (NumDocumentoFiscale)
            'Partita IVA (idDocumentoFiscale)

            'Cod fiscale (documentoSpesa)
            'tipoDocumento (documentoSpesa)
            'cfCittadino (documentoSpesa)
            'Anomalia (documentoSpesa)
            'Flag operazione (documentoSpesa)
            'Flag opposizione (documentoSpesa)
            Base.Execute("CREATE VIEW DOCUMENTISENZASPESA AS SELECT idDocumentoFiscale.pIva, idDocumentoFiscale.dataEmissione, NumDOcumentoFiscale.dispositivo, NumDOcumentoFiscale.NumDocumento, documentoSpesa.dataPagamento, documentoSpesa.flagPagamentoAnticipato, documentoSpesa.flagOperazione, documentoSpesa.cfCittadino, documentoSpesa.Ntestata, documentoSpesa.CODICEAZ, documentoSpesa.INVIATO, documentoSpesa.Anomalia, documentoSpesa.PROTOCOLLO, documentoSpesa.pagamentoTracciatoNEW as pagamentoTracciato, documentoSpesa.flagOpposizione, documentoSpesa.tipoDocumento FROM (documentoSpesa INNER JOIN idDocumentoFiscale ON (documentoSpesa.CODICEAZ = idDocumentoFiscale.CODICEAZ) AND (documentoSpesa.Ntestata = idDocumentoFiscale.NTESTATASPESA)) INNER JOIN NumDOcumentoFiscale ON (documentoSpesa.CODICEAZ = NumDOcumentoFiscale.CODICEAZ) AND (documentoSpesa.Ntestata = NumDOcumentoFiscale.NTESTATASPESA)")
        End If

    End Sub

    ''' <summary>
    ''' Checks TipoSpesa against the codes allowed for the current company's owner category, read
    ''' from PROPRIETARIO by CODICEAZ = CodAnaAzienda. It returns True on a match and False when no
    ''' owner row exists, when the code is not allowed, or when an error occurs, which is reported.
    ''' </summary>
    Public Function ControlloTipoSpesa(ByVal TipoSpesa As String) As Boolean

        Dim Tip As String
        Dim rs As ADODB.Recordset

        ControlloTipoSpesa = False

        ' Base message; when no owner row is found, it stays as this text alone.
        StringaControlloSpesa = "Tipologia non ammessa, per"

        Try
            rs = New ADODB.Recordset
            ' CodAnaAzienda is concatenated without quotes, so CODICEAZ is compared as a number.
            rs.Open("SELECT * FROM PROPRIETARIO WHERE CODICEAZ=" & CodAnaAzienda & "", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            If Not rs.EOF Then

                ' Example: for a "Veterinario" owner and TipoSpesa "SP", the message becomes
                ' "Tipologia non ammessa, per Veterinario utilizzare FV, SV" and the result is
                ' False.
                StringaControlloSpesa = StringaControlloSpesa & " " & rs.Fields("TIPOLOGIA").Value

                ' Under Option Compare Text, the category matches and the code checks below ignore
                ' case, so "sr" is accepted like "SR".
                Select Case rs.Fields("TIPOLOGIA").Value
                    Case "Medico", "Odontoiatra"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SR, IC, AA"
                        Tip = TipoSpesa
                        If Tip = "SR" Or Tip = "IC" Or Tip = "AA" Then
                            ControlloTipoSpesa = True
                        End If
                    Case "Veterinario"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare FV, SV"
                        Tip = TipoSpesa
                        If Tip = "FV" Or Tip = "SV" Then
                            ControlloTipoSpesa = True
                        End If
                    Case "Psicologo"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SP, AA"
                        Tip = TipoSpesa
                        If Tip = "SP" Or Tip = "AA" Then
                            ControlloTipoSpesa = True
                        End If
                    Case "Infermiere"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SP"
                        Tip = TipoSpesa
                        If Tip = "SP" Then
                            ControlloTipoSpesa = True
                        End If
                    Case "Ostetrica"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SP"
                        Tip = TipoSpesa
                        If Tip = "SP" Then
                            ControlloTipoSpesa = True
                        End If
                    Case "Radiologo"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SP"
                        Tip = TipoSpesa
                        If Tip = "SP" Then
                            ControlloTipoSpesa = True
                        End If
                    Case "Farmacia/Struttura"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare TK, FC, FV, AD, AS, SR, CT, PI, IC, AA"
                        Tip = TipoSpesa
                        ' The broadest list; compared with Parafarmacia, it also admits TK, SR, CT
                        ' and IC.
                        If Tip = "TK" Or Tip = "FC" Or Tip = "FV" Or Tip = "AD" Or Tip = "AS" Or Tip = "SR" Or Tip = "CT" Or Tip = "PI" Or Tip = "IC" Or Tip = "AA" Then
                            ControlloTipoSpesa = True
                        End If
                    Case "Parafarmacia"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare FC, FV, AD, AS, PI, AA"
                        Tip = TipoSpesa
                        If Tip = "FC" Or Tip = "FV" Or Tip = "AD" Or Tip = "AS" Or Tip = "PI" Or Tip = "AA" Then
                            ControlloTipoSpesa = True
                        End If
                    Case "Ottico"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare AD, AA"
                        Tip = TipoSpesa
                        If Tip = "AD" Or Tip = "AA" Then
                            ControlloTipoSpesa = True
                        End If
                    ' One case covers all five technician categories, and each admits only SP.
                    Case "Tecnico sanitario di laboratorio biomedico", "Tecnico audiometrista", "Tecnico ortopedico", "Tecnico di neurofisiopatologia", "Tecnico fisiopatologia cardiocircolatoria e perfusione"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SP"
                        Tip = TipoSpesa
                        If Tip = "SP" Then
                            ControlloTipoSpesa = True
                        End If
                    Case "Igienista dentale"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SP"
                        Tip = TipoSpesa
                        If Tip = "SP" Then
                            ControlloTipoSpesa = True
                        End If
                    Case "Dietista"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SP"
                        Tip = TipoSpesa
                        If Tip = "SP" Then
                            ControlloTipoSpesa = True
                        End If
                    Case "Fisioterapista"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SP"
                        Tip = TipoSpesa
                        If Tip = "SP" Then
                            ControlloTipoSpesa = True
                        End If
                    Case "Logopedista"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SP"
                        Tip = TipoSpesa
                        If Tip = "SP" Then
                            ControlloTipoSpesa = True
                        End If
                    Case "Podologo"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SP"
                        Tip = TipoSpesa
                        If Tip = "SP" Then
                            ControlloTipoSpesa = True
                        End If
                    Case "Professionista sanitario"
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SP"
                        Tip = TipoSpesa
                        If Tip = "SP" Then
                            ControlloTipoSpesa = True
                        End If
                    ' Any category not listed above, including an empty one, admits only SP.
                    Case Else
                        StringaControlloSpesa = StringaControlloSpesa & " utilizzare SP"
                        Tip = TipoSpesa
                        If Tip = "SP" Then
                            ControlloTipoSpesa = True
                        End If
                End Select

            End If
            rs.Close()
            rs = Nothing
        Catch ex As Exception
            ' Reports the message with error number 0; the result keeps the False set at the
            ' start.
            GestioneErroreNet(0, ex.Message, "ControlloTipoSpesa", False)
        End Try

    End Function

    ''' <summary>
    ''' Builds a Jet 4.0 OLE DB connection string for the Access file at PathD, including the
    ''' database password. The path is inserted as given, without quotes.
    ''' </summary>
    Public Function CostruisciStringaConnessioneAccess(ByVal PathD As String) As String
        CostruisciStringaConnessioneAccess = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PathD & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
    End Function

End Module
End Namespace

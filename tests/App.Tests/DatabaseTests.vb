''' <summary>The database (issue 3): the rules of Jet SQL and ADO the program's own SQL and code rely on.</summary>
Public Class DatabaseTests

    ''' <summary>Runs program code that reports errors in a window: answers Yes (else the program ends), fails
    ''' when any window was shown.</summary>
    Private Shared Sub SenzaErrori(ByVal codice As Action)
        Using d As New Dialoghi("Yes_Button", "Yes_Button", "Yes_Button", "Yes_Button")
            codice()
            Assert.Empty(d.Messaggi)
        End Using
    End Sub

    ''' <summary>Adds a row as the program does (updatable Open, AddNew, fields, Update): its first field.</summary>
    Private Shared Function Aggiungi(ByVal sql As String, ByVal ParamArray campi() As Object) As Object
        Dim rs As New ADODB.Recordset
        rs.Open(sql, Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        rs.AddNew()
        For i = 0 To campi.Length - 1 Step 2
            rs.Fields(campi(i)).Value = campi(i + 1)
        Next
        rs.Update()
        Aggiungi = rs.Fields(0).Value
        rs.Close()
    End Function

    ''' <summary>A document written as the CSV import writes it; returns its autonumber read after Update.</summary>
    Private Shared Function Documento(ByVal numero As String, ByVal emissione As Date, Optional ByVal protocollo As String = "") As Long
        Dim n = CLng(Aggiungi("SELECT * FROM DOCUMENTOSPESA WHERE NTESTATA=-2", "CODICEAZ", CodAnaAzienda, "dataPagamento", emissione, "INVIATO", False, "PROTOCOLLO", protocollo, "ANOMALIA", ""))
        Aggiungi("SELECT * FROM idDOCUMENTOFISCALE WHERE NTESTATASPESA=" & n, "CODICEAZ", CodAnaAzienda, "NTESTATASPESA", n, "pIva", PIVAProprietario, "dataEmissione", emissione)
        Aggiungi("SELECT * FROM NumDOcumentoFiscale WHERE NTESTATASPESA=" & n, "CODICEAZ", CodAnaAzienda, "NTESTATASPESA", n, "dispositivo", 1D, "NumDocumento", numero)
        Aggiungi("SELECT * FROM SPESA WHERE NTESTATASPESA=" & n, "CODICEAZ", CodAnaAzienda, "Ntestataspesa", n, "tipoSpesa", "SR", "importo", 50.5D)
        Return n
    End Function

    ''' <summary>RiapriDTB opens the Dati.mdb of the settings; a missing file is reported, not made.</summary>
    <Fact>
    Public Sub RiapriDTBApreSoloUnDatabaseCheEsiste()
        Dim cartella = Avvia(converti:=False)
        Assert.Equal(1, Base.State)
        SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "Connessione", cartella & "/Manca.mdb")
        Using d As New Dialoghi("Yes_Button")
            RiapriDTB()
            Assert.Equal({"frmGestioneErrore"}, d.Messaggi)
        End Using
        Assert.Equal(0, Base.State)
        Assert.False(IO.File.Exists(cartella & "/Manca.mdb"))
        ' For SQL Server (none here: the open is reported) deletes are written without "*".
        StringaDelete = ""
        SaveSetting("TesseraSanitariaMAMensile2024", "Costanti", "TipoServer", "Microsoft SQL Server")
        Using d As New Dialoghi("Yes_Button")
            RiapriDTB()
        End Using
        Assert.Equal("DELETE FROM ", StringaDelete)
    End Sub

    ''' <summary>AddNew/Update: autonumber after Update; an edit (names in any case) changes its row only.</summary>
    <Fact>
    Public Sub UnRecordsetAggiungeModificaERilegge()
        Avvia()
        NuovaAzienda()
        Dim primo = Documento("1", #3/5/2024#)
        Dim secondo = Documento("2", #3/6/2024#)
        Assert.Equal(primo + 1, secondo)
        Dim RD As New ADODB.Recordset
        RD.Open("SELECT * FROM DOCUMENTOSPESA  WHERE CODICEAZ=" & CodAnaAzienda & " AND NTESTATA=" & primo & "", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        RD.Fields("anomalia").Value = "CF ERRATO"
        RD.Update()
        RD.Close()
        Assert.Equal("CF ERRATO", Valore("SELECT ANOMALIA FROM DOCUMENTOSPESA WHERE NTESTATA=" & primo))
        Assert.Equal("", Valore("SELECT ANOMALIA FROM DOCUMENTOSPESA WHERE NTESTATA=" & secondo))
        Assert.Equal(#3/5/2024#, Valore("SELECT dataEmissione FROM idDocumentoFiscale WHERE NTESTATASPESA=" & primo))
        Assert.Equal(50.5, Valore("SELECT importo FROM Spesa WHERE NTESTATASPESA=" & primo))
    End Sub

    ''' <summary>Yes/no is -1/0: True stored as -1, found by the import's "INVIATO=-1" and by "=True".</summary>
    <Fact>
    Public Sub SiNoValeMenoUnoEZero()
        Avvia()
        NuovaAzienda()
        Dim n = Documento("1", #3/5/2024#)
        Dim altro = Documento("2", #3/5/2024#)
        Dim rs As New ADODB.Recordset
        rs.Open("SELECT * FROM DOCUMENTOSPESA WHERE NTESTATA=" & n, Base, 1, 3)
        rs!INVIATO = True
        rs.Update()
        rs.Close()
        Assert.Equal(-1L, Valore("SELECT INVIATO FROM DOCUMENTOSPESA WHERE NTESTATA=" & n))
        Assert.NotNull(Valore("SELECT TOP 1 * FROM DOCUMENTISENZASPESA WHERE dataEmissione=" & DQ(#3/5/2024#, "MM/dd/yyyy", "") & " AND NumDocumento='1' AND CODICEAZ=" & CodAnaAzienda & " AND INVIATO=-1"))
        Assert.Equal(n, Valore("SELECT NTESTATA FROM DOCUMENTOSPESA WHERE INVIATO=True"))
        Assert.Equal(altro, Valore("SELECT NTESTATA FROM DOCUMENTOSPESA WHERE INVIATO=False"))
    End Sub

    ''' <summary>? marks take a Command's parameters in order (text, date, number), beside DQ's #date#.</summary>
    <Fact>
    Public Sub ICommandLeganoIParametriInOrdine()
        Avvia()
        NuovaAzienda()
        Dim n = Documento("12'A", #3/5/2024#, "PR1")
        SenzaErrori(Sub()
                        Assert.True(ControlloFatturaGiaPresente("12'A", CStr(#3/5/2024#)))
                        Assert.False(ControlloFatturaGiaPresente("12'A", CStr(#5/3/2024#)))
                    End Sub)
        Dim Cmd As New ADODB.Command
        Cmd.ActiveConnection = Base
        Cmd.CommandText = "SELECT * FROM DOCUMENTISENZASPESA WHERE PIVA=? AND DATAEMISSIONE=? AND DISPOSITIVO=? AND NUMDOCUMENTO=? AND PROTOCOLLO=?"
        Cmd.Parameters.Append(Cmd.CreateParameter("PIVA", ADODB.DataTypeEnum.adVarWChar, , 255, PIVAProprietario))
        Cmd.Parameters.Append(Cmd.CreateParameter("DATAEMISSIONE", ADODB.DataTypeEnum.adDate, , , #3/5/2024#))
        Cmd.Parameters.Append(Cmd.CreateParameter("DISPOSITIVO", ADODB.DataTypeEnum.adDouble, , , 1.0))
        Cmd.Parameters.Append(Cmd.CreateParameter("NUMDOCUMENTO", ADODB.DataTypeEnum.adVarWChar, , 255, "12'A"))
        Cmd.Parameters.Append(Cmd.CreateParameter("PROTOCOLLO", ADODB.DataTypeEnum.adVarWChar, , 255, "PR1"))
        Dim RD As New ADODB.Recordset
        RD.Open(Cmd, , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        Assert.Equal(n, RD.Fields("Ntestata").Value)
        RD.Close()
    End Sub

    ''' <summary>The list's period filter: DQ's #date# bounds are inclusive and read month first.</summary>
    <Fact>
    Public Sub IlPeriodoDellElencoIncludeIGiorniEstremi()
        Avvia()
        NuovaAzienda()
        For Each d In {#12/31/2023#, #1/1/2024#, #2/1/2024#, #12/31/2024#, #1/1/2025#}
            Documento("1", d)
        Next
        Dim Tmp = " AND DATAEMISSIONE>=" & DQ(#1/1/2024#) & " AND DATAEMISSIONE<=" & DQ(#12/31/2024#) & " "
        Assert.Equal(3L, Valore("SELECT COUNT(*) FROM DOCUMENTICONSPESA WHERE CODICEAZ=" & CodAnaAzienda & Tmp))
        Tmp = " AND DATAEMISSIONE>=" & DQ(#1/2/2024#) & " AND DATAEMISSIONE<=" & DQ(#1/2/2024#) & " "
        Assert.Equal(0L, Valore("SELECT COUNT(*) FROM DOCUMENTICONSPESA WHERE CODICEAZ=" & CodAnaAzienda & Tmp))
    End Sub

    ''' <summary>OleDbDataAdapter.Fill of DOCUMENTICONSPESA: the company's rows, typed as the fields.</summary>
    <Fact>
    Public Sub LAdapterRiempieLElencoDallaVista()
        Avvia()
        NuovaAzienda(piva:="09876543210")
        Documento("9", #3/5/2024#)
        NuovaAzienda()
        Dim n = Documento("1", #3/5/2024#)
        Dim f As New frmAggiornamentoSpese
        SenzaErrori(Sub() f.CaricaLista())
        Dim t = CType(f.grSpeseD.DataSource, DataSet).Tables("DOCUMENTOSPESA")
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal(n, t.Rows(0)("NTESTATA"))
        Assert.Equal(#3/5/2024#, t.Rows(0)("DATAEMISSIONE"))
        Assert.Equal(50.5, t.Rows(0)("Importo"))
    End Sub

    ''' <summary>Conversioni drops each view (DROP TABLE) and makes it again as CreaViste writes it.</summary>
    <Fact>
    Public Sub ConversioniRifaLeViste()
        Avvia()
        NuovaAzienda()
        Dim n = Documento("1", #3/5/2024#)
        For Each vista In {"DOCUMENTICONSPESA", "DOCUMENTISENZASPESA"}
            Base.Execute("DROP TABLE " & vista)
            Base.Execute("CREATE VIEW " & vista & " AS SELECT Ntestata FROM documentoSpesa")
        Next
        Base.Execute("UPDATE Release SET Major='001', Minor='000', Revision='000'")
        SenzaErrori(Sub() Assert.True(Conversioni()))
        Assert.Equal(50.5, Valore("SELECT importo FROM DOCUMENTICONSPESA WHERE Ntestata=" & n))
        Assert.Equal(n, Valore("SELECT Ntestata FROM DOCUMENTISENZASPESA WHERE pagamentoTracciato IS NULL"))
    End Sub

    ''' <summary>Elimina's "DELETE * FROM" statements remove the document from its four tables only.</summary>
    <Fact>
    Public Sub EliminaCancellaIlDocumentoDalleSueTabelle()
        Avvia()
        NuovaAzienda()
        Dim NumerodiRiga = Documento("1", #3/5/2024#)
        Dim altro = Documento("2", #3/5/2024#)
        For Each t In {"DOCUMENTOSPESA WHERE NTESTATA=", "idDocumentoFiscale WHERE NTESTATASPESA=", "NumDOcumentoFiscale WHERE NTESTATASPESA=", "Spesa WHERE NTESTATASPESA="}
            Base.Execute(StringaDelete & t & NumerodiRiga & " AND CODICEAZ=" & CodAnaAzienda)
        Next
        Assert.Equal(4L, Valore("SELECT (SELECT COUNT(*) FROM documentoSpesa) + (SELECT COUNT(*) FROM idDocumentoFiscale) + (SELECT COUNT(*) FROM NumDOcumentoFiscale) + (SELECT COUNT(*) FROM Spesa)"))
        Assert.Equal(altro, Valore("SELECT Ntestata FROM DOCUMENTICONSPESA"))
    End Sub

    ''' <summary>TOP n keeps n rows (VerificaEsistenzaCampo's TOP 10, the company import's TOP 1).</summary>
    <Fact>
    Public Sub TopTieneNRighe()
        Avvia()
        NuovaAzienda()
        NuovaAzienda(piva:="09876543210")
        Assert.True(VerificaEsistenzaCampo("PROPRIETARIO", "pIva", "DENOMINAZIONE"))
        Assert.False(VerificaEsistenzaCampo("PROPRIETARIO", "pIva", "Manca"))
        Dim rs As New ADODB.Recordset
        rs.Open("SELECT TOP 1 * FROM PROPRIETARIO", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        Assert.Equal(1, rs.RecordCount)
        rs.Close()
    End Sub

    ''' <summary>LEN: the external send finds another company's documents once one has a protocol.</summary>
    <Fact>
    Public Sub LenDelProtocollo()
        Avvia()
        Dim altra = NuovaAzienda(piva:="09876543210")
        Documento("1", #3/5/2024#)
        NuovaAzienda()
        Dim sql = "SELECT Proprietario.CODICEAZ, Proprietario.ELIMINATA, documentoSpesa.PROTOCOLLO FROM " _
                  & "Proprietario INNER JOIN documentoSpesa ON Proprietario.CODICEAZ = documentoSpesa.CODICEAZ " _
                  & "WHERE Proprietario.ELIMINATA=0 AND Proprietario.CODICEAZ<>" & CodAnaAzienda & " AND LEN(PROTOCOLLO)>0"
        Assert.Null(Valore(sql))
        Base.Execute("UPDATE documentoSpesa SET PROTOCOLLO='2401' WHERE CODICEAZ=" & altra)
        Assert.Equal(CLng(altra), Valore(sql))
    End Sub

    ''' <summary>The update check adds COSTANTI's AGGIORNAMENTO row with today's date, a later day updates it.</summary>
    <Fact>
    Public Sub ControlloAggiornamentoSegnaLaDataInCostanti()
        Dim cartella = Avvia()
        SaveSetting("ZallaFenLiveUpdate", "Costanti", "PathLiveUpdate", cartella & "/")
        SaveSetting("ZallaFenLiveUpdate", "TesseraSanitariaMensile2024", "Priorita", "5")
        Dim oggi = CStr(Today)
        SenzaErrori(Sub() ControlloAggiornamentoSito(True))
        Assert.Equal(oggi, Valore("SELECT DESCRIZIONE FROM COSTANTI WHERE CODICE='AGGIORNAMENTO'"))
        Base.Execute("UPDATE COSTANTI SET DESCRIZIONE='" & CStr(Today.AddDays(-1)) & "'")
        SenzaErrori(Sub() ControlloAggiornamentoSito(True))
        Assert.Equal(oggi, Valore("SELECT DESCRIZIONE FROM COSTANTI WHERE CODICE='AGGIORNAMENTO'"))
        Assert.Equal(1L, Valore("SELECT COUNT(*) FROM COSTANTI"))
    End Sub

End Class

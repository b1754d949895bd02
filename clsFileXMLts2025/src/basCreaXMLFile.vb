''' <summary>
''' Builds the sections of the 730 XML file in docXMLFatture from the company's and the documents'
''' tables, names the file and validates it against the schema its header names. The elements take
''' the names of the columns they come from; dates are written yyyy-MM-dd, amounts with a point and
''' two decimals, the tax codes as stored encrypted (the *CRY columns).
''' </summary>
Module basCreaXMLFile

    Private Const XSI As String = "http://www.w3.org/2001/XMLSchema-instance"

    ''' <summary>
    ''' The file's name without extension: the company's partita IVA and "_730", e.g.
    ''' "01234567890_730"; just "730" when the company has none.
    ''' </summary>
    Public Function CreaNomeFile() As String
        Dim Rs As New ADODB.Recordset
        CreaNomeFile = "730"
        Try
            Rs.Open("SELECT pIva FROM PROPRIETARIO WHERE CODICEAZ=" & CLng(CodAnaAzienda), Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            If Rs.EOF = False AndAlso Len(Testo(Rs, "pIva")) > 0 Then CreaNomeFile = Testo(Rs, "pIva") & "_730"
            Rs.Close()
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "CreaNomeFile")
        End Try
    End Function

    ''' <summary>
    ''' The proprietario section: the region, ASL and SSA codes when the company has them, and its
    ''' encrypted tax code.
    ''' </summary>
    Public Sub CreaIntestazione()
        Dim Rs As New ADODB.Recordset
        Dim Proprietario As Xml.XmlElement
        Try
            Rs.Open("SELECT * FROM PROPRIETARIO WHERE CODICEAZ=" & CLng(CodAnaAzienda), Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            If Rs.EOF = False Then
                Proprietario = Nodo(docXMLFatture.DocumentElement, "proprietario")
                For Each Campo As String In {"codiceRegione", "codiceAsl", "codiceSSA"}
                    Facoltativo(Proprietario, Campo, Testo(Rs, Campo))
                Next
                Nodo(Proprietario, "cfProprietario", Testo(Rs, "cfProprietarioCRY"))
            End If
            Rs.Close()
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "CreaIntestazione")
        End Try
    End Sub

    ''' <summary>
    ''' Appends one documentoSpesa element for the company's document Ntestata: its fiscal id, payment
    ''' date and flags, the citizen's encrypted tax code, its expense lines and, for a refund (R), the
    ''' refunded document. A document that is not found adds nothing.
    ''' </summary>
    Public Sub CreaSpesa(ByVal Ntestata As Long)
        Dim Rs As New ADODB.Recordset
        Dim Documento As Xml.XmlElement
        Dim Voce As Xml.XmlElement
        Dim Rimborso As Boolean
        Try
            Rs.Open("SELECT DOCUMENTISENZASPESA.*, documentoSpesa.cfCittadinoCRY FROM DOCUMENTISENZASPESA INNER JOIN documentoSpesa ON DOCUMENTISENZASPESA.Ntestata = documentoSpesa.Ntestata WHERE DOCUMENTISENZASPESA.Ntestata=" & Ntestata & " AND DOCUMENTISENZASPESA.CODICEAZ=" & CLng(CodAnaAzienda), Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            If Rs.EOF Then
                Rs.Close()
                Exit Sub
            End If
            Documento = Nodo(docXMLFatture.DocumentElement, "documentoSpesa")
            IdDocumento(Nodo(Documento, "idSpesa"), Rs)
            Nodo(Documento, "dataPagamento", Data(Rs.Fields("dataPagamento").Value))
            Facoltativo(Documento, "flagPagamentoAnticipato", Testo(Rs, "flagPagamentoAnticipato"))
            Nodo(Documento, "flagOperazione", Testo(Rs, "flagOperazione"))
            Facoltativo(Documento, "cfCittadino", Testo(Rs, "cfCittadinoCRY"))
            Facoltativo(Documento, "pagamentoTracciato", Testo(Rs, "pagamentoTracciato"))
            Facoltativo(Documento, "tipoDocumento", Testo(Rs, "tipoDocumento"))
            If Val(Testo(Rs, "flagOpposizione")) <> 0 Then Nodo(Documento, "flagOpposizione", "1")
            Rimborso = (UCase(Testo(Rs, "flagOperazione")) = "R")
            Rs.Close()

            Rs = New ADODB.Recordset
            Rs.Open("SELECT * FROM Spesa WHERE Ntestataspesa=" & Ntestata & " AND CODICEAZ=" & CLng(CodAnaAzienda), Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            Do Until Rs.EOF
                Voce = Nodo(Documento, "voceSpesa")
                Nodo(Voce, "tipoSpesa", Testo(Rs, "tipoSpesa"))
                Facoltativo(Voce, "flagTipoSpesa", Testo(Rs, "flagTipoSpesa"))
                Nodo(Voce, "importo", Numero(Rs.Fields("importo").Value))
                Facoltativo(Voce, "aliquotaIVA", Numero(Rs.Fields("AliquotaIva").Value))
                Facoltativo(Voce, "naturaIVA", Testo(Rs, "naturaIVA"))
                Rs.MoveNext()
            Loop
            Rs.Close()

            If Rimborso Then
                Rs = New ADODB.Recordset
                Rs.Open("SELECT * FROM IDRIMBORSO WHERE NTESTATASPESA=" & Ntestata & " AND CODICEAZ=" & CLng(CodAnaAzienda), Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                If Rs.EOF = False Then IdDocumento(Nodo(Documento, "idRimborso"), Rs)
                Rs.Close()
            End If
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "CreaSpesa")
        End Try
    End Sub

    ''' <summary>
    ''' Validates the file against the schema its header names (noNamespaceSchemaLocation), looked up
    ''' beside this library. Every error found goes to GestioneValidazione and the result is False.
    ''' When validation is off (ValidaFileXML) the file is not read and the result is True.
    ''' </summary>
    Public Function ValidaFile(ByVal NomeFile As String) As Boolean
        Dim Errori As New System.Text.StringBuilder
        Dim Impostazioni As New Xml.XmlReaderSettings
        Dim Schema As String
        If ValidaFileXML = False Then Return True
        Try
            Using Lettore = Xml.XmlReader.Create(NomeFile)
                Lettore.MoveToContent()
                Schema = Lettore.GetAttribute("noNamespaceSchemaLocation", XSI)
            End Using
            If Len(Schema) = 0 Then Schema = "730_precompilata_new.xsd"
            Impostazioni.Schemas.Add(Nothing, IO.Path.Combine(IO.Path.GetDirectoryName(GetType(basCreaXMLFile).Assembly.Location), IO.Path.GetFileName(Schema)))
            Impostazioni.ValidationType = Xml.ValidationType.Schema
            AddHandler Impostazioni.ValidationEventHandler, Sub(s, e) Errori.AppendLine("Riga " & e.Exception.LineNumber & ": " & e.Message)
            Using Lettore = Xml.XmlReader.Create(NomeFile, Impostazioni)
                Do While Lettore.Read()
                Loop
            End Using
        Catch ex As Exception
            Errori.AppendLine(ex.Message)
        End Try
        If Errori.Length > 0 Then
            GestioneValidazione("File " & NomeFile & " non valido:" & Environment.NewLine & Errori.ToString())
            Return False
        End If
        Return True
    End Function

    Private Function Nodo(ByVal Padre As Xml.XmlNode, ByVal Nome As String, Optional ByVal Valore As String = Nothing) As Xml.XmlElement
        Nodo = docXMLFatture.CreateElement(Nome)
        If Valore IsNot Nothing Then Nodo.InnerText = Valore
        Padre.AppendChild(Nodo)
    End Function

    ''' <summary>An element written only when its value is not empty.</summary>
    Private Sub Facoltativo(ByVal Padre As Xml.XmlNode, ByVal Nome As String, ByVal Valore As String)
        If Len(Valore) > 0 Then Nodo(Padre, Nome, Valore)
    End Sub

    ''' <summary>Partita IVA, issue date and device/number of a document (idSpesa or idRimborso).</summary>
    Private Sub IdDocumento(ByVal Padre As Xml.XmlElement, ByVal Rs As ADODB.Recordset)
        Dim NumDoc As Xml.XmlElement
        Nodo(Padre, "pIva", Testo(Rs, "pIva"))
        Nodo(Padre, "dataEmissione", Data(Rs.Fields("dataEmissione").Value))
        NumDoc = Nodo(Padre, "numDocumentoFiscale")
        Nodo(NumDoc, "dispositivo", Testo(Rs, "dispositivo"))
        Nodo(NumDoc, "numDocumento", Testo(Rs, "NumDocumento"))
    End Sub

    Private Function Testo(ByVal Rs As ADODB.Recordset, ByVal Campo As String) As String
        Return If(IsDBNull(Rs.Fields(Campo).Value), "", Trim(CStr(Rs.Fields(Campo).Value)))
    End Function

    Private Function Data(ByVal Valore As Object) As String
        Return If(IsDBNull(Valore), "", Format(CDate(Valore), "yyyy-MM-dd"))
    End Function

    Private Function Numero(ByVal Valore As Object) As String
        Return If(IsDBNull(Valore), "", CDbl(Valore).ToString("0.00", Globalization.CultureInfo.InvariantCulture))
    End Function

End Module

''' <summary>
''' Sending to the stand-in Sistema TS: frmInvio (the file of the chosen documents, the protocol recorded),
''' CreaEInvia's refusals, the licence rule, and frmInvioFileEsterno. The zip steps run behind Chilkat's
''' licence check, which each test sets unlocked.
''' </summary>
Public Class InvioTests

    ''' <summary>A document of the chosen company, not sent, as frmDocumento keeps it.</summary>
    Private Function Documento(ByVal numero As String) As Long
        ' The header row is inserted with INVIATO 0, so the document is unsent and is listed by
        ' frmInvio. Cripta stores the encrypted fiscal code beside the plain one.
        Base.Execute("INSERT INTO documentoSpesa (CODICEAZ, cfCittadino, cfCittadinoCRY, dataPagamento, flagOperazione, INVIATO) VALUES (" & CodAnaAzienda & ", 'RSSMRA80A01H501U', '" & Cripta("RSSMRA80A01H501U") & "', #03/06/2024#, 'I', 0)")
        ' MAX(Ntestata), read right after the insert, is taken as the new document's key. This
        ' holds only while no other header row is inserted in between. The three child rows below
        ' use this key and the company code.
        Documento = CLng(Valore("SELECT MAX(Ntestata) FROM documentoSpesa"))
        Base.Execute("INSERT INTO idDocumentoFiscale VALUES (" & CodAnaAzienda & ", " & Documento & ", '" & PIVAProprietario & "', #03/05/2024#)")
        Base.Execute("INSERT INTO NumDOcumentoFiscale VALUES (" & CodAnaAzienda & ", " & Documento & ", 1, '" & numero & "')")
        Base.Execute("INSERT INTO Spesa VALUES (" & CodAnaAzienda & ", " & Documento & ", 'SR', '', 50, 0, 'N2')")
    End Function

    ''' <summary>An external 730 file of one document with the given dates and partita IVA.</summary>
    Private Function FileEsterno(ByVal cartella As String, ByVal data As String, ByVal piva As String) As String
        ' The date and partita IVA are part of the file name, so calls with different values write
        ' different files. A repeated call with the same values overwrites the earlier file.
        FileEsterno = cartella & "/esterno" & data & piva & ".xml"
        ' One document: the given date is both its issue and payment date, and the given partita
        ' IVA is the issuer. The owner's fiscal code goes in only in its encrypted form.
        IO.File.WriteAllText(FileEsterno, "<precompilata><proprietario><cfProprietario>" & Cripta("RSSMRA80A01H501U") & "</cfProprietario></proprietario><documentoSpesa><idSpesa><pIva>" & piva &
            "</pIva><dataEmissione>" & data & "</dataEmissione><numDocumentoFiscale><dispositivo>1</dispositivo><numDocumento>9</numDocumento></numDocumentoFiscale></idSpesa><dataPagamento>" & data &
            "</dataPagamento><flagOperazione>I</flagOperazione><voceSpesa><tipoSpesa>SR</tipoSpesa><importo>30.00</importo></voceSpesa></documentoSpesa></precompilata>")
    End Function

    <Fact>
    Public Sub InviaIDocumentiSceltiERegistraIlProtocollo()
        Avvia()
        NuovaAzienda()
        Dim a = Documento("A1")
        Documento("A2")
        ' The send builds a zip, which passes Chilkat's licence check only with this flag set.
        Chilkat.Zip.UnlockedForTests = True
        ' With no answers queued, Dialoghi presses OK on every message box, so the send's final
        ' message is both answered and recorded.
        Using f As New frmInvio, d As New Dialoghi()
            f.Show()
            Assert.Equal(2, f.gvSpese.RowCount)
            f.gvSpese.SelectAll()
            f.cmdInvia.PerformClick()
            Dim protocollo = CStr(Valore("SELECT PROTOCOLLO FROM documentoSpesa WHERE Ntestata=" & a))
            ' The same 17-digit protocol must be written on both documents, because a single press
            ' of cmdInvia sends every selected row.
            Assert.Matches("^\d{17}$", protocollo)
            Assert.StartsWith("Invio eseguito, protocollo " & protocollo & " del ", d.Messaggi.Single())
            Assert.Equal(2L, CLng(Valore("SELECT COUNT(*) FROM documentoSpesa WHERE INVIATO=-1 AND PROTOCOLLO='" & protocollo & "'")))
            ' Once sent, the documents drop out of the grid, which lists only unsent ones.
            Assert.Equal(0, f.gvSpese.RowCount)
        End Using
    End Sub

    ''' <summary>The service refuses a send without password (401) and one whose PIN is missing.</summary>
    <Fact>
    Public Sub CreaEInviaMostraIRifiuti()
        Dim zip = Avvia() & "/x.zip"
        NuovaAzienda()
        IO.File.WriteAllText(zip, "x")
        Using d As New Dialoghi()
            ' An empty password must give the HTTP 401 message. The second call restores the
            ' password but empties the PIN, and must give the service's code 001. Both calls use
            ' the same form.
            Base.Execute("UPDATE PROPRIETARIO SET PASSWORD=''")
            Dim f As New frmInvio
            f.CreaEInvia(zip)
            Base.Execute("UPDATE PROPRIETARIO SET PASSWORD='segreta', PIN=''")
            f.CreaEInvia(zip)
            ' Dialoghi keeps message box texts in the order they appear, so this order matches the
            ' two calls.
            Assert.Equal({"Invio non riuscito: 401 Unauthorized", "Invio non accolto: 001 PIN mancante o non decifrabile"}, d.Messaggi)
        End Using
    End Sub

    ''' <summary>A single-company licence may not send once another active company has sent documents.</summary>
    <Fact>
    Public Sub LaLicenzaMonoAziendaleNonInvia()
        Avvia()
        NuovaAzienda()
        ' A row with a protocol marks the first company as having sent. Choosing a second company
        ' then brings the single-company licence rule into play.
        Base.Execute("INSERT INTO documentoSpesa (CODICEAZ, PROTOCOLLO) VALUES (" & CodAnaAzienda & ", 'P1')")
        NuovaAzienda("Farmacia", "09876543210")
        Dim c3 = Documento("C3")
        Dim testo = ""
        ' The licence dialog is a form, not a message box. Its text is read in the callback, and
        ' Dialoghi records only the form's name.
        Using f As New frmInvio, d As New Dialoghi(New Action(Of Form)(Sub(l)
                                                                           testo = CType(l, frmLicenza).txtMessaggio.Text
                                                                           l.Close()
                                                                       End Sub))
            f.Show()
            f.gvSpese.SelectAll()
            f.cmdInvia.PerformClick()
            Assert.Equal({"frmLicenza"}, d.Messaggi)
        End Using
        Assert.Equal("Versione licenza mono aziendale impossibile creare una nuova azienda.", testo)
        ' The refused send leaves the new company's document with INVIATO 0.
        Assert.Equal(0L, CLng(Valore("SELECT INVIATO FROM documentoSpesa WHERE Ntestata=" & c3)))
    End Sub

    <Fact>
    Public Sub InviaUnFileEsterno()
        Dim cartella = Avvia()
        NuovaAzienda()
        Chilkat.Zip.UnlockedForTests = True
        Using f As New frmInvioFileEsterno, d As New Dialoghi()
            f.Show()
            f.txtFile.Text = FileEsterno(cartella, "2024-03-05", PIVAProprietario)
            f.cmdTelematico.PerformClick()
            Assert.Matches("^Invio eseguito, protocollo \d{17} del ", d.Messaggi.Single())
        End Using
        ' The zip is kept in the attachments folder, named after the partita IVA with the _730
        ' suffix.
        Assert.True(IO.File.Exists(pathAllegati & "/" & PIVAProprietario & "_730.zip"))
    End Sub

    ''' <summary>Each refusal: no file, no document of the year, not the company's partita IVA, the single-company licence.</summary>
    <Fact>
    Public Sub IlFileEsternoRifiutato()
        Dim cartella = Avvia()
        NuovaAzienda()
        Chilkat.Zip.UnlockedForTests = True
        Using f As New frmInvioFileEsterno, d As New Dialoghi()
            f.Show()
            ' Each press meets one refusal, in this order: missing file, a date outside the
            ' program's year, a foreign partita IVA, then the licence.
            f.txtFile.Text = cartella & "/manca.xml"
            f.cmdTelematico.PerformClick()
            f.txtFile.Text = FileEsterno(cartella, "2023-03-05", PIVAProprietario)
            f.cmdTelematico.PerformClick()
            ' The expected message names the chosen company's partita IVA, not the one written in
            ' the file.
            f.txtFile.Text = FileEsterno(cartella, "2024-03-05", "11111111111")
            f.cmdTelematico.PerformClick()
            Base.Execute("INSERT INTO documentoSpesa (CODICEAZ, PROTOCOLLO) VALUES (" & CodAnaAzienda & ", 'P1')")
            NuovaAzienda("Farmacia", "09876543210")
            ' After NuovaAzienda, PIVAProprietario is the second company's, so only the licence
            ' rule can refuse this file.
            f.txtFile.Text = FileEsterno(cartella, "2024-03-05", PIVAProprietario)
            f.cmdTelematico.PerformClick()
            Assert.Equal({"File " & cartella & "/manca.xml inesistente", "Non sono stati trovati documenti dell'anno 2024", "Partita IVA non trovata 01234567890", "frmLicenza"}, d.Messaggi)
        End Using
        ' None of the refusals leaves a zip behind.
        Assert.Empty(IO.Directory.GetFiles(pathAllegati, "*.zip"))
    End Sub

End Class

' Builds an XML file with a precompilata root, lets other code fill it, then validates it and
' packs it. InzializzaDLL runs first: it stores the connection, company, folders and flags in
' shared module state and opens the shared Base connection. CreaFile writes an empty root to the
' TEMP folder, loads it into the shared docXMLFatture and sets NomeFileXmlFinale. CreaSezioneSpesa
' adds sections through basCreaXMLFile. SalvaFileXml saves the document, validates it and writes a
' zip, or for ASL a plain copy.
Imports System.Windows.Forms

Public Class clsCreaFilexml
    ''' <summary>
    ''' A single Zip object serves the instance, and each SalvaFileXml call starts a fresh archive
    ''' with NewZip.
    ''' </summary>
    Private WithEvents zip As Chilkat.Zip
    Sub New()
        Me.zip = New Chilkat.Zip
    End Sub


    Public Sub InzializzaDLL(ByVal mBaseConnStr As String, ByVal mCodAnaAzienda As Long, ByVal mCartellaDtb As String, ByVal mPathAllegati As String, ByVal perASL As Boolean, mValidaFileXML As Boolean, ByVal mUtenteUI As String, ByVal mGuidProgramma As String)
        Dim forzaValidazione As String
        Try
            ' Any non-empty ForzaVal setting turns validation off, whatever mValidaFileXML says.
            forzaValidazione = GetSetting("TesseraSanitariaMAMensile2024", "Costanti", "ForzaVal")
            UtenteUI = mUtenteUI
            GuidProgramma = mGuidProgramma
            ' State 0 means closed. On a second call the open connection is kept even if
            ' mBaseConnStr differs, although BaseConnStr below is still overwritten.
            If Base.State = 0 Then
                Base.ConnectionString = mBaseConnStr
                Base.Open()
                Base.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            End If
            ValidaFileXML = mValidaFileXML
            If Len(forzaValidazione) > 0 Then
                ValidaFileXML = False
            End If
            CodAnaAzienda = mCodAnaAzienda
            BaseConnStr = mBaseConnStr
            CartellaDtb = mCartellaDtb
            PathAllegati = mPathAllegati
            ASL = perASL
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "ApriFileXml")
        End Try
    End Sub

    Public Function CreaFile() As Boolean
        Dim strContenuto As String
        Dim strInizioHeader As String
        Dim strIntestazione As String
        Dim strFineAttivita As String
        Dim NomeFileFinale As String
        Dim FileXml As IO.StreamWriter
        Dim NomeFileXML As String
        Dim StrDirTemp As String
        ' Cleared first so that a failed run leaves no stale path for SalvaFileXml.
        NomeFileXmlFinale = ""
        Try
            CreaFile = False

            strContenuto = ""
            strInizioHeader = ""
            strIntestazione = ""
            strFineAttivita = ""
            NomeFileFinale = ""

            NomeFileXML = CreaNomeFile & ".xml"

            StrDirTemp = System.Environment.GetEnvironmentVariable("TEMP")

            Dim RsAZ As New ADODB.Recordset
            Dim CodreAZ As String = ""
            Dim CodAsl As String = ""
            Dim CodSsa As String = ""

            ' For ASL the name comes from the company's PROPRIETARIO row instead. Codes 080, 101
            ' and 123 give 080_101_123_730.xml. A missing row or null fields leave empty parts,
            ' down to ___730.xml.
            If ASL = True Then

                RsAZ.Open("SELECT * FROM PROPRIETARIO WHERE CODICEAZ=" & CLng(CodAnaAzienda) & "", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                If RsAZ.EOF = False Then
                    If Not IsDBNull(RsAZ.Fields("codiceRegione").Value) Then CodreAZ = RsAZ.Fields("codiceRegione").Value
                    If Not IsDBNull(RsAZ.Fields("codiceAsl").Value) Then CodAsl = RsAZ.Fields("codiceAsl").Value
                    If Not IsDBNull(RsAZ.Fields("codiceSSA").Value) Then CodSsa = RsAZ.Fields("codiceSSA").Value
                End If
                RsAZ.Close()
                RsAZ = Nothing

                NomeFileXML = CodreAZ & "_" & CodAsl & "_" & CodSsa & "_730" & ".xml"

            End If

            NomeFileFinale = StrDirTemp & "\" & NomeFileXML

            ' A leftover file is deleted. If deletion fails, the method exits with False before
            ' writing anything.
            If System.IO.File.Exists(NomeFileFinale) = True Then
                Try
                    Kill(NomeFileFinale)
                Catch ex As Exception
                    GestioneErroreNet(0, ex.Message, "CreaFile")
                    Exit Function
                End Try

            End If

            ' Only the declaration and an empty precompilata root are written here; the content is
            ' added later in memory.
            strInizioHeader = "<?xml version=" & Chr(34) & "1.0" & Chr(34) & " encoding=" & Chr(34) & "UTF-8" & Chr(34) & "?>"
            strIntestazione = "<precompilata xsi:noNamespaceSchemaLocation=" & Chr(34) & "730_precompilata_new.xsd" & Chr(34) & " xmlns:xsi=" & Chr(34) & "http://www.w3.org/2001/XMLSchema-instance" & Chr(34) & ">"
            strFineAttivita = "</precompilata>"

            strContenuto = strInizioHeader & Environment.NewLine & strIntestazione & Environment.NewLine & strFineAttivita

            FileXml = IO.File.CreateText(NomeFileFinale)
            FileXml.WriteLine(strContenuto)

            FileXml.Flush()
            FileXml.Close()

            docXMLFatture = New Xml.XmlDocument
            ' Loading the file just written gives the shared document that CreaIntestazione and
            ' later calls extend and that SalvaFileXml saves back.
            docXMLFatture.Load(NomeFileFinale)
            NomeFileXmlFinale = NomeFileFinale
            ' True is set before CreaIntestazione runs, so an exception there is reported but the
            ' result stays True.
            CreaFile = True

            CreaIntestazione()

        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "CreaFile")
        End Try

    End Function

    Public Sub CreaSezioneSpesa(ByVal Ntestata As Long)
        basCreaXMLFile.CreaSpesa(Ntestata)
    End Sub

    Public Function SalvaFileXml(ByVal ChiediDoveSalvare As Boolean, ByVal NomeFileEsterno As String) As String
        Dim Puntatore As Short
        Dim DD As FolderBrowserDialog

        SalvaFileXml = ""
        Try
            Dim NomeZip As String
            Dim NomeZipS As String
            Dim NomeFile As String
            NomeZip = CreaNomeFile()

            NomeZip = NomeZip & ".zip"
            NomeZipS = NomeZip
            NomeFile = System.IO.Path.GetFileName(NomeFileXmlFinale)


            Dim ValidazioneXml As Boolean

            ' With no external name, the in-memory document is saved over the temp file. Otherwise
            ' the given file is validated and zipped instead, and NomeFileXmlFinale now points to
            ' it.
            If Len(NomeFileEsterno) = 0 Then
                docXMLFatture.Save(NomeFileXmlFinale)
            Else
                NomeFileXmlFinale = NomeFileEsterno
            End If


            ' A failed validation does not stop packing, but it makes the method return an empty
            ' string at the end.
            ValidazioneXml = ValidaFile(NomeFileXmlFinale)
            If ChiediDoveSalvare = True Then
                DD = New FolderBrowserDialog
                'Lo visualizzo a video

                DD.Description = "Indicare il percorso dove salvare il file"
                If DD.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    If ASL = False Then
                        NomeZip = DD.SelectedPath & "\" & NomeZip

                        If System.IO.File.Exists(NomeZip) = True Then
                            Try
                                Kill(NomeZip)
                            Catch ex As Exception
                                GestioneErroreNet(0, ex.Message, "SalvaFileXml")
                                Exit Function
                            End Try

                        End If
                    Else
                        ' ASL output is the plain XML copied under its own name. The method exits
                        ' here with an empty result, skipping the zip step and ignoring the
                        ' validation outcome.
                        NomeZip = DD.SelectedPath & "\" & NomeFile

                        If System.IO.File.Exists(NomeZip) = True Then
                            Try
                                Kill(NomeZip)
                            Catch ex As Exception
                                GestioneErroreNet(0, ex.Message, "SalvaFileXml")
                                Exit Function
                            End Try

                        End If


                        FileCopy(NomeFileXmlFinale, NomeZip)
                        MsgBox("Creazione terminata", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Controllo:")
                        Exit Function
                    End If
                Else
                    ' A cancelled dialog returns an empty string.
                    Exit Function
                End If

            Else

                NomeZip = PathAllegati & "\" & NomeZip

                If System.IO.File.Exists(NomeZip) = True Then

                    ' Free names are tried as copia 0abc.zip, copia 1abc.zip and so on, with no
                    ' space before the original name. Once copia 100 has been generated the
                    ' counter reaches 101, the save is abandoned and the result is empty.
                    While System.IO.File.Exists(NomeZip) = True
                        NomeZip = PathAllegati & "\copia " & Puntatore & NomeZipS

                        Puntatore = Puntatore + 1
                        If Puntatore > 100 Then
                            MsgBox("Impossibile salvare il file " & NomeZip, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo:")
                            GestioneErroreNet(0, "Impossibile salvare il file " & NomeZip, "SalvaFileXml", True)
                            Exit Function
                        End If

                    End While

                End If

            End If

            zip.EnableEvents = True
            Dim success As Boolean

            ' The component must be unlocked before NewZip. On failure nothing is written and the
            ' result is empty.
            success = zip.UnlockComponent("CHILKAT-UNLOCK-CODE")


            If (success <> True) Then
                MsgBox(zip.LastErrorText, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Controllo:")
                GestioneErroreNet(0, zip.LastErrorText, "SalvaFileXml1", True)
                Exit Function
            End If


            zip.NewZip(NomeZip)

            ' An append failure is reported, but the archive is still written.
            success = zip.AppendOneFileOrDir(NomeFileXmlFinale, False)

            If (success <> True) Then
                MsgBox(zip.LastErrorText, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo:")
                GestioneErroreNet(0, zip.LastErrorText, "SalvaFileXmlappend", True)
            End If

            success = zip.WriteZipAndClose()


            System.Windows.Forms.Cursor.Current = Cursors.Default

            If (success <> True) Then
                MsgBox(zip.LastErrorText, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo:")
                GestioneErroreNet(0, zip.LastErrorText, "SalvaFileXml3", True)
            Else
                If ChiediDoveSalvare = True Then
                    MsgBox("Creazione terminata", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Controllo:")
                End If

            End If
            ' The path is returned even when WriteZipAndClose failed; only a failed validation
            ' clears it.
            SalvaFileXml = NomeZip

            If ValidazioneXml = False Then
                SalvaFileXml = ""
            End If

        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "CreaFileFattureXML")
        End Try

    End Function


End Class

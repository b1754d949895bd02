' Lets the user pick an external XML file and, after licence checks, turns it into the file to be
' sent and passes it to the sending form. The browse button remembers the last folder in the
' per-user settings under "UltimaPath". The send button works in order: licence limits, file
' existence, at least one document of the model year, the current company's VAT number found in
' the file, creation of the output file, and hand-off to frmInvio. Any step that fails shows a
' message or stops silently before anything is created.
Imports System.IO

Namespace TesseraSanitariaMensile2024

Public Class frmInvioFileEsterno

    Public Sub New()
        MyBase.New()

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent()

    End Sub

    Private Sub cmbSfoglia_Click(sender As System.Object, e As System.EventArgs) Handles cmbSfoglia.Click
        Try


            Dim cPath As String


            ' The default of "" covers the first run, when no folder has been saved yet.
            cPath = GetSetting("TesseraSanitariaMA2020", "Costanti", "UltimaPath", "")

            If Len(cPath) > 0 Then
                ' A saved folder may since have been removed, so it is applied only if it still
                ' exists; otherwise the dialog keeps its own starting folder.
                If Directory.Exists(cPath) Then
                    OpenFileDialog.InitialDirectory = cPath
                End If
            End If
            ' Cancelling leaves the current file path and the saved folder unchanged.
            If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
            txtFile.Text = OpenFileDialog.FileName

            If txtFile.Text <> "" Then
                ' Only the folder part is saved, so the next browse opens where this file was.
                SaveSetting("TesseraSanitariaMA2020", "Costanti", "UltimaPath", Path.GetDirectoryName(txtFile.Text))
            End If


            Exit Sub
        Catch ex As Exception
            ' Errors are reported through GestioneErroreNet and are not raised further from the
            ' event handler.
            Call GestioneErroreNet(0, ex.Message, "cmbSfoglia_Click", False)
        End Try
    End Sub

    Private Sub cmdTelematico_Click(sender As System.Object, e As System.EventArgs) Handles cmdTelematico.Click
        Try


            Dim rsPrincipale As New ADODB.Recordset
            Dim nomeFile As String = ""
            Dim TrovatoDocumento As Boolean = False
            Dim TrovaPiva As Boolean = False
            Dim Piva As String = ""
            Dim lic As New Licenza2026.Licenza
            Dim DemoMese As Boolean
            Dim MultiAz As Boolean
            Dim rsdd As New ADODB.Recordset
            ' ControlloLicenza runs first because the two values read next come from this check.
            Call lic.ControlloLicenza()
            MultiAz = lic.RestuiscimLicenzaMultiAz
            DemoMese = lic.RestuisciM30GG
            lic = Nothing
            ' A demo-month licence shows frmLicenza with its default text and stops before any
            ' file is read.
            If DemoMese Then
                Dim ff As New frmLicenza
                ff.ShowDialog(Me)
                Exit Sub
            Else
                If MultiAz = False Then
                    rsdd = New ADODB.Recordset
                    rsdd.Open("SELECT * FROM PROPRIETARIO WHERE ELIMINATA=0", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                    ' A single-company licence with more than one active company is blocked only
                    ' if another active company already has a document with a non-empty
                    ' PROTOCOLLO.
                    If rsdd.RecordCount > 1 And MultiAz = False Then
                        rsdd.Close()
                        rsdd = Nothing
                        rsdd = New ADODB.Recordset
                        rsdd.Open("SELECT Proprietario.CODICEAZ, Proprietario.ELIMINATA, documentoSpesa.PROTOCOLLO FROM " _
                                  & "Proprietario INNER JOIN documentoSpesa ON Proprietario.CODICEAZ = documentoSpesa.CODICEAZ " _
                                  & "WHERE Proprietario.ELIMINATA=0 AND Proprietario.CODICEAZ<>" & CodAnaAzienda & " AND LEN(PROTOCOLLO)>0", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                        If Not rsdd.EOF Then
                            rsdd.Close()
                            rsdd = Nothing
                            Dim f As New frmLicenza
                            f.TipoMessaggio(False, True)
                            f.ShowDialog()
                            Exit Sub
                        End If
                    End If
                    Try

                        ' Depending on the branch taken, rsdd holds either the first or the second
                        ' query; whichever one is still open is closed here, and any error is
                        ' ignored.
                        rsdd.Close()
                    Catch ex As Exception

                    End Try
                    rsdd = Nothing
                End If
            End If

            ' The trimmed path is written back, so every later check and the file builder use the
            ' same value.
            txtFile.Text = Trim(txtFile.Text)
            If Len(txtFile.Text) = 0 Then
                MsgBox("File " & txtFile.Text & " inesistente", MsgBoxStyle.Information, "Controllo:")
                Exit Sub
            End If
            If File.Exists(txtFile.Text) = False Then
                MsgBox("File " & txtFile.Text & " inesistente", MsgBoxStyle.Information, "Controllo:")
                Exit Sub
            End If

            Dim leggixml As New clsFileXMLts2025.clsLeggiXML
            ' The pattern is the model year followed by "-*", for example "2024-*" when
            ' AnnoModello is 2024. It is checked against dataEmissione values.
            TrovatoDocumento = leggixml.CercaInfileXml(AnnoModello.ToString & "-*", txtFile.Text, "dataEmissione")
            If TrovatoDocumento = False Then
                MsgBox("Non sono stati trovati documenti dell'anno " & AnnoModello, MsgBoxStyle.Information, "Controllo:")
                Exit Sub
            End If

            rsPrincipale = New ADODB.Recordset
            ' If the current company has no row, Piva stays "" and that empty value is what gets
            ' searched for next.
            rsPrincipale.Open("SELECT pIva FROM PROPRIETARIO WHERE CODICEAZ=" & CodAnaAzienda & "", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            If rsPrincipale.EOF = False Then
                Piva = rsPrincipale.Fields(0).Value
            End If
            rsPrincipale.Close()
            rsPrincipale = Nothing

            ' The file is accepted only if it carries the current company's VAT number in a pIva
            ' element.
            TrovaPiva = leggixml.CercaInfileXml(Piva, txtFile.Text, "pIva")
            If TrovaPiva = False Then
                MsgBox("Partita IVA non trovata " & Piva, MsgBoxStyle.Information, "Controllo:")
                Exit Sub
            End If
            leggixml = Nothing
            Dim creaFile As New clsFileXMLts2025.clsCreaFilexml
            ' InzializzaDLL must be called before SalvaFileXml, because it supplies the
            ' connection, company code, folders and user that the builder works with.
            Call creaFile.InzializzaDLL(StrConnessione, CodAnaAzienda, CartellaDtb, pathAllegati, False, True, UtenteUI, GuidProgramma)
            nomeFile = creaFile.SalvaFileXml(False, Me.txtFile.Text)
            creaFile = Nothing

            ' An empty name means no output file was produced, so the process stops without a
            ' message.
            If Len(nomeFile) = 0 Then
                Exit Sub
            End If
            Dim invio As frmInvio
            invio = New frmInvio()
            Call invio.CreaEInvia(nomeFile)

            Try
                ' Once the send is handed off, both forms are closed and disposed. Errors during
                ' closing are ignored so that the handler ends quietly.
                invio.Close()
                invio.Dispose()
                Me.Close()
                Me.Dispose()
            Catch ex As Exception

            End Try


        Catch ex As Exception
            Call GestioneErroreNet(0, ex.Message, "cmdTelematico_Click", False)
        End Try
    End Sub
End Class
End Namespace

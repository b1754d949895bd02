' Shows the companies recorded in the PROPRIETARIO table (excluding those flagged ELIMINATA) in a
' grid whose cells are, in order, tax code, name, company code and VAT number, and acts on the
' selected row. Before opening the edit, documents or import forms, the handlers copy the row's
' company code and VAT number into the shared CodAnaAzienda and PIVAProprietario values. The
' shared ADODB connection Base is used for every query. After the edit and create dialogs close,
' the list is reloaded. Closing the form, cancelling, backup and restore all close Base and end
' the whole process.
Imports ADODB

Namespace TesseraSanitariaMensile2024
Public Class frmInputAzienda

    ''' <summary>
    ''' Any error from closing an already closed or released connection is ignored, so the following
    ''' End always runs and terminates the application.
    ''' </summary>
    Private Sub frmInputAzienda_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

            Base.Close()
            Base = Nothing

        Catch ex As Exception

        End Try
        End

    End Sub

    ''' <summary>
    ''' The update check runs first and the company list is filled afterwards.
    ''' </summary>
    Private Sub frmInputAzienda_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ControlloAggiornamentoSito(True)
        CaricaListaAziende()

    End Sub

    ''' <summary>
    ''' Indice is the grid row to reselect after reloading; the default of -1 selects the first row.
    ''' For example, editing the row at index 2 reloads with Indice = 2, so the same position stays
    ''' selected.
    ''' </summary>
    Private Sub CaricaListaAziende(ByVal Optional Indice As Int16 = -1)

        Try

            Dim rec As New Recordset
            Dim Riga(3) As String


            ' The form is disabled and the action buttons are turned off while the grid is
            ' rebuilt, so no handler can read a half-filled list.
            Cursor.Current = Cursors.WaitCursor
            Me.Enabled = False

            rptcLista.ClearItems()

            cmdGestioneFattureElettroniche.Enabled = False 'Documenti
            cmdModifica.Enabled = False                    'Modifica
            cmdEliminaAzienda.Enabled = False              'Elimina

            ' Rows are ordered by name; only rows with ELIMINATA = 0 are listed, which is how
            ' soft-deleted companies disappear.
            rec.Open("SELECT CODICEAZ, DENOMINAZIONE, cfProprietario, PIVA FROM PROPRIETARIO WHERE ELIMINATA=0 Order by DENOMINAZIONE", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)

            If Not rec.EOF Then
                cmdGestioneFattureElettroniche.Enabled = True   'Documenti
                cmdEliminaAzienda.Enabled = True                'Elimina
            Else
                cmdGestioneFattureElettroniche.Enabled = False  'Documenti
                cmdEliminaAzienda.Enabled = False               'Elimina
            End If

            ' Riga is reset to empty strings on each record, so a NULL field shows as blank
            ' instead of the previous record's value.
            Do While Not rec.EOF
                Dim B As Integer
                For B = 0 To 3
                    Riga(B) = ""
                Next
                If Not IsDBNull(rec.Fields("cfProprietario").Value) Then
                    Riga(0) = rec.Fields("cfProprietario").Value
                End If
                If Not IsDBNull(rec.Fields("DENOMINAZIONE").Value) Then
                    Riga(1) = rec.Fields("DENOMINAZIONE").Value
                End If
                If Not IsDBNull(rec.Fields("CODICEAZ").Value) Then
                    Riga(2) = rec.Fields("CODICEAZ").Value
                End If
                If Not IsDBNull(rec.Fields("PIVA").Value) Then
                    Riga(3) = rec.Fields("PIVA").Value
                End If

                rptcLista.AddItem(Riga(0), Riga(1), Riga(2), Riga(3))

                rec.MoveNext()
            Loop

            rec.Close()

            ' Edit is enabled only here, once the grid actually holds rows.
            If rptcLista.RowCount > 0 Then
                If Indice = -1 Then
                    rptcLista.Row = 0
                Else
                    rptcLista.Row = Indice
                End If
                cmdGestioneFattureElettroniche.Enabled = True   'Documenti
                cmdModifica.Enabled = True                      'modifica
                cmdEliminaAzienda.Enabled = True                'Elimina

            End If

            Cursor.Current = Cursors.Default
            Me.Enabled = True

        Catch ex As Exception
            GestioneErroreNet(0, Err.Number, Err.Description, False)
            Cursor.Current = Cursors.Default
            Me.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' A double-click behaves like the Edit button; the handler ignores its arguments, so Nothing
    ''' is passed.
    ''' </summary>
    Private Sub rptcLista_RowDoubleClick(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowActionEventArgs) Handles rptcLista.RowDoubleClick
        cmdModifica_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Creation is refused when at least one non-deleted company exists and the licence is not
    ''' multi-company. With zero companies, the first one can always be created.
    ''' </summary>
    Private Sub cmdCreaNuova_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreaNuova.Click

        Dim strStampa As New frmProprietario
        Dim rec As New Recordset
        Dim varLicenzaMultiAz As Boolean
        Dim ver As Licenza2026.Licenza
        ver = New Licenza2026.Licenza

        'controllo licenza
        ver.ControlloLicenza()
        varLicenzaMultiAz = ver.RestuiscimLicenzaMultiAz()
        ver = Nothing

        rec.Open("SELECT CodiceAZ FROM PROPRIETARIO WHERE ELIMINATA=0", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        If Not rec.EOF Then
            If varLicenzaMultiAz = False Then
                rec.Close()
                rec = Nothing
                Dim Licenza As New frmLicenza
                Licenza.TipoMessaggio(False, True)
                Licenza.ShowDialog(Me)
                Exit Sub
            End If
        End If
        rec.Close()
        rec = Nothing

        ' A code of 0 and an empty VAT number are set before showing the detail form for a new
        ' company, so no previous selection is carried over.
        CodAnaAzienda = 0
        PIVAProprietario = ""
        Call strStampa.ShowDialog(Me)

        ' Reloaded with the default index, so the first row is selected after creating.
        Call CaricaListaAziende()


    End Sub

    Private Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click

        Base.Close()

        End

    End Sub

    ''' <summary>
    ''' Grid cell 2 holds the company code and cell 3 the VAT number; they are stored in the shared
    ''' values before the documents form opens non-modally.
    ''' </summary>
    Private Sub cmdGestioneFattureElettroniche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGestioneFattureElettroniche.Click
        Try

            Dim Riga As Janus.Windows.GridEX.GridEXRow = rptcLista.GetRow()
            Dim frm As New frmElenco

            If Riga Is Nothing Then
                Exit Sub
            End If

            CodAnaAzienda = CType(Riga.Cells.Item(2).Value, Integer)
            PIVAProprietario = Riga.Cells.Item(3).Value
            frm.Show(Me)

        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "cmdGestioneFattureElettroniche_Click", False)
        End Try

    End Sub

    ''' <summary>
    ''' The company is not physically removed: ELIMINATA is set to -1, so the ELIMINATA = 0 filter
    ''' in CaricaListaAziende hides it. The name in cell 1 is only used in the confirmation text.
    ''' </summary>
    Private Sub cmdEliminaAzienda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEliminaAzienda.Click

        Dim Riga As Janus.Windows.GridEX.GridEXRow
        Dim codice As String = "" 'serve per elimare l'azienda selezionata
        Dim Denominazione As String = ""

        Riga = rptcLista.SelectedItems.Item(0).GetRow()

        codice = Riga.Cells.Item(2).Value    'campo codice azienda
        Denominazione = Riga.Cells.Item(1).Value

        'elimino l'azienda
        If MsgBox("Confermi l'eliminazione dell'azienda " & Denominazione & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Eliminazione archivio azienda") = MsgBoxResult.Yes Then

            Me.Cursor = Cursors.WaitCursor
            ' The code from cell 2 is converted with CLng before being concatenated into the SQL,
            ' so only a number reaches the statement.
            Base.Execute("UPDATE PROPRIETARIO SET ELIMINATA=-1 WHERE CODICEAZ=" & CLng(codice))

            'chiudo e riapro il database
            Base.Close()
            ' Opening with an empty argument reuses the connection string already held by Base, so
            ' the reload below reads through a reopened connection.
            Base.Open("")

            Call CaricaListaAziende()
            Me.Cursor = Cursors.Default

        End If

    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click

        ApriLink("https://www.zallafen.it/prodotti/tesserasanitaria/manuale.aspx")

    End Sub

    Private Sub cmdFaq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFaq.Click

        ApriLink("https://www.zallafen.it/prodotti/tesserasanitaria/faq.aspx")

    End Sub

    Private Sub cmdNoteOnLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNoteOnLine.Click

        ApriLink("https://www.zallafen.it/prodotti/tesserasanitaria/novitaversione.aspx")

    End Sub

    ''' <summary>
    ''' The grid row index is saved before the dialog opens so that CaricaListaAziende can reselect
    ''' the same position afterwards.
    ''' </summary>
    Private Sub cmdModifica_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdModifica.Click
        Try

            Dim frm As New frmProprietario
            Dim Riga As Janus.Windows.GridEX.GridEXRow = rptcLista.GetRow()
            Dim IndiceRiga As Int16

            If Riga Is Nothing Then
                Exit Sub
            End If

            CodAnaAzienda = CType(Riga.Cells.Item(2).Value, Int32)
            PIVAProprietario = Riga.Cells.Item(3).Value
            IndiceRiga = Riga.RowIndex
            Call frm.ShowDialog(Me)
            Call CaricaListaAziende(IndiceRiga)
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "cmdModifica_Click", False)
        End Try

    End Sub

    Private Sub rptcLista_FormattingRow(ByVal sender As System.Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles rptcLista.FormattingRow

    End Sub

    ''' <summary>
    ''' The selected company's code and VAT number are stored in the shared values before the import
    ''' dialog opens modally.
    ''' </summary>
    Private Sub cmbImporta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbImporta.Click
        Try
            Dim Riga As Janus.Windows.GridEX.GridEXRow = rptcLista.GetRow
            If Riga Is Nothing Then
                Exit Sub
            End If

            CodAnaAzienda = CType(Riga.Cells.Item(2).Value, Integer)
            PIVAProprietario = Riga.Cells.Item(3).Value

            Dim frmx As New frmImportIniziale
            frmx.ShowDialog(Me)
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "cmbImporta_Click", False)
        End Try

    End Sub

    ''' <summary>
    ''' Nothing happens unless the user confirms and the backup executable exists in the startup
    ''' folder. Base is closed and released before the external program starts, and the application
    ''' then ends.
    ''' </summary>
    Private Sub lblSalvataggio_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblSalvataggio.LinkClicked

        Try

            If MsgBox("Attenzione, il programma verrà chiuso, vuoi continuare?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Information, "Controllo:") = MsgBoxResult.Yes Then

                If IO.File.Exists(Application.StartupPath & "\ZallaFenBackup.exe") = True Then

                    Try
                        Base.Close()
                    Catch ex As Exception

                    End Try
                    Try
                        Base = Nothing
                    Catch ex As Exception

                    End Try
                    ' The arguments are TS followed by AnnoProgramma, then BACKUP; for example, if
                    ' AnnoProgramma is 2024 the command line ends with TS2024 BACKUP.
                    Call Shell(Application.StartupPath & "\ZallaFenBackup.exe TS" & AnnoProgramma & " BACKUP", AppWinStyle.MinimizedFocus)

                    Try
                        'esco
                        MyBase.Dispose()
                        End
                    Catch ex As Exception

                    End Try
                End If
            End If
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, Me.Text & " - lblBackup_LinkClicked", False)
        End Try

    End Sub

    ''' <summary>
    ''' Same sequence as the backup link, but the external program receives RIPRISTINO as its last
    ''' argument, for example TS2024 RIPRISTINO.
    ''' </summary>
    Private Sub lblRipristino_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblRipristino.LinkClicked

        Try

            If MsgBox("Attenzione, il programma verrà chiuso, vuoi continuare?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Information, "Controllo:") = MsgBoxResult.Yes Then

                If IO.File.Exists(Application.StartupPath & "\ZallaFenBackup.exe") = True Then

                    Try
                        Base.Close()
                    Catch ex As Exception

                    End Try
                    Try
                        Base = Nothing
                    Catch ex As Exception

                    End Try

                    Call Shell(Application.StartupPath & "\ZallaFenBackup.exe TS" & AnnoProgramma & " RIPRISTINO", AppWinStyle.MinimizedFocus)
                    Try
                        'esco
                        MyBase.Dispose()
                        End
                    Catch ex As Exception

                    End Try
                End If
            End If
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, Me.Text & " - cmbRipristino_Click", False)
        End Try

    End Sub

    ''' <summary>
    ''' Command keys must match these strings exactly; any other key falls through the Select and
    ''' opens nothing. The PDFs are looked up in the application's startup folder.
    ''' </summary>
    Private Sub UiContextMenu1_CommandClick(sender As Object, e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles UiContextMenu1.CommandClick
        Try

            Select Case e.Command.Key
                Case "Decreto ministeriale"
                    ApriLink(Application.StartupPath & "\DM31072018.pdf")

                Case "Allegato A"
                    ApriLink(Application.StartupPath & "\DM31072018A.pdf")

            End Select
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "UiContextMenu1_CommandClick", False)
        End Try
    End Sub

    ''' <summary>
    ''' Each long key is the full text of a menu command and maps to one PDF in the startup folder;
    ''' a key that differs by even one character opens nothing.
    ''' </summary>
    Private Sub UiContextMenu2_CommandClick(sender As Object, e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles UiContextMenu2.CommandClick
        Try

            Select Case e.Command.Key
                Case "Medici e odontoiatri"
                    ApriLink(Application.StartupPath & "\istruzioni_operative.pdf")

                Case "Strutture sanitarie autorizzate e non accreditate al SSN e per le strutture autorizzate alla vendita al dettaglio dei medicinali veterinari"
                    ApriLink(Application.StartupPath & "\istruzioni_operativev.pdf")

                Case "Iscritti agli albi professionali degli psicologi, infermieri, delle ostetriche ed ostetrici, dei tecnici sanitari di radiologia medica e dei medici veterinari"
                    ApriLink(Application.StartupPath & "\albiprofessionali.pdf")

                Case "Esercenti l’arte sanitaria ausiliaria di ottico che abbiano effettuato la comunicazione al Ministero della salute di cui agli articoli 11, comma 7, e 13 del decreto legislativo 24 febbraio 1997, n. 46"
                    ApriLink(Application.StartupPath & "\ottici.pdf")

                Case "Esercizi commerciali che svolgono l’attività di distribuzione al pubblico di farmaci ai quali è stato assegnato dal Ministero della salute il codice identificativo univoco"
                    ApriLink(Application.StartupPath & "\parafarmacie.pdf")
            End Select
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "UiContextMenu1_CommandClick", False)
        End Try
    End Sub

    Private Sub cmdSpecificheT_Click(sender As Object, e As EventArgs) Handles cmdSpecificheT.Click

    End Sub
End Class
End Namespace

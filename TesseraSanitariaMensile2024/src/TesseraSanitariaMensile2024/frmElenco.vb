' Lists the current company's expense documents in a grid and routes its menu commands to other
' dialogs. CaricaLista is the central reload, with an optional date filter. It runs on load unless
' a startup setting says otherwise, from the refresh button, after each modal import or update
' dialog, and at the end of Elimina. Modifica and Elimina take the document's header number from
' column 8 of the selected row view, which relies on CaricaLista's SELECT column order. Both check
' ANOMALIA and PROTOCOLLO in DOCUMENTOSPESA before acting. RWModIndex carries the edited row's
' position from Modifica to the next CaricaLista, and closing the form shows its owner again.
Option Compare Text
Imports System.Data.OleDb
Imports System.IO
Imports DevExpress.XtraEditors.Filtering.Templates
Imports DevExpress.XtraGrid

Namespace TesseraSanitariaMensile2024
Public Class frmElenco
    ''' <summary>
    ''' Grid row handle that CaricaLista reselects after a reload, or -1 to select the first row. It
    ''' starts at 0 as an Integer default, so the very first load clears the selection and selects
    ''' row 0. Modifica sets it to -1 on entry and to the selected row only after the editor opens,
    ''' so an early exit leaves -1.
    ''' </summary>
    Private RWModIndex As Integer

    ''' <summary>
    ''' Enables both pickers first and then disables them when "all" is checked, so unchecking
    ''' always re-enables them. CaricaLista ignores the pickers while the box is checked.
    ''' </summary>
    Private Sub chkTutte_CheckedChanged(sender As Object, e As EventArgs) Handles chkTutte.CheckedChanged
        DtpDa.Enabled = True
        DtpA.Enabled = True
        If chkTutte.Checked = True Then
            DtpDa.Enabled = False
            DtpA.Enabled = False
        End If
    End Sub
    Private Sub frmElenco_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Tmp As String
        ' A non-empty ListaAvvio setting skips the initial load, leaving the grid empty until the
        ' user presses refresh (cmdAggiorna). The default empty string means the list loads at
        ' startup.
        Tmp = GetSetting("TesseraSanitariaMAMensile2024", "Costanti", "ListaAvvio", "")

        Call LanciaLogDiAccesso()
        Call ControlloAggiornamentoSito(True)

        ' The default range covers the whole program year; with AnnoProgramma 2024 it runs from
        ' 01/01/2024 to 31/12/2024. The strings are converted implicitly when assigned to Value.
        DtpDa.Value = "01/01/" & AnnoProgramma
        DtpA.Value = "31/12/" & AnnoProgramma
        If Len(Tmp) = 0 Then
            Call CaricaLista()
        End If
    End Sub
    ''' <summary>
    ''' Disables the form and binds a fresh DataSet to the grid. It shows each import button whose
    ''' connection setting exists, sorts the view and restores the selection. Any error goes to
    ''' GestioneErroreNet, and the form is re-enabled afterwards in both cases because those two
    ''' lines sit outside the Try.
    ''' </summary>
    Public Sub CaricaLista(Optional Idc As Long = -1)
        Try
            lblAnomalie.Visible = False
            Dim Conn As New OleDbConnection(StrConnessione)
            Dim Query As New OleDbDataAdapter
            Dim Genera As New OleDb.OleDbCommandBuilder
            Dim Ds As New DataSet
            Dim Cmd As OleDbCommand
            Dim Tmp As String = ""
            Dim StrConnessioneInterna As String
            Me.Enabled = False
            ' These three registry connection strings are read here just to decide which import
            ' menu buttons become visible further down.
            StrConnessioneInterna = GetSetting("Parcellazione", "Costanti", "Connessione", "")
            Dim StrConnessioneInternaMondoAbaco As String
            StrConnessioneInternaMondoAbaco = GetSetting("Gestionale", "Costanti", "Connessione", "")
            Dim StrConnessioneInternaAbacoUI As String
            StrConnessioneInternaAbacoUI = GetSetting("AbacoUI", "Costanti", "Connessione", "")
            Cursor.Current = Cursors.WaitCursor

            ' Builds the optional date filter from both pickers, with the dates formatted by DQ
            ' and both ends inclusive. When chkTutte is checked, Tmp stays empty and every
            ' document with this CODICEAZ is loaded.
            If chkTutte.Checked = False Then
                Tmp = " AND DATAEMISSIONE>=" & DQ(DtpDa.Value) & " AND DATAEMISSIONE<=" & DQ(DtpA.Value) & " "
            End If

            Conn.Open()
            Cmd = New OleDbCommand()
            Cmd.Connection = Conn
            ' Column order matters: index 8 is NTESTATA, which Modifica and Elimina read as Rw(8).
            ' Inserting or moving a column before it changes which value they use as the document
            ' key. CustomDrawCell reads ANOMALIA by name instead.
            Cmd.CommandText = "SELECT PIVA, DATAEMISSIONE, DISPOSITIVO, NUMDOCUMENTO, DATAPAGAMENTO, flagpagamentoanticipato, flagOperazione, cfCittadino, NTESTATA, tipoSpesa, flagTipoSpesa, IMPORTO, Ntestataspesa, PROTOCOLLO, ANOMALIA, AliquotaIva, naturaIVA, pagamentoTracciatonew FROM DOCUMENTICONSPESA " &
                              "WHERE CODICEAZ=" & CodAnaAzienda & Tmp
            With Query
                .SelectCommand = Cmd
                ' The command builder is attached to the adapter, but this method only calls Fill
                ' and never sends changes back.
                Genera = New OleDb.OleDbCommandBuilder(Query)
                ' The DataSet table name must match the DataMember assigned below, or the grid
                ' binds to nothing.
                .Fill(Ds, "DOCUMENTOSPESA")
            End With
            Conn.Close()

            grSpese.DataSource = Ds
            grSpese.DataMember = "DOCUMENTOSPESA"
            grSpese.Update()
            ' All three import buttons are hidden first, and then each one is shown again only if
            ' its matching connection string read above is non-empty.
            ImportParcellazioneButton.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            ImportaGestionaleButton.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            ImportEnterprise.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            If Len(StrConnessioneInterna) > 0 Then
                ImportParcellazioneButton.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            End If
            If Len(StrConnessioneInternaMondoAbaco) > 0 Then
                ImportaGestionaleButton.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            End If
            If Len(StrConnessioneInternaAbacoUI) > 0 Then
                ImportEnterprise.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            End If

            Try
                ' Sorts descending on the view's first column, whichever column the grid defines
                ' at position 0. The inner Try swallows failures such as a missing column, so the
                ' load itself still completes.
                Dim Ordinamento As New DevExpress.XtraGrid.Columns.GridColumnSortInfo(gvSpese.Columns.Item(0), DevExpress.Data.ColumnSortOrder.Descending)

                gvSpese.ClearSorting()
                gvSpese.SortInfo.Clear()
                gvSpese.SortInfo.Add(Ordinamento)
                ' Selection runs only when the grid has rows. It works by row handle after the new
                ' sort, so it picks whatever row now sits at that position. For example, after
                ' editing row 5, the next reload selects handle 5.
                If gvSpese.RowCount > 0 Then
                    If RWModIndex <> -1 Then
                        gvSpese.ClearSelection()
                        gvSpese.SelectRow(RWModIndex)
                    Else
                        gvSpese.SelectRow(0)
                    End If
                End If

            Catch ex As Exception

            End Try

        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "clsRicerca - frmRicerca - CaricaArticoli", False)
        End Try
        ' Runs after both the success and the error path, so a failed load never leaves the form
        ' disabled or the wait cursor showing.
        Me.Enabled = True
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BarMenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarMenu.ItemClick
        ' Dispatches on the clicked item's caption with mnemonic ampersands removed, so "&Nuovo
        ' documento" matches "Nuovo documento". Renaming a caption in the designer silently
        ' disconnects its case here.
        Select Case Replace(e.Item.Caption, "&", "")
            Case "Nuovo documento"
                Dim Frm As New frmDocumento
                ' -1 tells the document form to start a new header. No reload follows in this
                ' case.
                Frm.SetTestata(-1)
                Frm.ShowDialog(Me)
            Case "Modifica documento"
                Modifica()
            Case "Rimuovi documento"
                Elimina()
            Case "Informazioni su..."
                Dim Frm As New frmAbout
                Frm.Show(Me)
            Case "Controllo aggiornamenti"
                Call ControlloAggiornamentoSito(False)
            Case "Importa da file csv (Excel)"
                Dim Frm As New frmImportCSV
                Frm.ShowDialog(Me)
                ' The import and update dialogs are modal, so CaricaLista runs only after they
                ' close and picks up any rows they added or changed.
                Call CaricaLista()
            Case "Importa da Mondo Abaco Parcellazione"
                Dim Frm As New frmElencoFattureParcellazione
                Frm.ShowDialog(Me)
                Call CaricaLista()
            Case "Importa da Mondo Abaco Gestionale"
                Dim Frm As New frmElencoFattureGestionale
                Frm.ShowDialog(Me)
                Call CaricaLista()
            Case "Importa da Abaco Enterprise"
                Dim Frm As New frmElencoFattureAbaco
                Frm.ShowDialog(Me)
                Call CaricaLista()
            Case "Invia documenti"
                Dim Frm As New frmInvio
                Frm.ShowDialog(Me)
            Case "Preleva ricevute"
                Dim Frm As New frmScaricaRicevute
                Frm.ShowDialog(Me)
            Case "Stampa lista"
                grSpese.ShowRibbonPrintPreview()
            Case "Aggiornamento spese"
                Dim Frm As New frmAggiornamentoSpese
                Frm.ShowDialog(Me)
                Call CaricaLista()
            Case "Invia file esterno"
                Dim Frm As New frmInvioFileEsterno
                Frm.ShowDialog(Me)
            Case "Esporta in Excel"
                ' The file name comes from the form name, giving for example
                ' CartellaDownload\frmElenco.xlsx. If the old file cannot be deleted, for instance
                ' because it is still open, the message is shown and the export is skipped
                ' entirely.
                Dim destinationPath As String
                ' Percorso file di destinazione
                destinationPath = CartellaDownload & "\" & Me.Name & ".xlsx"
                ' Controlla se esiste già un file con lo stesso nome
                If File.Exists(destinationPath) Then
                    ' Elimina file
                    Try
                        Kill(destinationPath)
                    Catch ex As Exception
                        MsgBox(ex.Message)
                        Exit Sub
                    End Try
                End If
                ' Salva file excel
                grSpese.ExportToXlsx(destinationPath)
                ' Opens the exported workbook with ApriLink straight after it is saved.
                Call ApriLink(destinationPath)
            Case "Aggiungi campi alla lista"
                gvSpese.ShowCustomization()
            Case "Raggruppa"
                ' Toggles the group panel, so a second click hides it again.
                gvSpese.OptionsView.ShowGroupPanel = Not gvSpese.OptionsView.ShowGroupPanel

            Case "Seleziona tutti"
                gvSpese.SelectAll()
        End Select
    End Sub

    ''' <summary>
    ''' Edits the first selected row only. If the document has a non-empty ANOMALIA it opens without
    ''' a prompt, even when a PROTOCOLLO exists. If it has a PROTOCOLLO and no anomaly, the user
    ''' must confirm first. With no document found in DOCUMENTOSPESA, the editor still opens.
    ''' </summary>
    Private Sub Modifica()
        Try
            ' Reset first, so a return before the editor opens makes the next reload select row 0
            ' instead of an older position.
            RWModIndex = -1
            Dim SelRows() As Integer = gvSpese.GetSelectedRows
            Dim Rw As DataRowView
            Dim ConsSp As New ADODB.Recordset
            Dim HAnomalie As Boolean = False
            If SelRows.Length = 0 Then Exit Sub
            Rw = gvSpese.GetRow(SelRows(0))
            ' Looks the document up on the shared ADODB connection Base, by NTESTATA and company
            ' code, through a read-only cursor.
            Call ConsSp.Open("SELECT * FROM DOCUMENTOSPESA WHERE NTESTATA=" & Rw(8) & " AND CODICEAZ=" & CodAnaAzienda & "", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            If ConsSp.EOF = False Then
                If Not IsDBNull(ConsSp.Fields("anomalia").Value) Then
                    If Len(ConsSp.Fields("anomalia").Value) > 0 Then
                        HAnomalie = True
                    End If
                End If
                If Not IsDBNull(ConsSp.Fields("PROTOCOLLO").Value) Then
                    If Len(ConsSp.Fields("PROTOCOLLO").Value) > 0 Then
                        If HAnomalie = False Then
                            ' DefaultButton2 makes No the default answer, so pressing Enter
                            ' cancels the edit of an already-sent document.
                            If MsgBox("Attenzione, il documento è già stato inviato, vuoi procedere comunque con la modifica?", MsgBoxStyle.Information + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Controllo:") = MsgBoxResult.No Then
                                ConsSp.Close()
                                ConsSp = Nothing
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
            ConsSp.Close()
            ConsSp = Nothing

            Dim Frm As New frmDocumento
            Frm.SetTestata(Rw(8))
            ' The editor opens modeless, so this method returns at once without reloading. The row
            ' handle is saved for whichever CaricaLista runs next.
            Frm.Show(Me)

            RWModIndex = SelRows(0)
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "Modifica", False)
        End Try
    End Sub

    Private Sub gvSpese_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles gvSpese.CustomDrawCell
        Try
            Dim Row As DataRowView = gvSpese.GetRow(e.RowHandle)
            ' Paints the whole row's cells red when Anomalia is non-empty. Any failure reading the
            ' row, for example a handle with no DataRowView behind it, is swallowed so painting
            ' continues.
            If Len(Row("Anomalia")) > 0 Then
                e.Appearance.ForeColor = Color.Red
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub gvSpese_DoubleClick(sender As Object, e As EventArgs) Handles gvSpese.DoubleClick
        Dim e2 As DevExpress.Utils.DXMouseEventArgs = TryCast(e, DevExpress.Utils.DXMouseEventArgs)
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        ' Hit-tests the click point so that double-clicking a header or empty area does nothing.
        ' Only a row or one of its cells opens Modifica.
        Dim hi As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = view.CalcHitInfo(e2.Location)
        If hi.InRow OrElse hi.InRowCell Then Modifica()
    End Sub

    ''' <summary>
    ''' Asks once for all selected rows, then checks and deletes them one at a time. A sent document
    ''' without an anomaly triggers a message and an Exit Sub. That returns at once, so rows deleted
    ''' in earlier iterations stay deleted, later rows are not touched, and this method does not
    ''' reload the list.
    ''' </summary>
    Private Sub Elimina()
        Try
            Dim SelRows() As Integer = gvSpese.GetSelectedRows
            Dim Rw As DataRowView
            Dim NTestata As Long
            Dim HAnomalie As Boolean
            ' An empty selection returns before the confirmation prompt and without reloading.
            If SelRows.Count = 0 Then Exit Sub
            If MsgBox("Confermi l'eliminazione?", MsgBoxStyle.Information + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Controllo:") = MsgBoxResult.Yes Then
                Dim ConsInt As New ADODB.Recordset
                For I As Integer = 0 To SelRows.Count - 1
                    Rw = gvSpese.GetRow(SelRows(I))
                    HAnomalie = False
                    ' Column 8 is NTESTATA, following the column order of CaricaLista's SELECT.
                    NTestata = Rw(8)
                    ConsInt = New ADODB.Recordset
                    ' The recordset is only read for the anomaly and protocol checks.
                    Call ConsInt.Open("SELECT * FROM DOCUMENTOSPESA WHERE " & "NTESTATA=" & NTestata & " AND CODICEAZ=" & CodAnaAzienda & "", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                    If ConsInt.EOF = False Then
                        If Not IsDBNull(ConsInt.Fields("anomalia").Value) Then
                            If Len(ConsInt.Fields("anomalia").Value) > 0 Then
                                HAnomalie = True
                            End If
                        End If
                        If Not IsDBNull(ConsInt.Fields("PROTOCOLLO").Value) Then
                            If Len(ConsInt.Fields("PROTOCOLLO").Value) > 0 Then
                                If HAnomalie = False Then
                                    MsgBox("Non è possibile eliminare un documento già inviato", MsgBoxStyle.Information, "Controllo:")
                                    ConsInt.Close()
                                    ConsInt = Nothing
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                    ConsInt.Close()
                    ConsInt = Nothing

                    ' Removes the header row keyed by NTESTATA and the rows in three related
                    ' tables keyed by NTESTATASPESA, all limited to the current company. Each
                    ' statement is the StringaDelete prefix followed by the table name.
                    Base.Execute(StringaDelete & "DOCUMENTOSPESA WHERE" & " NTESTATA=" & NTestata & " AND CODICEAZ=" & CodAnaAzienda)
                    Base.Execute(StringaDelete & "idDocumentoFiscale WHERE" & " NTESTATASPESA=" & NTestata & " AND CODICEAZ=" & CodAnaAzienda)
                    Base.Execute(StringaDelete & "NumDOcumentoFiscale WHERE" & " NTESTATASPESA=" & NTestata & " AND CODICEAZ=" & CodAnaAzienda)
                    Base.Execute(StringaDelete & "Spesa WHERE" & " NTESTATASPESA=" & NTestata & " AND CODICEAZ=" & CodAnaAzienda)

                    ' The shared connection is closed and reopened after each document's deletes,
                    ' before the next iteration opens its lookup.
                    Base.Close()
                    Base.Open()
                Next
            End If
            ' Reloads whenever the method gets this far, including when the user answered No to
            ' the confirmation.
            Call CaricaLista()
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "Elimina", False)
        End Try
    End Sub

    Private Sub cmdAggiorna_Click(sender As Object, e As EventArgs) Handles cmdAggiorna.Click
        Call CaricaLista()
    End Sub

    ''' <summary>
    ''' Forces landscape pages for the grid's print preview and hides a fixed set of preview toolbar
    ''' commands.
    ''' </summary>
    Private Sub gvSpese_PrintInitialize(sender As Object, e As DevExpress.XtraGrid.Views.Base.PrintInitializeEventArgs) Handles gvSpese.PrintInitialize
        Dim PrinterSettings = CType(e.PrintingSystem, DevExpress.XtraPrinting.PrintingSystemBase)
        PrinterSettings.PageSettings.Landscape = True

        ' Each call hides the PrintingSystemCommand whose integer value is given. The order of the
        ' calls has no effect.
        PrinterSettings.SetCommandVisibility(CType(59, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(68, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(1, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(9, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(32, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(37, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(27, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(29, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(38, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(33, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(30, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(36, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(31, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(34, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(35, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(39, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(57, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(23, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(4, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(72, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(10, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(8, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(61, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(2, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(3, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(67, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(71, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(58, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(15, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(26, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(6, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(69, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(64, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(65, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(42, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(47, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(45, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(44, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(46, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(43, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(40, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(41, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(48, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(5, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
        PrinterSettings.SetCommandVisibility(CType(63, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
    End Sub

    Private Sub gvSpese_MouseDown(sender As Object, e As MouseEventArgs) Handles gvSpese.MouseDown
        Dim View As DevExpress.XtraGrid.Views.Grid.GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)

        ' A right click on a row shows the MDESTRO popup at the cursor. PointToScreen converts the
        ' view-relative location through the grid control, and clicks elsewhere in the grid show
        ' no menu.
        If e.Button = MouseButtons.Right Then
            Dim IsItRowHeader As Boolean = _
                View.CalcHitInfo(e.Location).HitTest = _
                DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitTest.Row

            If IsItRowHeader Then
                MDESTRO.ShowPopup(grSpese.PointToScreen(e.Location))
            End If
        End If
    End Sub

    Private Sub frmElenco_Closed(sender As Object, e As EventArgs) Handles Me.Closed

    End Sub

    ''' <summary>
    ''' Shows and refreshes the owner as a frmInputAzienda. If there is no owner or it is another
    ''' type, the resulting exception is swallowed and the form simply closes.
    ''' </summary>
    Private Sub frmElenco_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            Dim Form As frmInputAzienda
            Form = Me.Owner
            Form.Show()

            Form.Refresh()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub grSpese_Click(sender As Object, e As EventArgs) Handles grSpese.Click

    End Sub
End Class
End Namespace

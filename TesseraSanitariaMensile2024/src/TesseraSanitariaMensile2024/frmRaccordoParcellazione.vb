' Lets the user assign an expense type code to each article of one company in the ARTICOLI table
' and save it back. SetCodAnaAziendaMAG must be called first: it opens the shared ADODB
' connection, fills the type combo and loads the grid through CaricaLista. The connection stays
' open for the life of the form and is closed on FormClosing. CaricaLista copies each article's
' code, description and stored type into an in-memory table bound to the grid. On save, each
' selected row is read again from the database, the first two characters of its type text are
' written, and the form closes.
Namespace TesseraSanitariaMensile2024
Public Class frmRaccordoParcellazione
#Region "Variabili"
    ''' <summary>
    ''' Numeric company key, used as the filter only when CodAnaAziendaMAGAZ is empty.
    ''' </summary>
    Dim CodAnaAziendaMAG As Long
    ''' <summary>
    ''' Text company key; when non-empty it takes precedence and is compared as a quoted string.
    ''' </summary>
    Dim CodAnaAziendaMAGAZ As String
    ''' <summary>
    ''' Shared by loading and saving; opened in SetCodAnaAziendaMAG and closed when the form closes.
    ''' </summary>
    Dim BaseMag As New ADODB.Connection
    Dim DTSpesa As System.Data.DataTable
#End Region

    ''' <summary>
    ''' Every non-empty combo entry starts with a two-letter code, which the save keeps by taking
    ''' the first two characters. The leading empty entry stands for no type.
    ''' </summary>
    Public Sub SetCodAnaAziendaMAG(CodAz As Long, Connessione As String, CodAzAbaco As String, Titolo As String)
        BaseMag.ConnectionString = Connessione
        BaseMag.Open()
        CodAnaAziendaMAG = CodAz
        CodAnaAziendaMAGAZ = CodAzAbaco
        Me.Text = Titolo
        Me.cmbTipoSpesa.Items.Add("")
        Me.cmbTipoSpesa.Items.Add("TK - Ticket (Quota fissa e/o Differenza con il prezzo di riferimento. Franchigia. Pronto Soccorso e accesso diretto)")
        Me.cmbTipoSpesa.Items.Add("FC - Farmaco, anche omeopatico. Dispositivi medici CE")
        Me.cmbTipoSpesa.Items.Add("FV - Farmaco per uso veterinario")
        Me.cmbTipoSpesa.Items.Add("SV - Spese veterinarie sostenute dalle persone fisiche, riguardanti le tipologie di animali individuate dal decreto del Ministero delle finanze 6 giugno 2001, n. 289")
        Me.cmbTipoSpesa.Items.Add("SP - Prestazioni Sanitarie")
        Me.cmbTipoSpesa.Items.Add("AD - Acquisto o affito di dispositivo medico CE")
        Me.cmbTipoSpesa.Items.Add("AS - Spese sanitarie relative ad ECG, spirometria, Holter pressorio e cardiaco, test per glicemia, colesterolo e trigliceridi o misurazione della pressione sanguigna, prestazione previste dalla farmacia dei servizi e simili sanguigna")
        Me.cmbTipoSpesa.Items.Add("SR - Spese prestazioni assistenza specialistica ambulatoriale esclusa chirurgia estetica e medicina estetica. Visita medica generica e specialistica o prestazioni diagnostiche e strumentali. Prestazione chirurgica ad esclusione della chirurgia estetica e della medicina estetica. Ricoveri ospedalieri, ad esclusione della chirurgia estetica e della medicina estetica e delle spese riguardanti il comfort. Certificazione medica.")
        Me.cmbTipoSpesa.Items.Add("CT - Cure termali")
        Me.cmbTipoSpesa.Items.Add("PI - Protesica e integrativa")
        Me.cmbTipoSpesa.Items.Add("IC - Prestazioni di chirurgia estetica e di medicina estetica (ambulatoriale o ospedaliera)")
        Me.cmbTipoSpesa.Items.Add("AA - Altre spese")

        CaricaLista()
    End Sub

    Private Sub frmRaccordoParcellazione_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' Any error here, such as a connection that was never opened, is swallowed so the form
            ' can still close.
            BaseMag.Close()
            BaseMag = Nothing
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmRaccordoParcellazione_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Rebuilds DTSpesa from scratch on every call and disables the form while rows are read.
    ''' </summary>
    Private Sub CaricaLista()
        Dim Rs As New ADODB.Recordset
        Dim RsApp As New ADODB.Recordset
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Me.Enabled = False

            DTSpesa = Nothing
            DTSpesa = New DataTable

            DTSpesa.Columns.Add("Codice", GetType(String))
            DTSpesa.Columns.Add("Descrizione", GetType(String))
            DTSpesa.Columns.Add("tipoSpesa", GetType(String))

            ' The grid is unbound before the table is filled and bound again at the end.
            Me.grSpese.DataSource = Nothing

            ' An empty text key means filtering by the numeric key unquoted; otherwise the text
            ' key is quoted with its apostrophes doubled.
            If Len(CodAnaAziendaMAGAZ) = 0 Then
                Rs.Open("SELECT * FROM ARTICOLI WHERE CODICEAZ=" & CodAnaAziendaMAG & " ORDER BY CODICEART", BaseMag, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            Else
                Rs.Open("SELECT * FROM ARTICOLI WHERE CODICEAZ='" & Replace(CodAnaAziendaMAGAZ, "'", "''") & "' ORDER BY CODICEART", BaseMag, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            End If

            Dim dr As DataRow

            While Rs.EOF = False
                dr = DTSpesa.Rows.Add
                dr.BeginEdit()
                dr("Codice") = Rs("CODICEART").Value
                dr("Descrizione") = Rs("DESCRIZIONEART").Value
                dr("tipoSpesa") = ""
                ' A null stored type leaves an empty string. Otherwise the value SelezioneComboDev
                ' returns for the stored code is kept, and the save later writes only its first
                ' two characters.
                If Not (IsDBNull(Rs("tipoSpesa").Value)) Then
                    dr("tipoSpesa") = basCostanti.SelezioneComboDev(Rs("tipoSpesa").Value, Me.cmbTipoSpesa)
                End If
                dr.EndEdit()
                Rs.MoveNext()
            End While

            Rs.Close()
            Rs = Nothing

            Me.grSpese.DataSource = DTSpesa

            ' Sorts descending on the grid view's column at index 1.
            Dim Srt As New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.gvSpeseD.Columns(1), DevExpress.Data.ColumnSortOrder.Descending)
            Me.gvSpeseD.ClearSorting()
            Me.gvSpeseD.SortInfo.Clear()
            Me.gvSpeseD.SortInfo.Add(Srt)

            System.Windows.Forms.Cursor.Current = Cursors.Default
            Me.Enabled = True

        Catch ex As Exception
            ' On failure the error is reported and the form is re-enabled. The grid may be left
            ' unbound.
            basGestioneErrore.GestioneErroreNet(0, ex.Message, "caricalista", False)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Me.Enabled = True
        End Try
    End Sub

    Private Sub cmdSalvaEsci_Click(sender As Object, e As EventArgs) Handles cmdSalvaEsci.Click
        Try
            ' Only the rows selected in the grid are written. Changes made to other rows are not
            ' saved.
            Dim selection = Me.gvSpeseD.GetSelectedRows()
            Dim rowview As DataRowView
            Dim RsData As New ADODB.Recordset


            Try
                Me.cmdSalvaEsci.Focus()
                Me.Focus()
            Catch ex As Exception

            End Try
            Try
                PBar.Value = PBar.Minimum
                PBar.Visible = True
                ' The maximum is the selection count plus 10, so per-row steps never fill the bar.
                ' For example, with 5 rows the maximum is 15: the loop reaches 5, then the bar
                ' jumps to 15 after the loop.
                PBar.Maximum = selection.Length + 10
            Catch ex As Exception

            End Try


            Me.Enabled = False
            Me.Cursor = Cursors.WaitCursor

            ' Each row opens its own recordset, looked up by article code and the same company
            ' filter used by the load.
            For Each rowHandle As Integer In selection
                rowview = CType(Me.gvSpeseD.GetRow(rowHandle), DataRowView)

                RsData = New ADODB.Recordset

                If Len(CodAnaAziendaMAGAZ) = 0 Then
                    ' Opened with an optimistic lock so Update can write; the load uses a read-only
                    ' lock.
                    RsData.Open("SELECT * FROM ARTICOLI WHERE CODICEART='" & Replace(rowview("CODICE").ToString(), "'", "''") & "' AND CODICEAZ=" & CodAnaAziendaMAG & "", BaseMag, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                Else
                    RsData.Open("SELECT * FROM ARTICOLI WHERE CODICEART='" & Replace(rowview("CODICE").ToString(), "'", "''") & "' AND CODICEAZ='" & Replace(CodAnaAziendaMAGAZ, "'", "''") & "'", BaseMag, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                End If

                ' An article no longer found in the database is skipped without notice.
                If Not RsData.EOF Then
                    ' The field is cleared first so that an empty grid value stores an empty
                    ' string. A value such as "FC - Farmaco…" stores "FC".
                    RsData.Fields("TIPOSPESA").Value = ""
                    If Len(rowview("tipoSpesa")) > 0 Then
                        RsData.Fields("TIPOSPESA").Value = Mid(rowview("tipoSpesa"), 1, 2)
                    End If
                    RsData.Update()
                End If

                RsData.Close()
                RsData = Nothing
                'Ad ogni iterazione andiamo avanti con la progressbar 
                Try
                    PBar.Value = PBar.Value + 1
                    PBar.Refresh()
                Catch ex As Exception

                End Try
            Next

            Try
                PBar.Value = PBar.Maximum
                PBar.Refresh()
            Catch ex As Exception

            End Try

            Me.Enabled = True
            Me.Cursor = Cursors.Default

            ' The form closes only when every row was processed; after an error it stays open.
            Me.Close()
            Me.Dispose()
        Catch ex As Exception
            basGestioneErrore.GestioneErroreNet(0, ex.Message, "cmdSalvaEsci_Click", False)
        End Try
        ' Runs on both the success and the error path, so the form is usable again after a
        ' failure.
        Me.Enabled = True
        Me.Cursor = Cursors.Default
    End Sub

End Class
End Namespace

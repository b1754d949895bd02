Imports System.Data.OleDb
Imports ADODB


Namespace TesseraSanitaria2020
Public Class frmProprietario
    ''' <summary>
    ''' Holds the VAT number as it was loaded by CaricaDati, so that Salva can tell whether the user
    ''' changed it before saving.
    ''' </summary>
    Dim PIVA As String = ""

    ''' <summary>
    ''' Fills the type list, then loads the single PROPRIETARIO row for the current company
    ''' (CodAnaAzienda) into the controls. If no row exists, every field stays blank and the type
    ''' stays "Medico".
    ''' </summary>
    Private Sub CaricaDati()
        Try
            Me.cmbTipo.Items.Clear()
            Me.cmbTipo.Items.Add("Medico")
            Me.cmbTipo.Items.Add("Veterinario")
            Me.cmbTipo.Items.Add("Psicologo")
            Me.cmbTipo.Items.Add("Infermiere")
            Me.cmbTipo.Items.Add("Ostetrica")
            Me.cmbTipo.Items.Add("Radiologo")
            Me.cmbTipo.Items.Add("Ottico")
            Me.cmbTipo.Items.Add("Tecnico sanitario di laboratorio biomedico")
            Me.cmbTipo.Items.Add("Tecnico audiometrista")
            Me.cmbTipo.Items.Add("Tecnico ortopedico")
            Me.cmbTipo.Items.Add("Dietista")
            Me.cmbTipo.Items.Add("Tecnico di neurofisiopatologia")
            Me.cmbTipo.Items.Add("Tecnico fisiopatologia cardiocircolatoria e perfusione")
            Me.cmbTipo.Items.Add("Igienista dentale")
            Me.cmbTipo.Items.Add("Fisioterapista")
            Me.cmbTipo.Items.Add("Logopedista")
            Me.cmbTipo.Items.Add("Podologo")
            Me.cmbTipo.Items.Add("Farmacia/Struttura")
            Me.cmbTipo.Items.Add("Parafarmacia")
            Me.cmbTipo.Items.Add("Professionista sanitario")
            ' Default type. It applies to a new owner and to a stored row whose Tipologia is null;
            ' a non-null Tipologia replaces it further down.
            Me.cmbTipo.Text = "Medico"

            Dim rec As New ADODB.Recordset
            rec.Open("SELECT * FROM PROPRIETARIO WHERE CODICEAZ=" & CodAnaAzienda & "", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, -1)
            If Not rec.EOF Then
                txtCodiceRegione.Text = rec.Fields("codiceRegione").Value
                txtCodiceAsl.Text = rec.Fields("codiceAsl").Value
                txtCodiceSSA.Text = rec.Fields("codiceSSA").Value
                If IsDBNull(rec.Fields("cfProprietarioTitolare").Value) = False Then txtCFDirettore.Text = rec.Fields("cfProprietarioTitolare").Value
                If IsDBNull(rec.Fields("cfProprietario").Value) = False Then txtCF.Text = rec.Fields("cfProprietario").Value
                ' A non-empty director fiscal code selects optTipof. A true "ente" flag is checked
                ' afterwards and selects optTipoR, so it takes precedence.
                If Len(txtCFDirettore.Text) > 0 Then optTipof.Checked = True
                If IsDBNull(rec.Fields("ente").Value) = False Then
                    If rec.Fields("ente").Value = True Then
                        optTipoR.Checked = True
                    End If
                End If
                txtDenomazione.Text = rec.Fields("DENOMINAZIONE").Value
                txtPIVA.Text = rec.Fields("piva").Value
                PIVA = txtPIVA.Text
                txtUsername.Text = rec.Fields("username").Value
                txtPassword.Text = rec.Fields("password").Value
                txtPIN.Text = rec.Fields("pin").Value
                ' Opzionale1 is stored as "code-sede", as written by Salva. For "12345-001" the
                ' dash is at position 6, so the code becomes "12345" and the sede becomes "001".
                ' Only up to three characters after the first dash are taken, and they are
                ' trimmed. A value without a dash is shown whole and leaves txtSede untouched.
                If IsDBNull(rec.Fields("Opzionale1").Value) = False Then
                    Me.txtOpzionale1.Text = rec.Fields("Opzionale1").Value
                    Dim Indice As Integer
                    Indice = InStr(1, rec.Fields("Opzionale1").Value, "-")
                    If Indice > 0 Then
                        Me.txtOpzionale1.Text = Mid(rec.Fields("Opzionale1").Value, 1, Indice - 1)
                        Me.txtSede.Text = Trim(Mid(rec.Fields("Opzionale1").Value, Indice + 1, 3))
                    End If
                End If

                If IsDBNull(rec.Fields("Tipologia").Value) = False Then
                    Me.cmbTipo.Text = rec.Fields("Tipologia").Value

                End If
            End If
            ' Closing happens whether or not a row was found. It is skipped only when an earlier
            ' step throws.
            rec.Close()
            rec = Nothing
        Catch ex As Exception
            ' On any load error the message is reported and the form stays open with whatever
            ' fields were filled before the failure.
            GestioneErroreNet(0, ex.Message, "CaricaDati", False)
        End Try
    End Sub

    Private Sub frmProprietario_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CaricaDati()
    End Sub

    Private Sub cmdCambioAzienda_Click(sender As Object, e As EventArgs) Handles cmdCambioAzienda.Click
        ' Nothing is written unless every check passes or the user chooses to continue past a soft
        ' warning.
        If ControlloDati() = True Then
            Salva()
        End If
    End Sub

    ''' <summary>
    ''' Inserts or updates the one owner row for the company. It then propagates a changed VAT
    ''' number to idDocumentoFiscale and warns if the type changed while expense documents already
    ''' exist. The form closes only when the whole sequence completes without an exception.
    ''' </summary>
    Private Sub Salva()
        Try
            Dim NuovoProprietario As Boolean = False
            Dim rec As New ADODB.Recordset
            Dim TipologiaPRecedente As String
            TipologiaPRecedente = ""
            ' Uses an optimistic lock, unlike the read-only open in CaricaDati, because this
            ' recordset is edited and then written with Update.
            rec.Open("SELECT * FROM PROPRIETARIO WHERE CODICEAZ=" & CodAnaAzienda & "", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, -1)
            If rec.EOF Then
                rec.AddNew()
                NuovoProprietario = True
            Else
                ' The stored type is kept before being overwritten, for the change warning after
                ' the update.
                If IsDBNull(rec.Fields("TIPOLOGIA").Value) = False Then
                    TipologiaPRecedente = rec.Fields("TIPOLOGIA").Value
                End If

            End If
            rec.Fields("codiceRegione").Value = txtCodiceRegione.Text
            rec.Fields("codiceAsl").Value = txtCodiceAsl.Text
            rec.Fields("codiceSSA").Value = txtCodiceSSA.Text
            rec.Fields("cfProprietarioTitolare").Value = txtCFDirettore.Text
            rec.Fields("cfProprietario").Value = txtCF.Text
            ' Both CRY columns are reset first and refilled from Cripta only when the plain code
            ' is non-empty. Clearing a fiscal code therefore also clears its CRY counterpart.
            rec.Fields("cfProprietarioCRY").Value = ""
            rec.Fields("cfProprietarioTitolareCRY").Value = ""
            If Len(txtCFDirettore.Text) > 0 Then rec.Fields("cfProprietarioTitolareCRY").Value = Cripta(txtCFDirettore.Text)
            If Len(txtCF.Text) > 0 Then rec.Fields("cfProprietarioCRY").Value = Cripta(txtCF.Text)
            rec.Fields("DENOMINAZIONE").Value = txtDenomazione.Text
            rec.Fields("piva").Value = txtPIVA.Text
            rec.Fields("username").Value = txtUsername.Text
            rec.Fields("password").Value = txtPassword.Text
            rec.Fields("pin").Value = txtPIN.Text
            ' The "ente" column mirrors optTipoR exactly: true only when that option is checked,
            ' false otherwise.
            rec.Fields("ente").Value = False
            If Me.optTipoR.Checked = True Then
                rec.Fields("ente").Value = True
            End If
            ' Joins code and sede with a dash, the form that CaricaDati splits. If both are empty
            ' the result is "-", which is stored as an empty string instead.
            rec.Fields("Opzionale1").Value = Me.txtOpzionale1.Text & "-" & Me.txtSede.Text
            If rec.Fields("Opzionale1").Value = "-" Then rec.Fields("Opzionale1").Value = ""
            rec.Fields("TIPOLOGIA").Value = Me.cmbTipo.Text
            rec.Update()
            rec.Close()
            rec = Nothing

            ' Runs only for an existing owner whose VAT number differs from the one loaded. The
            ' new value is passed as a parameter to the command; afterwards the shared connection
            ' Base is closed and reopened.
            If NuovoProprietario = False And PIVA <> txtPIVA.Text Then
                Dim cmd As New ADODB.Command
                cmd.ActiveConnection = Base
                cmd.CommandText = "UPDATE idDocumentoFiscale SET PIVA=? WHERE CODICEAZ=" & CodAnaAzienda
                cmd.Parameters.Append(cmd.CreateParameter("PIVA", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, txtPIVA.Text))
                cmd.Execute()
                Base.Close()
                Base.Open()
            End If

            If NuovoProprietario = False Then
                rec = New ADODB.Recordset
                ' TOP 1 is used only to test whether the company has at least one DOCUMENTOSPESA
                ' row.
                rec.Open("SELECT TOP 1 * FROM DOCUMENTOSPESA WHERE CODICEAZ=" & CodAnaAzienda & "", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, -1)
                If rec.EOF = False Then
                    ' The warning appears only when a previous type was stored and differs from
                    ' the new one. Documents are not changed here; the user is only told to check
                    ' them.
                    If Len(TipologiaPRecedente) > 0 Then
                        If TipologiaPRecedente <> Me.cmbTipo.Text Then
                            MsgBox("Attenzione, è stata variata la tipologia dell'anagrafica proprietario, verificare che la tipologia dei documenti già inseriti siano corretti", vbInformation, "Controllo:")
                        End If
                    End If
                End If
                ' Closing is wrapped separately so that a failure here does not prevent the form
                ' from closing.
                Try
                    rec.Close()
                    rec = Nothing
                Catch ex As Exception

                End Try
            End If

            ' Reached only after the insert or update and the follow-up steps succeed. On an
            ' exception the form stays open with the user's input.
            Me.Close()
            Me.Dispose()
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "CaricaDati", False)
        End Try

    End Sub

    ''' <summary>
    ''' Starts as True and returns False at the first failed check, after moving focus to the
    ''' offending field. Empty required fields are hard stops. Checksum failures on fiscal codes and
    ''' the VAT number are soft: the user may continue, and No is the default button. This function
    ''' also rewrites the textboxes (clearing and trimming), and Salva saves those edited values.
    ''' </summary>
    Private Function ControlloDati() As Boolean
        ControlloDati = True
        Try

            ' For optTipom the director code and the three regional codes are cleared, so they are
            ' saved empty and are not required below.
            If optTipom.Checked = True Then
                txtCFDirettore.Text = ""
                txtCodiceRegione.Text = ""
                txtCodiceAsl.Text = ""
                txtCodiceSSA.Text = ""
            End If

            txtCodiceRegione.Text = Trim(txtCodiceRegione.Text)
            txtCodiceAsl.Text = Trim(txtCodiceAsl.Text)
            txtCodiceSSA.Text = Trim(txtCodiceSSA.Text)
            txtCFDirettore.Text = Trim(txtCFDirettore.Text)
            txtCF.Text = Trim(txtCF.Text)
            txtDenomazione.Text = Trim(txtDenomazione.Text)

            ' Regional codes and the director fiscal code are validated only when optTipom is not
            ' selected, that is, for optTipof or optTipoR.
            If optTipom.Checked = False Then
                If Len(txtCodiceRegione.Text) = 0 Then
                    MsgBox("Campo obbligatorio", vbInformation, "Controllo:")
                    txtCodiceRegione.Focus()
                    Return False
                End If
                If Len(txtCodiceAsl.Text) = 0 Then
                    MsgBox("Campo obbligatorio", vbInformation, "Controllo:")
                    txtCodiceAsl.Focus()
                    Return False
                End If
                If Len(txtCodiceSSA.Text) = 0 Then
                    MsgBox("Campo obbligatorio", vbInformation, "Controllo:")
                    txtCodiceSSA.Focus()
                    Return False
                End If
                If clsCheckCFPIVA.CheckCodFiscale(txtCFDirettore.Text) = False Then
                    If MsgBox("Codice fiscale Titolare/Direttore errato, vuoi continuare?", vbInformation + vbYesNo + vbDefaultButton2, "Controllo:") = vbNo Then
                        txtCFDirettore.Focus()
                        Return False
                    End If
                End If
            End If

            If Len(txtCF.Text) = 0 Then
                MsgBox("Campo obbligatorio", vbInformation, "Controllo:")
                txtCF.Focus()
                Return False
            End If
            If clsCheckCFPIVA.CheckCodFiscale(txtCF.Text) = False Then
                If MsgBox("Codice fiscale Medico errato, vuoi continuare?", vbInformation + vbYesNo + vbDefaultButton2, "Controllo:") = vbNo Then
                    txtCF.Focus()
                    Return False
                End If
            End If

            If Len(txtPIVA.Text) = 0 Then
                MsgBox("Campo obbligatorio", vbInformation, "Controllo:")
                txtPIVA.Focus()
                Return False
            End If
            If clsCheckCFPIVA.CheckPartitaIVA(txtPIVA.Text, "IT") = False Then
                If MsgBox("Partita IVA errata, vuoi continuare?", vbInformation + vbYesNo + vbDefaultButton2, "Controllo:") = vbNo Then
                    txtPIVA.Focus()
                    Return False
                End If
            End If

            ' A non-empty optional code requires a sede, because Salva stores the two together as
            ' "code-sede".
            If Len(txtOpzionale1.Text) > 0 Then
                If Len(txtSede.Text) = 0 Then
                    MsgBox("Campo SEDE obbligatorio", vbInformation, "Controllo:")
                    txtSede.Focus()
                    Return False
                End If
            End If

        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "ControlloDati", False)
        End Try
    End Function

    ''' <summary>
    ''' One handler serves all three option buttons. The gbf group is enabled for optTipof and
    ''' optTipoR and disabled for optTipom.
    ''' </summary>
    Private Sub optTipof_CheckedChanged(sender As Object, e As EventArgs) Handles optTipof.CheckedChanged, optTipoR.CheckedChanged, optTipom.CheckedChanged
        If optTipof.Checked = True Then
            gbf.Enabled = True
        ElseIf optTipoR.Checked = True Then
            gbf.Enabled = True
        Else
            gbf.Enabled = False
        End If
    End Sub

    Private Sub txtCodiceRegione_ButtonClick(sender As Object, e As EventArgs) Handles txtCodiceRegione.ButtonClick
        Try
            ' Opens the region picker modally and reads GetRegione after it returns. An empty
            ' result leaves the current region code unchanged.
            Dim frm As New frmRegioni
            frm.ShowDialog(Me)
            Dim Regione As String
            Regione = frm.GetRegione
            If Len(Regione) > 0 Then
                txtCodiceRegione.Text = Regione
            End If
            ' Closing and disposing the picker is wrapped separately, so a failure there is not
            ' reported.
            Try
                frm.Close()
                frm.Dispose()
            Catch ex As Exception

            End Try
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "txtCodiceRegione_ButtonClick", False)
        End Try
    End Sub

    Private Sub txtCodiceRegione_TextChanged(sender As Object, e As EventArgs) Handles txtCodiceRegione.TextChanged

    End Sub

    Private Sub Label10_Click(sender As Object, e As EventArgs) Handles Label10.Click

    End Sub

    Private Sub cmdSpecificheT_Click(sender As Object, e As EventArgs) Handles cmdSpecificheT.Click
        ApriLink(Application.StartupPath & "\istruzioni_operative.pdf")
    End Sub

    Private Sub cmdCommercialista_Click(sender As Object, e As EventArgs) Handles cmdCommercialista.Click
        ' Explains which PIN to enter, depending on whether the user is an accredited practitioner
        ' or structure, or an intermediary.
        MsgBox("In caso di medico-farmacia/struttura accreditata inserire il PIN rilasciato dal Sistema Tessera Sanitaria." & Environment.NewLine & _
               "In caso di intermediario (commercialista), inserire qui il Pincode presente nella terza sezione della busta consegnata dall’Agenzia delle Entrate all’atto dell’abilitazione al servizio Entratel.", vbInformation, "Controllo:")
    End Sub

    Private Sub txtCF_LostFocus(sender As Object, e As EventArgs) Handles txtCF.LostFocus
        AggiungiCF()
    End Sub

    Private Sub txtCF_TextChanged(sender As Object, e As EventArgs) Handles txtCF.TextChanged

    End Sub

    ''' <summary>
    ''' Copies the owner's fiscal code into the director field, but only for optTipof and only when
    ''' the director field is still empty. A director code the user already typed is never
    ''' overwritten.
    ''' </summary>
    Private Sub AggiungiCF()
        Try
            If optTipof.Checked = True Then
                If Len(txtCFDirettore.Text) = 0 Then
                    txtCFDirettore.Text = txtCF.Text
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fires on a mouse release over optTipof, so the copy happens when the option is clicked.
    ''' Selecting the option from code or the keyboard does not trigger it here.
    ''' </summary>
    Private Sub optTipof_MouseUp(sender As Object, e As MouseEventArgs) Handles optTipof.MouseUp
        AggiungiCF()
    End Sub

    Private Sub txtOpzionale1_LostFocus(sender As Object, e As EventArgs) Handles txtOpzionale1.LostFocus
        ' Fills a default sede of "000" when a code was typed without one, which satisfies the
        ' sede check in ControlloDati.
        If Len(txtSede.Text) = 0 And Len(txtOpzionale1.Text) > 0 Then
            txtSede.Text = "000"
        End If
    End Sub

    Private Sub txtOpzionale1_TextChanged(sender As Object, e As EventArgs) Handles txtOpzionale1.TextChanged

    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo.SelectedIndexChanged
        Try
            ' Maps the chosen type to an option button. Farmacia/Struttura, Parafarmacia and
            ' Ottico select optTipof, and every other value, listed or not, selects optTipom. This
            ' handler never selects optTipoR.
            Select Case cmbTipo.Text

                Case "Medico", "Veterinario", "Psicologo", "Infermiere", "Ostetrica", "Radiologo", "Tecnico sanitario di laboratorio biomedico",
                     "Tecnico audiometrista", "Tecnico ortopedico", "Dietista", "Tecnico di neurofisiopatologia", "Tecnico fisiopatologia cardiocircolatoria e perfusione",
                     "Igienista dentale", "Fisioterapista", "Logopedista", "Podologo", "Professionista sanitario"
                    optTipom.Checked = True

                Case "Farmacia/Struttura", "Parafarmacia", "Ottico"
                    optTipof.Checked = True

                Case Else
                    optTipom.Checked = True

            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdCodicePriprietario_Click(sender As Object, e As EventArgs) Handles cmdCodicePriprietario.Click
        ' Explains how the owner code printed with the pincode splits into three parts. For
        ' 001-210-000111, the region code is 001, the ASL code is 210 and the SSA code is 000111.
        MsgBox("Accedere all'area riservata del sito:" & Environment.NewLine & _
               "https://sistemats1.sanita.finanze.it/wps/portal" & Environment.NewLine & _
               "Accedere al profilo utente." & Environment.NewLine & _
               "Cliccare su stampa pincode." & Environment.NewLine & _
               "Nella stampa verrà visualizzato il codice proprietario (es. 001-210-000111)." & Environment.NewLine & _
               "Inserire come codice regione i primi 3 caratteri del codice proprietario (es. 001)." & Environment.NewLine & _
               "Come codice Asl inserire la seconde parte del codice proprietario (es. 210)." & Environment.NewLine & _
               "Come codice SSA inseire la terza parte del codice proprietario (es. 000111).", vbInformation, "Controllo:")
    End Sub

End Class
End Namespace

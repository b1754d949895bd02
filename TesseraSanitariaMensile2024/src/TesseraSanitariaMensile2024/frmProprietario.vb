Option Compare Text
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors

Namespace TesseraSanitariaMensile2024
''' <summary>
''' Form that edits the one PROPRIETARIO row for the current company (CodAnaAzienda). Load fills the
''' controls from that row. The save button runs ControlloDati and then Salva, which writes the row
''' back, updates idDocumentoFiscale when the VAT number changes, and closes the form. Option
''' Compare Text makes every string comparison here case-insensitive, including the Select Case on
''' the type and the VAT change test.
''' </summary>
Public Class frmProprietario

    ''' <summary>
    ''' VAT number as read at load time. Salva compares it with the edited value to decide whether
    ''' to update idDocumentoFiscale. It stays empty when no row exists, but in that case Salva
    ''' inserts a new row and skips the comparison.
    ''' </summary>
    Private PIVA As String = ""

    ''' <summary>
    ''' Fills the fixed list of types first, so that a saved Tipologia can be shown as the selected
    ''' text. It then reads the company's row with a read-only cursor. When no row exists, the form
    ''' stays blank with "Medico" as the type.
    ''' </summary>
    Private Sub CaricaDati()
        Try
            cmbTipo.Items.Clear()
            cmbTipo.Items.Add("Medico")
            cmbTipo.Items.Add("Odontoiatra")
            cmbTipo.Items.Add("Veterinario")
            cmbTipo.Items.Add("Psicologo")
            cmbTipo.Items.Add("Infermiere")
            cmbTipo.Items.Add("Ostetrica")
            cmbTipo.Items.Add("Radiologo")
            cmbTipo.Items.Add("Ottico")
            cmbTipo.Items.Add("Tecnico sanitario di laboratorio biomedico")
            cmbTipo.Items.Add("Tecnico audiometrista")
            cmbTipo.Items.Add("Tecnico ortopedico")
            cmbTipo.Items.Add("Dietista")
            cmbTipo.Items.Add("Tecnico di neurofisiopatologia")
            cmbTipo.Items.Add("Tecnico fisiopatologia cardiocircolatoria e perfusione")
            cmbTipo.Items.Add("Igienista dentale")
            cmbTipo.Items.Add("Fisioterapista")
            cmbTipo.Items.Add("Logopedista")
            cmbTipo.Items.Add("Podologo")
            cmbTipo.Items.Add("Farmacia/Struttura")
            cmbTipo.Items.Add("Struttura specialistica della Sanità Militare")
            cmbTipo.Items.Add("Farmacia assistenziale ANMIG")
            cmbTipo.Items.Add("Parafarmacia")
            cmbTipo.Items.Add("Professionista sanitario")
            cmbTipo.Items.Add("Tecnico audioprotesista")
            cmbTipo.Items.Add("Ortottista e assistente di oftalmologia")
            cmbTipo.Items.Add("Terapista della neuro e posicomotricità dell'età evolutiva")
            cmbTipo.Items.Add("Tecnico della riabilitazione psichiatrica")
            cmbTipo.Items.Add("Terapista occupazionale")
            cmbTipo.Items.Add("Educatore professionale")
            cmbTipo.Items.Add("Tecnico della prevenzione nell'ambiente e nei luoghi di lavoro")
            cmbTipo.Items.Add("Assistente sanitario")
            cmbTipo.Items.Add("Biologi")
            ' Default shown when there is no saved row or its Tipologia is null.
            cmbTipo.Text = "Medico"
            Dim rec As New ADODB.Recordset
            rec.Open("SELECT * FROM PROPRIETARIO WHERE CODICEAZ=" & CodAnaAzienda & "", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            If Not rec.EOF Then
                txtCodiceRegione.Text = rec("codiceRegione").Value
                txtCodiceAsl.Text = rec("codiceAsl").Value
                txtCodiceSSA.Text = rec("codiceSSA").Value

                If Not IsDBNull(rec("cfProprietarioTitolare").Value) Then txtCFDirettore.Text = rec("cfProprietarioTitolare").Value
                If Not IsDBNull(rec("cfProprietario").Value) Then txtCF.Text = rec("cfProprietario").Value
                ' Set before the options: choosing the type picks its default option, which the
                ' saved record then overrides.
                If Not IsDBNull(rec("Tipologia").Value) Then cmbTipo.Text = rec("Tipologia").Value
                ' Order matters here: a non-empty director fiscal code selects optTipof, and the
                ' saved ente flag then selects optTipoR. When both are present, optTipoR ends up
                ' checked.
                If Len(txtCFDirettore.Text) > 0 Then optTipof.Checked = True
                If Not IsDBNull(rec("ente").Value) Then
                    If rec("ente").Value = True Then optTipoR.Checked = True
                End If
                txtDenomazione.Text = rec("DENOMINAZIONE").Value
                txtPIVA.Text = rec("piva").Value
                PIVA = txtPIVA.Text
                txtUsername.Text = rec("username").Value
                txtPassword.Text = rec("password").Value
                txtPIN.Text = rec("pin").Value
                ' Opzionale1 is stored by Salva as "code-sede". The text is split at the first
                ' hyphen, and the part after it is cut to at most 3 characters and trimmed. For
                ' example, "AB12-001" gives code "AB12" and sede "001". A value without a hyphen
                ' goes entirely into txtOpzionale1.
                If Not IsDBNull(rec("Opzionale1").Value) Then
                    txtOpzionale1.Text = rec("Opzionale1").Value
                    Dim pos As Integer = InStr(1, rec("Opzionale1").Value, "-", vbTextCompare)
                    If pos > 0 Then
                        txtOpzionale1.Text = Mid(rec("Opzionale1").Value, 1, pos - 1)
                        txtSede.Text = Trim(Mid(rec("Opzionale1").Value, pos + 1, 3))
                    End If
                End If
            End If
            ' Reached only when every read above succeeded; on an exception the recordset is left
            ' to the Catch path.
            rec.Close()
            rec = Nothing
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "CaricaDati", False)
        End Try
    End Sub
    Private Sub frmProprietario_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        CaricaDati()
    End Sub

    Private Sub cmdCambioAzienda_Click(sender As System.Object, e As System.EventArgs) Handles cmdCambioAzienda.Click
        ' Nothing is written unless every validation passes or the user accepts each warning.
        If ControlloDati() = True Then Salva()
    End Sub
    ''' <summary>
    ''' Opens the company's row with an optimistic lock and adds a new row when none exists. The old
    ''' TIPOLOGIA is kept before it is overwritten, because the type-change warning at the end needs
    ''' it. The form closes only when the whole sequence finishes without an exception.
    ''' </summary>
    Private Sub Salva()
        Try
            Dim inseriscinuovo As Boolean = False
            Dim rec As New ADODB.Recordset
            Dim TIPOLOGIA As String = ""
            rec.Open("SELECT * FROM PROPRIETARIO WHERE CODICEAZ=" & CodAnaAzienda & "", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If rec.EOF Then
                rec.AddNew()
                inseriscinuovo = True
            Else
                If Not IsDBNull(rec("TIPOLOGIA").Value) Then TIPOLOGIA = rec("TIPOLOGIA").Value
            End If
            rec("codiceRegione").Value = txtCodiceRegione.Text
            rec("codiceAsl").Value = txtCodiceAsl.Text
            rec("codiceSSA").Value = txtCodiceSSA.Text
            rec("cfProprietarioTitolare").Value = txtCFDirettore.Text
            rec("cfProprietario").Value = txtCF.Text
            ' Both encrypted columns are cleared first and refilled only for non-empty codes.
            ' Blanking a fiscal code therefore also blanks its encrypted copy.
            rec("cfProprietarioCRY").Value = ""
            rec("cfProprietarioTitolareCRY").Value = ""
            If Len(txtCFDirettore.Text) > 0 Then rec("cfProprietarioTitolareCRY").Value = Cripta(txtCFDirettore.Text)
            If Len(txtCF.Text) > 0 Then rec("cfProprietarioCRY").Value = Cripta(txtCF.Text)
            rec("DENOMINAZIONE").Value = txtDenomazione.Text
            rec("piva").Value = txtPIVA.Text
            rec("username").Value = txtUsername.Text
            rec("password").Value = txtPassword.Text
            rec("pin").Value = txtPIN.Text
            ' Only optTipoR is stored, as ente. optTipof is not saved; on load it is rebuilt from
            ' whether a director fiscal code is present.
            rec("ente").Value = False
            If optTipoR.Checked = True Then rec("ente").Value = True
            ' With both fields empty the joined value is just "-", which is stored as an empty
            ' string. With only a sede, for example "-001", CaricaDati later splits it back into
            ' an empty code and sede "001".
            rec("Opzionale1").Value = txtOpzionale1.Text & "-" & txtSede.Text
            If rec("Opzionale1").Value = "-" Then rec("Opzionale1").Value = ""
            rec("TIPOLOGIA").Value = cmbTipo.Text
            ' Every save marks the row as not deleted, including a row that was previously
            ' flagged.
            rec("eliminata").Value = 0
            rec.Update()
            rec.Close()
            rec = Nothing
            ' Runs only for an existing row whose VAT number differs from the loaded one. Because
            ' the comparison ignores case, "it123" and "IT123" count as unchanged. The new VAT
            ' value is passed as a parameter, while the company code is part of the SQL text.
            If inseriscinuovo = False And PIVA <> txtPIVA.Text Then
                Dim cmd As New ADODB.Command
                cmd.ActiveConnection = Base
                cmd.CommandText = "UPDATE idDocumentoFiscale SET PIVA=? WHERE CODICEAZ=" & CodAnaAzienda
                cmd.Parameters.Append(cmd.CreateParameter("PIVA", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, txtPIVA.Text))
                cmd.Execute()
                Base.Close()
                Base.Open()
            End If
            If inseriscinuovo = False Then
                rec = New ADODB.Recordset
                ' TOP 1 is only an existence test. The warning below appears only when the company
                ' already has expense documents and the previous type was non-empty and differs
                ' from the new one.
                rec.Open("SELECT TOP 1 * FROM DOCUMENTOSPESA WHERE CODICEAZ=" & CodAnaAzienda & "", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                If Not rec.EOF Then
                    If Len(TIPOLOGIA) > 0 Then
                        If TIPOLOGIA <> cmbTipo.Text Then
                            MsgBox("Attenzione, è stata variata la tipologia dell'anagrafica proprietario, verificare che la tipologia dei documenti già inseriti siano corretti", vbInformation, "Controllo:")
                        End If
                    End If
                End If
                ' Errors while releasing this recordset are ignored, so the form still closes
                ' after a successful save.
                Try
                    rec.Close()
                    rec = Nothing
                Catch ex As Exception
                End Try

            End If
            Me.Close()
            Me.Dispose()

        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "CaricaDati", False)
        End Try
    End Sub
    ''' <summary>
    ''' Trims the inputs and checks them in a fixed order. It stops at the first hard failure,
    ''' focusing that field. Invalid fiscal codes or VAT numbers only ask for confirmation, with No
    ''' as the default button. If an exception occurs, it is reported and the function still returns
    ''' True, since the result was set before the Try.
    ''' </summary>
    Private Function ControlloDati() As Boolean
        ControlloDati = True
        Try
            ' With optTipom checked, the director code and the three owner-code fields are blanked
            ' here, so they are saved as empty strings.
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
            ' Region, ASL and SSA codes and the director fiscal code are checked only for optTipof
            ' or optTipoR.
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
                    If MsgBox("Codice fiscale Titolare/Direttore errato, vuoi continuare?", vbInformation + vbDefaultButton2 + vbYesNo, "Controllo:") = vbNo Then
                        txtCFDirettore.Focus()
                        Return False
                    End If
                End If

            End If
            ' The owner fiscal code and the VAT number are required for every option.
            If Len(txtCF.Text) = 0 Then
                MsgBox("Campo obbligatorio", vbInformation, "Controllo:")
                txtCF.Focus()
                Return False
            End If
            If clsCheckCFPIVA.CheckCodFiscale(txtCF.Text) = False Then
                If MsgBox("Codice fiscale Medico errato, vuoi continuare?", vbInformation + vbDefaultButton2 + vbYesNo, "Controllo:") = vbNo Then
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
                If MsgBox("Partita IVA errata, vuoi continuare?", vbInformation + vbDefaultButton2 + vbYesNo, "Controllo:") = vbNo Then
                    txtPIVA.Focus()
                    Return False
                End If
            End If
            ' A sede is needed only when a code is entered. txtOpzionale1_LostFocus normally
            ' pre-fills it with "000", so this message appears mainly when the user clears it.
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
    ''' One handler serves all three options. The gbf group is enabled for optTipof or optTipoR and
    ''' disabled only when optTipom is checked.
    ''' </summary>
    Private Sub optTipof_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optTipom.CheckedChanged, optTipoR.CheckedChanged, optTipof.CheckedChanged
        If optTipof.Checked = True Then
            gbf.Enabled = True
        ElseIf optTipoR.Checked = True Then
            gbf.Enabled = True
        Else
            gbf.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the region picker modally and reads GetRegione after the dialog returns. An empty
    ''' result, such as a cancelled pick, leaves the current code unchanged. Errors while closing
    ''' the picker are ignored.
    ''' </summary>
    Private Sub txtCodiceRegione_ButtonClick(sender As System.Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtCodiceRegione.ButtonClick
        Try
            Dim fRegioni As New frmRegioni
            fRegioni.ShowDialog(Me)
            Dim Regione As String = fRegioni.GetRegione
            If Len(Regione) > 0 Then txtCodiceRegione.Text = Regione
            Try
                fRegioni.Close()
                fRegioni.Dispose()
            Catch ex As Exception
            End Try
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "txtCodiceRegione_ButtonClick", False)
        End Try
    End Sub


    Private Sub cmdSpecificheT_Click(sender As Object, e As EventArgs) Handles cmdSpecificheT.Click
        ' Opens the instructions PDF that sits in the application's startup folder.
        ApriLink(Application.StartupPath & "\istruzioni_operative.pdf")
    End Sub

    Private Sub cmdCommercialista_Click(sender As Object, e As EventArgs) Handles cmdCommercialista.Click
        ' Help text for the PIN field.
        MsgBox("In caso di medico-farmacia/struttura accreditata inserire il PIN rilasciato dal Sistema Tessera Sanitaria." & Environment.NewLine & "In caso di intermediario (commercialista), inserire qui il Pincode presente nella terza sezione della busta consegnata dall’Agenzia delle Entrate all’atto dell’abilitazione al servizio Entratel.", vbInformation, "Controllo:")
    End Sub

    Private Sub txtCF_LostFocus(sender As Object, e As EventArgs) Handles txtCF.LostFocus
        AggiungiCF()
    End Sub
    Private Sub txtCF_TextChanged(sender As Object, e As EventArgs) Handles txtCF.TextChanged


    End Sub
    ''' <summary>
    ''' Copies the owner fiscal code into the director field only when optTipof is checked and the
    ''' director field is empty; an existing value is never overwritten. It is triggered when txtCF
    ''' loses focus and on a mouse release over optTipof, so choosing that option with the keyboard
    ''' does not copy it.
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

    Private Sub optTipof_MouseUp(sender As Object, e As MouseEventArgs) Handles optTipof.MouseUp
        AggiungiCF()
    End Sub

    Private Sub txtOpzionale1_LostFocus(sender As Object, e As EventArgs) Handles txtOpzionale1.LostFocus
        ' Gives the sede a default of "000" as soon as a code is entered and the sede is still
        ' empty. This keeps ControlloDati's sede check from failing in the common case.
        If Len(txtSede.Text) = 0 And Len(txtOpzionale1.Text) > 0 Then txtSede.Text = "000"
    End Sub

    Private Sub txtOpzionale1_TextChanged(sender As Object, e As EventArgs) Handles txtOpzionale1.TextChanged
    End Sub

    ''' <summary>
    ''' Maps each type to its default option: individual professions to optTipom, pharmacies and
    ''' facilities to optTipof, and any other or unlisted text to optTipom. This mapping never
    ''' selects optTipoR; that option comes only from the saved ente flag or from the user.
    ''' </summary>
    Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo.SelectedIndexChanged
        Try
            Select Case cmbTipo.Text
                Case "Medico", "Veterinario", "Psicologo", "Infermiere", "Ostetrica", "Radiologo", "Tecnico sanitario di laboratorio biomedico", "Tecnico audiometrista", "Tecnico ortopedico", "Dietista", "Tecnico di neurofisiopatologia", "Tecnico fisiopatologia cardiocircolatoria e perfusione", "Igienista dentale", "Logopedista", "Podologo", "Fisioterapista", "Professionista sanitario", "Odontoiatra"
                    optTipom.Checked = True
                Case "Farmacia/Struttura", "Parafarmacia", "Ottico", "Farmacia assistenziale ANMIG", "Struttura specialistica della Sanità Militare"
                    optTipof.Checked = True
                Case Else
                    optTipom.Checked = True
            End Select

        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdCodicePriprietario_Click(sender As Object, e As EventArgs) Handles cmdCodicePriprietario.Click
        ' Help text describing how the three hyphen-separated parts of the owner code go into the
        ' region, ASL and SSA fields, in that order.
        MsgBox("Accedere all'area riservata del sito:" & Environment.NewLine &
               "https://sistemats1.sanita.finanze.it/wps/portal" & Environment.NewLine &
               "Accedere al profilo utente." & Environment.NewLine &
               "Cliccare su stampa pincode." & Environment.NewLine &
               "Nella stampa verrà visualizzato il codice proprietario (es. 001-210-000111)." & Environment.NewLine &
               "Inserire come codice regione i primi 3 caratteri del codice proprietario (es. 001)." & Environment.NewLine &
               "Come codice Asl inserire la seconde parte del codice proprietario (es. 210)." & Environment.NewLine &
                "Come codice SSA inseire la terza parte del codice proprietario (es. 000111).", vbInformation, "Controllo:")
    End Sub
End Class
End Namespace

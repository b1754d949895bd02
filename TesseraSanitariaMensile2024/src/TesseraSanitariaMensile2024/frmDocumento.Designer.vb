Namespace TesseraSanitariaMensile2024
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmDocumento
    Inherits DevExpress.XtraEditors.XtraForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.gbDocumento = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpDataEmissione = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPIVA = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDispositivo = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNumDocumento = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtpDataPagamento = New System.Windows.Forms.DateTimePicker()
        Me.chkPagamentoAnticipato = New DevExpress.XtraEditors.CheckEdit()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbOperazione = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbTipoDocumento = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtCF = New System.Windows.Forms.TextBox()
        Me.chkOpposizione = New DevExpress.XtraEditors.CheckEdit()
        Me.chkPagamentoTracciato = New DevExpress.XtraEditors.CheckEdit()
        Me.gbRimborso = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.dtpDataRimborso = New System.Windows.Forms.DateTimePicker()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtDispositivoRimborso = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtNumDocumentoRimborso = New System.Windows.Forms.TextBox()
        Me.gbSpese = New System.Windows.Forms.GroupBox()
        Me.grSpesa = New DevExpress.XtraGrid.GridControl()
        Me.gvSpesa = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tipoSpesaColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cmbTipoSpesa = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.flagTipoSpesaColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cmbTipo = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.importoColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.AliquotaIvaColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.naturaIVAColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cmbNatura = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.cmdAggiungiSpesa = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdRimuoviSpesa = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdSalva = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdEsci = New DevExpress.XtraEditors.SimpleButton()
        Me.gbDocumento.SuspendLayout()
        CType(Me.chkPagamentoAnticipato.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOpposizione.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPagamentoTracciato.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbRimborso.SuspendLayout()
        Me.gbSpese.SuspendLayout()
        CType(Me.grSpesa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvSpesa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTipoSpesa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTipo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbNatura, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbDocumento
        '
        Me.gbDocumento.Controls.Add(Me.Label1)
        Me.gbDocumento.Controls.Add(Me.dtpDataEmissione)
        Me.gbDocumento.Controls.Add(Me.Label2)
        Me.gbDocumento.Controls.Add(Me.txtPIVA)
        Me.gbDocumento.Controls.Add(Me.Label3)
        Me.gbDocumento.Controls.Add(Me.txtDispositivo)
        Me.gbDocumento.Controls.Add(Me.Label4)
        Me.gbDocumento.Controls.Add(Me.txtNumDocumento)
        Me.gbDocumento.Controls.Add(Me.Label5)
        Me.gbDocumento.Controls.Add(Me.dtpDataPagamento)
        Me.gbDocumento.Controls.Add(Me.chkPagamentoAnticipato)
        Me.gbDocumento.Controls.Add(Me.Label6)
        Me.gbDocumento.Controls.Add(Me.cmbOperazione)
        Me.gbDocumento.Controls.Add(Me.Label7)
        Me.gbDocumento.Controls.Add(Me.cmbTipoDocumento)
        Me.gbDocumento.Controls.Add(Me.Label8)
        Me.gbDocumento.Controls.Add(Me.txtCF)
        Me.gbDocumento.Controls.Add(Me.chkOpposizione)
        Me.gbDocumento.Controls.Add(Me.chkPagamentoTracciato)
        Me.gbDocumento.Location = New System.Drawing.Point(12, 12)
        Me.gbDocumento.Name = "gbDocumento"
        Me.gbDocumento.Size = New System.Drawing.Size(596, 170)
        Me.gbDocumento.TabIndex = 0
        Me.gbDocumento.TabStop = False
        Me.gbDocumento.Text = "Documento:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Data emissione:"
        '
        'dtpDataEmissione
        '
        Me.dtpDataEmissione.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataEmissione.Location = New System.Drawing.Point(140, 21)
        Me.dtpDataEmissione.Name = "dtpDataEmissione"
        Me.dtpDataEmissione.Size = New System.Drawing.Size(100, 20)
        Me.dtpDataEmissione.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(300, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Partita IVA:"
        '
        'txtPIVA
        '
        Me.txtPIVA.Location = New System.Drawing.Point(400, 21)
        Me.txtPIVA.MaxLength = 11
        Me.txtPIVA.Name = "txtPIVA"
        Me.txtPIVA.Size = New System.Drawing.Size(128, 20)
        Me.txtPIVA.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Nr dispositivo:"
        '
        'txtDispositivo
        '
        Me.txtDispositivo.Location = New System.Drawing.Point(140, 48)
        Me.txtDispositivo.MaxLength = 9
        Me.txtDispositivo.Name = "txtDispositivo"
        Me.txtDispositivo.Size = New System.Drawing.Size(60, 20)
        Me.txtDispositivo.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(300, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Nr documento:"
        '
        'txtNumDocumento
        '
        Me.txtNumDocumento.Location = New System.Drawing.Point(400, 48)
        Me.txtNumDocumento.MaxLength = 20
        Me.txtNumDocumento.Name = "txtNumDocumento"
        Me.txtNumDocumento.Size = New System.Drawing.Size(160, 20)
        Me.txtNumDocumento.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 79)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(87, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Data pagamento:"
        '
        'dtpDataPagamento
        '
        Me.dtpDataPagamento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataPagamento.Location = New System.Drawing.Point(140, 75)
        Me.dtpDataPagamento.Name = "dtpDataPagamento"
        Me.dtpDataPagamento.Size = New System.Drawing.Size(100, 20)
        Me.dtpDataPagamento.TabIndex = 9
        '
        'chkPagamentoAnticipato
        '
        Me.chkPagamentoAnticipato.Location = New System.Drawing.Point(300, 75)
        Me.chkPagamentoAnticipato.Name = "chkPagamentoAnticipato"
        Me.chkPagamentoAnticipato.Properties.Caption = "Pagamento anticipato"
        Me.chkPagamentoAnticipato.Size = New System.Drawing.Size(200, 19)
        Me.chkPagamentoAnticipato.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 106)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Operazione:"
        '
        'cmbOperazione
        '
        Me.cmbOperazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOperazione.Location = New System.Drawing.Point(140, 102)
        Me.cmbOperazione.Name = "cmbOperazione"
        Me.cmbOperazione.Size = New System.Drawing.Size(130, 21)
        Me.cmbOperazione.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(300, 106)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Tipo documento:"
        '
        'cmbTipoDocumento
        '
        Me.cmbTipoDocumento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoDocumento.Location = New System.Drawing.Point(400, 102)
        Me.cmbTipoDocumento.Name = "cmbTipoDocumento"
        Me.cmbTipoDocumento.Size = New System.Drawing.Size(160, 21)
        Me.cmbTipoDocumento.TabIndex = 14
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 133)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(124, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Codice fiscale cittadino:"
        '
        'txtCF
        '
        Me.txtCF.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCF.Location = New System.Drawing.Point(140, 129)
        Me.txtCF.MaxLength = 16
        Me.txtCF.Name = "txtCF"
        Me.txtCF.Size = New System.Drawing.Size(130, 20)
        Me.txtCF.TabIndex = 16
        '
        'chkOpposizione
        '
        Me.chkOpposizione.Location = New System.Drawing.Point(300, 129)
        Me.chkOpposizione.Name = "chkOpposizione"
        Me.chkOpposizione.Properties.Caption = "Opposizione"
        Me.chkOpposizione.Size = New System.Drawing.Size(100, 19)
        Me.chkOpposizione.TabIndex = 17
        '
        'chkPagamentoTracciato
        '
        Me.chkPagamentoTracciato.Location = New System.Drawing.Point(400, 129)
        Me.chkPagamentoTracciato.Name = "chkPagamentoTracciato"
        Me.chkPagamentoTracciato.Properties.Caption = "Pagamento tracciato"
        Me.chkPagamentoTracciato.Size = New System.Drawing.Size(160, 19)
        Me.chkPagamentoTracciato.TabIndex = 18
        '
        'gbRimborso
        '
        Me.gbRimborso.Controls.Add(Me.Label9)
        Me.gbRimborso.Controls.Add(Me.dtpDataRimborso)
        Me.gbRimborso.Controls.Add(Me.Label10)
        Me.gbRimborso.Controls.Add(Me.txtDispositivoRimborso)
        Me.gbRimborso.Controls.Add(Me.Label11)
        Me.gbRimborso.Controls.Add(Me.txtNumDocumentoRimborso)
        Me.gbRimborso.Enabled = False
        Me.gbRimborso.Location = New System.Drawing.Point(12, 188)
        Me.gbRimborso.Name = "gbRimborso"
        Me.gbRimborso.Size = New System.Drawing.Size(596, 80)
        Me.gbRimborso.TabIndex = 1
        Me.gbRimborso.TabStop = False
        Me.gbRimborso.Text = "Documento rimborsato (solo per operazione Rimborso):"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Data emissione:"
        '
        'dtpDataRimborso
        '
        Me.dtpDataRimborso.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataRimborso.Location = New System.Drawing.Point(140, 21)
        Me.dtpDataRimborso.Name = "dtpDataRimborso"
        Me.dtpDataRimborso.Size = New System.Drawing.Size(100, 20)
        Me.dtpDataRimborso.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 13)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Nr dispositivo:"
        '
        'txtDispositivoRimborso
        '
        Me.txtDispositivoRimborso.Location = New System.Drawing.Point(140, 48)
        Me.txtDispositivoRimborso.MaxLength = 9
        Me.txtDispositivoRimborso.Name = "txtDispositivoRimborso"
        Me.txtDispositivoRimborso.Size = New System.Drawing.Size(60, 20)
        Me.txtDispositivoRimborso.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(300, 52)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(75, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Nr documento:"
        '
        'txtNumDocumentoRimborso
        '
        Me.txtNumDocumentoRimborso.Location = New System.Drawing.Point(400, 48)
        Me.txtNumDocumentoRimborso.MaxLength = 20
        Me.txtNumDocumentoRimborso.Name = "txtNumDocumentoRimborso"
        Me.txtNumDocumentoRimborso.Size = New System.Drawing.Size(160, 20)
        Me.txtNumDocumentoRimborso.TabIndex = 5
        '
        'gbSpese
        '
        Me.gbSpese.Controls.Add(Me.grSpesa)
        Me.gbSpese.Controls.Add(Me.cmdAggiungiSpesa)
        Me.gbSpese.Controls.Add(Me.cmdRimuoviSpesa)
        Me.gbSpese.Location = New System.Drawing.Point(12, 274)
        Me.gbSpese.Name = "gbSpese"
        Me.gbSpese.Size = New System.Drawing.Size(596, 190)
        Me.gbSpese.TabIndex = 2
        Me.gbSpese.TabStop = False
        Me.gbSpese.Text = "Spese:"
        '
        'grSpesa
        '
        Me.grSpesa.Location = New System.Drawing.Point(10, 20)
        Me.grSpesa.MainView = Me.gvSpesa
        Me.grSpesa.Name = "grSpesa"
        Me.grSpesa.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.cmbTipoSpesa, Me.cmbTipo, Me.cmbNatura})
        Me.grSpesa.Size = New System.Drawing.Size(460, 160)
        Me.grSpesa.TabIndex = 0
        Me.grSpesa.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvSpesa})
        '
        'gvSpesa
        '
        Me.gvSpesa.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.tipoSpesaColumn, Me.flagTipoSpesaColumn, Me.importoColumn, Me.AliquotaIvaColumn, Me.naturaIVAColumn})
        Me.gvSpesa.GridControl = Me.grSpesa
        Me.gvSpesa.Name = "gvSpesa"
        Me.gvSpesa.OptionsView.ShowGroupPanel = False
        Me.gvSpesa.OptionsView.ShowIndicator = False
        '
        'tipoSpesaColumn
        '
        Me.tipoSpesaColumn.Caption = "Spesa"
        Me.tipoSpesaColumn.ColumnEdit = Me.cmbTipoSpesa
        Me.tipoSpesaColumn.FieldName = "tipoSpesa"
        Me.tipoSpesaColumn.Name = "tipoSpesaColumn"
        Me.tipoSpesaColumn.Visible = True
        Me.tipoSpesaColumn.VisibleIndex = 0
        Me.tipoSpesaColumn.Width = 80
        '
        'cmbTipoSpesa
        '
        Me.cmbTipoSpesa.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbTipoSpesa.Name = "cmbTipoSpesa"
        Me.cmbTipoSpesa.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'flagTipoSpesaColumn
        '
        Me.flagTipoSpesaColumn.Caption = "Tipo"
        Me.flagTipoSpesaColumn.ColumnEdit = Me.cmbTipo
        Me.flagTipoSpesaColumn.FieldName = "flagTipoSpesa"
        Me.flagTipoSpesaColumn.Name = "flagTipoSpesaColumn"
        Me.flagTipoSpesaColumn.Visible = True
        Me.flagTipoSpesaColumn.VisibleIndex = 1
        Me.flagTipoSpesaColumn.Width = 60
        '
        'cmbTipo
        '
        Me.cmbTipo.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'importoColumn
        '
        Me.importoColumn.Caption = "Importo"
        Me.importoColumn.FieldName = "importo"
        Me.importoColumn.Name = "importoColumn"
        Me.importoColumn.Visible = True
        Me.importoColumn.VisibleIndex = 2
        Me.importoColumn.Width = 110
        '
        'AliquotaIvaColumn
        '
        Me.AliquotaIvaColumn.Caption = "Aliquota Iva"
        Me.AliquotaIvaColumn.FieldName = "AliquotaIva"
        Me.AliquotaIvaColumn.Name = "AliquotaIvaColumn"
        Me.AliquotaIvaColumn.Visible = True
        Me.AliquotaIvaColumn.VisibleIndex = 3
        Me.AliquotaIvaColumn.Width = 90
        '
        'naturaIVAColumn
        '
        Me.naturaIVAColumn.Caption = "Natura"
        Me.naturaIVAColumn.ColumnEdit = Me.cmbNatura
        Me.naturaIVAColumn.FieldName = "naturaIVA"
        Me.naturaIVAColumn.Name = "naturaIVAColumn"
        Me.naturaIVAColumn.Visible = True
        Me.naturaIVAColumn.VisibleIndex = 4
        Me.naturaIVAColumn.Width = 80
        '
        'cmbNatura
        '
        Me.cmbNatura.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbNatura.Name = "cmbNatura"
        Me.cmbNatura.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'cmdAggiungiSpesa
        '
        Me.cmdAggiungiSpesa.Location = New System.Drawing.Point(480, 20)
        Me.cmdAggiungiSpesa.Name = "cmdAggiungiSpesa"
        Me.cmdAggiungiSpesa.Size = New System.Drawing.Size(106, 29)
        Me.cmdAggiungiSpesa.TabIndex = 1
        Me.cmdAggiungiSpesa.Text = "&Aggiungi spesa"
        '
        'cmdRimuoviSpesa
        '
        Me.cmdRimuoviSpesa.Location = New System.Drawing.Point(480, 55)
        Me.cmdRimuoviSpesa.Name = "cmdRimuoviSpesa"
        Me.cmdRimuoviSpesa.Size = New System.Drawing.Size(106, 29)
        Me.cmdRimuoviSpesa.TabIndex = 2
        Me.cmdRimuoviSpesa.Text = "&Rimuovi spesa"
        '
        'cmdSalva
        '
        Me.cmdSalva.Location = New System.Drawing.Point(12, 472)
        Me.cmdSalva.Name = "cmdSalva"
        Me.cmdSalva.Size = New System.Drawing.Size(145, 36)
        Me.cmdSalva.TabIndex = 3
        Me.cmdSalva.Text = "&Salva ed esci"
        '
        'cmdEsci
        '
        Me.cmdEsci.Location = New System.Drawing.Point(463, 472)
        Me.cmdEsci.Name = "cmdEsci"
        Me.cmdEsci.Size = New System.Drawing.Size(145, 36)
        Me.cmdEsci.TabIndex = 4
        Me.cmdEsci.Text = "&Esci"
        '
        'frmDocumento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(620, 520)
        Me.Controls.Add(Me.cmdEsci)
        Me.Controls.Add(Me.cmdSalva)
        Me.Controls.Add(Me.gbSpese)
        Me.Controls.Add(Me.gbRimborso)
        Me.Controls.Add(Me.gbDocumento)
        Me.MaximizeBox = False
        Me.Name = "frmDocumento"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Documento di spesa"
        Me.gbDocumento.ResumeLayout(False)
        Me.gbDocumento.PerformLayout()
        CType(Me.chkPagamentoAnticipato.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOpposizione.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPagamentoTracciato.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbRimborso.ResumeLayout(False)
        Me.gbRimborso.PerformLayout()
        Me.gbSpese.ResumeLayout(False)
        CType(Me.grSpesa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvSpesa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTipoSpesa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTipo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbNatura, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gbDocumento As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpDataEmissione As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPIVA As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDispositivo As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNumDocumento As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dtpDataPagamento As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkPagamentoAnticipato As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbOperazione As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoDocumento As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCF As System.Windows.Forms.TextBox
    Friend WithEvents chkOpposizione As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkPagamentoTracciato As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents gbRimborso As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dtpDataRimborso As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtDispositivoRimborso As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtNumDocumentoRimborso As System.Windows.Forms.TextBox
    Friend WithEvents gbSpese As System.Windows.Forms.GroupBox
    Friend WithEvents grSpesa As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvSpesa As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents tipoSpesaColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cmbTipoSpesa As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents flagTipoSpesaColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cmbTipo As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents importoColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents AliquotaIvaColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents naturaIVAColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cmbNatura As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents cmdAggiungiSpesa As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdRimuoviSpesa As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdSalva As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdEsci As DevExpress.XtraEditors.SimpleButton
End Class
End Namespace

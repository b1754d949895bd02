Namespace TesseraSanitariaMensile2024
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAggiornamentoSpese
    Inherits DevExpress.XtraEditors.XtraForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAggiornamentoSpese))
        Me.Pbar = New System.Windows.Forms.ProgressBar()
        Me.grSpeseD = New DevExpress.XtraGrid.GridControl()
        Me.gvSpeseD = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PIVAColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DATAEMISSIONEColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DISPOSITIVOColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NUMDOCUMENTOColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cfCittadinoColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DATAPAGAMENTOColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.flagpagamentoanticipatoCOlumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.flagOperazioneColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NTESTATA = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.AnomaliaColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.tipoSpesaColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ImportoColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ProtocolloColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.optTipoOperazione = New System.Windows.Forms.RadioButton()
        Me.OptSpesa = New System.Windows.Forms.RadioButton()
        Me.optSblocca = New System.Windows.Forms.RadioButton()
        Me.grTipoOperazione = New System.Windows.Forms.GroupBox()
        Me.cmbTipoOperazioneNuova = New System.Windows.Forms.ComboBox()
        Me.cmbTipoOperazioneCorrente = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.gbSpesa = New System.Windows.Forms.GroupBox()
        Me.cmbTipoSpesaNuovo = New System.Windows.Forms.ComboBox()
        Me.cmbTipoSpesaCorrente = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdEsegui = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdEsci = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.grSpeseD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvSpeseD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grTipoOperazione.SuspendLayout()
        Me.gbSpesa.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pbar
        '
        Me.Pbar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pbar.Location = New System.Drawing.Point(9, 528)
        Me.Pbar.Maximum = 10000
        Me.Pbar.Name = "Pbar"
        Me.Pbar.Size = New System.Drawing.Size(881, 10)
        Me.Pbar.TabIndex = 60
        Me.Pbar.Visible = False
        '
        'grSpeseD
        '
        Me.grSpeseD.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grSpeseD.Location = New System.Drawing.Point(9, 12)
        Me.grSpeseD.MainView = Me.gvSpeseD
        Me.grSpeseD.Name = "grSpeseD"
        Me.grSpeseD.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1})
        Me.grSpeseD.Size = New System.Drawing.Size(881, 369)
        Me.grSpeseD.TabIndex = 63
        Me.grSpeseD.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvSpeseD})
        '
        'gvSpeseD
        '
        Me.gvSpeseD.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.PIVAColumn, Me.DATAEMISSIONEColumn, Me.DISPOSITIVOColumn, Me.NUMDOCUMENTOColumn, Me.cfCittadinoColumn, Me.DATAPAGAMENTOColumn, Me.flagpagamentoanticipatoCOlumn, Me.flagOperazioneColumn, Me.NTESTATA, Me.AnomaliaColumn, Me.tipoSpesaColumn, Me.ImportoColumn, Me.ProtocolloColumn})
        Me.gvSpeseD.GridControl = Me.grSpeseD
        Me.gvSpeseD.Name = "gvSpeseD"
        Me.gvSpeseD.OptionsSelection.MultiSelect = True
        Me.gvSpeseD.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.gvSpeseD.OptionsView.ShowGroupPanel = False
        '
        'PIVAColumn
        '
        Me.PIVAColumn.Caption = "Partita iva"
        Me.PIVAColumn.FieldName = "PIVA"
        Me.PIVAColumn.Name = "PIVAColumn"
        Me.PIVAColumn.OptionsColumn.AllowEdit = False
        '
        'DATAEMISSIONEColumn
        '
        Me.DATAEMISSIONEColumn.AppearanceCell.Options.UseTextOptions = True
        Me.DATAEMISSIONEColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.DATAEMISSIONEColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.DATAEMISSIONEColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.DATAEMISSIONEColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.DATAEMISSIONEColumn.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.DATAEMISSIONEColumn.Caption = "Data"
        Me.DATAEMISSIONEColumn.DisplayFormat.FormatString = "d"
        Me.DATAEMISSIONEColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DATAEMISSIONEColumn.FieldName = "DATAEMISSIONE"
        Me.DATAEMISSIONEColumn.Name = "DATAEMISSIONEColumn"
        Me.DATAEMISSIONEColumn.OptionsColumn.AllowEdit = False
        Me.DATAEMISSIONEColumn.OptionsColumn.AllowMove = False
        Me.DATAEMISSIONEColumn.Visible = True
        Me.DATAEMISSIONEColumn.VisibleIndex = 1
        Me.DATAEMISSIONEColumn.Width = 78
        '
        'DISPOSITIVOColumn
        '
        Me.DISPOSITIVOColumn.Caption = "DISPOSITIVO"
        Me.DISPOSITIVOColumn.FieldName = "DISPOSITIVO"
        Me.DISPOSITIVOColumn.Name = "DISPOSITIVOColumn"
        Me.DISPOSITIVOColumn.OptionsColumn.AllowEdit = False
        '
        'NUMDOCUMENTOColumn
        '
        Me.NUMDOCUMENTOColumn.AppearanceCell.Options.UseTextOptions = True
        Me.NUMDOCUMENTOColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NUMDOCUMENTOColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.NUMDOCUMENTOColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.NUMDOCUMENTOColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NUMDOCUMENTOColumn.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.NUMDOCUMENTOColumn.Caption = "Nr.Documento"
        Me.NUMDOCUMENTOColumn.FieldName = "NUMDOCUMENTO"
        Me.NUMDOCUMENTOColumn.Name = "NUMDOCUMENTOColumn"
        Me.NUMDOCUMENTOColumn.OptionsColumn.AllowEdit = False
        Me.NUMDOCUMENTOColumn.OptionsColumn.AllowMove = False
        Me.NUMDOCUMENTOColumn.Visible = True
        Me.NUMDOCUMENTOColumn.VisibleIndex = 2
        Me.NUMDOCUMENTOColumn.Width = 78
        '
        'cfCittadinoColumn
        '
        Me.cfCittadinoColumn.AppearanceCell.Options.UseTextOptions = True
        Me.cfCittadinoColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.cfCittadinoColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.cfCittadinoColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.cfCittadinoColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.cfCittadinoColumn.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.cfCittadinoColumn.Caption = "Codice fiscale"
        Me.cfCittadinoColumn.FieldName = "cfCittadino"
        Me.cfCittadinoColumn.Name = "cfCittadinoColumn"
        Me.cfCittadinoColumn.OptionsColumn.AllowEdit = False
        Me.cfCittadinoColumn.OptionsColumn.AllowMove = False
        Me.cfCittadinoColumn.Visible = True
        Me.cfCittadinoColumn.VisibleIndex = 3
        Me.cfCittadinoColumn.Width = 180
        '
        'DATAPAGAMENTOColumn
        '
        Me.DATAPAGAMENTOColumn.AppearanceCell.Options.UseTextOptions = True
        Me.DATAPAGAMENTOColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.DATAPAGAMENTOColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.DATAPAGAMENTOColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.DATAPAGAMENTOColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.DATAPAGAMENTOColumn.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.DATAPAGAMENTOColumn.Caption = "Data pagamento"
        Me.DATAPAGAMENTOColumn.DisplayFormat.FormatString = "d"
        Me.DATAPAGAMENTOColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DATAPAGAMENTOColumn.FieldName = "DATAPAGAMENTO"
        Me.DATAPAGAMENTOColumn.Name = "DATAPAGAMENTOColumn"
        Me.DATAPAGAMENTOColumn.OptionsColumn.AllowEdit = False
        Me.DATAPAGAMENTOColumn.OptionsColumn.AllowMove = False
        Me.DATAPAGAMENTOColumn.Visible = True
        Me.DATAPAGAMENTOColumn.VisibleIndex = 4
        Me.DATAPAGAMENTOColumn.Width = 96
        '
        'flagpagamentoanticipatoCOlumn
        '
        Me.flagpagamentoanticipatoCOlumn.Caption = "flagpagamentoanticipato"
        Me.flagpagamentoanticipatoCOlumn.Name = "flagpagamentoanticipatoCOlumn"
        Me.flagpagamentoanticipatoCOlumn.OptionsColumn.AllowEdit = False
        Me.flagpagamentoanticipatoCOlumn.OptionsColumn.AllowMove = False
        '
        'flagOperazioneColumn
        '
        Me.flagOperazioneColumn.AppearanceCell.Options.UseTextOptions = True
        Me.flagOperazioneColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.flagOperazioneColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.flagOperazioneColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.flagOperazioneColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.flagOperazioneColumn.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.flagOperazioneColumn.Caption = "Operazione"
        Me.flagOperazioneColumn.FieldName = "flagOperazione"
        Me.flagOperazioneColumn.Name = "flagOperazioneColumn"
        Me.flagOperazioneColumn.OptionsColumn.AllowEdit = False
        Me.flagOperazioneColumn.OptionsColumn.AllowMove = False
        Me.flagOperazioneColumn.Visible = True
        Me.flagOperazioneColumn.VisibleIndex = 5
        Me.flagOperazioneColumn.Width = 63
        '
        'NTESTATA
        '
        Me.NTESTATA.Caption = "NTESTATAColumn"
        Me.NTESTATA.FieldName = "NTESTATA"
        Me.NTESTATA.Name = "NTESTATA"
        Me.NTESTATA.OptionsColumn.AllowEdit = False
        Me.NTESTATA.OptionsColumn.AllowMove = False
        '
        'AnomaliaColumn
        '
        Me.AnomaliaColumn.Caption = "Anomalia"
        Me.AnomaliaColumn.Name = "AnomaliaColumn"
        Me.AnomaliaColumn.OptionsColumn.AllowEdit = False
        Me.AnomaliaColumn.OptionsColumn.AllowMove = False
        '
        'tipoSpesaColumn
        '
        Me.tipoSpesaColumn.AppearanceCell.Options.UseTextOptions = True
        Me.tipoSpesaColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tipoSpesaColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.tipoSpesaColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.tipoSpesaColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tipoSpesaColumn.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.tipoSpesaColumn.Caption = "Spesa"
        Me.tipoSpesaColumn.FieldName = "tipoSpesa"
        Me.tipoSpesaColumn.Name = "tipoSpesaColumn"
        Me.tipoSpesaColumn.OptionsColumn.AllowEdit = False
        Me.tipoSpesaColumn.OptionsColumn.AllowMove = False
        Me.tipoSpesaColumn.Visible = True
        Me.tipoSpesaColumn.VisibleIndex = 6
        Me.tipoSpesaColumn.Width = 41
        '
        'ImportoColumn
        '
        Me.ImportoColumn.AppearanceCell.Options.UseTextOptions = True
        Me.ImportoColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ImportoColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.ImportoColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.ImportoColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ImportoColumn.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.ImportoColumn.Caption = "Importo"
        Me.ImportoColumn.DisplayFormat.FormatString = "c"
        Me.ImportoColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.ImportoColumn.FieldName = "Importo"
        Me.ImportoColumn.Name = "ImportoColumn"
        Me.ImportoColumn.OptionsColumn.AllowEdit = False
        Me.ImportoColumn.OptionsColumn.AllowMove = False
        Me.ImportoColumn.Visible = True
        Me.ImportoColumn.VisibleIndex = 7
        Me.ImportoColumn.Width = 97
        '
        'ProtocolloColumn
        '
        Me.ProtocolloColumn.AppearanceCell.Options.UseTextOptions = True
        Me.ProtocolloColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ProtocolloColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.ProtocolloColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.ProtocolloColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ProtocolloColumn.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.ProtocolloColumn.Caption = "Protocollo"
        Me.ProtocolloColumn.FieldName = "Protocollo"
        Me.ProtocolloColumn.Name = "ProtocolloColumn"
        Me.ProtocolloColumn.OptionsColumn.AllowEdit = False
        Me.ProtocolloColumn.OptionsColumn.AllowMove = False
        Me.ProtocolloColumn.Visible = True
        Me.ProtocolloColumn.VisibleIndex = 8
        Me.ProtocolloColumn.Width = 145
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'optTipoOperazione
        '
        Me.optTipoOperazione.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optTipoOperazione.AutoSize = True
        Me.optTipoOperazione.Checked = True
        Me.optTipoOperazione.Location = New System.Drawing.Point(19, 387)
        Me.optTipoOperazione.Name = "optTipoOperazione"
        Me.optTipoOperazione.Size = New System.Drawing.Size(124, 17)
        Me.optTipoOperazione.TabIndex = 64
        Me.optTipoOperazione.TabStop = True
        Me.optTipoOperazione.Text = "Varia tipo operazione"
        Me.optTipoOperazione.UseVisualStyleBackColor = True
        '
        'OptSpesa
        '
        Me.OptSpesa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.OptSpesa.AutoSize = True
        Me.OptSpesa.Location = New System.Drawing.Point(165, 387)
        Me.OptSpesa.Name = "OptSpesa"
        Me.OptSpesa.Size = New System.Drawing.Size(80, 17)
        Me.OptSpesa.TabIndex = 65
        Me.OptSpesa.Text = "Varia spesa"
        Me.OptSpesa.UseVisualStyleBackColor = True
        '
        'optSblocca
        '
        Me.optSblocca.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optSblocca.AutoSize = True
        Me.optSblocca.Location = New System.Drawing.Point(283, 387)
        Me.optSblocca.Name = "optSblocca"
        Me.optSblocca.Size = New System.Drawing.Size(163, 17)
        Me.optSblocca.TabIndex = 66
        Me.optSblocca.Text = "Sblocca documenti già inviati"
        Me.optSblocca.UseVisualStyleBackColor = True
        '
        'grTipoOperazione
        '
        Me.grTipoOperazione.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grTipoOperazione.Controls.Add(Me.cmbTipoOperazioneNuova)
        Me.grTipoOperazione.Controls.Add(Me.cmbTipoOperazioneCorrente)
        Me.grTipoOperazione.Controls.Add(Me.Label5)
        Me.grTipoOperazione.Controls.Add(Me.Label6)
        Me.grTipoOperazione.Location = New System.Drawing.Point(9, 412)
        Me.grTipoOperazione.Name = "grTipoOperazione"
        Me.grTipoOperazione.Size = New System.Drawing.Size(240, 75)
        Me.grTipoOperazione.TabIndex = 67
        Me.grTipoOperazione.TabStop = False
        Me.grTipoOperazione.Text = "Tipo operazione:"
        '
        'cmbTipoOperazioneNuova
        '
        Me.cmbTipoOperazioneNuova.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoOperazioneNuova.FormattingEnabled = True
        Me.cmbTipoOperazioneNuova.Location = New System.Drawing.Point(95, 47)
        Me.cmbTipoOperazioneNuova.Name = "cmbTipoOperazioneNuova"
        Me.cmbTipoOperazioneNuova.Size = New System.Drawing.Size(121, 21)
        Me.cmbTipoOperazioneNuova.TabIndex = 46
        '
        'cmbTipoOperazioneCorrente
        '
        Me.cmbTipoOperazioneCorrente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoOperazioneCorrente.FormattingEnabled = True
        Me.cmbTipoOperazioneCorrente.Location = New System.Drawing.Point(95, 20)
        Me.cmbTipoOperazioneCorrente.Name = "cmbTipoOperazioneCorrente"
        Me.cmbTipoOperazioneCorrente.Size = New System.Drawing.Size(121, 21)
        Me.cmbTipoOperazioneCorrente.TabIndex = 45
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 44
        Me.Label5.Text = "Nuovo valore:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 28)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 13)
        Me.Label6.TabIndex = 43
        Me.Label6.Text = "Valore corrente:"
        '
        'gbSpesa
        '
        Me.gbSpesa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbSpesa.Controls.Add(Me.cmbTipoSpesaNuovo)
        Me.gbSpesa.Controls.Add(Me.cmbTipoSpesaCorrente)
        Me.gbSpesa.Controls.Add(Me.Label1)
        Me.gbSpesa.Controls.Add(Me.Label2)
        Me.gbSpesa.Location = New System.Drawing.Point(283, 412)
        Me.gbSpesa.Name = "gbSpesa"
        Me.gbSpesa.Size = New System.Drawing.Size(240, 75)
        Me.gbSpesa.TabIndex = 68
        Me.gbSpesa.TabStop = False
        Me.gbSpesa.Text = "Spesa:"
        '
        'cmbTipoSpesaNuovo
        '
        Me.cmbTipoSpesaNuovo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoSpesaNuovo.FormattingEnabled = True
        Me.cmbTipoSpesaNuovo.Location = New System.Drawing.Point(95, 47)
        Me.cmbTipoSpesaNuovo.Name = "cmbTipoSpesaNuovo"
        Me.cmbTipoSpesaNuovo.Size = New System.Drawing.Size(121, 21)
        Me.cmbTipoSpesaNuovo.TabIndex = 46
        '
        'cmbTipoSpesaCorrente
        '
        Me.cmbTipoSpesaCorrente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoSpesaCorrente.FormattingEnabled = True
        Me.cmbTipoSpesaCorrente.Location = New System.Drawing.Point(95, 20)
        Me.cmbTipoSpesaCorrente.Name = "cmbTipoSpesaCorrente"
        Me.cmbTipoSpesaCorrente.Size = New System.Drawing.Size(121, 21)
        Me.cmbTipoSpesaCorrente.TabIndex = 45
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 13)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "Nuovo valore:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "Valore corrente:"
        '
        'cmdEsegui
        '
        Me.cmdEsegui.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdEsegui.ImageOptions.Image = CType(resources.GetObject("cmdEsegui.ImageOptions.Image"), System.Drawing.Image)
        Me.cmdEsegui.Location = New System.Drawing.Point(9, 493)
        Me.cmdEsegui.Name = "cmdEsegui"
        Me.cmdEsegui.Size = New System.Drawing.Size(103, 29)
        Me.cmdEsegui.TabIndex = 69
        Me.cmdEsegui.Text = "Aggiorna"
        '
        'cmdEsci
        '
        Me.cmdEsci.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdEsci.ImageOptions.Image = CType(resources.GetObject("cmdEsci.ImageOptions.Image"), System.Drawing.Image)
        Me.cmdEsci.Location = New System.Drawing.Point(420, 493)
        Me.cmdEsci.Name = "cmdEsci"
        Me.cmdEsci.Size = New System.Drawing.Size(103, 29)
        Me.cmdEsci.TabIndex = 70
        Me.cmdEsci.Text = "Esci"
        '
        'frmAggiornamentoSpese
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(902, 542)
        Me.Controls.Add(Me.cmdEsci)
        Me.Controls.Add(Me.cmdEsegui)
        Me.Controls.Add(Me.gbSpesa)
        Me.Controls.Add(Me.grTipoOperazione)
        Me.Controls.Add(Me.optSblocca)
        Me.Controls.Add(Me.OptSpesa)
        Me.Controls.Add(Me.optTipoOperazione)
        Me.Controls.Add(Me.grSpeseD)
        Me.Controls.Add(Me.Pbar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAggiornamentoSpese"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Aggiornamento spese"
        CType(Me.grSpeseD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvSpeseD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grTipoOperazione.ResumeLayout(False)
        Me.grTipoOperazione.PerformLayout()
        Me.gbSpesa.ResumeLayout(False)
        Me.gbSpesa.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Pbar As System.Windows.Forms.ProgressBar
    Friend WithEvents grSpeseD As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvSpeseD As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents PIVAColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DATAEMISSIONEColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DISPOSITIVOColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NUMDOCUMENTOColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cfCittadinoColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DATAPAGAMENTOColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents flagpagamentoanticipatoCOlumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents flagOperazioneColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NTESTATA As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents AnomaliaColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents tipoSpesaColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ImportoColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ProtocolloColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents optTipoOperazione As System.Windows.Forms.RadioButton
    Friend WithEvents OptSpesa As System.Windows.Forms.RadioButton
    Friend WithEvents optSblocca As System.Windows.Forms.RadioButton
    Friend WithEvents grTipoOperazione As System.Windows.Forms.GroupBox
    Friend WithEvents cmbTipoOperazioneNuova As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTipoOperazioneCorrente As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents gbSpesa As System.Windows.Forms.GroupBox
    Friend WithEvents cmbTipoSpesaNuovo As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTipoSpesaCorrente As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdEsegui As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdEsci As DevExpress.XtraEditors.SimpleButton
End Class
End Namespace

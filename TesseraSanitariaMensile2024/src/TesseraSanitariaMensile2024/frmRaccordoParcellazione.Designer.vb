Namespace TesseraSanitariaMensile2024
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRaccordoParcellazione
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRaccordoParcellazione))
        Me.PBar = New System.Windows.Forms.ProgressBar()
        Me.cmdSalvaEsci = New DevExpress.XtraEditors.SimpleButton()
        Me.grSpese = New DevExpress.XtraGrid.GridControl()
        Me.gvSpeseD = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.CodiceColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DescrizioneColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.tipoSpesaColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cmbTipoSpesa = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.cmbTipo = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.lblElimina = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        CType(Me.grSpese, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvSpeseD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTipoSpesa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTipo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblElimina, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PBar
        '
        Me.PBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PBar.Location = New System.Drawing.Point(215, 491)
        Me.PBar.Name = "PBar"
        Me.PBar.Size = New System.Drawing.Size(759, 18)
        Me.PBar.TabIndex = 55
        '
        'cmdSalvaEsci
        '
        Me.cmdSalvaEsci.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSalvaEsci.ImageOptions.Image = CType(resources.GetObject("cmdSalvaEsci.ImageOptions.Image"), System.Drawing.Image)
        Me.cmdSalvaEsci.Location = New System.Drawing.Point(12, 472)
        Me.cmdSalvaEsci.Name = "cmdSalvaEsci"
        Me.cmdSalvaEsci.Size = New System.Drawing.Size(185, 45)
        Me.cmdSalvaEsci.TabIndex = 56
        Me.cmdSalvaEsci.Text = "Salva e esci"
        '
        'grSpese
        '
        Me.grSpese.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grSpese.Location = New System.Drawing.Point(18, 12)
        Me.grSpese.MainView = Me.gvSpeseD
        Me.grSpese.Name = "grSpese"
        Me.grSpese.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1, Me.cmbTipoSpesa, Me.cmbTipo, Me.lblElimina})
        Me.grSpese.Size = New System.Drawing.Size(956, 454)
        Me.grSpese.TabIndex = 65
        Me.grSpese.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvSpeseD})
        '
        'gvSpeseD
        '
        Me.gvSpeseD.ActiveFilterEnabled = False
        Me.gvSpeseD.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.CodiceColumn, Me.DescrizioneColumn, Me.tipoSpesaColumn})
        Me.gvSpeseD.GridControl = Me.grSpese
        Me.gvSpeseD.Name = "gvSpeseD"
        Me.gvSpeseD.OptionsBehavior.ImmediateUpdateRowPosition = False
        Me.gvSpeseD.OptionsSelection.MultiSelect = True
        Me.gvSpeseD.OptionsView.ShowGroupPanel = False
        Me.gvSpeseD.OptionsView.ShowIndicator = False
        '
        'CodiceColumn
        '
        Me.CodiceColumn.AppearanceCell.Options.UseTextOptions = True
        Me.CodiceColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CodiceColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.CodiceColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.CodiceColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CodiceColumn.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.CodiceColumn.Caption = "Codice"
        Me.CodiceColumn.FieldName = "Codice"
        Me.CodiceColumn.Name = "CodiceColumn"
        Me.CodiceColumn.OptionsColumn.AllowEdit = False
        Me.CodiceColumn.Visible = True
        Me.CodiceColumn.VisibleIndex = 0
        Me.CodiceColumn.Width = 147
        '
        'DescrizioneColumn
        '
        Me.DescrizioneColumn.AppearanceCell.Options.UseTextOptions = True
        Me.DescrizioneColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.DescrizioneColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.DescrizioneColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.DescrizioneColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.DescrizioneColumn.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.DescrizioneColumn.Caption = "Descrizione"
        Me.DescrizioneColumn.FieldName = "Descrizione"
        Me.DescrizioneColumn.Name = "DescrizioneColumn"
        Me.DescrizioneColumn.OptionsColumn.AllowEdit = False
        Me.DescrizioneColumn.Visible = True
        Me.DescrizioneColumn.VisibleIndex = 1
        Me.DescrizioneColumn.Width = 294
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
        Me.tipoSpesaColumn.ColumnEdit = Me.cmbTipoSpesa
        Me.tipoSpesaColumn.FieldName = "tipoSpesa"
        Me.tipoSpesaColumn.Name = "tipoSpesaColumn"
        Me.tipoSpesaColumn.OptionsColumn.AllowMove = False
        Me.tipoSpesaColumn.Visible = True
        Me.tipoSpesaColumn.VisibleIndex = 2
        Me.tipoSpesaColumn.Width = 319
        '
        'cmbTipoSpesa
        '
        Me.cmbTipoSpesa.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbTipoSpesa.Name = "cmbTipoSpesa"
        Me.cmbTipoSpesa.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'cmbTipo
        '
        Me.cmbTipo.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'lblElimina
        '
        Me.lblElimina.AutoHeight = False
        Me.lblElimina.Name = "lblElimina"
        Me.lblElimina.SingleClick = True
        '
        'frmRaccordoParcellazione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(986, 521)
        Me.Controls.Add(Me.grSpese)
        Me.Controls.Add(Me.cmdSalvaEsci)
        Me.Controls.Add(Me.PBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRaccordoParcellazione"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Elenco prestazioni"
        CType(Me.grSpese, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvSpeseD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTipoSpesa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTipo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblElimina, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdSalvaEsci As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PBar As System.Windows.Forms.ProgressBar
    Friend WithEvents grSpese As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvSpeseD As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents CodiceColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DescrizioneColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents tipoSpesaColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cmbTipoSpesa As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents cmbTipo As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents lblElimina As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
End Class
End Namespace

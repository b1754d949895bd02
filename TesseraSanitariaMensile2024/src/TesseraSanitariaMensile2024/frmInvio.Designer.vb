Namespace TesseraSanitariaMensile2024
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvio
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
        Me.grSpese = New DevExpress.XtraGrid.GridControl()
        Me.gvSpese = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.DATAEMISSIONEColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NUMDOCUMENTOColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DATAPAGAMENTOColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.flagOperazioneColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cfCittadinoColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.AnomaliaColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cmdInvia = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdEsci = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.grSpese, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvSpese, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grSpese
        '
        Me.grSpese.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grSpese.Location = New System.Drawing.Point(9, 12)
        Me.grSpese.MainView = Me.gvSpese
        Me.grSpese.Name = "grSpese"
        Me.grSpese.Size = New System.Drawing.Size(781, 420)
        Me.grSpese.TabIndex = 0
        Me.grSpese.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvSpese})
        '
        'gvSpese
        '
        Me.gvSpese.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.DATAEMISSIONEColumn, Me.NUMDOCUMENTOColumn, Me.DATAPAGAMENTOColumn, Me.flagOperazioneColumn, Me.cfCittadinoColumn, Me.AnomaliaColumn})
        Me.gvSpese.GridControl = Me.grSpese
        Me.gvSpese.Name = "gvSpese"
        Me.gvSpese.OptionsSelection.MultiSelect = True
        Me.gvSpese.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.gvSpese.OptionsView.ShowGroupPanel = False
        '
        'DATAEMISSIONEColumn
        '
        Me.DATAEMISSIONEColumn.Caption = "Data"
        Me.DATAEMISSIONEColumn.DisplayFormat.FormatString = "d"
        Me.DATAEMISSIONEColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DATAEMISSIONEColumn.FieldName = "DATAEMISSIONE"
        Me.DATAEMISSIONEColumn.Name = "DATAEMISSIONEColumn"
        Me.DATAEMISSIONEColumn.OptionsColumn.AllowEdit = False
        Me.DATAEMISSIONEColumn.Visible = True
        Me.DATAEMISSIONEColumn.VisibleIndex = 1
        Me.DATAEMISSIONEColumn.Width = 90
        '
        'NUMDOCUMENTOColumn
        '
        Me.NUMDOCUMENTOColumn.Caption = "Nr.Documento"
        Me.NUMDOCUMENTOColumn.FieldName = "NUMDOCUMENTO"
        Me.NUMDOCUMENTOColumn.Name = "NUMDOCUMENTOColumn"
        Me.NUMDOCUMENTOColumn.OptionsColumn.AllowEdit = False
        Me.NUMDOCUMENTOColumn.Visible = True
        Me.NUMDOCUMENTOColumn.VisibleIndex = 2
        Me.NUMDOCUMENTOColumn.Width = 110
        '
        'DATAPAGAMENTOColumn
        '
        Me.DATAPAGAMENTOColumn.Caption = "Data pagamento"
        Me.DATAPAGAMENTOColumn.DisplayFormat.FormatString = "d"
        Me.DATAPAGAMENTOColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DATAPAGAMENTOColumn.FieldName = "DATAPAGAMENTO"
        Me.DATAPAGAMENTOColumn.Name = "DATAPAGAMENTOColumn"
        Me.DATAPAGAMENTOColumn.OptionsColumn.AllowEdit = False
        Me.DATAPAGAMENTOColumn.Visible = True
        Me.DATAPAGAMENTOColumn.VisibleIndex = 3
        Me.DATAPAGAMENTOColumn.Width = 100
        '
        'flagOperazioneColumn
        '
        Me.flagOperazioneColumn.Caption = "Operazione"
        Me.flagOperazioneColumn.FieldName = "flagOperazione"
        Me.flagOperazioneColumn.Name = "flagOperazioneColumn"
        Me.flagOperazioneColumn.OptionsColumn.AllowEdit = False
        Me.flagOperazioneColumn.Visible = True
        Me.flagOperazioneColumn.VisibleIndex = 4
        Me.flagOperazioneColumn.Width = 70
        '
        'cfCittadinoColumn
        '
        Me.cfCittadinoColumn.Caption = "Codice fiscale"
        Me.cfCittadinoColumn.FieldName = "cfCittadino"
        Me.cfCittadinoColumn.Name = "cfCittadinoColumn"
        Me.cfCittadinoColumn.OptionsColumn.AllowEdit = False
        Me.cfCittadinoColumn.Visible = True
        Me.cfCittadinoColumn.VisibleIndex = 5
        Me.cfCittadinoColumn.Width = 140
        '
        'AnomaliaColumn
        '
        Me.AnomaliaColumn.Caption = "Anomalia"
        Me.AnomaliaColumn.FieldName = "Anomalia"
        Me.AnomaliaColumn.Name = "AnomaliaColumn"
        Me.AnomaliaColumn.OptionsColumn.AllowEdit = False
        Me.AnomaliaColumn.Visible = True
        Me.AnomaliaColumn.VisibleIndex = 6
        Me.AnomaliaColumn.Width = 220
        '
        'cmdInvia
        '
        Me.cmdInvia.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdInvia.Location = New System.Drawing.Point(9, 440)
        Me.cmdInvia.Name = "cmdInvia"
        Me.cmdInvia.Size = New System.Drawing.Size(103, 29)
        Me.cmdInvia.TabIndex = 1
        Me.cmdInvia.Text = "Invia"
        '
        'cmdEsci
        '
        Me.cmdEsci.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEsci.Location = New System.Drawing.Point(687, 440)
        Me.cmdEsci.Name = "cmdEsci"
        Me.cmdEsci.Size = New System.Drawing.Size(103, 29)
        Me.cmdEsci.TabIndex = 2
        Me.cmdEsci.Text = "Esci"
        '
        'frmInvio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(799, 478)
        Me.Controls.Add(Me.cmdEsci)
        Me.Controls.Add(Me.cmdInvia)
        Me.Controls.Add(Me.grSpese)
        Me.Name = "frmInvio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Invio documenti al Sistema TS"
        CType(Me.grSpese, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvSpese, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grSpese As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvSpese As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents DATAEMISSIONEColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NUMDOCUMENTOColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DATAPAGAMENTOColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents flagOperazioneColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cfCittadinoColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents AnomaliaColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cmdInvia As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdEsci As DevExpress.XtraEditors.SimpleButton
End Class
End Namespace

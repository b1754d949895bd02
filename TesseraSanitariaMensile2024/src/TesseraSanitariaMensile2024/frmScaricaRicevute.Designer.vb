Namespace TesseraSanitariaMensile2024
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScaricaRicevute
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
        Me.grRicevute = New DevExpress.XtraGrid.GridControl()
        Me.gvRicevute = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PROTOCOLLOColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DATAColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ESITOColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.INVIATIColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ACCOLTIColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SCARTATIColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grErrori = New DevExpress.XtraGrid.GridControl()
        Me.gvErrori = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PROTOCOLLOErroreColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CODICEColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DESCRIZIONEColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cmdPreleva = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdEsci = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.grRicevute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvRicevute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grErrori, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvErrori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grRicevute
        '
        Me.grRicevute.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grRicevute.Location = New System.Drawing.Point(9, 12)
        Me.grRicevute.MainView = Me.gvRicevute
        Me.grRicevute.Name = "grRicevute"
        Me.grRicevute.Size = New System.Drawing.Size(781, 200)
        Me.grRicevute.TabIndex = 0
        Me.grRicevute.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvRicevute})
        '
        'gvRicevute
        '
        Me.gvRicevute.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.PROTOCOLLOColumn, Me.DATAColumn, Me.ESITOColumn, Me.INVIATIColumn, Me.ACCOLTIColumn, Me.SCARTATIColumn})
        Me.gvRicevute.GridControl = Me.grRicevute
        Me.gvRicevute.Name = "gvRicevute"
        Me.gvRicevute.OptionsView.ShowGroupPanel = False
        '
        'PROTOCOLLOColumn
        '
        Me.PROTOCOLLOColumn.Caption = "Protocollo"
        Me.PROTOCOLLOColumn.FieldName = "PROTOCOLLO"
        Me.PROTOCOLLOColumn.Name = "PROTOCOLLOColumn"
        Me.PROTOCOLLOColumn.OptionsColumn.AllowEdit = False
        Me.PROTOCOLLOColumn.Visible = True
        Me.PROTOCOLLOColumn.VisibleIndex = 0
        Me.PROTOCOLLOColumn.Width = 140
        '
        'DATAColumn
        '
        Me.DATAColumn.Caption = "Data accoglienza"
        Me.DATAColumn.FieldName = "DATA"
        Me.DATAColumn.Name = "DATAColumn"
        Me.DATAColumn.OptionsColumn.AllowEdit = False
        Me.DATAColumn.Visible = True
        Me.DATAColumn.VisibleIndex = 1
        Me.DATAColumn.Width = 130
        '
        'ESITOColumn
        '
        Me.ESITOColumn.Caption = "Esito"
        Me.ESITOColumn.FieldName = "ESITO"
        Me.ESITOColumn.Name = "ESITOColumn"
        Me.ESITOColumn.OptionsColumn.AllowEdit = False
        Me.ESITOColumn.Visible = True
        Me.ESITOColumn.VisibleIndex = 2
        Me.ESITOColumn.Width = 320
        '
        'INVIATIColumn
        '
        Me.INVIATIColumn.Caption = "Inviati"
        Me.INVIATIColumn.FieldName = "INVIATI"
        Me.INVIATIColumn.Name = "INVIATIColumn"
        Me.INVIATIColumn.OptionsColumn.AllowEdit = False
        Me.INVIATIColumn.Visible = True
        Me.INVIATIColumn.VisibleIndex = 3
        Me.INVIATIColumn.Width = 60
        '
        'ACCOLTIColumn
        '
        Me.ACCOLTIColumn.Caption = "Accolti"
        Me.ACCOLTIColumn.FieldName = "ACCOLTI"
        Me.ACCOLTIColumn.Name = "ACCOLTIColumn"
        Me.ACCOLTIColumn.OptionsColumn.AllowEdit = False
        Me.ACCOLTIColumn.Visible = True
        Me.ACCOLTIColumn.VisibleIndex = 4
        Me.ACCOLTIColumn.Width = 60
        '
        'SCARTATIColumn
        '
        Me.SCARTATIColumn.Caption = "Scartati"
        Me.SCARTATIColumn.FieldName = "SCARTATI"
        Me.SCARTATIColumn.Name = "SCARTATIColumn"
        Me.SCARTATIColumn.OptionsColumn.AllowEdit = False
        Me.SCARTATIColumn.Visible = True
        Me.SCARTATIColumn.VisibleIndex = 5
        Me.SCARTATIColumn.Width = 60
        '
        'grErrori
        '
        Me.grErrori.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grErrori.Location = New System.Drawing.Point(9, 220)
        Me.grErrori.MainView = Me.gvErrori
        Me.grErrori.Name = "grErrori"
        Me.grErrori.Size = New System.Drawing.Size(781, 212)
        Me.grErrori.TabIndex = 1
        Me.grErrori.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvErrori})
        '
        'gvErrori
        '
        Me.gvErrori.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.PROTOCOLLOErroreColumn, Me.CODICEColumn, Me.DESCRIZIONEColumn})
        Me.gvErrori.GridControl = Me.grErrori
        Me.gvErrori.Name = "gvErrori"
        Me.gvErrori.OptionsView.ShowGroupPanel = False
        '
        'PROTOCOLLOErroreColumn
        '
        Me.PROTOCOLLOErroreColumn.Caption = "Protocollo"
        Me.PROTOCOLLOErroreColumn.FieldName = "PROTOCOLLO"
        Me.PROTOCOLLOErroreColumn.Name = "PROTOCOLLOErroreColumn"
        Me.PROTOCOLLOErroreColumn.OptionsColumn.AllowEdit = False
        Me.PROTOCOLLOErroreColumn.Visible = True
        Me.PROTOCOLLOErroreColumn.VisibleIndex = 0
        Me.PROTOCOLLOErroreColumn.Width = 140
        '
        'CODICEColumn
        '
        Me.CODICEColumn.Caption = "Codice"
        Me.CODICEColumn.FieldName = "CODICE"
        Me.CODICEColumn.Name = "CODICEColumn"
        Me.CODICEColumn.OptionsColumn.AllowEdit = False
        Me.CODICEColumn.Visible = True
        Me.CODICEColumn.VisibleIndex = 1
        Me.CODICEColumn.Width = 60
        '
        'DESCRIZIONEColumn
        '
        Me.DESCRIZIONEColumn.Caption = "Descrizione"
        Me.DESCRIZIONEColumn.FieldName = "DESCRIZIONE"
        Me.DESCRIZIONEColumn.Name = "DESCRIZIONEColumn"
        Me.DESCRIZIONEColumn.OptionsColumn.AllowEdit = False
        Me.DESCRIZIONEColumn.Visible = True
        Me.DESCRIZIONEColumn.VisibleIndex = 2
        Me.DESCRIZIONEColumn.Width = 570
        '
        'cmdPreleva
        '
        Me.cmdPreleva.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdPreleva.Location = New System.Drawing.Point(9, 440)
        Me.cmdPreleva.Name = "cmdPreleva"
        Me.cmdPreleva.Size = New System.Drawing.Size(103, 29)
        Me.cmdPreleva.TabIndex = 2
        Me.cmdPreleva.Text = "Preleva"
        '
        'cmdEsci
        '
        Me.cmdEsci.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEsci.Location = New System.Drawing.Point(687, 440)
        Me.cmdEsci.Name = "cmdEsci"
        Me.cmdEsci.Size = New System.Drawing.Size(103, 29)
        Me.cmdEsci.TabIndex = 3
        Me.cmdEsci.Text = "Esci"
        '
        'frmScaricaRicevute
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(799, 478)
        Me.Controls.Add(Me.cmdEsci)
        Me.Controls.Add(Me.cmdPreleva)
        Me.Controls.Add(Me.grErrori)
        Me.Controls.Add(Me.grRicevute)
        Me.Name = "frmScaricaRicevute"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preleva ricevute dal Sistema TS"
        CType(Me.grRicevute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvRicevute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grErrori, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvErrori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grRicevute As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvRicevute As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents PROTOCOLLOColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DATAColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ESITOColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents INVIATIColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ACCOLTIColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SCARTATIColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents grErrori As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvErrori As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents PROTOCOLLOErroreColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CODICEColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DESCRIZIONEColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cmdPreleva As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdEsci As DevExpress.XtraEditors.SimpleButton
End Class
End Namespace

Namespace TesseraSanitariaMensile2024
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmElencoFattureParcellazione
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
        Me.PBar = New System.Windows.Forms.ProgressBar()
        Me.grFatture = New DevExpress.XtraGrid.GridControl()
        Me.gvFatture = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.NUMEROColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DATAColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DATAPAGAMENTOColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLIENTEColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CFCLIENTEColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TOTALEColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cmdImporta = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdRaccordo = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdEsci = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.grFatture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvFatture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PBar
        '
        Me.PBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PBar.Location = New System.Drawing.Point(9, 468)
        Me.PBar.Name = "PBar"
        Me.PBar.Size = New System.Drawing.Size(781, 10)
        Me.PBar.TabIndex = 60
        Me.PBar.Visible = False
        '
        'grFatture
        '
        Me.grFatture.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grFatture.Location = New System.Drawing.Point(9, 12)
        Me.grFatture.MainView = Me.gvFatture
        Me.grFatture.Name = "grFatture"
        Me.grFatture.Size = New System.Drawing.Size(781, 450)
        Me.grFatture.TabIndex = 63
        Me.grFatture.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvFatture})
        '
        'gvFatture
        '
        Me.gvFatture.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.NUMEROColumn, Me.DATAColumn, Me.DATAPAGAMENTOColumn, Me.CLIENTEColumn, Me.CFCLIENTEColumn, Me.TOTALEColumn})
        Me.gvFatture.GridControl = Me.grFatture
        Me.gvFatture.Name = "gvFatture"
        Me.gvFatture.OptionsSelection.MultiSelect = True
        Me.gvFatture.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.gvFatture.OptionsView.ShowGroupPanel = False
        '
        'NUMEROColumn
        '
        Me.NUMEROColumn.Caption = "Nr.Documento"
        Me.NUMEROColumn.FieldName = "NUMERO"
        Me.NUMEROColumn.Name = "NUMEROColumn"
        Me.NUMEROColumn.OptionsColumn.AllowEdit = False
        Me.NUMEROColumn.Visible = True
        Me.NUMEROColumn.VisibleIndex = 1
        Me.NUMEROColumn.Width = 90
        '
        'DATAColumn
        '
        Me.DATAColumn.Caption = "Data"
        Me.DATAColumn.DisplayFormat.FormatString = "d"
        Me.DATAColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DATAColumn.FieldName = "DATA"
        Me.DATAColumn.Name = "DATAColumn"
        Me.DATAColumn.OptionsColumn.AllowEdit = False
        Me.DATAColumn.Visible = True
        Me.DATAColumn.VisibleIndex = 2
        Me.DATAColumn.Width = 90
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
        'CLIENTEColumn
        '
        Me.CLIENTEColumn.Caption = "Cliente"
        Me.CLIENTEColumn.FieldName = "CLIENTE"
        Me.CLIENTEColumn.Name = "CLIENTEColumn"
        Me.CLIENTEColumn.OptionsColumn.AllowEdit = False
        Me.CLIENTEColumn.Visible = True
        Me.CLIENTEColumn.VisibleIndex = 4
        Me.CLIENTEColumn.Width = 200
        '
        'CFCLIENTEColumn
        '
        Me.CFCLIENTEColumn.Caption = "Codice fiscale"
        Me.CFCLIENTEColumn.FieldName = "CFCLIENTE"
        Me.CFCLIENTEColumn.Name = "CFCLIENTEColumn"
        Me.CFCLIENTEColumn.OptionsColumn.AllowEdit = False
        Me.CFCLIENTEColumn.Visible = True
        Me.CFCLIENTEColumn.VisibleIndex = 5
        Me.CFCLIENTEColumn.Width = 150
        '
        'TOTALEColumn
        '
        Me.TOTALEColumn.Caption = "Importo"
        Me.TOTALEColumn.DisplayFormat.FormatString = "n2"
        Me.TOTALEColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TOTALEColumn.FieldName = "TOTALE"
        Me.TOTALEColumn.Name = "TOTALEColumn"
        Me.TOTALEColumn.OptionsColumn.AllowEdit = False
        Me.TOTALEColumn.Visible = True
        Me.TOTALEColumn.VisibleIndex = 6
        Me.TOTALEColumn.Width = 90
        '
        'cmdImporta
        '
        Me.cmdImporta.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdImporta.Location = New System.Drawing.Point(9, 484)
        Me.cmdImporta.Name = "cmdImporta"
        Me.cmdImporta.Size = New System.Drawing.Size(140, 29)
        Me.cmdImporta.TabIndex = 69
        Me.cmdImporta.Text = "Importa selezionate"
        '
        'cmdRaccordo
        '
        Me.cmdRaccordo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdRaccordo.Location = New System.Drawing.Point(155, 484)
        Me.cmdRaccordo.Name = "cmdRaccordo"
        Me.cmdRaccordo.Size = New System.Drawing.Size(140, 29)
        Me.cmdRaccordo.TabIndex = 70
        Me.cmdRaccordo.Text = "Raccordo prestazioni"
        '
        'cmdEsci
        '
        Me.cmdEsci.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEsci.Location = New System.Drawing.Point(687, 484)
        Me.cmdEsci.Name = "cmdEsci"
        Me.cmdEsci.Size = New System.Drawing.Size(103, 29)
        Me.cmdEsci.TabIndex = 71
        Me.cmdEsci.Text = "Esci"
        '
        'frmElencoFattureParcellazione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(802, 522)
        Me.Controls.Add(Me.cmdEsci)
        Me.Controls.Add(Me.cmdRaccordo)
        Me.Controls.Add(Me.cmdImporta)
        Me.Controls.Add(Me.grFatture)
        Me.Controls.Add(Me.PBar)
        Me.Name = "frmElencoFattureParcellazione"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importa da Mondo Abaco Parcellazione"
        CType(Me.grFatture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvFatture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PBar As System.Windows.Forms.ProgressBar
    Friend WithEvents grFatture As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvFatture As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents NUMEROColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DATAColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DATAPAGAMENTOColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLIENTEColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CFCLIENTEColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TOTALEColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cmdImporta As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdRaccordo As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdEsci As DevExpress.XtraEditors.SimpleButton
End Class
End Namespace

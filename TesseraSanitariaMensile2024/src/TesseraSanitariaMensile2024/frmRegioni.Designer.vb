Namespace TesseraSanitariaMensile2024
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegioni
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRegioni))
        Me.grSpese = New DevExpress.XtraGrid.GridControl()
        Me.gvSpese = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.CodiceColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RegioneColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemTaglia = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.RepositoryItemColore = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        CType(Me.grSpese, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvSpese, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTaglia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemColore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grSpese
        '
        Me.grSpese.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grSpese.EmbeddedNavigator.Buttons.[Append].Visible = False
        Me.grSpese.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.grSpese.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.grSpese.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.grSpese.EmbeddedNavigator.Buttons.Remove.Visible = False
        GridLevelNode1.RelationName = "Level1"
        Me.grSpese.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        Me.grSpese.Location = New System.Drawing.Point(12, 12)
        Me.grSpese.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.grSpese.MainView = Me.gvSpese
        Me.grSpese.Name = "grSpese"
        Me.grSpese.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTaglia, Me.RepositoryItemColore})
        Me.grSpese.Size = New System.Drawing.Size(409, 263)
        Me.grSpese.TabIndex = 27
        Me.grSpese.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvSpese})
        '
        'gvSpese
        '
        Me.gvSpese.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.CodiceColumn, Me.RegioneColumn})
        Me.gvSpese.GridControl = Me.grSpese
        Me.gvSpese.GroupPanelText = "Trascina qui il titolo di una colonna per raggruppare"
        Me.gvSpese.Name = "gvSpese"
        Me.gvSpese.OptionsView.ShowGroupPanel = False
        Me.gvSpese.OptionsView.ShowIndicator = False
        '
        'CodiceColumn
        '
        Me.CodiceColumn.Caption = "Codice"
        Me.CodiceColumn.FieldName = "CODICE"
        Me.CodiceColumn.Name = "CodiceColumn"
        Me.CodiceColumn.OptionsColumn.AllowEdit = False
        Me.CodiceColumn.Visible = True
        Me.CodiceColumn.VisibleIndex = 0
        '
        'RegioneColumn
        '
        Me.RegioneColumn.Caption = "Regione"
        Me.RegioneColumn.FieldName = "REGIONE"
        Me.RegioneColumn.Name = "RegioneColumn"
        Me.RegioneColumn.OptionsColumn.AllowEdit = False
        Me.RegioneColumn.Visible = True
        Me.RegioneColumn.VisibleIndex = 1
        '
        'RepositoryItemTaglia
        '
        Me.RepositoryItemTaglia.AutoHeight = False
        Me.RepositoryItemTaglia.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemTaglia.Name = "RepositoryItemTaglia"
        '
        'RepositoryItemColore
        '
        Me.RepositoryItemColore.AutoHeight = False
        Me.RepositoryItemColore.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemColore.Name = "RepositoryItemColore"
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.Location = New System.Drawing.Point(12, 282)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 35)
        Me.cmdOk.TabIndex = 28
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'cmdAnnulla
        '
        Me.cmdAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAnnulla.Location = New System.Drawing.Point(346, 282)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Size = New System.Drawing.Size(75, 35)
        Me.cmdAnnulla.TabIndex = 29
        Me.cmdAnnulla.Text = "Annulla"
        Me.cmdAnnulla.UseVisualStyleBackColor = True
        '
        'frmRegioni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(433, 329)
        Me.Controls.Add(Me.cmdAnnulla)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.grSpese)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRegioni"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Elenco regioni"
        CType(Me.grSpese, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvSpese, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTaglia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemColore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grSpese As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvSpese As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents CodiceColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemTaglia As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemColore As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RegioneColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
End Class
End Namespace

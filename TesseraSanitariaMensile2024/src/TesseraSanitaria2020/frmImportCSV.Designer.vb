Namespace TesseraSanitariaMensile2024
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportCSV
    Inherits System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportCSV))
        Me.chkIntestazioni = New Janus.Windows.EditControls.UICheckBox()
        Me.cmdGeneraFileEsempio = New Janus.Windows.EditControls.UIButton()
        Me.cmdImporta = New Janus.Windows.EditControls.UIButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.lblStato = New System.Windows.Forms.Label()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialogCSV = New System.Windows.Forms.FolderBrowserDialog()
        Me.Pbar = New System.Windows.Forms.ProgressBar()
        Me.chkSovSpese = New Janus.Windows.EditControls.UICheckBox()
        Me.OfficeFormAdorner1 = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        CType(Me.OfficeFormAdorner1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkIntestazioni
        '
        Me.chkIntestazioni.Checked = True
        Me.chkIntestazioni.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIntestazioni.Location = New System.Drawing.Point(367, 207)
        Me.chkIntestazioni.Name = "chkIntestazioni"
        Me.chkIntestazioni.Size = New System.Drawing.Size(188, 23)
        Me.chkIntestazioni.TabIndex = 36
        Me.chkIntestazioni.Text = "Escludi prima riga (Titoli colonne)"
        Me.chkIntestazioni.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'cmdGeneraFileEsempio
        '
        Me.cmdGeneraFileEsempio.Location = New System.Drawing.Point(12, 236)
        Me.cmdGeneraFileEsempio.Name = "cmdGeneraFileEsempio"
        Me.cmdGeneraFileEsempio.Size = New System.Drawing.Size(129, 36)
        Me.cmdGeneraFileEsempio.TabIndex = 37
        Me.cmdGeneraFileEsempio.Text = "&Genera file di esempio"
        Me.cmdGeneraFileEsempio.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'cmdImporta
        '
        Me.cmdImporta.Location = New System.Drawing.Point(367, 236)
        Me.cmdImporta.Name = "cmdImporta"
        Me.cmdImporta.Size = New System.Drawing.Size(129, 36)
        Me.cmdImporta.TabIndex = 35
        Me.cmdImporta.Text = "&Importa"
        Me.cmdImporta.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(532, 34)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Il file da importare deve avere estensione .CSV e i campi devono essere delimitat" &
    "i dal punto e virgola (;) e devono poi rispettare la sequenza e il numero di cam" &
    "pi indicati negli esempi."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(554, 143)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(12, 198)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(79, 13)
        Me.LinkLabel1.TabIndex = 38
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Manuale online"
        '
        'lblStato
        '
        Me.lblStato.AutoSize = True
        Me.lblStato.Location = New System.Drawing.Point(158, 258)
        Me.lblStato.Name = "lblStato"
        Me.lblStato.Size = New System.Drawing.Size(35, 13)
        Me.lblStato.TabIndex = 40
        Me.lblStato.Text = "Stato:"
        Me.lblStato.Visible = False
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.Filter = "File csv|*.csv"
        '
        'Pbar
        '
        Me.Pbar.Location = New System.Drawing.Point(12, 280)
        Me.Pbar.Maximum = 10000
        Me.Pbar.Name = "Pbar"
        Me.Pbar.Size = New System.Drawing.Size(543, 19)
        Me.Pbar.TabIndex = 42
        Me.Pbar.Visible = False
        '
        'chkSovSpese
        '
        Me.chkSovSpese.Location = New System.Drawing.Point(367, 178)
        Me.chkSovSpese.Name = "chkSovSpese"
        Me.chkSovSpese.Size = New System.Drawing.Size(188, 23)
        Me.chkSovSpese.TabIndex = 43
        Me.chkSovSpese.Text = "Sovrascrivi spese esistenti"
        Me.chkSovSpese.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'OfficeFormAdorner1
        '
        Me.OfficeFormAdorner1.Form = Me
        '
        'frmImportCSV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(580, 312)
        Me.Controls.Add(Me.chkSovSpese)
        Me.Controls.Add(Me.Pbar)
        Me.Controls.Add(Me.lblStato)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.chkIntestazioni)
        Me.Controls.Add(Me.cmdGeneraFileEsempio)
        Me.Controls.Add(Me.cmdImporta)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmImportCSV"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import documenti da file .CSV"
        CType(Me.OfficeFormAdorner1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkIntestazioni As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents cmdGeneraFileEsempio As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdImporta As Janus.Windows.EditControls.UIButton
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents lblStato As Label
    Friend WithEvents OpenFileDialog As OpenFileDialog
    Friend WithEvents FolderBrowserDialogCSV As FolderBrowserDialog
    Friend WithEvents Pbar As ProgressBar
    Friend WithEvents chkSovSpese As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents OfficeFormAdorner1 As Janus.Windows.Ribbon.OfficeFormAdorner
End Class
End Namespace

Namespace TesseraSanitariaMensile2024
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportIniziale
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportIniziale))
        Me.OfficeFormAdorner1 = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.cmdImportCSV = New Janus.Windows.EditControls.UIButton()
        Me.smallImageListStandard = New System.Windows.Forms.ImageList(Me.components)
        Me.cmbImportMAP = New Janus.Windows.EditControls.UIButton()
        Me.cmbImportMAA = New Janus.Windows.EditControls.UIButton()
        Me.cmbImportMAG = New Janus.Windows.EditControls.UIButton()
        Me.cmdInviaEsterno = New Janus.Windows.EditControls.UIButton()
        CType(Me.OfficeFormAdorner1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OfficeFormAdorner1
        '
        Me.OfficeFormAdorner1.Form = Me
        '
        'cmdImportCSV
        '
        Me.cmdImportCSV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdImportCSV.ImageIndex = 22
        Me.cmdImportCSV.ImageList = Me.smallImageListStandard
        Me.cmdImportCSV.Location = New System.Drawing.Point(12, 12)
        Me.cmdImportCSV.Name = "cmdImportCSV"
        Me.cmdImportCSV.Size = New System.Drawing.Size(261, 29)
        Me.cmdImportCSV.TabIndex = 11
        Me.cmdImportCSV.Text = "Importa da file &csv (Excel)"
        Me.cmdImportCSV.ToolTipText = "Importa da file csv (Excel)"
        Me.cmdImportCSV.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'smallImageListStandard
        '
        Me.smallImageListStandard.ImageStream = CType(resources.GetObject("smallImageListStandard.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.smallImageListStandard.TransparentColor = System.Drawing.Color.Transparent
        Me.smallImageListStandard.Images.SetKeyName(0, "save.ico")
        Me.smallImageListStandard.Images.SetKeyName(1, "undo.ico")
        Me.smallImageListStandard.Images.SetKeyName(2, "delete.ico")
        Me.smallImageListStandard.Images.SetKeyName(3, "print.ico")
        Me.smallImageListStandard.Images.SetKeyName(4, "exit.ico")
        Me.smallImageListStandard.Images.SetKeyName(5, "filter.ico")
        Me.smallImageListStandard.Images.SetKeyName(6, "grid row insert.ico")
        Me.smallImageListStandard.Images.SetKeyName(7, "edit.ico")
        Me.smallImageListStandard.Images.SetKeyName(8, "eu1.jpg")
        Me.smallImageListStandard.Images.SetKeyName(9, "cambia_Modello.jpg")
        Me.smallImageListStandard.Images.SetKeyName(10, "grid row delete-2.ico")
        Me.smallImageListStandard.Images.SetKeyName(11, "db previous.ico")
        Me.smallImageListStandard.Images.SetKeyName(12, "invio.jpg")
        Me.smallImageListStandard.Images.SetKeyName(13, "zoom-2.ico")
        Me.smallImageListStandard.Images.SetKeyName(14, "clear.ico")
        Me.smallImageListStandard.Images.SetKeyName(15, "options.ico")
        Me.smallImageListStandard.Images.SetKeyName(16, "pen tool.ico")
        Me.smallImageListStandard.Images.SetKeyName(17, "email3.ico")
        Me.smallImageListStandard.Images.SetKeyName(18, "email2.ico")
        Me.smallImageListStandard.Images.SetKeyName(19, "Jalvevio4.ico")
        Me.smallImageListStandard.Images.SetKeyName(20, "parcellazione.ico")
        Me.smallImageListStandard.Images.SetKeyName(21, "fatturazione.ico")
        Me.smallImageListStandard.Images.SetKeyName(22, "doc excel.ico")
        Me.smallImageListStandard.Images.SetKeyName(23, "save as html.ico")
        Me.smallImageListStandard.Images.SetKeyName(24, "play.ico")
        '
        'cmbImportMAP
        '
        Me.cmbImportMAP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbImportMAP.ImageIndex = 20
        Me.cmbImportMAP.ImageList = Me.smallImageListStandard
        Me.cmbImportMAP.Location = New System.Drawing.Point(12, 55)
        Me.cmbImportMAP.Name = "cmbImportMAP"
        Me.cmbImportMAP.Size = New System.Drawing.Size(261, 29)
        Me.cmbImportMAP.TabIndex = 13
        Me.cmbImportMAP.Text = "Im&porta da Mondo Jalvevio Parcellazione"
        Me.cmbImportMAP.ToolTipText = "Importa da Mondo Jalvevio Parcellazione"
        Me.cmbImportMAP.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cmbImportMAA
        '
        Me.cmbImportMAA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbImportMAA.ImageIndex = 19
        Me.cmbImportMAA.ImageList = Me.smallImageListStandard
        Me.cmbImportMAA.Location = New System.Drawing.Point(12, 145)
        Me.cmbImportMAA.Name = "cmbImportMAA"
        Me.cmbImportMAA.Size = New System.Drawing.Size(261, 29)
        Me.cmbImportMAA.TabIndex = 16
        Me.cmbImportMAA.Text = "Import&a da Jalvevio Enterprise"
        Me.cmbImportMAA.ToolTipText = "Importa da Jalvevio Enterprise"
        Me.cmbImportMAA.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cmbImportMAG
        '
        Me.cmbImportMAG.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbImportMAG.ImageIndex = 21
        Me.cmbImportMAG.ImageList = Me.smallImageListStandard
        Me.cmbImportMAG.Location = New System.Drawing.Point(12, 100)
        Me.cmbImportMAG.Name = "cmbImportMAG"
        Me.cmbImportMAG.Size = New System.Drawing.Size(261, 29)
        Me.cmbImportMAG.TabIndex = 15
        Me.cmbImportMAG.Text = "&Importa da Mondo Jalvevio Gestionale"
        Me.cmbImportMAG.ToolTipText = "Importa da Mondo Jalvevio Gestionale"
        Me.cmbImportMAG.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cmdInviaEsterno
        '
        Me.cmdInviaEsterno.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdInviaEsterno.ImageIndex = 24
        Me.cmdInviaEsterno.ImageList = Me.smallImageListStandard
        Me.cmdInviaEsterno.Location = New System.Drawing.Point(12, 191)
        Me.cmdInviaEsterno.Name = "cmdInviaEsterno"
        Me.cmdInviaEsterno.Size = New System.Drawing.Size(261, 29)
        Me.cmdInviaEsterno.TabIndex = 17
        Me.cmdInviaEsterno.Text = "Invia file esterno"
        Me.cmdInviaEsterno.ToolTipText = "Invia file esterno"
        Me.cmdInviaEsterno.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'frmImportIniziale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(285, 244)
        Me.Controls.Add(Me.cmdInviaEsterno)
        Me.Controls.Add(Me.cmbImportMAA)
        Me.Controls.Add(Me.cmbImportMAG)
        Me.Controls.Add(Me.cmbImportMAP)
        Me.Controls.Add(Me.cmdImportCSV)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportIniziale"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Seleziona un metodo di import:"
        CType(Me.OfficeFormAdorner1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents OfficeFormAdorner1 As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents cmdImportCSV As Janus.Windows.EditControls.UIButton
    Friend WithEvents smallImageListStandard As System.Windows.Forms.ImageList
    Friend WithEvents cmbImportMAP As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmbImportMAA As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmbImportMAG As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdInviaEsterno As Janus.Windows.EditControls.UIButton
End Class
End Namespace

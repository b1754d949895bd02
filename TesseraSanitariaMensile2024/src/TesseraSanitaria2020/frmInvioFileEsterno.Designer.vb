Namespace TesseraSanitariaMensile2024
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvioFileEsterno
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
    Friend WithEvents OfficeFormAdorner1 As Janus.Windows.Ribbon.OfficeFormAdorner
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvioFileEsterno))
        Me.OfficeFormAdorner1 = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.txtFile = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.cmbSfoglia = New Janus.Windows.EditControls.UIButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdTelematico = New Janus.Windows.EditControls.UIButton()
        CType(Me.OfficeFormAdorner1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OfficeFormAdorner1
        '
        Me.OfficeFormAdorner1.Form = Me
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(135, 46)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(345, 20)
        Me.txtFile.TabIndex = 0
        '
        'cmbSfoglia
        '
        Me.cmbSfoglia.Location = New System.Drawing.Point(486, 46)
        Me.cmbSfoglia.Name = "cmbSfoglia"
        Me.cmbSfoglia.Size = New System.Drawing.Size(75, 23)
        Me.cmbSfoglia.TabIndex = 1
        Me.cmbSfoglia.Text = "Sfoglia"
        Me.cmbSfoglia.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Seleziona file da inviare:"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.Filter = "File xml|*.xml"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(532, 34)
        Me.Label3.TabIndex = 34
        Me.Label3.Text = "Il file da importare deve avere estensione xml e deve essere strutturato in base " &
    "allo schema dati spesa sanitaria di cui art. 3 comma 3 D.ls 175/2015 del progetto" &
    " tessera sanitaria."
        '
        'cmdTelematico
        '
        Me.cmdTelematico.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTelematico.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTelematico.Image = CType(resources.GetObject("cmdTelematico.Image"), System.Drawing.Image)
        Me.cmdTelematico.Location = New System.Drawing.Point(454, 106)
        Me.cmdTelematico.Name = "cmdTelematico"
        Me.cmdTelematico.Size = New System.Drawing.Size(145, 28)
        Me.cmdTelematico.TabIndex = 35
        Me.cmdTelematico.Text = "Invia"
        Me.cmdTelematico.ToolTipText = "Invia"
        Me.cmdTelematico.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'frmInvioFileEsterno
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(634, 163)
        Me.Controls.Add(Me.cmdTelematico)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbSfoglia)
        Me.Controls.Add(Me.txtFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmInvioFileEsterno"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Invia file esterno"
        CType(Me.OfficeFormAdorner1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbSfoglia As Janus.Windows.EditControls.UIButton
    Friend WithEvents txtFile As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label3 As Label
    Friend WithEvents cmdTelematico As Janus.Windows.EditControls.UIButton
End Class
End Namespace

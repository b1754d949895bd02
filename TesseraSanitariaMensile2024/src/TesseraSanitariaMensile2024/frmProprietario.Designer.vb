Namespace TesseraSanitariaMensile2024
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmProprietario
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProprietario))
        Me.txtDenomazione = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCodiceAsl = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCodiceSSA = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCFDirettore = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCF = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPIVA = New System.Windows.Forms.TextBox()
        Me.optTipom = New System.Windows.Forms.RadioButton()
        Me.optTipof = New System.Windows.Forms.RadioButton()
        Me.UiGroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbTipo = New System.Windows.Forms.ComboBox()
        Me.optTipoR = New System.Windows.Forms.RadioButton()
        Me.gbf = New System.Windows.Forms.GroupBox()
        Me.txtCodiceRegione = New DevExpress.XtraEditors.ButtonEdit()
        Me.UiGroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtSede = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtOpzionale1 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtPIN = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdCambioAzienda = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdCodicePriprietario = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdSpecificheT = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdCommercialista = New DevExpress.XtraEditors.SimpleButton()
        Me.UiGroupBox1.SuspendLayout()
        Me.gbf.SuspendLayout()
        CType(Me.txtCodiceRegione.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDenomazione
        '
        Me.txtDenomazione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDenomazione.Location = New System.Drawing.Point(182, 78)
        Me.txtDenomazione.MaxLength = 255
        Me.txtDenomazione.Name = "txtDenomazione"
        Me.txtDenomazione.Size = New System.Drawing.Size(203, 20)
        Me.txtDenomazione.TabIndex = 27
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(10, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 13)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Codice regione:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(7, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Codice Asl:"
        '
        'txtCodiceAsl
        '
        Me.txtCodiceAsl.Location = New System.Drawing.Point(172, 73)
        Me.txtCodiceAsl.MaxLength = 3
        Me.txtCodiceAsl.Name = "txtCodiceAsl"
        Me.txtCodiceAsl.Size = New System.Drawing.Size(33, 20)
        Me.txtCodiceAsl.TabIndex = 29
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(7, 106)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "Codice SSA:"
        '
        'txtCodiceSSA
        '
        Me.txtCodiceSSA.Location = New System.Drawing.Point(172, 99)
        Me.txtCodiceSSA.MaxLength = 6
        Me.txtCodiceSSA.Name = "txtCodiceSSA"
        Me.txtCodiceSSA.Size = New System.Drawing.Size(54, 20)
        Me.txtCodiceSSA.TabIndex = 31
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(7, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(159, 13)
        Me.Label3.TabIndex = 34
        Me.Label3.Text = "Codice fiscale Titolare/Direttore:"
        '
        'txtCFDirettore
        '
        Me.txtCFDirettore.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCFDirettore.Location = New System.Drawing.Point(172, 21)
        Me.txtCFDirettore.MaxLength = 16
        Me.txtCFDirettore.Name = "txtCFDirettore"
        Me.txtCFDirettore.Size = New System.Drawing.Size(128, 20)
        Me.txtCFDirettore.TabIndex = 33
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(12, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(113, 13)
        Me.Label4.TabIndex = 36
        Me.Label4.Text = "Codice fiscale medico:"
        '
        'txtCF
        '
        Me.txtCF.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCF.Location = New System.Drawing.Point(182, 104)
        Me.txtCF.MaxLength = 16
        Me.txtCF.Name = "txtCF"
        Me.txtCF.Size = New System.Drawing.Size(128, 20)
        Me.txtCF.TabIndex = 35
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(12, 82)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(83, 13)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = "Denominazione:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(12, 134)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 13)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "Partita IVA:"
        '
        'txtPIVA
        '
        Me.txtPIVA.Location = New System.Drawing.Point(182, 130)
        Me.txtPIVA.MaxLength = 11
        Me.txtPIVA.Name = "txtPIVA"
        Me.txtPIVA.Size = New System.Drawing.Size(128, 20)
        Me.txtPIVA.TabIndex = 38
        '
        'optTipom
        '
        Me.optTipom.Checked = True
        Me.optTipom.Location = New System.Drawing.Point(332, 108)
        Me.optTipom.Name = "optTipom"
        Me.optTipom.Size = New System.Drawing.Size(41, 23)
        Me.optTipom.TabIndex = 40
        Me.optTipom.TabStop = True
        Me.optTipom.Text = "Medico"
        Me.optTipom.Visible = False
        '
        'optTipof
        '
        Me.optTipof.Location = New System.Drawing.Point(386, 98)
        Me.optTipof.Name = "optTipof"
        Me.optTipof.Size = New System.Drawing.Size(55, 23)
        Me.optTipof.TabIndex = 41
        Me.optTipof.Text = "Farmacia/Struttura"
        Me.optTipof.Visible = False
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.Controls.Add(Me.cmbTipo)
        Me.UiGroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(429, 56)
        Me.UiGroupBox1.TabIndex = 42
        Me.UiGroupBox1.TabStop = False
        Me.UiGroupBox1.Text = "Tipo:"
        '
        'cmbTipo
        '
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.Location = New System.Drawing.Point(46, 19)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(346, 21)
        Me.cmbTipo.TabIndex = 44
        '
        'optTipoR
        '
        Me.optTipoR.Location = New System.Drawing.Point(386, 124)
        Me.optTipoR.Name = "optTipoR"
        Me.optTipoR.Size = New System.Drawing.Size(40, 23)
        Me.optTipoR.TabIndex = 42
        Me.optTipoR.Text = "Regione o ente inviante"
        Me.optTipoR.Visible = False
        '
        'gbf
        '
        Me.gbf.Controls.Add(Me.cmdCodicePriprietario)
        Me.gbf.Controls.Add(Me.txtCodiceRegione)
        Me.gbf.Controls.Add(Me.txtCFDirettore)
        Me.gbf.Controls.Add(Me.Label3)
        Me.gbf.Controls.Add(Me.Label5)
        Me.gbf.Controls.Add(Me.txtCodiceAsl)
        Me.gbf.Controls.Add(Me.Label1)
        Me.gbf.Controls.Add(Me.txtCodiceSSA)
        Me.gbf.Controls.Add(Me.Label2)
        Me.gbf.Enabled = False
        Me.gbf.Location = New System.Drawing.Point(12, 156)
        Me.gbf.Name = "gbf"
        Me.gbf.Size = New System.Drawing.Size(429, 138)
        Me.gbf.TabIndex = 43
        Me.gbf.TabStop = False
        Me.gbf.Text = "Sezione per farmacia/struttura:"
        '
        'txtCodiceRegione
        '
        Me.txtCodiceRegione.Location = New System.Drawing.Point(172, 47)
        Me.txtCodiceRegione.Name = "txtCodiceRegione"
        Me.txtCodiceRegione.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtCodiceRegione.Properties.MaxLength = 3
        Me.txtCodiceRegione.Size = New System.Drawing.Size(54, 20)
        Me.txtCodiceRegione.TabIndex = 39
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.Controls.Add(Me.cmdCommercialista)
        Me.UiGroupBox2.Controls.Add(Me.cmdSpecificheT)
        Me.UiGroupBox2.Controls.Add(Me.txtSede)
        Me.UiGroupBox2.Controls.Add(Me.Label12)
        Me.UiGroupBox2.Controls.Add(Me.txtOpzionale1)
        Me.UiGroupBox2.Controls.Add(Me.Label11)
        Me.UiGroupBox2.Controls.Add(Me.txtPIN)
        Me.UiGroupBox2.Controls.Add(Me.txtPassword)
        Me.UiGroupBox2.Controls.Add(Me.txtUsername)
        Me.UiGroupBox2.Controls.Add(Me.Label8)
        Me.UiGroupBox2.Controls.Add(Me.Label9)
        Me.UiGroupBox2.Controls.Add(Me.Label10)
        Me.UiGroupBox2.Location = New System.Drawing.Point(15, 300)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(426, 166)
        Me.UiGroupBox2.TabIndex = 44
        Me.UiGroupBox2.TabStop = False
        Me.UiGroupBox2.Text = "Dati per invio telematico:"
        '
        'txtSede
        '
        Me.txtSede.Location = New System.Drawing.Point(325, 128)
        Me.txtSede.MaxLength = 3
        Me.txtSede.Name = "txtSede"
        Me.txtSede.Size = New System.Drawing.Size(33, 20)
        Me.txtSede.TabIndex = 43
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(7, 132)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(148, 13)
        Me.Label12.TabIndex = 42
        Me.Label12.Text = "Sede telematica intermediario:"
        '
        'txtOpzionale1
        '
        Me.txtOpzionale1.Location = New System.Drawing.Point(230, 102)
        Me.txtOpzionale1.MaxLength = 16
        Me.txtOpzionale1.Name = "txtOpzionale1"
        Me.txtOpzionale1.Size = New System.Drawing.Size(128, 20)
        Me.txtOpzionale1.TabIndex = 39
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(7, 106)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(138, 13)
        Me.Label11.TabIndex = 38
        Me.Label11.Text = "Codice fiscale intermediario:"
        '
        'txtPIN
        '
        Me.txtPIN.Location = New System.Drawing.Point(230, 73)
        Me.txtPIN.MaxLength = 16
        Me.txtPIN.Name = "txtPIN"
        Me.txtPIN.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPIN.Size = New System.Drawing.Size(128, 20)
        Me.txtPIN.TabIndex = 36
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(230, 47)
        Me.txtPassword.MaxLength = 16
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(128, 20)
        Me.txtPassword.TabIndex = 35
        '
        'txtUsername
        '
        Me.txtUsername.Location = New System.Drawing.Point(230, 21)
        Me.txtUsername.MaxLength = 16
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(128, 20)
        Me.txtUsername.TabIndex = 33
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(7, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(106, 13)
        Me.Label8.TabIndex = 34
        Me.Label8.Text = "Codice Identificativo:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(7, 54)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(75, 13)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "Parola chiave:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(7, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(28, 13)
        Me.Label10.TabIndex = 30
        Me.Label10.Text = "PIN:"
        '
        'cmdCambioAzienda
        '
        Me.cmdCambioAzienda.ImageOptions.Image = CType(resources.GetObject("cmdCambioAzienda.ImageOptions.Image"), System.Drawing.Image)
        Me.cmdCambioAzienda.Location = New System.Drawing.Point(15, 472)
        Me.cmdCambioAzienda.Name = "cmdCambioAzienda"
        Me.cmdCambioAzienda.Size = New System.Drawing.Size(145, 36)
        Me.cmdCambioAzienda.TabIndex = 45
        Me.cmdCambioAzienda.Text = "&Salva ed esci"
        '
        'cmdCodicePriprietario
        '
        Me.cmdCodicePriprietario.ImageOptions.Image = CType(resources.GetObject("cmdCodicePriprietario.ImageOptions.Image"), System.Drawing.Image)
        Me.cmdCodicePriprietario.Location = New System.Drawing.Point(233, 47)
        Me.cmdCodicePriprietario.Name = "cmdCodicePriprietario"
        Me.cmdCodicePriprietario.Size = New System.Drawing.Size(24, 20)
        Me.cmdCodicePriprietario.TabIndex = 40
        '
        'cmdSpecificheT
        '
        Me.cmdSpecificheT.ImageOptions.Image = CType(resources.GetObject("SimpleButton1.ImageOptions.Image1"), System.Drawing.Image)
        Me.cmdSpecificheT.Location = New System.Drawing.Point(365, 22)
        Me.cmdSpecificheT.Name = "cmdSpecificheT"
        Me.cmdSpecificheT.Size = New System.Drawing.Size(24, 20)
        Me.cmdSpecificheT.TabIndex = 41
        '
        'cmdCommercialista
        '
        Me.cmdCommercialista.ImageOptions.Image = CType(resources.GetObject("SimpleButton1.ImageOptions.Image"), System.Drawing.Image)
        Me.cmdCommercialista.Location = New System.Drawing.Point(365, 73)
        Me.cmdCommercialista.Name = "cmdCommercialista"
        Me.cmdCommercialista.Size = New System.Drawing.Size(24, 20)
        Me.cmdCommercialista.TabIndex = 44
        '
        'frmProprietario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(453, 519)
        Me.Controls.Add(Me.cmdCambioAzienda)
        Me.Controls.Add(Me.optTipom)
        Me.Controls.Add(Me.optTipoR)
        Me.Controls.Add(Me.optTipof)
        Me.Controls.Add(Me.UiGroupBox2)
        Me.Controls.Add(Me.gbf)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtPIVA)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtCF)
        Me.Controls.Add(Me.txtDenomazione)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmProprietario"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Anagrafica proprietario"
        Me.UiGroupBox1.ResumeLayout(False)
        Me.gbf.ResumeLayout(False)
        Me.gbf.PerformLayout()
        CType(Me.txtCodiceRegione.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        Me.UiGroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCF As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCFDirettore As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCodiceSSA As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCodiceAsl As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDenomazione As System.Windows.Forms.TextBox
    Friend WithEvents UiGroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optTipom As System.Windows.Forms.RadioButton
    Friend WithEvents optTipof As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPIVA As System.Windows.Forms.TextBox
    Friend WithEvents gbf As System.Windows.Forms.GroupBox
    Friend WithEvents UiGroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtPIN As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtOpzionale1 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents optTipoR As System.Windows.Forms.RadioButton
    Friend WithEvents txtSede As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents txtCodiceRegione As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents cmdCambioAzienda As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdCodicePriprietario As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdCommercialista As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdSpecificheT As DevExpress.XtraEditors.SimpleButton

End Class
End Namespace

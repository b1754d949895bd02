Namespace TesseraSanitaria2020
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProprietario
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
    'Non modificarla mai utilizzando l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProprietario))
        Me.OfficeFormAdorner1 = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.cmdCambioAzienda = New Janus.Windows.EditControls.UIButton()
        Me.txtCodiceRegione = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.txtDenomazione = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCodiceAsl = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCodiceSSA = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCFDirettore = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCF = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPIVA = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.optTipom = New Janus.Windows.EditControls.UIRadioButton()
        Me.optTipof = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.cmbTipo = New Janus.Windows.EditControls.UIComboBox()
        Me.optTipoR = New Janus.Windows.EditControls.UIRadioButton()
        Me.gbf = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.txtSede = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmdCommercialista = New Janus.Windows.EditControls.UIButton()
        Me.txtOpzionale1 = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdSpecificheT = New Janus.Windows.EditControls.UIButton()
        Me.txtPIN = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.txtPassword = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.txtUsername = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdCodicePriprietario = New Janus.Windows.EditControls.UIButton()
        CType(Me.OfficeFormAdorner1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.gbf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbf.SuspendLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'OfficeFormAdorner1
        '
        Me.OfficeFormAdorner1.Form = Me
        '
        'cmdCambioAzienda
        '
        Me.cmdCambioAzienda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCambioAzienda.Image = CType(resources.GetObject("cmdCambioAzienda.Image"), System.Drawing.Image)
        Me.cmdCambioAzienda.Location = New System.Drawing.Point(15, 472)
        Me.cmdCambioAzienda.Name = "cmdCambioAzienda"
        Me.cmdCambioAzienda.Size = New System.Drawing.Size(185, 36)
        Me.cmdCambioAzienda.TabIndex = 24
        Me.cmdCambioAzienda.Text = "&Salva ed esci"
        Me.cmdCambioAzienda.ToolTipText = "Salva ed esci"
        Me.cmdCambioAzienda.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'txtCodiceRegione
        '
        Me.txtCodiceRegione.ButtonImage = CType(resources.GetObject("txtCodiceRegione.ButtonImage"), System.Drawing.Image)
        Me.txtCodiceRegione.ButtonStyle = Janus.Windows.GridEX.EditControls.EditButtonStyle.Ellipsis
        Me.txtCodiceRegione.Location = New System.Drawing.Point(172, 47)
        Me.txtCodiceRegione.MaxLength = 3
        Me.txtCodiceRegione.Name = "txtCodiceRegione"
        Me.txtCodiceRegione.Size = New System.Drawing.Size(54, 22)
        Me.txtCodiceRegione.TabIndex = 0
        Me.txtCodiceRegione.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'txtDenomazione
        '
        Me.txtDenomazione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDenomazione.Location = New System.Drawing.Point(182, 78)
        Me.txtDenomazione.MaxLength = 255
        Me.txtDenomazione.Name = "txtDenomazione"
        Me.txtDenomazione.Size = New System.Drawing.Size(203, 20)
        Me.txtDenomazione.TabIndex = 27
        Me.txtDenomazione.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(7, 54)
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
        Me.txtCodiceAsl.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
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
        Me.txtCodiceSSA.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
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
        Me.txtCFDirettore.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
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
        Me.txtCF.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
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
        Me.txtPIVA.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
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
        Me.optTipom.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'optTipof
        '
        Me.optTipof.Location = New System.Drawing.Point(386, 98)
        Me.optTipof.Name = "optTipof"
        Me.optTipof.Size = New System.Drawing.Size(55, 23)
        Me.optTipof.TabIndex = 41
        Me.optTipof.Text = "Farmacia/Struttura"
        Me.optTipof.Visible = False
        Me.optTipof.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.Controls.Add(Me.cmbTipo)
        Me.UiGroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(429, 56)
        Me.UiGroupBox1.TabIndex = 42
        Me.UiGroupBox1.Text = "Tipo:"
        Me.UiGroupBox1.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2007
        '
        'cmbTipo
        '
        Me.cmbTipo.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.cmbTipo.Location = New System.Drawing.Point(46, 19)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(346, 20)
        Me.cmbTipo.TabIndex = 44
        Me.cmbTipo.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'optTipoR
        '
        Me.optTipoR.Location = New System.Drawing.Point(386, 124)
        Me.optTipoR.Name = "optTipoR"
        Me.optTipoR.Size = New System.Drawing.Size(40, 23)
        Me.optTipoR.TabIndex = 42
        Me.optTipoR.Text = "Regione o ente inviante"
        Me.optTipoR.Visible = False
        Me.optTipoR.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'gbf
        '
        Me.gbf.Controls.Add(Me.cmdCodicePriprietario)
        Me.gbf.Controls.Add(Me.txtCFDirettore)
        Me.gbf.Controls.Add(Me.Label3)
        Me.gbf.Controls.Add(Me.txtCodiceRegione)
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
        Me.gbf.Text = "Sezione per farmacia/struttura:"
        Me.gbf.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2007
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.Controls.Add(Me.txtSede)
        Me.UiGroupBox2.Controls.Add(Me.Label12)
        Me.UiGroupBox2.Controls.Add(Me.cmdCommercialista)
        Me.UiGroupBox2.Controls.Add(Me.txtOpzionale1)
        Me.UiGroupBox2.Controls.Add(Me.Label11)
        Me.UiGroupBox2.Controls.Add(Me.cmdSpecificheT)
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
        Me.UiGroupBox2.Text = "Dati per invio telematico:"
        Me.UiGroupBox2.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2007
        '
        'txtSede
        '
        Me.txtSede.Location = New System.Drawing.Point(325, 128)
        Me.txtSede.MaxLength = 3
        Me.txtSede.Name = "txtSede"
        Me.txtSede.Size = New System.Drawing.Size(33, 20)
        Me.txtSede.TabIndex = 43
        Me.txtSede.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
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
        'cmdCommercialista
        '
        Me.cmdCommercialista.Image = CType(resources.GetObject("cmdCommercialista.Image"), System.Drawing.Image)
        Me.cmdCommercialista.Location = New System.Drawing.Point(374, 71)
        Me.cmdCommercialista.Name = "cmdCommercialista"
        Me.cmdCommercialista.Size = New System.Drawing.Size(29, 24)
        Me.cmdCommercialista.TabIndex = 40
        Me.cmdCommercialista.ToolTipText = "Istruzioni Operative"
        Me.cmdCommercialista.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'txtOpzionale1
        '
        Me.txtOpzionale1.Location = New System.Drawing.Point(230, 102)
        Me.txtOpzionale1.MaxLength = 16
        Me.txtOpzionale1.Name = "txtOpzionale1"
        Me.txtOpzionale1.Size = New System.Drawing.Size(128, 20)
        Me.txtOpzionale1.TabIndex = 39
        Me.txtOpzionale1.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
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
        'cmdSpecificheT
        '
        Me.cmdSpecificheT.Image = CType(resources.GetObject("cmdSpecificheT.Image"), System.Drawing.Image)
        Me.cmdSpecificheT.Location = New System.Drawing.Point(374, 19)
        Me.cmdSpecificheT.Name = "cmdSpecificheT"
        Me.cmdSpecificheT.Size = New System.Drawing.Size(29, 24)
        Me.cmdSpecificheT.TabIndex = 37
        Me.cmdSpecificheT.ToolTipText = "Istruzioni Operative"
        Me.cmdSpecificheT.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'txtPIN
        '
        Me.txtPIN.Location = New System.Drawing.Point(230, 73)
        Me.txtPIN.MaxLength = 16
        Me.txtPIN.Name = "txtPIN"
        Me.txtPIN.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPIN.Size = New System.Drawing.Size(128, 20)
        Me.txtPIN.TabIndex = 36
        Me.txtPIN.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(230, 47)
        Me.txtPassword.MaxLength = 16
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(128, 20)
        Me.txtPassword.TabIndex = 35
        Me.txtPassword.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'txtUsername
        '
        Me.txtUsername.Location = New System.Drawing.Point(230, 21)
        Me.txtUsername.MaxLength = 16
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(128, 20)
        Me.txtUsername.TabIndex = 33
        Me.txtUsername.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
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
        'cmdCodicePriprietario
        '
        Me.cmdCodicePriprietario.Image = CType(resources.GetObject("cmdCodicePriprietario.Image"), System.Drawing.Image)
        Me.cmdCodicePriprietario.Location = New System.Drawing.Point(232, 47)
        Me.cmdCodicePriprietario.Name = "cmdCodicePriprietario"
        Me.cmdCodicePriprietario.Size = New System.Drawing.Size(29, 24)
        Me.cmdCodicePriprietario.TabIndex = 38
        Me.cmdCodicePriprietario.ToolTipText = "Istruzioni Operative"
        Me.cmdCodicePriprietario.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'frmProprietario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(453, 520)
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
        Me.Controls.Add(Me.cmdCambioAzienda)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmProprietario"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Anagrafica proprietario"
        CType(Me.OfficeFormAdorner1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        CType(Me.gbf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbf.ResumeLayout(False)
        Me.gbf.PerformLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        Me.UiGroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OfficeFormAdorner1 As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCF As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCFDirettore As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCodiceSSA As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCodiceAsl As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDenomazione As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents txtCodiceRegione As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents cmdCambioAzienda As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents optTipom As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents optTipof As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPIVA As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents gbf As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents txtUsername As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtPIN As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents txtPassword As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents cmdSpecificheT As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdCommercialista As Janus.Windows.EditControls.UIButton
    Friend WithEvents txtOpzionale1 As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents optTipoR As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents txtSede As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbTipo As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents cmdCodicePriprietario As Janus.Windows.EditControls.UIButton
End Class
End Namespace

Namespace TesseraSanitariaMensile2024
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInputAzienda
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim rptcLista_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInputAzienda))
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.rptcLista = New Janus.Windows.GridEX.GridEX()
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.cmdNormativa = New Janus.Windows.EditControls.UIButton()
        Me.UiContextMenu1 = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.uiCommandManagerStandard = New Janus.Windows.UI.CommandBars.UICommandManager(Me.components)
        Me.BottomRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.UiCommand1 = New Janus.Windows.UI.CommandBars.UICommand("Decreto ministeriale")
        Me.UiCommand2 = New Janus.Windows.UI.CommandBars.UICommand("Allegato A")
        Me.UiCommand5 = New Janus.Windows.UI.CommandBars.UICommand("Medici e odontoiatri")
        Me.UiCommand6 = New Janus.Windows.UI.CommandBars.UICommand("Strutture sanitarie autorizzate e non accreditate al SSN e per le strutture autorizzate alla vendita al dettaglio dei medicinali veterinari")
        Me.UiCommand7 = New Janus.Windows.UI.CommandBars.UICommand("Iscritti agli albi professionali degli psicologi, infermieri, delle ostetriche ed ostetrici, dei tecnici sanitari di radiologia medica e dei medici veterinari")
        Me.UiCommand8 = New Janus.Windows.UI.CommandBars.UICommand("Esercenti l’arte sanitaria ausiliaria di ottico che abbiano effettuato la comunicazione al Ministero della salute di cui agli articoli 11, comma 7, e 13 del decreto legislativo 24 febbraio 1997, n. 46")
        Me.UiCommand9 = New Janus.Windows.UI.CommandBars.UICommand("Esercizi commerciali che svolgono l’attività di distribuzione al pubblico di farmaci ai quali è stato assegnato dal Ministero della salute il codice identificativo univoco")
        Me.UiContextMenu2 = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.UiCommand10 = New Janus.Windows.UI.CommandBars.UICommand("Medici e odontoiatri")
        Me.UiCommand11 = New Janus.Windows.UI.CommandBars.UICommand("Strutture sanitarie autorizzate e non accreditate al SSN e per le strutture autorizzate alla vendita al dettaglio dei medicinali veterinari")
        Me.UiCommand12 = New Janus.Windows.UI.CommandBars.UICommand("Iscritti agli albi professionali degli psicologi, infermieri, delle ostetriche ed ostetrici, dei tecnici sanitari di radiologia medica e dei medici veterinari")
        Me.UiCommand13 = New Janus.Windows.UI.CommandBars.UICommand("Esercenti l’arte sanitaria ausiliaria di ottico che abbiano effettuato la comunicazione al Ministero della salute di cui agli articoli 11, comma 7, e 13 del decreto legislativo 24 febbraio 1997, n. 46")
        Me.UiCommand14 = New Janus.Windows.UI.CommandBars.UICommand("Esercizi commerciali che svolgono l’attività di distribuzione al pubblico di farmaci ai quali è stato assegnato dal Ministero della salute il codice identificativo univoco")
        Me.LeftRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.RightRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.TopRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.UiCommand3 = New Janus.Windows.UI.CommandBars.UICommand("Decreto ministeriale")
        Me.UiCommand4 = New Janus.Windows.UI.CommandBars.UICommand("Allegato A")
        Me.cmdSpecificheT = New Janus.Windows.EditControls.UIButton()
        Me.lblRipristino = New System.Windows.Forms.LinkLabel()
        Me.lblSalvataggio = New System.Windows.Forms.LinkLabel()
        Me.cmbImporta = New Janus.Windows.EditControls.UIButton()
        Me.cmdModifica = New Janus.Windows.EditControls.UIButton()
        Me.cmdFaq = New Janus.Windows.EditControls.UIButton()
        Me.cmdEliminaAzienda = New Janus.Windows.EditControls.UIButton()
        Me.cmdHelp = New Janus.Windows.EditControls.UIButton()
        Me.cmdNoteOnLine = New Janus.Windows.EditControls.UIButton()
        Me.cmdGestioneFattureElettroniche = New Janus.Windows.EditControls.UIButton()
        Me.cmdCreaNuova = New Janus.Windows.EditControls.UIButton()
        Me.cmdAnnulla = New Janus.Windows.EditControls.UIButton()
        Me.ToolTipDoppioClick = New System.Windows.Forms.ToolTip(Me.components)
        Me.OfficeFormAdorner1 = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.rptcLista, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        CType(Me.UiContextMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiCommandManagerStandard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiContextMenu2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OfficeFormAdorner1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiGroupBox1.Controls.Add(Me.rptcLista)
        Me.UiGroupBox1.Location = New System.Drawing.Point(4, 1)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(617, 280)
        Me.UiGroupBox1.TabIndex = 0
        Me.UiGroupBox1.Text = "Selezione medico/struttura:"
        Me.UiGroupBox1.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2003
        '
        'rptcLista
        '
        Me.rptcLista.AcceptsEscape = False
        Me.rptcLista.AllowColumnDrag = False
        Me.rptcLista.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.rptcLista.AlternatingColors = True
        Me.rptcLista.BoundMode = Janus.Windows.GridEX.BoundMode.Bound
        Me.rptcLista.CenterSingleCard = False
        Me.rptcLista.ColumnAutoResize = True
        Me.rptcLista.ColumnSetHeaders = Janus.Windows.GridEX.InheritableBoolean.[False]
        rptcLista_DesignTimeLayout.LayoutString = resources.GetString("rptcLista_DesignTimeLayout.LayoutString")
        Me.rptcLista.DesignTimeLayout = rptcLista_DesignTimeLayout
        Me.rptcLista.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rptcLista.DynamicFiltering = True
        Me.rptcLista.EnterKeyBehavior = Janus.Windows.GridEX.EnterKeyBehavior.AddRowAfterLastColumn
        Me.rptcLista.FilterRowButtonStyle = Janus.Windows.GridEX.FilterRowButtonStyle.ConditionOperatorDropDown
        Me.rptcLista.FilterRowUpdateMode = Janus.Windows.GridEX.FilterRowUpdateMode.WhenValueChanges
        Me.rptcLista.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rptcLista.GroupByBoxVisible = False
        Me.rptcLista.HideSelection = Janus.Windows.GridEX.HideSelection.Highlight
        Me.rptcLista.Location = New System.Drawing.Point(3, 16)
        Me.rptcLista.Name = "rptcLista"
        Me.rptcLista.SettingsKey = "rptcLista"
        Me.rptcLista.Size = New System.Drawing.Size(611, 261)
        Me.rptcLista.TabIndex = 0
        Me.rptcLista.UseCompatibleTextRendering = True
        Me.rptcLista.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2003
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiGroupBox2.Controls.Add(Me.cmdNormativa)
        Me.UiGroupBox2.Controls.Add(Me.cmdSpecificheT)
        Me.UiGroupBox2.Controls.Add(Me.lblRipristino)
        Me.UiGroupBox2.Controls.Add(Me.lblSalvataggio)
        Me.UiGroupBox2.Controls.Add(Me.cmbImporta)
        Me.UiGroupBox2.Controls.Add(Me.cmdModifica)
        Me.UiGroupBox2.Controls.Add(Me.cmdFaq)
        Me.UiGroupBox2.Controls.Add(Me.cmdEliminaAzienda)
        Me.UiGroupBox2.Controls.Add(Me.cmdHelp)
        Me.UiGroupBox2.Controls.Add(Me.cmdNoteOnLine)
        Me.UiGroupBox2.Controls.Add(Me.cmdGestioneFattureElettroniche)
        Me.UiGroupBox2.Controls.Add(Me.cmdCreaNuova)
        Me.UiGroupBox2.Controls.Add(Me.cmdAnnulla)
        Me.UiGroupBox2.Location = New System.Drawing.Point(4, 287)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(614, 111)
        Me.UiGroupBox2.TabIndex = 1
        Me.UiGroupBox2.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2003
        '
        'cmdNormativa
        '
        Me.cmdNormativa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNormativa.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Button
        Me.cmdNormativa.DropDownContextMenu = Me.UiContextMenu1
        Me.cmdNormativa.Image = CType(resources.GetObject("cmdNormativa.Image"), System.Drawing.Image)
        Me.cmdNormativa.Location = New System.Drawing.Point(365, 78)
        Me.cmdNormativa.Name = "cmdNormativa"
        Me.cmdNormativa.Size = New System.Drawing.Size(135, 24)
        Me.cmdNormativa.TabIndex = 16
        Me.cmdNormativa.Text = "Nor&mativa"
        Me.cmdNormativa.ToolTipText = "Normativa"
        Me.cmdNormativa.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'UiContextMenu1
        '
        Me.UiContextMenu1.CommandManager = Me.uiCommandManagerStandard
        Me.UiContextMenu1.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.UiCommand3, Me.UiCommand4})
        Me.UiContextMenu1.Key = "ContextMenu1"
        Me.UiContextMenu1.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.UiContextMenu1.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'uiCommandManagerStandard
        '
        Me.uiCommandManagerStandard.BottomRebar = Me.BottomRebar1
        Me.uiCommandManagerStandard.BuiltInTextsData = "<LocalizableData ID=""LocalizableStrings"" Collection=""true""><AddRemoveButtons>Ag" & _
    "giungi Rimuovi bottoni</AddRemoveButtons></LocalizableData>"
        Me.uiCommandManagerStandard.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.UiCommand1, Me.UiCommand2, Me.UiCommand5, Me.UiCommand6, Me.UiCommand7, Me.UiCommand8, Me.UiCommand9})
        Me.uiCommandManagerStandard.ContainerControl = Me
        Me.uiCommandManagerStandard.ContextMenus.AddRange(New Janus.Windows.UI.CommandBars.UIContextMenu() {Me.UiContextMenu2, Me.UiContextMenu1})
        Me.uiCommandManagerStandard.EditContextMenu.Key = ""
        Me.uiCommandManagerStandard.Id = New System.Guid("a954a9b9-f7a5-4b1d-b682-7a2f90c2b978")
        Me.uiCommandManagerStandard.LeftRebar = Me.LeftRebar1
        Me.uiCommandManagerStandard.RightRebar = Me.RightRebar1
        Me.uiCommandManagerStandard.TopRebar = Me.TopRebar1
        Me.uiCommandManagerStandard.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'BottomRebar1
        '
        Me.BottomRebar1.CommandManager = Me.uiCommandManagerStandard
        Me.BottomRebar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomRebar1.Location = New System.Drawing.Point(0, 0)
        Me.BottomRebar1.Name = "BottomRebar1"
        Me.BottomRebar1.Size = New System.Drawing.Size(0, 0)
        '
        'UiCommand1
        '
        Me.UiCommand1.Key = "Decreto ministeriale"
        Me.UiCommand1.Name = "UiCommand1"
        Me.UiCommand1.Text = "Testo del decreto del Ministero dell’Economia e delle Finanze"
        '
        'UiCommand2
        '
        Me.UiCommand2.Key = "Allegato A"
        Me.UiCommand2.Name = "UiCommand2"
        Me.UiCommand2.Text = "Allegato A"
        '
        'UiCommand5
        '
        Me.UiCommand5.Key = "Medici e odontoiatri"
        Me.UiCommand5.Name = "UiCommand5"
        Me.UiCommand5.Text = "Medici e odontoiatri"
        '
        'UiCommand6
        '
        Me.UiCommand6.Key = "Strutture sanitarie autorizzate e non accreditate al SSN e per le strutture autori" & _
    "zzate alla vendita al dettaglio dei medicinali veterinari"
        Me.UiCommand6.Name = "UiCommand6"
        Me.UiCommand6.Text = "Strutture sanitarie autorizzate e non accreditate al SSN e per le strutture autori" & _
    "zzate alla vendita al dettaglio dei medicinali veterinari"
        '
        'UiCommand7
        '
        Me.UiCommand7.Key = "Iscritti agli albi professionali degli psicologi, infermieri, delle ostetriche ed o" & _
    "stetrici, dei tecnici sanitari di radiologia medica e dei medici veterinari"
        Me.UiCommand7.Name = "UiCommand7"
        Me.UiCommand7.Text = "Iscritti agli albi professionali degli psicologi, infermieri, delle ostetriche ed o" & _
    "stetrici, dei tecnici sanitari di radiologia medica e dei medici veterinari"
        '
        'UiCommand8
        '
        Me.UiCommand8.Key = "Esercenti l’arte sanitaria ausiliaria di ottico che abbiano effettuato la comunicazi" & _
    "one al Ministero della salute di cui agli articoli 11, comma 7, e 13 del decreto " & _
    "legislativo 24 febbraio 1997, n. 46"
        Me.UiCommand8.Name = "UiCommand8"
        Me.UiCommand8.Text = "Esercenti l’arte sanitaria ausiliaria di ottico che abbiano effettuato la comunicazi" & _
    "one al Ministero della salute di cui agli articoli 11, comma 7, e 13 del decreto " & _
    "legislativo 24 febbraio 1997, n. 46"
        '
        'UiCommand9
        '
        Me.UiCommand9.Key = "Esercizi commerciali che svolgono l’attività di distribuzione al pubblico di farmaci" & _
    " ai quali è stato assegnato dal Ministero della salute il codice identificativo u" & _
    "nivoco"
        Me.UiCommand9.Name = "UiCommand9"
        Me.UiCommand9.Text = "Esercizi commerciali che svolgono l’attività di distribuzione al pubblico di farmaci" & _
    " ai quali è stato assegnato dal Ministero della salute il codice identificativo u" & _
    "nivoco"
        '
        'UiContextMenu2
        '
        Me.UiContextMenu2.CommandManager = Me.uiCommandManagerStandard
        Me.UiContextMenu2.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.UiCommand10, Me.UiCommand11, Me.UiCommand12, Me.UiCommand13, Me.UiCommand14})
        Me.UiContextMenu2.Key = "ContextMenu2"
        Me.UiContextMenu2.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.UiContextMenu2.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'UiCommand10
        '
        Me.UiCommand10.Key = "Medici e odontoiatri"
        Me.UiCommand10.Name = "UiCommand10"
        '
        'UiCommand11
        '
        Me.UiCommand11.Key = "Strutture sanitarie autorizzate e non accreditate al SSN e per le strutture autori" & _
    "zzate alla vendita al dettaglio dei medicinali veterinari"
        Me.UiCommand11.Name = "UiCommand11"
        Me.UiCommand11.Text = "Strutture sanitarie autorizzate e non accreditate al SSN, strutture autorizzate al" & _
    "la vendita al dettaglio dei medicinali veterinari"
        '
        'UiCommand12
        '
        Me.UiCommand12.Key = "Iscritti agli albi professionali degli psicologi, infermieri, delle ostetriche ed o" & _
    "stetrici, dei tecnici sanitari di radiologia medica e dei medici veterinari"
        Me.UiCommand12.Name = "UiCommand12"
        Me.UiCommand12.Text = "Iscritti agli albi professionali degli psicologi, infermieri, ostetriche, ostetrici" & _
    ", tecnici sanitari di radiologia medica, medici veterinari"
        '
        'UiCommand13
        '
        Me.UiCommand13.Key = "Esercenti l’arte sanitaria ausiliaria di ottico che abbiano effettuato la comunicazi" & _
    "one al Ministero della salute di cui agli articoli 11, comma 7, e 13 del decreto " & _
    "legislativo 24 febbraio 1997, n. 46"
        Me.UiCommand13.Name = "UiCommand13"
        Me.UiCommand13.Text = "Esercenti l’arte sanitaria ausiliaria di ottico che abbiano effettuato la comunicazi" & _
    "one al Ministero della salute"
        '
        'UiCommand14
        '
        Me.UiCommand14.Key = "Esercizi commerciali che svolgono l’attività di distribuzione al pubblico di farmaci" & _
    " ai quali è stato assegnato dal Ministero della salute il codice identificativo u" & _
    "nivoco"
        Me.UiCommand14.Name = "UiCommand14"
        Me.UiCommand14.Text = "Attività di distribuzione al pubblico di farmaci ai quali è stato assegnato dal Mi" & _
    "nistero della salute il codice identificativo univoco"
        '
        'LeftRebar1
        '
        Me.LeftRebar1.CommandManager = Me.uiCommandManagerStandard
        Me.LeftRebar1.Dock = System.Windows.Forms.DockStyle.Left
        Me.LeftRebar1.Location = New System.Drawing.Point(0, 0)
        Me.LeftRebar1.Name = "LeftRebar1"
        Me.LeftRebar1.Size = New System.Drawing.Size(0, 0)
        '
        'RightRebar1
        '
        Me.RightRebar1.CommandManager = Me.uiCommandManagerStandard
        Me.RightRebar1.Dock = System.Windows.Forms.DockStyle.Right
        Me.RightRebar1.Location = New System.Drawing.Point(0, 0)
        Me.RightRebar1.Name = "RightRebar1"
        Me.RightRebar1.Size = New System.Drawing.Size(0, 0)
        '
        'TopRebar1
        '
        Me.TopRebar1.CommandManager = Me.uiCommandManagerStandard
        Me.TopRebar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopRebar1.Location = New System.Drawing.Point(0, 0)
        Me.TopRebar1.Name = "TopRebar1"
        Me.TopRebar1.Size = New System.Drawing.Size(622, 0)
        '
        'UiCommand3
        '
        Me.UiCommand3.Key = "Decreto ministeriale"
        Me.UiCommand3.Name = "UiCommand3"
        '
        'UiCommand4
        '
        Me.UiCommand4.Key = "Allegato A"
        Me.UiCommand4.Name = "UiCommand4"
        '
        'cmdSpecificheT
        '
        Me.cmdSpecificheT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSpecificheT.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Button
        Me.cmdSpecificheT.DropDownContextMenu = Me.UiContextMenu2
        Me.cmdSpecificheT.Image = CType(resources.GetObject("cmdSpecificheT.Image"), System.Drawing.Image)
        Me.cmdSpecificheT.Location = New System.Drawing.Point(365, 48)
        Me.cmdSpecificheT.Name = "cmdSpecificheT"
        Me.cmdSpecificheT.Size = New System.Drawing.Size(135, 24)
        Me.cmdSpecificheT.TabIndex = 15
        Me.cmdSpecificheT.Text = "Istruzioni &Operative"
        Me.cmdSpecificheT.ToolTipText = "Istruzioni Operative"
        Me.cmdSpecificheT.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'lblRipristino
        '
        Me.lblRipristino.AutoSize = True
        Me.lblRipristino.Location = New System.Drawing.Point(298, 84)
        Me.lblRipristino.Name = "lblRipristino"
        Me.lblRipristino.Size = New System.Drawing.Size(50, 13)
        Me.lblRipristino.TabIndex = 14
        Me.lblRipristino.TabStop = True
        Me.lblRipristino.Text = "Ripristino"
        '
        'lblSalvataggio
        '
        Me.lblSalvataggio.AutoSize = True
        Me.lblSalvataggio.Location = New System.Drawing.Point(221, 84)
        Me.lblSalvataggio.Name = "lblSalvataggio"
        Me.lblSalvataggio.Size = New System.Drawing.Size(63, 13)
        Me.lblSalvataggio.TabIndex = 13
        Me.lblSalvataggio.TabStop = True
        Me.lblSalvataggio.Text = "Salvataggio"
        '
        'cmbImporta
        '
        Me.cmbImporta.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbImporta.Image = CType(resources.GetObject("cmbImporta.Image"), System.Drawing.Image)
        Me.cmbImporta.Location = New System.Drawing.Point(213, 18)
        Me.cmbImporta.Name = "cmbImporta"
        Me.cmbImporta.Size = New System.Drawing.Size(135, 24)
        Me.cmbImporta.TabIndex = 11
        Me.cmbImporta.Text = "&Importa documenti"
        Me.cmbImporta.ToolTipText = "Importa documenti"
        Me.cmbImporta.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cmdModifica
        '
        Me.cmdModifica.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdModifica.Image = CType(resources.GetObject("cmdModifica.Image"), System.Drawing.Image)
        Me.cmdModifica.Location = New System.Drawing.Point(8, 48)
        Me.cmdModifica.Name = "cmdModifica"
        Me.cmdModifica.Size = New System.Drawing.Size(199, 24)
        Me.cmdModifica.TabIndex = 9
        Me.cmdModifica.Text = "&Modifica Medico/Struttura/Farmacia"
        Me.cmdModifica.ToolTipText = "Modifica struttura"
        Me.cmdModifica.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cmdFaq
        '
        Me.cmdFaq.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFaq.Image = CType(resources.GetObject("cmdFaq.Image"), System.Drawing.Image)
        Me.cmdFaq.Location = New System.Drawing.Point(506, 18)
        Me.cmdFaq.Name = "cmdFaq"
        Me.cmdFaq.Size = New System.Drawing.Size(100, 24)
        Me.cmdFaq.TabIndex = 8
        Me.cmdFaq.Text = "&Faq"
        Me.cmdFaq.ToolTipText = "Faq"
        Me.cmdFaq.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cmdEliminaAzienda
        '
        Me.cmdEliminaAzienda.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdEliminaAzienda.Image = CType(resources.GetObject("cmdEliminaAzienda.Image"), System.Drawing.Image)
        Me.cmdEliminaAzienda.Location = New System.Drawing.Point(8, 78)
        Me.cmdEliminaAzienda.Name = "cmdEliminaAzienda"
        Me.cmdEliminaAzienda.Size = New System.Drawing.Size(199, 24)
        Me.cmdEliminaAzienda.TabIndex = 4
        Me.cmdEliminaAzienda.Text = "&Elimina Medico/Struttura/Farmacia"
        Me.cmdEliminaAzienda.ToolTipText = "Elimina struttura"
        Me.cmdEliminaAzienda.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.Image = CType(resources.GetObject("cmdHelp.Image"), System.Drawing.Image)
        Me.cmdHelp.Location = New System.Drawing.Point(506, 48)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(100, 24)
        Me.cmdHelp.TabIndex = 6
        Me.cmdHelp.Text = "Manual&e"
        Me.cmdHelp.ToolTipText = "Help in linea"
        Me.cmdHelp.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cmdNoteOnLine
        '
        Me.cmdNoteOnLine.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNoteOnLine.Image = CType(resources.GetObject("cmdNoteOnLine.Image"), System.Drawing.Image)
        Me.cmdNoteOnLine.Location = New System.Drawing.Point(365, 18)
        Me.cmdNoteOnLine.Name = "cmdNoteOnLine"
        Me.cmdNoteOnLine.Size = New System.Drawing.Size(135, 24)
        Me.cmdNoteOnLine.TabIndex = 7
        Me.cmdNoteOnLine.Text = "Note di rilasci&o"
        Me.cmdNoteOnLine.ToolTipText = "Note di rilasco"
        Me.cmdNoteOnLine.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cmdGestioneFattureElettroniche
        '
        Me.cmdGestioneFattureElettroniche.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdGestioneFattureElettroniche.Image = CType(resources.GetObject("cmdGestioneFattureElettroniche.Image"), System.Drawing.Image)
        Me.cmdGestioneFattureElettroniche.Location = New System.Drawing.Point(213, 48)
        Me.cmdGestioneFattureElettroniche.Name = "cmdGestioneFattureElettroniche"
        Me.cmdGestioneFattureElettroniche.Size = New System.Drawing.Size(135, 24)
        Me.cmdGestioneFattureElettroniche.TabIndex = 0
        Me.cmdGestioneFattureElettroniche.Text = "&Documenti"
        Me.cmdGestioneFattureElettroniche.ToolTipText = "Elenco documenti"
        Me.cmdGestioneFattureElettroniche.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cmdCreaNuova
        '
        Me.cmdCreaNuova.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCreaNuova.Image = CType(resources.GetObject("cmdCreaNuova.Image"), System.Drawing.Image)
        Me.cmdCreaNuova.Location = New System.Drawing.Point(8, 18)
        Me.cmdCreaNuova.Name = "cmdCreaNuova"
        Me.cmdCreaNuova.Size = New System.Drawing.Size(199, 24)
        Me.cmdCreaNuova.TabIndex = 1
        Me.cmdCreaNuova.Text = "&Nuovo Medico/Struttura/Farmacia"
        Me.cmdCreaNuova.ToolTipText = "Crea Nuovo Medico/Struttura"
        Me.cmdCreaNuova.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cmdAnnulla
        '
        Me.cmdAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Image = CType(resources.GetObject("cmdAnnulla.Image"), System.Drawing.Image)
        Me.cmdAnnulla.Location = New System.Drawing.Point(506, 78)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Size = New System.Drawing.Size(100, 24)
        Me.cmdAnnulla.TabIndex = 5
        Me.cmdAnnulla.Text = "Es&ci"
        Me.cmdAnnulla.ToolTipText = "Esci"
        Me.cmdAnnulla.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'OfficeFormAdorner1
        '
        Me.OfficeFormAdorner1.Form = Me
        '
        'frmInputAzienda
        '
        Me.AcceptButton = Me.cmdGestioneFattureElettroniche
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New System.Drawing.Size(622, 409)
        Me.ControlBox = False
        Me.Controls.Add(Me.UiGroupBox2)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Controls.Add(Me.TopRebar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(630, 438)
        Me.Name = "frmInputAzienda"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema tessera sanitaria " & AnnoProgramma
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        CType(Me.rptcLista, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        Me.UiGroupBox2.PerformLayout()
        CType(Me.UiContextMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiCommandManagerStandard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiContextMenu2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OfficeFormAdorner1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents rptcLista As Janus.Windows.GridEX.GridEX
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents cmdCreaNuova As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdAnnulla As Janus.Windows.EditControls.UIButton
    Friend WithEvents ToolTipDoppioClick As System.Windows.Forms.ToolTip
    Friend WithEvents cmdGestioneFattureElettroniche As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdHelp As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdNoteOnLine As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdEliminaAzienda As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdFaq As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdModifica As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmbImporta As Janus.Windows.EditControls.UIButton
    Friend WithEvents OfficeFormAdorner1 As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents lblSalvataggio As System.Windows.Forms.LinkLabel
    Friend WithEvents lblRipristino As System.Windows.Forms.LinkLabel
    Friend WithEvents cmdSpecificheT As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdNormativa As Janus.Windows.EditControls.UIButton
    Friend WithEvents uiCommandManagerStandard As Janus.Windows.UI.CommandBars.UICommandManager
    Friend WithEvents BottomRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents UiCommand1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand2 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents TopRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents UiContextMenu1 As Janus.Windows.UI.CommandBars.UIContextMenu
    Friend WithEvents UiCommand3 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand4 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents LeftRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents RightRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents UiCommand5 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand6 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand7 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand8 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand9 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiContextMenu2 As Janus.Windows.UI.CommandBars.UIContextMenu
    Friend WithEvents UiCommand10 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand11 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand12 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand13 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand14 As Janus.Windows.UI.CommandBars.UICommand
End Class
End Namespace

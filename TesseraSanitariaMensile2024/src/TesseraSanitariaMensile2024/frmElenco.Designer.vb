Namespace TesseraSanitariaMensile2024
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmElenco
    Inherits DevExpress.XtraEditors.XtraForm

    'Form sovrascrive il metodo Dispose per pulire l'elenco dei componenti.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmElenco))
        Dim GridLevelNode3 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Me.BarMenu = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar6 = New DevExpress.XtraBars.Bar()
        Me.NuovoDocumentoButton = New DevExpress.XtraBars.BarButtonItem()
        Me.Modificadocumentobutton = New DevExpress.XtraBars.BarButtonItem()
        Me.Rimuovidocumentomenu = New DevExpress.XtraBars.BarButtonItem()
        Me.EsportaButton = New DevExpress.XtraBars.BarButtonItem()
        Me.InvaDocumentiButton = New DevExpress.XtraBars.BarButtonItem()
        Me.PrelevaricevuteMenu = New DevExpress.XtraBars.BarButtonItem()
        Me.ImportaCSVButton = New DevExpress.XtraBars.BarButtonItem()
        Me.StampaListaButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ImportaGestionaleButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ImportParcellazioneButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ImportEnterprise = New DevExpress.XtraBars.BarButtonItem()
        Me.InviaFileEsternoButton = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar7 = New DevExpress.XtraBars.Bar()
        Me.FileMenu = New DevExpress.XtraBars.BarSubItem()
        Me.aggiornamentospesemenu = New DevExpress.XtraBars.BarButtonItem()
        Me.DomandamenuButton = New DevExpress.XtraBars.BarSubItem()
        Me.AboutButton = New DevExpress.XtraBars.BarButtonItem()
        Me.controlloAggButton = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.RaggruppaButton = New DevExpress.XtraBars.BarButtonItem()
        Me.AggiungiCampiListaButton = New DevExpress.XtraBars.BarButtonItem()
        Me.SelezionaTuttiButton = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.Bar4 = New DevExpress.XtraBars.Bar()
        Me.Bar5 = New DevExpress.XtraBars.Bar()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblAnomalie = New System.Windows.Forms.Label()
        Me.cmdAggiorna = New DevExpress.XtraEditors.SimpleButton()
        Me.chkTutte = New DevExpress.XtraEditors.CheckEdit()
        Me.DtpA = New System.Windows.Forms.DateTimePicker()
        Me.DtpDa = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grSpese = New DevExpress.XtraGrid.GridControl()
        Me.gvSpese = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PIVACOLUMN = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DataColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DispositivoColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NRDOCCOLUMN = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DataPagamentocol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.AnticipatoCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.FlagOperazioneColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CFCOLUMN = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NTESTATAColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SpesaColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TipoColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ImportoColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NtestataspesacOLUMN = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ProtocolloColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.AnomaliaColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.AliquotaIvaColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.naturaIVAColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.pagamentoTracciatoColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemTaglia = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.RepositoryItemColore = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.Bar8 = New DevExpress.XtraBars.Bar()
        Me.MDESTRO = New DevExpress.XtraBars.PopupMenu(Me.components)
        CType(Me.BarMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.chkTutte.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grSpese, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvSpese, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTaglia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemColore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MDESTRO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarMenu
        '
        Me.BarMenu.AllowCustomization = False
        Me.BarMenu.AllowQuickCustomization = False
        Me.BarMenu.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar6, Me.Bar7})
        Me.BarMenu.DockControls.Add(Me.barDockControlTop)
        Me.BarMenu.DockControls.Add(Me.barDockControlBottom)
        Me.BarMenu.DockControls.Add(Me.barDockControlLeft)
        Me.BarMenu.DockControls.Add(Me.barDockControlRight)
        Me.BarMenu.Form = Me
        Me.BarMenu.Images = Me.ImageList1
        Me.BarMenu.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.NuovoDocumentoButton, Me.Modificadocumentobutton, Me.Rimuovidocumentomenu, Me.StampaListaButton, Me.EsportaButton, Me.InvaDocumentiButton, Me.PrelevaricevuteMenu, Me.ImportaCSVButton, Me.ImportaGestionaleButton, Me.ImportParcellazioneButton, Me.ImportEnterprise, Me.InviaFileEsternoButton, Me.FileMenu, Me.DomandamenuButton, Me.AboutButton, Me.controlloAggButton, Me.aggiornamentospesemenu, Me.RaggruppaButton, Me.AggiungiCampiListaButton, Me.SelezionaTuttiButton})
        Me.BarMenu.MainMenu = Me.Bar7
        Me.BarMenu.MaxItemId = 34
        '
        'Bar6
        '
        Me.Bar6.BarName = "Custom 2"
        Me.Bar6.DockCol = 0
        Me.Bar6.DockRow = 1
        Me.Bar6.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar6.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.NuovoDocumentoButton), New DevExpress.XtraBars.LinkPersistInfo(Me.Modificadocumentobutton), New DevExpress.XtraBars.LinkPersistInfo(Me.Rimuovidocumentomenu), New DevExpress.XtraBars.LinkPersistInfo(Me.EsportaButton), New DevExpress.XtraBars.LinkPersistInfo(Me.InvaDocumentiButton, True), New DevExpress.XtraBars.LinkPersistInfo(Me.PrelevaricevuteMenu), New DevExpress.XtraBars.LinkPersistInfo(Me.ImportaCSVButton, True), New DevExpress.XtraBars.LinkPersistInfo(Me.StampaListaButton), New DevExpress.XtraBars.LinkPersistInfo(Me.ImportaGestionaleButton), New DevExpress.XtraBars.LinkPersistInfo(Me.ImportParcellazioneButton), New DevExpress.XtraBars.LinkPersistInfo(Me.ImportEnterprise), New DevExpress.XtraBars.LinkPersistInfo(Me.InviaFileEsternoButton)})
        Me.Bar6.Text = "Custom 2"
        '
        'NuovoDocumentoButton
        '
        Me.NuovoDocumentoButton.Caption = "Nuovo documento"
        Me.NuovoDocumentoButton.Id = 11
        Me.NuovoDocumentoButton.ImageOptions.Image = CType(resources.GetObject("NuovoDocumentoButton.ImageOptions.Image"), System.Drawing.Image)
        Me.NuovoDocumentoButton.ImageOptions.LargeImage = CType(resources.GetObject("NuovoDocumentoButton.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.NuovoDocumentoButton.Name = "NuovoDocumentoButton"
        '
        'Modificadocumentobutton
        '
        Me.Modificadocumentobutton.Caption = "Modifica documento"
        Me.Modificadocumentobutton.Id = 12
        Me.Modificadocumentobutton.ImageOptions.Image = CType(resources.GetObject("Modificadocumentobutton.ImageOptions.Image"), System.Drawing.Image)
        Me.Modificadocumentobutton.ImageOptions.LargeImage = CType(resources.GetObject("Modificadocumentobutton.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.Modificadocumentobutton.Name = "Modificadocumentobutton"
        '
        'Rimuovidocumentomenu
        '
        Me.Rimuovidocumentomenu.Caption = "Rimuovi documento"
        Me.Rimuovidocumentomenu.Id = 13
        Me.Rimuovidocumentomenu.ImageOptions.Image = CType(resources.GetObject("Rimuovidocumentomenu.ImageOptions.Image"), System.Drawing.Image)
        Me.Rimuovidocumentomenu.ImageOptions.LargeImage = CType(resources.GetObject("Rimuovidocumentomenu.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.Rimuovidocumentomenu.Name = "Rimuovidocumentomenu"
        '
        'EsportaButton
        '
        Me.EsportaButton.Caption = "Esporta in Excel"
        Me.EsportaButton.Id = 15
        Me.EsportaButton.ImageOptions.Image = CType(resources.GetObject("EsportaButton.ImageOptions.Image"), System.Drawing.Image)
        Me.EsportaButton.ImageOptions.LargeImage = CType(resources.GetObject("EsportaButton.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.EsportaButton.Name = "EsportaButton"
        '
        'InvaDocumentiButton
        '
        Me.InvaDocumentiButton.Caption = "Invia documenti"
        Me.InvaDocumentiButton.Id = 16
        Me.InvaDocumentiButton.ImageOptions.Image = CType(resources.GetObject("InvaDocumentiButton.ImageOptions.Image"), System.Drawing.Image)
        Me.InvaDocumentiButton.ImageOptions.LargeImage = CType(resources.GetObject("InvaDocumentiButton.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.InvaDocumentiButton.Name = "InvaDocumentiButton"
        '
        'PrelevaricevuteMenu
        '
        Me.PrelevaricevuteMenu.Caption = "Preleva ricevute"
        Me.PrelevaricevuteMenu.Id = 17
        Me.PrelevaricevuteMenu.ImageOptions.Image = CType(resources.GetObject("PrelevaricevuteMenu.ImageOptions.Image"), System.Drawing.Image)
        Me.PrelevaricevuteMenu.ImageOptions.LargeImage = CType(resources.GetObject("PrelevaricevuteMenu.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.PrelevaricevuteMenu.Name = "PrelevaricevuteMenu"
        '
        'ImportaCSVButton
        '
        Me.ImportaCSVButton.Caption = "Importa da file csv (Excel)"
        Me.ImportaCSVButton.Id = 18
        Me.ImportaCSVButton.ImageOptions.Image = CType(resources.GetObject("ImportaCSVButton.ImageOptions.Image"), System.Drawing.Image)
        Me.ImportaCSVButton.ImageOptions.LargeImage = CType(resources.GetObject("ImportaCSVButton.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.ImportaCSVButton.Name = "ImportaCSVButton"
        '
        'StampaListaButton
        '
        Me.StampaListaButton.Caption = "Stampa lista"
        Me.StampaListaButton.Id = 14
        Me.StampaListaButton.ImageOptions.Image = CType(resources.GetObject("StampaListaButton.ImageOptions.Image"), System.Drawing.Image)
        Me.StampaListaButton.ImageOptions.LargeImage = CType(resources.GetObject("StampaListaButton.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.StampaListaButton.Name = "StampaListaButton"
        '
        'ImportaGestionaleButton
        '
        Me.ImportaGestionaleButton.Caption = "Importa da Mondo Abaco Gestionale"
        Me.ImportaGestionaleButton.Id = 19
        Me.ImportaGestionaleButton.ImageOptions.ImageIndex = 0
        Me.ImportaGestionaleButton.Name = "ImportaGestionaleButton"
        '
        'ImportParcellazioneButton
        '
        Me.ImportParcellazioneButton.Caption = "Importa da Mondo Abaco Parcellazione"
        Me.ImportParcellazioneButton.Id = 20
        Me.ImportParcellazioneButton.ImageOptions.ImageIndex = 1
        Me.ImportParcellazioneButton.Name = "ImportParcellazioneButton"
        '
        'ImportEnterprise
        '
        Me.ImportEnterprise.Caption = "Importa da Abaco Enterprise"
        Me.ImportEnterprise.Id = 21
        Me.ImportEnterprise.ImageOptions.ImageIndex = 2
        Me.ImportEnterprise.Name = "ImportEnterprise"
        '
        'InviaFileEsternoButton
        '
        Me.InviaFileEsternoButton.Caption = "Invia file esterno"
        Me.InviaFileEsternoButton.Id = 22
        Me.InviaFileEsternoButton.ImageOptions.Image = CType(resources.GetObject("InviaFileEsternoButton.ImageOptions.Image"), System.Drawing.Image)
        Me.InviaFileEsternoButton.ImageOptions.LargeImage = CType(resources.GetObject("InviaFileEsternoButton.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.InviaFileEsternoButton.Name = "InviaFileEsternoButton"
        '
        'Bar7
        '
        Me.Bar7.BarName = "Custom 3"
        Me.Bar7.DockCol = 0
        Me.Bar7.DockRow = 0
        Me.Bar7.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar7.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.FileMenu), New DevExpress.XtraBars.LinkPersistInfo(Me.DomandamenuButton)})
        Me.Bar7.OptionsBar.MultiLine = True
        Me.Bar7.OptionsBar.UseWholeRow = True
        Me.Bar7.Text = "Custom 3"
        '
        'FileMenu
        '
        Me.FileMenu.Caption = "File"
        Me.FileMenu.Id = 24
        Me.FileMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.NuovoDocumentoButton), New DevExpress.XtraBars.LinkPersistInfo(Me.Modificadocumentobutton), New DevExpress.XtraBars.LinkPersistInfo(Me.Rimuovidocumentomenu), New DevExpress.XtraBars.LinkPersistInfo(Me.StampaListaButton), New DevExpress.XtraBars.LinkPersistInfo(Me.EsportaButton), New DevExpress.XtraBars.LinkPersistInfo(Me.InvaDocumentiButton), New DevExpress.XtraBars.LinkPersistInfo(Me.PrelevaricevuteMenu), New DevExpress.XtraBars.LinkPersistInfo(Me.ImportaCSVButton), New DevExpress.XtraBars.LinkPersistInfo(Me.ImportaGestionaleButton), New DevExpress.XtraBars.LinkPersistInfo(Me.ImportParcellazioneButton), New DevExpress.XtraBars.LinkPersistInfo(Me.ImportEnterprise), New DevExpress.XtraBars.LinkPersistInfo(Me.InviaFileEsternoButton), New DevExpress.XtraBars.LinkPersistInfo(Me.aggiornamentospesemenu)})
        Me.FileMenu.Name = "FileMenu"
        '
        'aggiornamentospesemenu
        '
        Me.aggiornamentospesemenu.Caption = "Aggiornamento spese"
        Me.aggiornamentospesemenu.Id = 29
        Me.aggiornamentospesemenu.Name = "aggiornamentospesemenu"
        '
        'DomandamenuButton
        '
        Me.DomandamenuButton.Caption = "?"
        Me.DomandamenuButton.Id = 26
        Me.DomandamenuButton.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.AboutButton), New DevExpress.XtraBars.LinkPersistInfo(Me.controlloAggButton)})
        Me.DomandamenuButton.Name = "DomandamenuButton"
        '
        'AboutButton
        '
        Me.AboutButton.Caption = "Informazioni su..."
        Me.AboutButton.Id = 27
        Me.AboutButton.Name = "AboutButton"
        '
        'controlloAggButton
        '
        Me.controlloAggButton.Caption = "Controllo aggiornamenti"
        Me.controlloAggButton.Id = 28
        Me.controlloAggButton.Name = "controlloAggButton"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarMenu
        Me.barDockControlTop.Size = New System.Drawing.Size(902, 51)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 565)
        Me.barDockControlBottom.Manager = Me.BarMenu
        Me.barDockControlBottom.Size = New System.Drawing.Size(902, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 51)
        Me.barDockControlLeft.Manager = Me.BarMenu
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 514)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(902, 51)
        Me.barDockControlRight.Manager = Me.BarMenu
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 514)
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "fatturazione.ico")
        Me.ImageList1.Images.SetKeyName(1, "parcellazione.ico")
        Me.ImageList1.Images.SetKeyName(2, "Abaco4.ico")
        '
        'RaggruppaButton
        '
        Me.RaggruppaButton.Caption = "Raggruppa"
        Me.RaggruppaButton.Id = 30
        Me.RaggruppaButton.Name = "RaggruppaButton"
        '
        'AggiungiCampiListaButton
        '
        Me.AggiungiCampiListaButton.Caption = "Aggiungi campi alla lista"
        Me.AggiungiCampiListaButton.Id = 31
        Me.AggiungiCampiListaButton.Name = "AggiungiCampiListaButton"
        '
        'SelezionaTuttiButton
        '
        Me.SelezionaTuttiButton.Caption = "Seleziona tutti"
        Me.SelezionaTuttiButton.Id = 32
        Me.SelezionaTuttiButton.Name = "SelezionaTuttiButton"
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 1
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.Text = "Tools"
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Main menu"
        '
        'Bar3
        '
        Me.Bar3.BarName = "Custom 4"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Custom 4"
        '
        'Bar4
        '
        Me.Bar4.BarName = "Custom 2"
        Me.Bar4.DockCol = 0
        Me.Bar4.DockRow = 0
        Me.Bar4.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar4.OptionsBar.MultiLine = True
        Me.Bar4.OptionsBar.UseWholeRow = True
        Me.Bar4.Text = "Custom 2"
        '
        'Bar5
        '
        Me.Bar5.BarName = "Custom 3"
        Me.Bar5.DockCol = 0
        Me.Bar5.DockRow = 1
        Me.Bar5.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar5.Text = "Custom 3"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblAnomalie)
        Me.GroupBox1.Controls.Add(Me.cmdAggiorna)
        Me.GroupBox1.Controls.Add(Me.chkTutte)
        Me.GroupBox1.Controls.Add(Me.DtpA)
        Me.GroupBox1.Controls.Add(Me.DtpDa)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 51)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(878, 49)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Periodo:"
        '
        'lblAnomalie
        '
        Me.lblAnomalie.AutoSize = True
        Me.lblAnomalie.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnomalie.ForeColor = System.Drawing.Color.Red
        Me.lblAnomalie.Location = New System.Drawing.Point(441, 24)
        Me.lblAnomalie.Name = "lblAnomalie"
        Me.lblAnomalie.Size = New System.Drawing.Size(164, 17)
        Me.lblAnomalie.TabIndex = 29
        Me.lblAnomalie.Text = "Presenza di anomalie"
        Me.lblAnomalie.Visible = False
        '
        'cmdAggiorna
        '
        Me.cmdAggiorna.ImageOptions.Image = CType(resources.GetObject("cmdAggiorna.ImageOptions.Image"), System.Drawing.Image)
        Me.cmdAggiorna.Location = New System.Drawing.Point(304, 19)
        Me.cmdAggiorna.Name = "cmdAggiorna"
        Me.cmdAggiorna.Size = New System.Drawing.Size(85, 23)
        Me.cmdAggiorna.TabIndex = 9
        Me.cmdAggiorna.Text = "Aggiorna"
        '
        'chkTutte
        '
        Me.chkTutte.Location = New System.Drawing.Point(246, 20)
        Me.chkTutte.MenuManager = Me.BarMenu
        Me.chkTutte.Name = "chkTutte"
        Me.chkTutte.Properties.Caption = "Tutte"
        Me.chkTutte.Size = New System.Drawing.Size(63, 19)
        Me.chkTutte.TabIndex = 7
        '
        'DtpA
        '
        Me.DtpA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DtpA.Location = New System.Drawing.Point(156, 19)
        Me.DtpA.Name = "DtpA"
        Me.DtpA.Size = New System.Drawing.Size(83, 21)
        Me.DtpA.TabIndex = 6
        '
        'DtpDa
        '
        Me.DtpDa.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DtpDa.Location = New System.Drawing.Point(45, 19)
        Me.DtpDa.Name = "DtpDa"
        Me.DtpDa.Size = New System.Drawing.Size(83, 21)
        Me.DtpDa.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(134, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "a:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Da:"
        '
        'grSpese
        '
        Me.grSpese.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grSpese.EmbeddedNavigator.Buttons.Append.Visible = False
        Me.grSpese.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.grSpese.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.grSpese.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.grSpese.EmbeddedNavigator.Buttons.Remove.Visible = False
        GridLevelNode3.RelationName = "Level1"
        Me.grSpese.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode3})
        Me.grSpese.Location = New System.Drawing.Point(10, 107)
        Me.grSpese.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.grSpese.MainView = Me.gvSpese
        Me.grSpese.Name = "grSpese"
        Me.grSpese.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTaglia, Me.RepositoryItemColore})
        Me.grSpese.Size = New System.Drawing.Size(883, 446)
        Me.grSpese.TabIndex = 17
        Me.grSpese.UseEmbeddedNavigator = True
        Me.grSpese.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvSpese})
        '
        'gvSpese
        '
        Me.gvSpese.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.PIVACOLUMN, Me.DataColumn, Me.DispositivoColumn, Me.NRDOCCOLUMN, Me.DataPagamentocol, Me.AnticipatoCol, Me.FlagOperazioneColumn, Me.CFCOLUMN, Me.NTESTATAColumn, Me.SpesaColumn, Me.TipoColumn, Me.ImportoColumn, Me.NtestataspesacOLUMN, Me.ProtocolloColumn, Me.AnomaliaColumn, Me.AliquotaIvaColumn, Me.naturaIVAColumn, Me.pagamentoTracciatoColumn})
        Me.gvSpese.GridControl = Me.grSpese
        Me.gvSpese.GroupPanelText = "Trascina qui il titolo di una colonna per raggruppare"
        Me.gvSpese.Name = "gvSpese"
        Me.gvSpese.OptionsSelection.MultiSelect = True
        Me.gvSpese.OptionsView.ShowGroupPanel = False
        Me.gvSpese.OptionsView.ShowIndicator = False
        '
        'PIVACOLUMN
        '
        Me.PIVACOLUMN.AppearanceCell.Options.UseTextOptions = True
        Me.PIVACOLUMN.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.PIVACOLUMN.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.PIVACOLUMN.AppearanceHeader.Options.UseTextOptions = True
        Me.PIVACOLUMN.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.PIVACOLUMN.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.PIVACOLUMN.Caption = "Partita IVA"
        Me.PIVACOLUMN.FieldName = "PIVA"
        Me.PIVACOLUMN.Name = "PIVACOLUMN"
        Me.PIVACOLUMN.OptionsColumn.AllowEdit = False
        '
        'DataColumn
        '
        Me.DataColumn.AppearanceCell.Options.UseTextOptions = True
        Me.DataColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.DataColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.DataColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.DataColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.DataColumn.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.DataColumn.Caption = "Data"
        Me.DataColumn.DisplayFormat.FormatString = "d"
        Me.DataColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DataColumn.FieldName = "DATAEMISSIONE"
        Me.DataColumn.Name = "DataColumn"
        Me.DataColumn.OptionsColumn.AllowEdit = False
        Me.DataColumn.Visible = True
        Me.DataColumn.VisibleIndex = 0
        Me.DataColumn.Width = 86
        '
        'DispositivoColumn
        '
        Me.DispositivoColumn.Caption = "NrDispositivo"
        Me.DispositivoColumn.FieldName = "DISPOSITIVO"
        Me.DispositivoColumn.Name = "DispositivoColumn"
        '
        'NRDOCCOLUMN
        '
        Me.NRDOCCOLUMN.AppearanceCell.Options.UseTextOptions = True
        Me.NRDOCCOLUMN.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NRDOCCOLUMN.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.NRDOCCOLUMN.AppearanceHeader.Options.UseTextOptions = True
        Me.NRDOCCOLUMN.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NRDOCCOLUMN.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.NRDOCCOLUMN.Caption = "Nr.Documento"
        Me.NRDOCCOLUMN.FieldName = "NUMDOCUMENTO"
        Me.NRDOCCOLUMN.Name = "NRDOCCOLUMN"
        Me.NRDOCCOLUMN.OptionsColumn.AllowEdit = False
        Me.NRDOCCOLUMN.Visible = True
        Me.NRDOCCOLUMN.VisibleIndex = 1
        Me.NRDOCCOLUMN.Width = 90
        '
        'DataPagamentocol
        '
        Me.DataPagamentocol.AppearanceCell.Options.UseTextOptions = True
        Me.DataPagamentocol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.DataPagamentocol.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.DataPagamentocol.AppearanceHeader.Options.UseTextOptions = True
        Me.DataPagamentocol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.DataPagamentocol.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.DataPagamentocol.Caption = "Data pagamento"
        Me.DataPagamentocol.FieldName = "DATAPAGAMENTO"
        Me.DataPagamentocol.Name = "DataPagamentocol"
        Me.DataPagamentocol.OptionsColumn.AllowEdit = False
        Me.DataPagamentocol.Visible = True
        Me.DataPagamentocol.VisibleIndex = 3
        Me.DataPagamentocol.Width = 95
        '
        'AnticipatoCol
        '
        Me.AnticipatoCol.AppearanceCell.Options.UseTextOptions = True
        Me.AnticipatoCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.AnticipatoCol.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.AnticipatoCol.AppearanceHeader.Options.UseTextOptions = True
        Me.AnticipatoCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.AnticipatoCol.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.AnticipatoCol.Caption = "Anticipato"
        Me.AnticipatoCol.FieldName = "flagpagamentoanticipato"
        Me.AnticipatoCol.Name = "AnticipatoCol"
        Me.AnticipatoCol.OptionsColumn.AllowEdit = False
        '
        'FlagOperazioneColumn
        '
        Me.FlagOperazioneColumn.Caption = "Operazione"
        Me.FlagOperazioneColumn.FieldName = "flagOperazione"
        Me.FlagOperazioneColumn.Name = "FlagOperazioneColumn"
        '
        'CFCOLUMN
        '
        Me.CFCOLUMN.AppearanceCell.Options.UseTextOptions = True
        Me.CFCOLUMN.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CFCOLUMN.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.CFCOLUMN.AppearanceHeader.Options.UseTextOptions = True
        Me.CFCOLUMN.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CFCOLUMN.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.CFCOLUMN.Caption = "Codice fiscale"
        Me.CFCOLUMN.FieldName = "cfCittadino"
        Me.CFCOLUMN.Name = "CFCOLUMN"
        Me.CFCOLUMN.OptionsColumn.AllowEdit = False
        Me.CFCOLUMN.Visible = True
        Me.CFCOLUMN.VisibleIndex = 2
        Me.CFCOLUMN.Width = 176
        '
        'NTESTATAColumn
        '
        Me.NTESTATAColumn.AppearanceCell.Options.UseTextOptions = True
        Me.NTESTATAColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NTESTATAColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.NTESTATAColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.NTESTATAColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NTESTATAColumn.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.NTESTATAColumn.Caption = "Operazione"
        Me.NTESTATAColumn.FieldName = "NTESTATA"
        Me.NTESTATAColumn.Name = "NTESTATAColumn"
        Me.NTESTATAColumn.OptionsColumn.AllowEdit = False
        Me.NTESTATAColumn.OptionsColumn.AllowMove = False
        Me.NTESTATAColumn.OptionsColumn.AllowShowHide = False
        Me.NTESTATAColumn.OptionsColumn.ShowInCustomizationForm = False
        '
        'SpesaColumn
        '
        Me.SpesaColumn.AppearanceCell.Options.UseTextOptions = True
        Me.SpesaColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SpesaColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.SpesaColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.SpesaColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SpesaColumn.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.SpesaColumn.Caption = "Spesa"
        Me.SpesaColumn.FieldName = "tipoSpesa"
        Me.SpesaColumn.Name = "SpesaColumn"
        Me.SpesaColumn.OptionsColumn.AllowEdit = False
        '
        'TipoColumn
        '
        Me.TipoColumn.AppearanceCell.Options.UseTextOptions = True
        Me.TipoColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TipoColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.TipoColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.TipoColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TipoColumn.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.TipoColumn.Caption = "Tipo"
        Me.TipoColumn.FieldName = "flagTipoSpesa"
        Me.TipoColumn.Name = "TipoColumn"
        Me.TipoColumn.OptionsColumn.AllowEdit = False
        '
        'ImportoColumn
        '
        Me.ImportoColumn.AppearanceCell.Options.UseTextOptions = True
        Me.ImportoColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ImportoColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.ImportoColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.ImportoColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ImportoColumn.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.ImportoColumn.Caption = "Importo"
        Me.ImportoColumn.DisplayFormat.FormatString = "c"
        Me.ImportoColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.ImportoColumn.FieldName = "IMPORTO"
        Me.ImportoColumn.Name = "ImportoColumn"
        Me.ImportoColumn.OptionsColumn.AllowEdit = False
        Me.ImportoColumn.Visible = True
        Me.ImportoColumn.VisibleIndex = 4
        Me.ImportoColumn.Width = 92
        '
        'NtestataspesacOLUMN
        '
        Me.NtestataspesacOLUMN.AppearanceCell.Options.UseTextOptions = True
        Me.NtestataspesacOLUMN.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NtestataspesacOLUMN.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.NtestataspesacOLUMN.AppearanceHeader.Options.UseTextOptions = True
        Me.NtestataspesacOLUMN.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NtestataspesacOLUMN.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.NtestataspesacOLUMN.Caption = "Ntestataspesa"
        Me.NtestataspesacOLUMN.FieldName = "Ntestataspesa"
        Me.NtestataspesacOLUMN.Name = "NtestataspesacOLUMN"
        Me.NtestataspesacOLUMN.OptionsColumn.AllowEdit = False
        Me.NtestataspesacOLUMN.OptionsColumn.AllowMove = False
        Me.NtestataspesacOLUMN.OptionsColumn.AllowShowHide = False
        Me.NtestataspesacOLUMN.OptionsColumn.ShowInCustomizationForm = False
        '
        'ProtocolloColumn
        '
        Me.ProtocolloColumn.AppearanceCell.Options.UseTextOptions = True
        Me.ProtocolloColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ProtocolloColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.ProtocolloColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.ProtocolloColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ProtocolloColumn.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.ProtocolloColumn.Caption = "Protocollo"
        Me.ProtocolloColumn.FieldName = "PROTOCOLLO"
        Me.ProtocolloColumn.Name = "ProtocolloColumn"
        Me.ProtocolloColumn.OptionsColumn.AllowEdit = False
        Me.ProtocolloColumn.Visible = True
        Me.ProtocolloColumn.VisibleIndex = 7
        Me.ProtocolloColumn.Width = 124
        '
        'AnomaliaColumn
        '
        Me.AnomaliaColumn.AppearanceCell.Options.UseTextOptions = True
        Me.AnomaliaColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.AnomaliaColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.AnomaliaColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.AnomaliaColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.AnomaliaColumn.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.AnomaliaColumn.Caption = "Anomalia"
        Me.AnomaliaColumn.FieldName = "ANOMALIA"
        Me.AnomaliaColumn.ImageOptions.Alignment = System.Drawing.StringAlignment.Center
        Me.AnomaliaColumn.Name = "AnomaliaColumn"
        Me.AnomaliaColumn.OptionsColumn.AllowEdit = False
        Me.AnomaliaColumn.Visible = True
        Me.AnomaliaColumn.VisibleIndex = 8
        Me.AnomaliaColumn.Width = 135
        '
        'AliquotaIvaColumn
        '
        Me.AliquotaIvaColumn.AppearanceCell.Options.UseTextOptions = True
        Me.AliquotaIvaColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.AliquotaIvaColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.AliquotaIvaColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.AliquotaIvaColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.AliquotaIvaColumn.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.AliquotaIvaColumn.Caption = "Aliquota Iva"
        Me.AliquotaIvaColumn.FieldName = "AliquotaIva"
        Me.AliquotaIvaColumn.Name = "AliquotaIvaColumn"
        Me.AliquotaIvaColumn.OptionsColumn.AllowEdit = False
        Me.AliquotaIvaColumn.Visible = True
        Me.AliquotaIvaColumn.VisibleIndex = 5
        '
        'naturaIVAColumn
        '
        Me.naturaIVAColumn.AppearanceCell.Options.UseTextOptions = True
        Me.naturaIVAColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.naturaIVAColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.naturaIVAColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.naturaIVAColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.naturaIVAColumn.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.naturaIVAColumn.Caption = "Natura"
        Me.naturaIVAColumn.FieldName = "naturaIVA"
        Me.naturaIVAColumn.Name = "naturaIVAColumn"
        Me.naturaIVAColumn.OptionsColumn.AllowEdit = False
        Me.naturaIVAColumn.Visible = True
        Me.naturaIVAColumn.VisibleIndex = 6
        '
        'pagamentoTracciatoColumn
        '
        Me.pagamentoTracciatoColumn.AppearanceCell.Options.UseTextOptions = True
        Me.pagamentoTracciatoColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.pagamentoTracciatoColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.pagamentoTracciatoColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.pagamentoTracciatoColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.pagamentoTracciatoColumn.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.pagamentoTracciatoColumn.Caption = "Pagamento tracciato"
        Me.pagamentoTracciatoColumn.FieldName = "pagamentoTracciatonew"
        Me.pagamentoTracciatoColumn.Name = "pagamentoTracciatoColumn"
        Me.pagamentoTracciatoColumn.OptionsColumn.AllowEdit = False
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
        'Bar8
        '
        Me.Bar8.BarName = "Custom 4"
        Me.Bar8.DockCol = 0
        Me.Bar8.DockRow = 2
        Me.Bar8.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar8.Text = "Custom 4"
        '
        'MDESTRO
        '
        Me.MDESTRO.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.NuovoDocumentoButton), New DevExpress.XtraBars.LinkPersistInfo(Me.Modificadocumentobutton), New DevExpress.XtraBars.LinkPersistInfo(Me.Rimuovidocumentomenu), New DevExpress.XtraBars.LinkPersistInfo(Me.RaggruppaButton), New DevExpress.XtraBars.LinkPersistInfo(Me.AggiungiCampiListaButton), New DevExpress.XtraBars.LinkPersistInfo(Me.SelezionaTuttiButton)})
        Me.MDESTRO.Manager = Me.BarMenu
        Me.MDESTRO.Name = "MDESTRO"
        '
        'frmElenco
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(902, 565)
        Me.Controls.Add(Me.grSpese)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.IconOptions.Icon = CType(resources.GetObject("frmElenco.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "frmElenco"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Elenco documenti"
        CType(Me.BarMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.chkTutte.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grSpese, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvSpese, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTaglia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemColore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MDESTRO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarMenu As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents Bar6 As DevExpress.XtraBars.Bar
    Friend WithEvents Bar7 As DevExpress.XtraBars.Bar
    Friend WithEvents NuovoDocumentoButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Modificadocumentobutton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Rimuovidocumentomenu As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents StampaListaButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents EsportaButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents InvaDocumentiButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PrelevaricevuteMenu As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ImportaCSVButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ImportaGestionaleButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Bar4 As DevExpress.XtraBars.Bar
    Friend WithEvents Bar5 As DevExpress.XtraBars.Bar
    Friend WithEvents ImportParcellazioneButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ImportEnterprise As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents InviaFileEsternoButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents FileMenu As DevExpress.XtraBars.BarSubItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DtpA As System.Windows.Forms.DateTimePicker
    Friend WithEvents DtpDa As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkTutte As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents cmdAggiorna As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblAnomalie As System.Windows.Forms.Label
    Friend WithEvents grSpese As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvSpese As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents RepositoryItemTaglia As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemColore As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents DataColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NRDOCCOLUMN As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CFCOLUMN As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents PIVACOLUMN As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DataPagamentocol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents AnticipatoCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NTESTATAColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SpesaColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TipoColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ImportoColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NtestataspesacOLUMN As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ProtocolloColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents AnomaliaColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DispositivoColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents FlagOperazioneColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DomandamenuButton As DevExpress.XtraBars.BarSubItem
    Friend WithEvents AboutButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents controlloAggButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Bar8 As DevExpress.XtraBars.Bar
    Friend WithEvents aggiornamentospesemenu As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents MDESTRO As DevExpress.XtraBars.PopupMenu
    Friend WithEvents RaggruppaButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents AggiungiCampiListaButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents AliquotaIvaColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents naturaIVAColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SelezionaTuttiButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents pagamentoTracciatoColumn As DevExpress.XtraGrid.Columns.GridColumn
End Class
End Namespace

Namespace TesseraSanitaria2020
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRegioni
    Inherits System.Windows.Forms.Form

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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim rptcListaRic_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRegioni))
        Me.OfficeFormAdorner1 = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.rptcListaRic = New Janus.Windows.GridEX.GridEX()
        Me.cmdOk = New Janus.Windows.EditControls.UIButton()
        Me.cmdAnnulla = New Janus.Windows.EditControls.UIButton()
        CType(Me.OfficeFormAdorner1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rptcListaRic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OfficeFormAdorner1
        '
        Me.OfficeFormAdorner1.Form = Me
        '
        'rptcListaRic
        '
        Me.rptcListaRic.AllowColumnDrag = False
        Me.rptcListaRic.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.rptcListaRic.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        rptcListaRic_DesignTimeLayout.LayoutString = resources.GetString("rptcListaRic_DesignTimeLayout.LayoutString")
        Me.rptcListaRic.DesignTimeLayout = rptcListaRic_DesignTimeLayout
        Me.rptcListaRic.GroupByBoxVisible = False
        Me.rptcListaRic.Location = New System.Drawing.Point(12, 8)
        Me.rptcListaRic.Name = "rptcListaRic"
        Me.rptcListaRic.Size = New System.Drawing.Size(409, 254)
        Me.rptcListaRic.TabIndex = 0
        Me.rptcListaRic.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOk.Location = New System.Drawing.Point(12, 282)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(93, 36)
        Me.cmdOk.TabIndex = 25
        Me.cmdOk.Text = "&Ok"
        Me.cmdOk.ToolTipText = "Ok"
        Me.cmdOk.VisualStyle = Janus.Windows.UI.VisualStyle.OfficeXP
        '
        'cmdAnnulla
        '
        Me.cmdAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAnnulla.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAnnulla.Location = New System.Drawing.Point(328, 282)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Size = New System.Drawing.Size(93, 36)
        Me.cmdAnnulla.TabIndex = 26
        Me.cmdAnnulla.Text = "&Annulla"
        Me.cmdAnnulla.ToolTipText = "Annulla"
        Me.cmdAnnulla.VisualStyle = Janus.Windows.UI.VisualStyle.OfficeXP
        '
        'frmRegioni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(433, 330)
        Me.Controls.Add(Me.cmdAnnulla)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.rptcListaRic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRegioni"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Elenco regioni"
        CType(Me.OfficeFormAdorner1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rptcListaRic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents OfficeFormAdorner1 As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents rptcListaRic As Janus.Windows.GridEX.GridEX
    Friend WithEvents cmdAnnulla As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdOk As Janus.Windows.EditControls.UIButton
End Class
End Namespace

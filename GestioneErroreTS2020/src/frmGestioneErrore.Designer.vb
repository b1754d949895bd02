<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGestioneErrore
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
        Me.txtErrore = New System.Windows.Forms.TextBox()
        Me.lblDomanda = New System.Windows.Forms.Label()
        Me.Yes_Button = New System.Windows.Forms.Button()
        Me.No_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtErrore
        '
        Me.txtErrore.Location = New System.Drawing.Point(12, 12)
        Me.txtErrore.Multiline = True
        Me.txtErrore.Name = "txtErrore"
        Me.txtErrore.ReadOnly = True
        Me.txtErrore.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtErrore.Size = New System.Drawing.Size(410, 120)
        Me.txtErrore.TabIndex = 0
        '
        'lblDomanda
        '
        Me.lblDomanda.AutoSize = True
        Me.lblDomanda.Location = New System.Drawing.Point(12, 145)
        Me.lblDomanda.Name = "lblDomanda"
        Me.lblDomanda.Size = New System.Drawing.Size(200, 13)
        Me.lblDomanda.TabIndex = 1
        Me.lblDomanda.Text = "Vuoi continuare ad utilizzare il programma?"
        '
        'Yes_Button
        '
        Me.Yes_Button.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Yes_Button.Location = New System.Drawing.Point(266, 170)
        Me.Yes_Button.Name = "Yes_Button"
        Me.Yes_Button.Size = New System.Drawing.Size(75, 23)
        Me.Yes_Button.TabIndex = 2
        Me.Yes_Button.Text = "Si"
        '
        'No_Button
        '
        Me.No_Button.DialogResult = System.Windows.Forms.DialogResult.No
        Me.No_Button.Location = New System.Drawing.Point(347, 170)
        Me.No_Button.Name = "No_Button"
        Me.No_Button.Size = New System.Drawing.Size(75, 23)
        Me.No_Button.TabIndex = 3
        Me.No_Button.Text = "No"
        '
        'frmGestioneErrore
        '
        Me.AcceptButton = Me.Yes_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 205)
        Me.Controls.Add(Me.No_Button)
        Me.Controls.Add(Me.Yes_Button)
        Me.Controls.Add(Me.lblDomanda)
        Me.Controls.Add(Me.txtErrore)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGestioneErrore"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Errore"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtErrore As System.Windows.Forms.TextBox
    Friend WithEvents lblDomanda As System.Windows.Forms.Label
    Friend WithEvents Yes_Button As System.Windows.Forms.Button
    Friend WithEvents No_Button As System.Windows.Forms.Button

End Class

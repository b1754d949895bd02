Namespace TesseraSanitariaMensile2024
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConversioni
    Inherits DevExpress.XtraEditors.XtraForm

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
        Me.lblConversioni = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblConversioni
        '
        Me.lblConversioni.Location = New System.Drawing.Point(13, 13)
        Me.lblConversioni.Name = "lblConversioni"
        Me.lblConversioni.Size = New System.Drawing.Size(396, 41)
        Me.lblConversioni.TabIndex = 0
        '
        'frmConversioni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(421, 63)
        Me.Controls.Add(Me.lblConversioni)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.Name = "frmConversioni"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConversioni"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblConversioni As System.Windows.Forms.Label
End Class
End Namespace

' Message dialog shown when the licence blocks an operation. TipoMessaggio must be called before
' ShowDialog to choose the text. The link opens the price list page. The second button hides the
' dialog, runs the activation check and closes.
Imports System.IO

Namespace TesseraSanitariaMensile2024
Public Class frmLicenza


    Public Sub TipoMessaggio(ByVal Demo As Boolean, ByVal MultiAziendale As Boolean)

        ' When both flags are true, the multi-company text wins because it is assigned last. When
        ' both are false, the text set in the designer stays.
        If Demo = True Then
            txtMessaggio.Text = "Versione demo, la creazione del file non è abilitata."
        End If
        If MultiAziendale = True Then
            txtMessaggio.Text = "Versione licenza mono aziendale impossibile creare una nuova azienda."
            lnkSito.Text = "Voglio attivare la versione per aziende illimitate!"

        End If

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSito.LinkClicked
        ' Both branches open the same page, so the link text does not change where it leads.
        If lnkSito.Text = "Voglio attivare la versione per aziende illimitate!" Then
            ApriLink("https://www.zallafen.it/prodotti/tesserasanitaria/listino.aspx")
        Else
            ApriLink("https://www.zallafen.it/prodotti/tesserasanitaria/listino.aspx")
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
        Me.Dispose()

    End Sub

    Private Sub PrimoControlloLicenza()
        Dim registrazione As New Registrazione2025.clsRegistrazione

        Call registrazione.ControlloAttivazione(True)

        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' The loop waits for the activation process to finish. DoEvents keeps the window
        ' processing messages while it waits.
        Do While registrazione.FinitoAttivazione = False
            System.Windows.Forms.Application.DoEvents()

        Loop
        ' If no licence is present after activation, End terminates the whole application at once.
        If registrazione.PresenzaLicenza Then
        Else
            End
        End If
        registrazione = Nothing

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Visible = False
        Call PrimoControlloLicenza()
        Me.Close()
        Me.Dispose()

    End Sub
End Class
End Namespace

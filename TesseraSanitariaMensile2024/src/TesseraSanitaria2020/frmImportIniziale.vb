' Acts as a launcher for import and sending dialogs. On load, it enables each of the three
' database import buttons only when the matching connection setting is stored. Each click then
' opens a modal dialog owned by this form. The CSV and parcellazione imports wrap their dialog in
' Try and report failures through GestioneErroreNet. The Gestionale, AbacoUI and external-send
' handlers let exceptions reach the click event. The handlers share no state beyond the form's
' controls.
Namespace TesseraSanitariaMensile2024
Public Class frmImportIniziale
    Private Sub frmImportIniziale_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Any exception during loading is caught and ignored, so each button keeps whatever
        ' enabled state it had reached by then.
        Try


            '================================================================================================
            '== Se le costanti nelle connessioni sono impostate abilita i pulsanti per l'import 
            '================================================================================================
            cmbImportMAP.Enabled = False
            ' All three buttons start disabled. A missing setting therefore leaves its import
            ' unavailable, as does a failure before its check.
            cmbImportMAG.Enabled = False
            cmbImportMAA.Enabled = False

            ' GetSetting returns the supplied empty default when the key is absent, so Len gives 0
            ' and the button stays off. Any non-empty value enables the button, and the value is
            ' not validated as a connection here.
            Dim strConnAbaco As String = GetSetting("AbacoUI", "Costanti", "Connessione", "")
            Dim strConnFT As String = GetSetting("Gestionale", "Costanti", "Connessione", "")
            Dim strConnPA As String = GetSetting("Parcellazione", "Costanti", "Connessione", "")

            ' The enterprise import is gated on the AbacoUI connection.
            If Len(strConnAbaco) > 0 Then
                cmbImportMAA.Enabled = True
            End If

            ' The Gestionale import uses the Gestionale connection.
            If Len(strConnFT) > 0 Then
                cmbImportMAG.Enabled = True
            End If

            ' The parcellazione button follows the same rule, keyed on the Parcellazione
            ' connection setting.
            If Len(strConnPA) > 0 Then
                cmbImportMAP.Enabled = True
            End If
            '================================================================================================
            '== Se le costanti nelle connessioni sono impostate abilita i pulsanti per l'import 
            '================================================================================================

        Catch ex As Exception
        End Try
    End Sub


    Private Sub ImportDaCSV()
        '================================================================================================
        '== Import da file csv esportato da Excel prodotto da Jalvevio Enterprise
        '================================================================================================
        Try
            Dim frm As New frmImportCSV
            ' Passing Me makes this form the owner. The call blocks until the CSV dialog is
            ' closed.
            frm.ShowDialog(Me)
        Catch ex As Exception
            ' Errors from creating or showing the CSV dialog go to GestioneErroreNet with a
            ' routine label instead of reaching the button handler.
            GestioneErroreNet(0, ex.Message, "ImportaCSV", False)
        End Try
        '================================================================================================
        '== Import da file csv esportato da Excel prodotto da Jalvevio Enterprise
        '================================================================================================

    End Sub

    Private Sub ImportParcellazione()
        Try
            Dim fEF As New frmElencoFattureParcellazione
            fEF.ShowDialog(Me)
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "cmdImportaMondoJalvevioParcellazione_Click", False)
        End Try
    End Sub

    Private Sub cmbImportMAP_Click(sender As System.Object, e As System.EventArgs) Handles cmbImportMAP.Click
        ImportParcellazione()
    End Sub

    Private Sub cmdImportCSV_Click(sender As System.Object, e As System.EventArgs) Handles cmdImportCSV.Click
        ImportDaCSV()
    End Sub

    Private Sub cmbImportMAG_Click(sender As System.Object, e As System.EventArgs) Handles cmbImportMAG.Click
        '================================================================================================
        '== Import da database Gestionale dentro la cartella fatturazione
        '================================================================================================
        Dim frm As New frmElencoFattureGestionale
        ' No Try surrounds this call, unlike the CSV and parcellazione paths. An exception while
        ' building or showing the Gestionale dialog therefore propagates out of the click handler.
        frm.ShowDialog(Me)
    End Sub

    Private Sub cmbImportMAA_Click(sender As System.Object, e As System.EventArgs) Handles cmbImportMAA.Click
        '================================================================================================
        '== Import da database Jalvevio Enterprise
        '================================================================================================
        Dim frm As New frmElencoFattureAbaco
        ' This path is also unguarded. It opens the AbacoUI invoice list modally.
        frm.ShowDialog(Me)
        '================================================================================================
        '== Import da database Jalvevio Enterprise
        '================================================================================================
    End Sub

    Private Sub cmdInviaEsterno_Click(sender As System.Object, e As System.EventArgs) Handles cmdInviaEsterno.Click
        Dim fInv As New frmInvioFileEsterno
        ' The external-send dialog is available regardless of any connection setting, because its
        ' button is never disabled on load.
        fInv.ShowDialog(Me)
    End Sub
End Class
End Namespace

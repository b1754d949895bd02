Public Class clsGestioneErrore

    'Se DaTry e' False mostra la finestra di errore
    'Restituisce True se e' stato premuto il pulsante Si della finestra
    'oppure se DaTry e' True, False se e' stato premuto un altro pulsante
    Public Function GestioneErrore(ByVal Numero As String, ByVal Descrizione As String, ByVal DaDove As String, ByVal DaTry As Boolean, ByVal TestoErrore As String, ByVal BottoneNoVisibile As Boolean, ByVal UtenteUI As String, ByVal GuidProgramma As String) As Boolean

        GestioneErrore = False
        Dim sPath As String = GetSetting("TesseraSanitariaMAMensile2024", "Costanti", "CartellaLocale", "")

        ' The log is written before any window appears, and a write failure only shows a message
        ' without stopping the window logic.
        Try
            'Scrive comunque nel file sempre l'errore
            Dim FileLog As IO.StreamWriter = System.IO.File.AppendText(sPath & "\TesseraSanitariaMA2020.txt")

            Dim stringa As String = "Errore nr." & Numero & ", " & Descrizione & " " & DaDove & "  try:" & DaTry & " " & Today & " " & TimeOfDay

            FileLog.WriteLine(stringa)
            FileLog.Flush()
            FileLog.Close()

        Catch ex As Exception
            MsgBox("Impossibile scrivere nel file " & sPath & "\TesseraSanitariaMA2020.txt, " & ex.Message, MsgBoxStyle.Critical, "Controllo:")
        End Try


        'Solo se non e' nel try
        If DaTry = False Then
            Dim frm As New frmGestioneErrore()

            frm.txtErrore.Text = "Programma: TesseraSanitaria 2020" & System.Environment.NewLine & TestoErrore
            frm.No_Button.Visible = BottoneNoVisibile

            ' Only the Yes answer returns True; No or closing the window returns False.
            Dim risp As DialogResult = frm.ShowDialog

            If risp = DialogResult.Yes Then
                GestioneErrore = True
            End If

        Else
            ' From a Try no window is shown and the result is always True.
            GestioneErrore = True
        End If

    End Function

End Class

' Central error reporting and plain-text append logging. GestioneErroreNet builds an error line
' that includes the application version and passes it to clsGestioneErrore. If that handler
' returns False, the program ends. GestioneLog appends timestamped lines to a log file in a folder
' read from the per-user VB registry settings. The two import helpers append one line to a file
' chosen by the caller and can then pass that file to ApriLink.
Imports System.IO
Namespace TesseraSanitariaMensile2024
Module basGestioneErrore
    Public Enum TypeErrore
        Applicazione
    End Enum
    Public Sub GestioneErroreNet(Numero As Integer, Descrizione As String, Dadove As String, Optional ByVal SenzaMessaggio As Boolean = False)
        Try
            Err.Number = 0
            ' DESCRI takes a form such as Errore: 5, Timeout, Invio 1.2.3 for version 1.2.7.3. It
            ' uses the Major, Minor and Revision parts of the version but not Build.
            Dim DESCRI As String = ""
            'Valorizzazione della variabile DESCRI con la descrizione dell'errore
            DESCRI = "Errore: " & Numero & ", " & Descrizione & ", " & Dadove & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision

            Dim GestErr As GestioneErroreTS2020.clsGestioneErrore = New GestioneErroreTS2020.clsGestioneErrore

            ' A False result ends the whole process with End, after a best-effort close of Base
            ' whose own errors are ignored. Any exception raised inside this sub only produces a
            ' generic message box.
            If GestErr.GestioneErrore(CStr(Numero), Descrizione, Dadove, SenzaMessaggio, DESCRI, True, UtenteUI, GuidProgramma) = False Then
                Try
                    Base.Close()
                Catch ex As Exception

                End Try
                End
            End If

            GestErr = Nothing

        Catch ex As Exception
            MsgBox("Errore imprevisto.", MsgBoxStyle.Critical, "Controllo:")
        End Try
    End Sub
    Public Sub GestioneLog(ByVal StringaDaSalvare As String)
        Dim Cartella As String
        ' GetSetting reads the per-user VB and VBA program settings in the registry. If
        ' CartellaLocale is unset, the folder part of the log path is empty.
        Cartella = GetSetting("TesseraSanitariaMAMensile2024", "Costanti", "CartellaLocale", "")
        Try

            Try
                ' AppendText creates the log file when it is absent. Each line is the text, a
                ' space, and Now formatted by the current culture.
                Using sw As StreamWriter = File.AppendText(Cartella & "\TesseraSanitariaMA2024LOG.txt")
                    sw.WriteLine(StringaDaSalvare & " " & Now.ToString)
                    'butto fuori quello che gli ho scritto
                    sw.Flush()
                End Using
            Catch ex As Exception
                MsgBox("Impossibile scrivere nel file " & Cartella & "\TesseraSanitariaMA2024LOG.txt, " & ex.Message, MsgBoxStyle.Critical, "Controllo:")
            End Try
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Controllo:")
        End Try
    End Sub
    Public Sub GestioneImportParcellazione(ByVal StringaDaSalvare As String, ByVal Nfile As String, ByVal Apri As Boolean)
        Try
            Try
                ' The file is created if missing and closed before ApriLink runs. An exception
                ' from either the write or ApriLink is shown with the same cannot-write message.
                Using sw As StreamWriter = File.AppendText(Nfile)
                    sw.WriteLine(StringaDaSalvare)
                    'butto fuori quello che gli ho scritto
                    sw.Flush()
                End Using
                If Apri Then
                    ApriLink(Nfile)
                End If
            Catch ex As Exception
                MsgBox("Impossibile scrivere nel file " & Nfile & ", " & ex.Message, MsgBoxStyle.Critical, "Controllo:")
            End Try
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Controllo:")
        End Try
    End Sub

    Public Sub GestioneImportCSV(ByVal StringaDaSalvare As String, ByVal Nfile As String, ByVal Apri As Boolean)
        Try
            Try
                ' Same behavior as GestioneImportParcellazione: one line is appended, creating the
                ' file if needed. A failure in the write or in ApriLink is reported by the inner
                ' message box.
                Using sw As StreamWriter = File.AppendText(Nfile)
                    sw.WriteLine(StringaDaSalvare)
                    'butto fuori quello che gli ho scritto
                    sw.Flush()
                End Using
                If Apri Then
                    ApriLink(Nfile)
                End If
            Catch ex As Exception
                MsgBox("Impossibile scrivere nel file " & Nfile & ", " & ex.Message, MsgBoxStyle.Critical, "Controllo:")
            End Try
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Controllo:")
        End Try
    End Sub

End Module
End Namespace

''' <summary>
''' Reports errors and validation results for the component. GestioneErroreNet passes a formatted
''' message to an external error handler and closes the shared Base connection when that handler
''' returns False. GestioneValidazione writes a text to a file in a folder read from the registry
''' and opens that file.
''' </summary>
Module basGestioneErrore
    Public Sub GestioneErroreNet(ByVal Numero As Integer, ByVal Descrizione As String, ByVal Dadove As String, Optional ByVal SenzaMessaggio As Boolean = False)
        Dim vTesto As String
        Dim l_clsGestioneErrore As GestioneErroreTS2020.clsGestioneErrore
        Try
            Err.Number = 0
            vTesto = ""
            vTesto = "Errore: " & Numero & ", " & Descrizione & ", " & Dadove & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
            l_clsGestioneErrore = New GestioneErroreTS2020.clsGestioneErrore
            ' When the handler returns False the shared connection is closed, and any error from
            ' Close is caught here.
            If l_clsGestioneErrore.GestioneErrore(Numero, Descrizione, Dadove, SenzaMessaggio, vTesto, False, UtenteUI, GuidProgramma) = False Then
                Try
                    Base.Close()
                Catch ex As Exception

                End Try
            End If
            l_clsGestioneErrore = Nothing
        Catch ex As Exception
            MsgBox("Errore imprevisto.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo:")
        End Try
    End Sub
    Public Sub GestioneValidazione(ByVal StringaDaSalvare As String)
        Dim FileV As IO.StreamWriter
        Dim DirDati As String
        ' GetSetting reads the folder from the user's settings in the registry. CreateText below
        ' replaces the file on every call, and the file is opened only if it exists once closed.
        DirDati = GetSetting("TesseraSanitariaMAMensile2024", "Costanti", "CartellaLocale")
        Try
            Try
                FileV = IO.File.CreateText(DirDati & "\TesseraSanitariaMA2025VAL.txt")
                FileV.WriteLine(StringaDaSalvare & " " & Now.ToString)
                FileV.Flush()
                FileV.Close()
                If IO.File.Exists(DirDati & "\TesseraSanitariaMA2025VAL.txt") Then
                    ApriLink(DirDati & "\TesseraSanitariaMA2025VAL.txt")
                End If
            Catch ex As Exception
                MsgBox("Impossibile scrivere nel file " & DirDati & "\TesseraSanitariaMA2025VAL.txt, " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo:")
            End Try
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo:")
        End Try
    End Sub

End Module

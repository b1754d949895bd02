' Stand-in for SyveTec.exe, the suite's live-update program, which the program starts from
' ControlloAggiornamentoSito (basCostanti) after saving ZallaFenLiveUpdate/InfoProgramma NomeProgramma
' and RelProgramma (or give them as arguments: SyveTec.exe NomeProgramma RelProgramma). Over the
' client of part 002 it logs the access (LogDiAccesso, blocking), reads the programs available
' (RestituisciDatasetAsync) and tells the newer releases of this one; it prints what it did and
' appends it to SyveTec.log beside itself.
Module Program
    Sub Main(ByVal args() As String)
        Dim nome As String = If(args.Length > 0, args(0), GetSetting("ZallaFenLiveUpdate", "InfoProgramma", "NomeProgramma", ""))
        Dim rel As Long = CLng(Val(If(args.Length > 1, args(1), GetSetting("ZallaFenLiveUpdate", "InfoProgramma", "RelProgramma", "0"))))
        Dim righe As New List(Of String)
        Try
            Dim servizio As New ServizioLiveUpdate()
            righe.Add(nome & " release " & rel & ": access logged (" & servizio.LogDiAccesso(nome, Now, rel, Environment.MachineName) & ")")
            Dim fatto As New Threading.ManualResetEvent(False)
            Dim esito As RestituisciDatasetCompletedEventArgs = Nothing
            AddHandler servizio.RestituisciDatasetCompleted, Sub(s, e)
                                                                 esito = e
                                                                 fatto.Set()
                                                             End Sub
            servizio.RestituisciDatasetAsync("SELECT NomeProgramma, NRelease, URLPaginaAggiornamento FROM ProgrammiDisponibili ORDER BY NRelease", "ProgrammiDisponibili")
            fatto.WaitOne()
            For Each r As DataRow In esito.Result.Tables("ProgrammiDisponibili").Rows
                If r("NomeProgramma") = nome AndAlso r("NRelease") > rel Then righe.Add("update available: release " & r("NRelease") & " at " & r("URLPaginaAggiornamento"))
            Next
            If righe.Count = 1 Then righe.Add("no update available")
        Catch ex As Exception
            righe.Add("live update failed: " & ex.Message)
        End Try
        For Each riga In righe
            Console.WriteLine(riga)
        Next
        IO.File.AppendAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SyveTec.log"), righe)
    End Sub
End Module

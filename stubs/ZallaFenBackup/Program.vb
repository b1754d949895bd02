' Stand-in for ZallaFenBackup.exe, the suite's backup and restore program, which the company list
' (frmInputAzienda) starts beside the executable as "ZallaFenBackup.exe TS2024 BACKUP" or "... RIPRISTINO"
' and then ends. It only records what it was asked: it appends its arguments, one run a line, to
' ZallaFenBackup.log beside itself (the program names it with a backslash before its file name, which
' Mono keeps in its path).
Module Program
    Sub Main(ByVal args() As String)
        IO.File.AppendAllText(IO.Path.Combine(IO.Path.GetDirectoryName(Replace(Reflection.Assembly.GetEntryAssembly().Location, "\", "/")), "ZallaFenBackup.log"), String.Join(" ", args) & Environment.NewLine)
    End Sub
End Module

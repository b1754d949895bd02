' Writes the rows of an ADODB recordset to a semicolon-separated text file, and reads back a
' returned CSV of errors to mark the matching expense documents. LeggiFileCSVErrori gets its CSV
' path from ApriFileCSV in basCostanti, which extracts it from a zip. For each row it finds a
' document header in DOCUMENTISENZASPESA, then updates the matching DOCUMENTOSPESA row. Both
' queries go through the shared Base connection and use the company code CodAnaAzienda and the DQ
' date literal from basCostanti.
Imports ADODB
Namespace TesseraSanitaria2020
Module basCSV
    Public Sub CreaFileCSV(ByVal RS As ADODB.Recordset, ByVal NomeFileP As String, ByVal FormPadre As System.Windows.Forms.Form, ByVal NomeFileproposto As String, ByVal Intestazione As Boolean, ByVal CancellaFileEsistente As Boolean)

        Dim t As Short
        Dim NomeFile As String
        Dim esitoDialogo As DialogResult
        Dim SaveFileDialog1 As New SaveFileDialog()
        Dim Appoggio As IO.StreamWriter
        Dim Rgh As String = ""

        ' An empty NomeFileP makes the user pick the file. Cancelling leaves NomeFile empty, so
        ' the sub exits below without writing anything.
        If Len(NomeFileP) = 0 Then
            SaveFileDialog1.DefaultExt = "csv"
            SaveFileDialog1.Filter = "CSV(*.csv)|*.csv"
            SaveFileDialog1.FileName = NomeFileproposto
            esitoDialogo = SaveFileDialog1.ShowDialog(FormPadre)
            If esitoDialogo = System.Windows.Forms.DialogResult.Cancel Then
                NomeFile = ""
            Else
                NomeFile = SaveFileDialog1.FileName
            End If
        Else
            NomeFile = NomeFileP
        End If
        If Len(NomeFile) = 0 Then Exit Sub

        If IO.File.Exists(NomeFile) Then
            Try
                ' The file is deleted only when CancellaFileEsistente is set; otherwise AppendText
                ' below adds the new lines after the existing content. If the delete fails, for
                ' example because the file is open elsewhere, nothing is written.
                If CancellaFileEsistente = True Then Kill(NomeFile)
            Catch ex As Exception
                MsgBox("Impossibile sostituire il file. Verificare che non sia già aperto o in uso da un'altra procedura", MsgBoxStyle.Exclamation, "Controllo File in uso")
                Exit Sub
            End Try
        End If

        Appoggio = IO.File.AppendText(NomeFile)

        If Intestazione = True Then
            Rgh = ""
            For t = 0 To RS.Fields.Count - 1
                ' Each field name is numbered from 1, uppercased and followed by ';', so the line
                ' ends with a separator. Fields cf and data give "1) CF;2) DATA;". Both branches
                ' build the same text.
                If Len(Rgh) = 0 Then Rgh = (t + 1) & ") " & UCase(RS.Fields.Item(t).Name) & ";" Else Rgh = Rgh & (t + 1) & ") " & UCase(RS.Fields.Item(t).Name) & ";"
            Next
            ' Double quotes are stripped from the whole line, including inside names and values.
            Rgh = Replace(Rgh, """", "")
            Appoggio.WriteLine(Rgh)
            Appoggio.Flush()
        End If

        While RS.EOF = False
            Rgh = ""
            For t = 0 To RS.Fields.Count - 1
                ' Values are appended with their default string conversion and no quoting, each
                ' followed by ';'.
                If Len(Rgh) = 0 Then Rgh = RS.Fields.Item(t).Value & ";" Else Rgh = Rgh & RS.Fields.Item(t).Value & ";"
            Next
            Rgh = Replace(Rgh, """", "")
            Appoggio.WriteLine(Rgh)
            Appoggio.Flush()
            ' Reads from the recordset's current position to EOF, so the caller must position it
            ' first; afterwards it is left at EOF.
            RS.MoveNext()
        End While
        Appoggio.Close()
    End Sub

    Public Sub LeggiFileCSVErrori(ByVal NFile As String, ByVal PROTOCOLLO As String)
        Try

            Dim Percorso As String
            ' Apri is False, so the CSV is only extracted, not opened. A failed extraction returns
            ' "", which makes LoadFile fail and show its error.
            Percorso = ApriFileCSV(NFile, False)
            Dim obj As New Chilkat.Csv
            Dim Rs As New ADODB.Recordset
            ' The first line is taken as column names, so row 0 of GetCell is the first data row.
            obj.HasColumnNames = True
            Dim success As Boolean
            success = obj.LoadFile(Percorso)

            If (success <> True) Then
                MsgBox(obj.LastErrorText)
                Exit Sub
            End If

            Dim Ntestata As Long
            Dim RigaCSV As Integer
            ' Closes and reopens the shared connection with its existing connection string before
            ' the loop.
            Base.Close()
            Base.Open("", "", "")
            For RigaCSV = 0 To obj.NumRows - 1
                ' -1 marks "no header found" for this row.
                Ntestata = -1
                Rs = New ADODB.Recordset
                ' Key cells by index: 4 PIVA, 5 emission date, 6 device number, 7 document number,
                ' plus the given protocol. Cell 5 is converted to a Date for DQ, and CLng needs
                ' cell 6 to be numeric. A failed conversion ends the whole loop in the Catch, and
                ' rows already updated stay updated.
                Rs.Open("SELECT * FROM DOCUMENTISENZASPESA WHERE PIVA='" & Replace(obj.GetCell(RigaCSV, 4), "'", "''") & "' AND DATAEMISSIONE=" & DQ(obj.GetCell(RigaCSV, 5), "MM/dd/yyyy") & " AND DISPOSITIVO=" & CLng(obj.GetCell(RigaCSV, 6)) & " AND NUMDOCUMENTO='" & Replace(obj.GetCell(RigaCSV, 7), "'", "''") & "' AND PROTOCOLLO='" & Replace(PROTOCOLLO, "'", "''") & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                ' Only the first matching header is used.
                If Rs.EOF = False Then Ntestata = Rs("Ntestata").Value
                Rs.Close()
                Rs = Nothing
                If Ntestata <> -1 Then
                    Rs = New ADODB.Recordset
                    Rs.Open("SELECT * FROM DOCUMENTOSPESA  WHERE CODICEAZ=" & CodAnaAzienda & " AND NTESTATA=" & Ntestata & "", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If Rs.EOF = False Then
                        ' The error text in cell 10 is cut to 255 characters. Clearing inviato
                        ' marks the document as not sent.
                        Rs("ANOMALIA").Value = Mid(obj.GetCell(RigaCSV, 10), 1, 255)
                        Rs("inviato").Value = False
                        Rs.Update()
                    End If
                    Rs.Close()
                    Rs = Nothing
                End If

            Next RigaCSV
            Base.Close()
            Base.Open("", "", "")
        Catch ex As Exception
            ' Any failure is reported by name and not rethrown.
            GestioneErroreNet(0, ex.Message, "LeggiFileCSVErrori", False)
        End Try
    End Sub

End Module
End Namespace

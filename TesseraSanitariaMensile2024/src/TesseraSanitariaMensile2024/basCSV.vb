' Moves data between ADODB recordsets and semicolon-separated files. CreaFileCSV chooses a target
' path, optionally through a save dialog, and appends the recordset's rows with an optional
' numbered header line. LeggiFileCSVErrori loads a CSV of rejected documents with Chilkat. It
' matches each row to a DOCUMENTISENZASPESA record for the given PROTOCOLLO, then writes the row's
' error text into the linked DOCUMENTOSPESA record.
Option Compare Text
Imports System.IO
Imports Chilkat
Namespace TesseraSanitariaMensile2024
Module basCSV
    ''' <summary>
    ''' An empty NomeFileP shows the dialog owned by FormPadre. Cancelling leaves Nfile empty, so
    ''' the sub returns without writing. When CancellaFileEsistente is False, an existing file is
    ''' kept and the new lines are appended after its content.
    ''' </summary>
    Public Sub CreaFileCSV(ByVal RS As ADODB.Recordset, ByVal NomeFileP As String, ByVal FormPadre As Form, ByVal NomeFileproposto As String, ByVal Intestazione As Boolean, ByVal CancellaFileEsistente As Boolean)
        Dim Nfile As String
        Dim Dlg As New SaveFileDialog
        Dim Ris As Integer
        Dim Lista As String = ""
        If Len(NomeFileP) = 0 Then
            Dlg.DefaultExt = "csv"
            Dlg.Filter = "CSV(*.csv)|*.csv"
            Dlg.FileName = NomeFileproposto
            Ris = Dlg.ShowDialog(FormPadre)
            If Ris = DialogResult.Cancel Then
                Nfile = ""
            Else
                Nfile = Dlg.FileName
            End If
        Else
            Nfile = NomeFileP
        End If
        If Len(Nfile) = 0 Then Exit Sub
        Dim fExists As Boolean
        fExists = File.Exists(Nfile)
        If fExists Then
            Try
                ' A failed delete warns the user and ends the sub before the file is opened.
                If CancellaFileEsistente Then Kill(Nfile)
            Catch ex As Exception
                MsgBox("Impossibile sostituire il file. Verificare che non sia già aperto o in uso da un'altra procedura", vbExclamation, "Controllo File in uso")
                Exit Sub
            End Try
        End If
        Using sw As StreamWriter = File.AppendText(Nfile)
            If Intestazione Then
                Lista = ""
                ' Header cells are numbered from 1 and upper-cased. For example, fields id and
                ' nome give 1) ID;2) NOME; with a trailing semicolon.
                For Ris = 0 To RS.Fields.Count - 1
                    If Len(Lista) = 0 Then
                        Lista = CStr(Ris + 1) & ") " & UCase(RS.Fields(Ris).Name) & ";"
                    Else
                        Lista = Lista & CStr(Ris + 1) & ") " & UCase(RS.Fields(Ris).Name) & ";"
                    End If
                Next
                Lista = Replace(Lista, Chr(34), "")
                sw.WriteLine(Lista)
                sw.Flush()
            End If
            ' Rows are read from the recordset's current position up to EOF, so the caller must
            ' position it first, and it is left at EOF. Each value is followed by a semicolon, and
            ' double quotes are removed; no other quoting is applied.
            Do While Not RS.EOF
                Lista = ""
                For Ris = 0 To RS.Fields.Count - 1
                    If Len(Lista) = 0 Then
                        Lista = RS.Fields(Ris).Value & ";"
                    Else
                        Lista = Lista & RS.Fields(Ris).Value & ";"
                    End If
                Next
                Lista = Replace(Lista, Chr(34), "")
                sw.WriteLine(Lista)
                sw.Flush()
                RS.MoveNext()
            Loop
        End Using
    End Sub

    Public Sub LeggiFileCSVErrori(ByVal NFile As String, ByVal PROTOCOLLO As String)
        Try
            Dim FileIn As String
            FileIn = basCostanti.ApriFileCSV(NFile, False)
            Dim csvErrori As Csv
            csvErrori = New Csv()
            Dim TROVATO As Long
            Dim RD As ADODB.Recordset
            RD = New ADODB.Recordset
            ' With HasColumnNames set, the first line is treated as the header, so row index 0 in
            ' the loop below is the first data row.
            csvErrori.HasColumnNames = True
            Dim successFlag = csvErrori.LoadFile(FileIn)
            ' Return value is True for success and False for failure.
            If (successFlag <> True) Then
                MsgBox(csvErrori.LastErrorText)
            Else
                Dim K As Integer
                Base.Close()
                Base.Open()
                ' Cells are read by position. Column 4 feeds PIVA, 5 DATAEMISSIONE, 6 DISPOSITIVO,
                ' 7 NUMDOCUMENTO, and 10 supplies the ANOMALIA text.
                For K = 0 To csvErrori.NumRows - 1
                    ' TROVATO stays -1 when nothing matches, and such rows are skipped. When
                    ' several records match, only the first one's Ntestata is used.
                    TROVATO = -1
                    RD = New ADODB.Recordset
                    Dim Cmd As New ADODB.Command
                    Cmd.ActiveConnection = Base
                    Cmd.CommandText = "SELECT * FROM DOCUMENTISENZASPESA WHERE PIVA=? AND DATAEMISSIONE=? AND DISPOSITIVO=? AND NUMDOCUMENTO=? AND PROTOCOLLO=?"
                    Cmd.Parameters.Append(Cmd.CreateParameter("PIVA", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, csvErrori.GetCell(K, 4) & ""))
                    ' CDate and CDbl convert using the current culture. A cell that fails to
                    ' convert throws, which ends the loop and is reported through
                    ' GestioneErroreNet with number 0. Rows already updated before that point keep
                    ' their changes.
                    Cmd.Parameters.Append(Cmd.CreateParameter("DATAEMISSIONE", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , CDate(csvErrori.GetCell(K, 5))))
                    Cmd.Parameters.Append(Cmd.CreateParameter("DISPOSITIVO", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , CDbl(csvErrori.GetCell(K, 6))))
                    Cmd.Parameters.Append(Cmd.CreateParameter("NUMDOCUMENTO", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, csvErrori.GetCell(K, 7) & ""))
                    Cmd.Parameters.Append(Cmd.CreateParameter("PROTOCOLLO", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, PROTOCOLLO & ""))
                    RD.Open(Cmd, , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                    If RD.EOF = False Then
                        TROVATO = RD.Fields("Ntestata").Value
                    End If
                    RD.Close()
                    RD = Nothing

                    If TROVATO <> -1 Then
                        RD = New ADODB.Recordset
                        ' The second lookup is limited to the current CodAnaAzienda plus the
                        ' NTESTATA found above, and it opens an updatable keyset cursor.
                        RD.Open("SELECT * FROM DOCUMENTOSPESA  WHERE CODICEAZ=" & CodAnaAzienda & " AND NTESTATA=" & TROVATO & "", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                        If RD.EOF = False Then
                            ' The error text is cut to 255 characters, so a 300-character message
                            ' keeps its first 255. The inviato flag is also set back to False.
                            RD.Fields("ANOMALIA").Value = Mid(csvErrori.GetCell(K, 10), 1, 255)
                            RD.Fields("inviato").Value = False
                            RD.Update()
                        End If
                        RD.Close()
                        RD = Nothing
                    End If
                Next
                Base.Close()
                Base.Open()
            End If
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "LeggiFileCSVErrori")
        End Try
    End Sub


End Module
End Namespace

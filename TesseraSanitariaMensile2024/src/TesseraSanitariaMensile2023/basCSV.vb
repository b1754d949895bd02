' Exports an ADODB recordset as semicolon-separated lines, and imports an error-report CSV taken
' out of a zip. The import unzips through ApriFileCSV and parses with Chilkat.Csv. For each row it
' finds the document by VAT number, date, device, number and the given protocol, then stores the
' row's error text on the company's expense record and marks that record as not sent. Both
' routines work on the shared Base connection, and the import also needs CodAnaAzienda to be set.
Imports System
Imports System.IO

Namespace TesseraSanitariaMensile2023
Module basCSV


    ''' <summary>
    ''' Writes from the recordset's current row through to EOF and leaves it at EOF, so the caller
    ''' must position it first. Each line joins field values with ";" and ends with one, e.g. values
    ''' A and B give "A;B;".
    ''' </summary>
    Public Sub CreaFileCSV(ByVal RS As ADODB.Recordset, ByVal NomeFileP As String, ByVal FormPadre As Form, ByVal NomeFileproposto As String, ByVal Intestazione As Boolean, ByVal CancellaFileEsistente As Boolean)

        Dim NomeFileCSV As String
        Dim chiamaFile As New SaveFileDialog
        Dim Result As Integer
        Dim stringa As String = ""


        ' An empty NomeFileP opens the dialog with NomeFileproposto as the suggested name; any
        ' other value is used as the path without asking.
        If Len(NomeFileP) = 0 Then
            chiamaFile.DefaultExt = "csv"
            chiamaFile.Filter = "CSV(*.csv)|*.csv"
            chiamaFile.FileName = NomeFileproposto

            Result = chiamaFile.ShowDialog(FormPadre) 'apre la finestra di dialogo

            If Result = DialogResult.Cancel Then
                ' Action if CANCEL button is pushed. 
                NomeFileCSV = ""
            Else

                NomeFileCSV = chiamaFile.FileName

            End If
        Else
            NomeFileCSV = NomeFileP
        End If

        If Len(NomeFileCSV) = 0 Then
            Exit Sub
        End If

        If System.IO.File.Exists(NomeFileCSV) = True Then

            Try
                ' When CancellaFileEsistente is False the old file stays and the new lines are
                ' appended after its content. If deletion fails, e.g. because the file is locked,
                ' nothing is written.
                If CancellaFileEsistente Then
                    Kill(NomeFileCSV)
                End If

            Catch ex As Exception
                MsgBox("Impossibile sostituire il file. Verificare che non sia già aperto o in uso da un'altra procedura", MsgBoxStyle.Exclamation, "Controllo File in uso")
                Exit Sub
            End Try
        End If

        Dim PrintToFile As System.IO.StreamWriter = System.IO.File.AppendText(NomeFileCSV)

        ' costruisce l'intestazione
        If Intestazione = True Then

            Dim i As Integer
            stringa = ""

            ' Header cells are numbered from 1 and upper-cased, e.g. fields nome and cf give "1)
            ' NOME;2) CF;".
            For i = 0 To RS.Fields.Count - 1
                If Len(stringa) = 0 Then
                    stringa = CStr(i + 1) & ") " & UCase(RS.Fields(i).Name) & ";"
                Else
                    stringa = stringa & CStr(i + 1) & ") " & UCase(RS.Fields(i).Name) & ";"
                End If
            Next i
            stringa = Replace(stringa, Chr(34), "")
            PrintToFile.WriteLine(stringa)
            PrintToFile.Flush()
        End If

        Do While RS.EOF = False
            Dim i As Integer
            stringa = ""

            For i = 0 To RS.Fields.Count - 1
                If Len(stringa) = 0 Then
                    '*********************************************************+
                    '01/07/2009 non inserisco il numero progressivo ad ogni campo della query che processo
                    stringa = RS.Fields.Item(i).Value & ";"
                Else
                    stringa = stringa & RS.Fields.Item(i).Value & ";"
                End If

            Next i
            stringa = Replace(stringa, Chr(34), "")
            PrintToFile.WriteLine(stringa)
            PrintToFile.Flush()
            RS.MoveNext()
        Loop

        ' Close file. 
        PrintToFile.Close()
    End Sub

    ''' <summary>
    ''' Cell indexes are zero-based and the first line is read as column names, so row 0 is the
    ''' first data row. Column 10 holds the text stored as the anomaly, and rows with no matching
    ''' document are skipped.
    ''' </summary>
    Public Sub LeggiFileCSVErrori(NFile As String, PROTOCOLLO As String)

        Dim Ntestata As Long
        Try

            ' Returns an empty string when the zip cannot be opened or the CSV is missing, and
            ' LoadFile then reports the failure.
            Dim PathFileCsv As String = ApriFileCSV(NFile, False)

            Dim csv As New Chilkat.Csv
            Dim rs As New ADODB.Recordset
            Dim cmd As ADODB.Command

            csv.HasColumnNames = True
            Dim success As Boolean
            success = csv.LoadFile(PathFileCsv)
            If (success <> True) Then
                MsgBox(csv.LastErrorText)
                Exit Sub
            End If


            ' Closing Base also closes any recordset still open on it, so this must not run while
            ' a caller is iterating one.
            Base.Close()
            Base.Open()

            Dim counter_riga As Integer
            For counter_riga = 0 To csv.NumRows - 1

                ' Reset for each row so that a row without a match skips the update instead of
                ' reusing the previous row's id.
                Ntestata = -1
                rs = New ADODB.Recordset
                cmd = New ADODB.Command
                cmd.ActiveConnection = Base
                ' The date cell is converted to a Date for DQ and written inline. The other values
                ' bind to the ? marks in append order, which must stay PIVA, DISPOSITIVO,
                ' NUMDOCUMENTO, PROTOCOLLO.
                cmd.CommandText = "SELECT * FROM DOCUMENTISENZASPESA WHERE PIVA=? AND DATAEMISSIONE=" & DQ(csv.GetCell(counter_riga, 5)) & " AND DISPOSITIVO=? AND NUMDOCUMENTO=? AND PROTOCOLLO=?"
                cmd.Parameters.Append(cmd.CreateParameter("PIVA", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, If(csv.GetCell(counter_riga, 4), "")))
                cmd.Parameters.Append(cmd.CreateParameter("DISPOSITIVO", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , csv.GetCell(counter_riga, 6)))
                cmd.Parameters.Append(cmd.CreateParameter("NUMDOCUMENTO", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, If(csv.GetCell(counter_riga, 7), "")))
                cmd.Parameters.Append(cmd.CreateParameter("PROTOCOLLO", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, If(PROTOCOLLO, "")))
                rs.Open(cmd, , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                If rs.EOF = False Then
                    Ntestata = rs.Fields("Ntestata").Value
                End If
                rs.Close()
                rs = Nothing

                ' TIPO OPERAZIONE NON ESEGUITA 
                If Ntestata <> -1 Then
                    rs = New ADODB.Recordset
                    rs.Open("SELECT * FROM DOCUMENTOSPESA  WHERE CODICEAZ=" & CodAnaAzienda & " AND NTESTATA=" & Ntestata & "", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                    If rs.EOF = False Then
                        rs.Fields("ANOMALIA").Value = Mid(csv.GetCell(counter_riga, 10), 1, 255)
                        rs.Fields("inviato").Value = False


                        rs.Update()

                    End If

                    rs.Close()

                    rs = Nothing
                End If

            Next

            Base.Close()
            Base.Open()

        Catch ex As Exception
            ' Any error stops the remaining rows; rows already handled keep their updates.
            GestioneErroreNet(0, ex.Message, "LeggiFileCSVErrori", False)

        End Try
    End Sub

End Module
End Namespace

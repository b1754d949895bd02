' Reads one value from an XML backup file under the user's local application data folder.
' LeggiDatoXml maps the requested child name through ConvertiNomeNodo, then returns the text of
' the last matching child across all parent elements, or an empty string.
Imports System.Xml

Module basCostanti

    Public SINO As String = ""

    Function LeggiDatoXml(ByVal NomeNodoPadre As String, ByVal NomeNodo As String) As String
        Dim StringaPath As String
        Dim Docxml As New XmlDocument()
        Dim ListaPadre As XmlNodeList
        Dim NodoPadre As XmlNode
        Dim NodoFiglio As XmlNode
        Dim Result As String

        StringaPath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\ZallaFen\"
        Result = ""

        ' Any name other than the three mapped ones becomes empty, so nothing matches and the
        ' result stays empty.
        NomeNodo = ConvertiNomeNodo(NomeNodo)

        Try

            'Se il file non esiste esce senza fare nulla
            If Not (System.IO.File.Exists(StringaPath & "backupts2020xml")) Then
                Return Result
            End If

            'Legge dall'xml
            Docxml.Load(StringaPath & "backupts2020xml")

            ListaPadre = Docxml.GetElementsByTagName(NomeNodoPadre)

            For i As Integer = 0 To ListaPadre.Count - 1
                NodoPadre = ListaPadre.Item(i)

                For Each NodoFiglio In NodoPadre.ChildNodes
                    ' Later matches overwrite earlier ones, so if two parents hold the child, the
                    ' second parent's text wins.
                    If UCase(NodoFiglio.Name) = UCase(NomeNodo) Then
                        Result = NodoFiglio.InnerText
                    End If
                Next

            Next

        Catch ex As Exception
            ' Load errors are shown to the user, and an empty string is returned.
            MsgBox(ex.Message)
        End Try

        Return Result


    End Function

    Public Function ConvertiNomeNodo(ByVal NomeNodo As String) As String
        'Funzione che traduce i vecchi nomi nel file xml in quelli nuovi

        Dim result As String = ""

        Select Case NomeNodo
            Case "Licenza"
                result = "Codbackup"
            Case "GUID"
                result = "Ripristino"
            Case "Codicemacchina"
                result = "Codripristino"
        End Select

        Return result

    End Function

End Module

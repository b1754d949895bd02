''' <summary>
''' Reports whether a value appears in an XML file under a given tag. CercaInfileXml loads the file
''' with Chilkat and walks each node whose content matches StrDaCercare, resuming each search after
''' the previous match. It returns True at the first match tagged NomeTag or dataPagamento. No
''' match, or a failed load, leaves the default False.
''' </summary>
Public Class clsLeggiXML
    Public Function CercaInfileXml(ByVal StrDaCercare As String, ByVal mNomeFileXml As String, ByVal NomeTag As String) As Boolean
        Dim XmlFile As Chilkat.Xml
        Dim XmlDa As Chilkat.Xml
        Dim XmlTrovato As Chilkat.Xml
        Try

            Dim success As Boolean

            XmlFile = New Chilkat.Xml
            success = XmlFile.LoadXmlFile(mNomeFileXml)

            If (success <> True) Then
                GestioneErroreNet(0, XmlFile.LastErrorText, "CercaInfileXml")
                Exit Function
            End If

            XmlDa = XmlFile.GetSelf()
            XmlTrovato = XmlFile.SearchAllForContent(XmlDa, StrDaCercare)

            Do Until XmlTrovato Is Nothing
                If XmlTrovato.Tag = NomeTag Then
                    CercaInfileXml = True
                    Exit Function
                Else
                    If XmlTrovato.Tag = "dataPagamento" Then
                        CercaInfileXml = True
                        Exit Function
                    End If
                End If
                XmlDa = XmlTrovato
                XmlTrovato = XmlFile.SearchAllForContent(XmlDa, StrDaCercare)
            Loop

        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "CercaInfileXml")
        End Try

    End Function


End Class

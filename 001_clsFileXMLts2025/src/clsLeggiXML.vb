Public Class clsLeggiXML
    ''' <summary>
    ''' Returns True if any element whose content matches StrDaCercare has tag NomeTag or
    ''' "dataPagamento". Returns False when there is no match or the load fails. Each search resumes
    ''' from the previous hit.
    ''' </summary>
    Public Function CercaInfileXml(ByVal StrDaCercare As String, ByVal mNomeFileXml As String, ByVal NomeTag As String) As Boolean
        Dim XMLa As Chilkat.Xml
        Dim XMLSOTTO As Chilkat.Xml
        Dim XMLSOTTO1 As Chilkat.Xml
        Try

            Dim success As Boolean

            XMLa = New Chilkat.Xml
            success = XMLa.LoadXmlFile(mNomeFileXml)

            If (success <> True) Then
                GestioneErroreNet(0, XMLa.LastErrorText, "CercaInfileXml")
                Exit Function
            End If

            XMLSOTTO = XMLa.GetSelf()
            XMLSOTTO1 = XMLa.SearchAllForContent(XMLSOTTO, StrDaCercare)

            Do Until XMLSOTTO1 Is Nothing
                If XMLSOTTO1.Tag = NomeTag Then
                    CercaInfileXml = True
                    Exit Function
                Else
                    ' A match inside dataPagamento counts whatever NomeTag is.
                    If XMLSOTTO1.Tag = "dataPagamento" Then
                        CercaInfileXml = True
                        Exit Function
                    End If
                End If
                XMLSOTTO = XMLSOTTO1
                XMLSOTTO1 = XMLa.SearchAllForContent(XMLSOTTO, StrDaCercare)
            Loop

        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "CercaInfileXml")
        End Try

    End Function


End Class

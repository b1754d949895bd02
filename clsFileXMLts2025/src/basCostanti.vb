''' <summary>
''' The library's state, set by clsCreaFilexml.InzializzaDLL from the calling program: its connection,
''' company, folders and options, and the XML document being built.
''' </summary>
Module basCostanti

    Public Base As New ADODB.Connection
    Public BaseConnStr As String = ""
    Public CodAnaAzienda As Long
    Public CartellaDtb As String = ""
    Public PathAllegati As String = ""
    Public ASL As Boolean
    Public ValidaFileXML As Boolean
    Public UtenteUI As String = ""
    Public GuidProgramma As String = ""
    Public docXMLFatture As Xml.XmlDocument
    Public NomeFileXmlFinale As String = ""

    ''' <summary>
    ''' Opens a file or link with the program the system associates with it; where the shell opens
    ''' none (under Mono, for any document or link), xdg-open opens it, with "/" for "\".
    ''' </summary>
    Public Sub ApriLink(ByVal ILink As String)
        Dim ChiamaProc As New System.Diagnostics.Process
        ChiamaProc.StartInfo.FileName = ILink
        ChiamaProc.StartInfo.UseShellExecute = True
        Try
            ChiamaProc.Start()
        Catch ex As System.ComponentModel.Win32Exception
            ChiamaProc.StartInfo.FileName = "xdg-open"
            ChiamaProc.StartInfo.Arguments = """" & Replace(ILink, "\", "/") & """"
            ChiamaProc.Start()
        End Try
    End Sub

End Module

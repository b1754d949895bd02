''' <summary>
''' Builds the sections of the 730 XML file in docXMLFatture. (Bare declarations until the send issue.)
''' </summary>
Module basCreaXMLFile

    Public Function CreaNomeFile() As String
        Return ""
    End Function

    Public Sub CreaIntestazione()
    End Sub

    Public Sub CreaSpesa(ByVal Ntestata As Long)
    End Sub

    Public Function ValidaFile(ByVal NomeFile As String) As Boolean
        Return True
    End Function

End Module

Namespace TesseraSanitariaMensile2024.EsitoInvio

    ''' <summary>
    ''' Client proxy for the Sistema TS outcome service (address: setting UrlEsitoInvio). The caller's
    ''' user name and password go as Credentials (basic authentication); the PIN goes encrypted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Web.Services.WebServiceBindingAttribute(Name:="EsitoInvioDatiSpesa730ServiceSoap", [Namespace]:="urn:SistemaTS:EsitoInvioDatiSpesa730")> _
    Public Class EsitoInvioDatiSpesa730Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.UrlEsitoInvio
        End Sub

        ''' <summary>
        ''' The outcome of the file sent under protocollo. A SOAP fault or transport failure (also a
        ''' refusal of the credentials) comes back as an exception; an unknown protocol or a wrong PIN
        ''' comes back with its codiceEsito and no esitoZip.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:SistemaTS:EsitoInvioDatiSpesa730/esitoInvio", RequestNamespace:="urn:SistemaTS:EsitoInvioDatiSpesa730", ResponseNamespace:="urn:SistemaTS:EsitoInvioDatiSpesa730", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function esitoInvio(ByVal pinCode As String, ByVal protocollo As String) As ricevutaEsito
            Dim results() As Object = Me.Invoke("esitoInvio", New Object() {pinCode, protocollo})
            Return CType(results(0), ricevutaEsito)
        End Function
    End Class

    ''' <summary>
    ''' The outcome: codiceEsito "000" when every document was accepted, "002" when some were
    ''' rejected; the counts; esitoZip, the zip of the CSV of the rejected documents.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:SistemaTS:EsitoInvioDatiSpesa730")> _
    Partial Public Class ricevutaEsito
        Public protocollo As String
        Public dataAccoglienza As String
        Public codiceEsito As String
        Public descrizioneEsito As String
        Public nInviati As Integer
        Public nAccolti As Integer
        Public nScartati As Integer
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> _
        Public esitoZip() As Byte
    End Class
End Namespace

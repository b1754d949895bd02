Namespace TesseraSanitariaMensile2024.InvioSpese

    ''' <summary>
    ''' Client proxy for the Sistema TS send service (address: setting UrlInvioSpese). The caller's
    ''' user name and password go as Credentials (basic authentication); the PIN goes encrypted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Web.Services.WebServiceBindingAttribute(Name:="InvioTelematicoSpeseSanitarie730pSoap", [Namespace]:="urn:SistemaTS:InvioTelematicoSpeseSanitarie730p")> _
    Public Class InvioTelematicoSpeseSanitarie730p
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.UrlInvioSpese
        End Sub

        ''' <summary>
        ''' Sends the zip documento named nomeFileAllegato. A SOAP fault or transport failure (also a
        ''' refusal of the credentials) comes back as an exception; a file the service refuses comes
        ''' back with its codiceEsito and no protocollo.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:SistemaTS:InvioTelematicoSpeseSanitarie730p/inviaFile", RequestNamespace:="urn:SistemaTS:InvioTelematicoSpeseSanitarie730p", ResponseNamespace:="urn:SistemaTS:InvioTelematicoSpeseSanitarie730p", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function inviaFile(ByVal nomeFileAllegato As String, ByVal pincodeInvianteCifrato As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal documento() As Byte) As ricevutaInvio
            Dim results() As Object = Me.Invoke("inviaFile", New Object() {nomeFileAllegato, pincodeInvianteCifrato, documento})
            Return CType(results(0), ricevutaInvio)
        End Function
    End Class

    ''' <summary>The service's answer: codiceEsito "000" and the protocol when the file is accepted.</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:SistemaTS:InvioTelematicoSpeseSanitarie730p")> _
    Partial Public Class ricevutaInvio
        Public protocollo As String
        Public dataAccoglienza As String
        Public codiceEsito As String
        Public descrizioneEsito As String
    End Class
End Namespace

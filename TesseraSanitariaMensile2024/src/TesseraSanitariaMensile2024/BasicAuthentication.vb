' Adds an HTTP Basic Authorization header to every outgoing request sent through a WCF client
' endpoint. BasicAuthenticationBehavior keeps the credentials. When WCF applies the behavior to
' the client runtime, it registers a BasicAuthenticationInspector built from those credentials.
' The inspector builds the header text once and adds it to each message just before sending.
' Nothing is added on the service side, to replies, or to binding parameters.
Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports System.ServiceModel.Description
Imports System.ServiceModel.Dispatcher

Namespace TesseraSanitariaMensile2024
    Public Class BasicAuthenticationBehavior
        Implements IEndpointBehavior

        Private ReadOnly _username As String
        Private ReadOnly _password As String

        ''' <summary>
        ''' The credentials are only stored here and are not checked yet. Empty values surface as an
        ''' ArgumentException later, when ApplyClientBehavior builds the inspector.
        ''' </summary>
        Public Sub New(ByVal username As String, ByVal password As String)
            _username = username
            _password = password
        End Sub

        Public Sub AddBindingParameters(ByVal endpoint As ServiceEndpoint, ByVal bindingParameters As BindingParameterCollection) Implements IEndpointBehavior.AddBindingParameters
        End Sub

        Public Sub ApplyClientBehavior(ByVal endpoint As ServiceEndpoint, ByVal clientRuntime As ClientRuntime) Implements IEndpointBehavior.ApplyClientBehavior
            ' One inspector is created each time this runs, and its single precomputed header
            ' string is reused for every message on that runtime.
            clientRuntime.MessageInspectors.Add(New BasicAuthenticationInspector(_username, _password))
        End Sub

        Public Sub ApplyDispatchBehavior(ByVal endpoint As ServiceEndpoint, ByVal endpointDispatcher As EndpointDispatcher) Implements IEndpointBehavior.ApplyDispatchBehavior
        End Sub

        Public Sub Validate(ByVal endpoint As ServiceEndpoint) Implements IEndpointBehavior.Validate
        End Sub
    End Class

    Public Class BasicAuthenticationInspector
        Implements IClientMessageInspector

        Private ReadOnly _authorization As String

        Public Sub New(ByVal username As String, ByVal password As String)
            If String.IsNullOrEmpty(username) Or String.IsNullOrEmpty(password) Then
                Throw New ArgumentException("Devi fornire username e password")
            End If

            ' The header is computed once. For username a and password b, the text a:b is UTF-8
            ' encoded and Base64 encoded to YTpi, giving Basic YTpi.
            _authorization = "Basic " & Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(String.Format("{0}:{1}", username, password)))
        End Sub

        Public Function BeforeSendRequest(ByRef messaggio As Message, ByVal channel As IClientChannel) As Object Implements IClientMessageInspector.BeforeSendRequest
            ' An HTTP request property already on the message is reused so its other headers are
            ' kept. Otherwise a new property is created and registered under the standard
            ' HttpRequestMessageProperty name.
            Dim proprietaHttp As HttpRequestMessageProperty = messaggio.Properties.Values.OfType(Of HttpRequestMessageProperty)().FirstOrDefault()
            If proprietaHttp IsNot Nothing Then
                proprietaHttp.Headers.Add("Authorization", _authorization)
            Else
                proprietaHttp = New HttpRequestMessageProperty()
                proprietaHttp.Headers.Add("Authorization", _authorization)
                messaggio.Properties.Add(HttpRequestMessageProperty.Name, proprietaHttp)
            End If

            ' The returned object comes back to AfterReceiveReply as correlation state, and that
            ' method ignores it.
            Return messaggio
        End Function

        Public Sub AfterReceiveReply(ByRef reply As Message, ByVal correlationState As Object) Implements IClientMessageInspector.AfterReceiveReply
        End Sub
    End Class
End Namespace

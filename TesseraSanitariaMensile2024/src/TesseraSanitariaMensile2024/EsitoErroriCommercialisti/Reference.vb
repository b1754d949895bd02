Namespace TesseraSanitariaMensile2024.EsitoErroriCommercialisti

    ''' <summary>The Sistema TS error-detail service: the negative outcomes of a protocol.</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://dettaglioerrori.p730.sanita.sogei.it/", ConfigurationName:="EsitoErroriCommercialisti.DettaglioErrori730"), _
     System.ServiceModel.XmlSerializerFormatAttribute()> _
    Public Interface DettaglioErrori730

        <System.ServiceModel.OperationContractAttribute(Action:="http://dettaglioerrori.p730.sanita.sogei.it/dettaglioErrori", ReplyAction:="*"), _
         System.ServiceModel.XmlSerializerFormatAttribute()> _
        Function dettaglioErrori(ByVal datiInput As datiInput) As dettaglioEsitoNegativo()
    End Interface

    ''' <summary>
    ''' WCF client over BasicHttpBinding at the setting UrlDettaglioErrori; the user name and password go
    ''' as basic authentication through BasicAuthenticationBehavior on its endpoint (empty ones fail
    ''' when the channel opens).
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
    Partial Public Class DettaglioErrori730Client
        Inherits System.ServiceModel.ClientBase(Of DettaglioErrori730)
        Implements DettaglioErrori730

        Public Sub New(ByVal username As String, ByVal password As String)
            MyBase.New(New System.ServiceModel.BasicHttpBinding(), New System.ServiceModel.EndpointAddress(My.MySettings.Default.UrlDettaglioErrori))
            Me.Endpoint.Behaviors.Add(New BasicAuthenticationBehavior(username, password))
        End Sub

        ''' <summary>
        ''' Runs on the thread pool: Mono's HTTP channel may post its completion to the caller's
        ''' SynchronizationContext, which a UI thread waiting for the answer never runs (it then times out).
        ''' </summary>
        Public Function dettaglioErrori(ByVal datiInput As datiInput) As dettaglioEsitoNegativo() Implements DettaglioErrori730.dettaglioErrori
            Return System.Threading.Tasks.Task.Run(Function() MyBase.Channel.dettaglioErrori(datiInput)).GetAwaiter().GetResult()
        End Function
    End Class
End Namespace

namespace Registrazione2025.ServizioAttivazioniTSMensile2025
{
    using System;
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Threading;
    using System.Web.Services;
    using System.Web.Services.Description;
    using System.Web.Services.Protocols;

    /// <summary>
    /// Client of the activation service. Each operation has a blocking form and an event-based Async
    /// form; the completed event is raised through the synchronization context of the thread that
    /// started the call (the UI thread in Windows Forms).
    /// </summary>
    [GeneratedCode("System.Web.Services", "4.8.9037.0")]
    [DebuggerStepThrough]
    [DesignerCategory("code")]
    [WebServiceBinding(Name = "ServizioAttivazioniSoap", Namespace = "http://tempuri.org/")]
    public class ServizioAttivazioni : SoapHttpClientProtocol
    {
        private SendOrPostCallback CodiceAttivazioneOperationCompleted;

        private SendOrPostCallback VerificaLicenzaOperationCompleted;

        public ServizioAttivazioni()
        {
            Url = My.MySettings.Default.Registrazione2025_ServizioAttivazioniTSMensile2025_ServizioAttivazioni;
        }

        public event CodiceAttivazioneCompletedEventHandler CodiceAttivazioneCompleted;

        public event VerificaLicenzaCompletedEventHandler VerificaLicenzaCompleted;

        /// <summary>
        /// The activation code (licence key) registered for this machine and installation, or an
        /// empty string when the service refuses.
        /// </summary>
        [SoapDocumentMethod("http://tempuri.org/CodiceAttivazione", RequestNamespace = "http://tempuri.org/", ResponseNamespace = "http://tempuri.org/", Use = SoapBindingUse.Literal, ParameterStyle = SoapParameterStyle.Wrapped)]
        public string CodiceAttivazione(string CodiceMacchina, string GUID)
        {
            object[] results = Invoke("CodiceAttivazione", new object[] { CodiceMacchina, GUID });
            return (string)results[0];
        }

        public void CodiceAttivazioneAsync(string CodiceMacchina, string GUID)
        {
            CodiceAttivazioneAsync(CodiceMacchina, GUID, null);
        }

        public void CodiceAttivazioneAsync(string CodiceMacchina, string GUID, object userState)
        {
            if (CodiceAttivazioneOperationCompleted == null)
                CodiceAttivazioneOperationCompleted = OnCodiceAttivazioneOperationCompleted;
            InvokeAsync("CodiceAttivazione", new object[] { CodiceMacchina, GUID }, CodiceAttivazioneOperationCompleted, userState);
        }

        private void OnCodiceAttivazioneOperationCompleted(object arg)
        {
            if (CodiceAttivazioneCompleted != null)
            {
                var invokeArgs = (InvokeCompletedEventArgs)arg;
                CodiceAttivazioneCompleted(this, new CodiceAttivazioneCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// True when the service confirms that the key is licensed to this machine and installation.
        /// </summary>
        [SoapDocumentMethod("http://tempuri.org/VerificaLicenza", RequestNamespace = "http://tempuri.org/", ResponseNamespace = "http://tempuri.org/", Use = SoapBindingUse.Literal, ParameterStyle = SoapParameterStyle.Wrapped)]
        public bool VerificaLicenza(string Licenza, string CodiceMacchina, string GUID)
        {
            object[] results = Invoke("VerificaLicenza", new object[] { Licenza, CodiceMacchina, GUID });
            return (bool)results[0];
        }

        public void VerificaLicenzaAsync(string Licenza, string CodiceMacchina, string GUID)
        {
            VerificaLicenzaAsync(Licenza, CodiceMacchina, GUID, null);
        }

        public void VerificaLicenzaAsync(string Licenza, string CodiceMacchina, string GUID, object userState)
        {
            if (VerificaLicenzaOperationCompleted == null)
                VerificaLicenzaOperationCompleted = OnVerificaLicenzaOperationCompleted;
            InvokeAsync("VerificaLicenza", new object[] { Licenza, CodiceMacchina, GUID }, VerificaLicenzaOperationCompleted, userState);
        }

        private void OnVerificaLicenzaOperationCompleted(object arg)
        {
            if (VerificaLicenzaCompleted != null)
            {
                var invokeArgs = (InvokeCompletedEventArgs)arg;
                VerificaLicenzaCompleted(this, new VerificaLicenzaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        public new void CancelAsync(object userState)
        {
            base.CancelAsync(userState);
        }
    }

    [GeneratedCode("System.Web.Services", "4.8.9037.0")]
    public delegate void CodiceAttivazioneCompletedEventHandler(object sender, CodiceAttivazioneCompletedEventArgs e);

    [GeneratedCode("System.Web.Services", "4.8.9037.0")]
    public delegate void VerificaLicenzaCompletedEventHandler(object sender, VerificaLicenzaCompletedEventArgs e);
}

namespace Registrazione2025.ServizioAttivazioniTSMensile2025
{
    using System;
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Runtime.CompilerServices;
    using Microsoft.VisualBasic.CompilerServices;

    [GeneratedCode("System.Web.Services", "4.8.9037.0")]
    [DebuggerStepThrough]
    [DesignerCategory("code")]
    public class VerificaLicenzaCompletedEventArgs : AsyncCompletedEventArgs
    {
        private object[] results;

        /// <remarks/>
        internal VerificaLicenzaCompletedEventArgs(object[] results, Exception exception, bool cancelled, object userState) : base(exception, cancelled, RuntimeHelpers.GetObjectValue(userState)) => this.results = results;

        /// <remarks/>
        public bool Result
        {
            get
            {
                RaiseExceptionIfNecessary();
                return Conversions.ToBoolean(results[0]);
            }
        }
    }
}

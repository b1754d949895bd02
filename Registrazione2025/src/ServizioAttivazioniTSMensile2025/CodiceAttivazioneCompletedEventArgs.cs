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
    public class CodiceAttivazioneCompletedEventArgs : AsyncCompletedEventArgs
    {
        private object[] results;

        /// <remarks/>
        internal CodiceAttivazioneCompletedEventArgs(object[] results, Exception exception, bool cancelled, object userState) : base(exception, cancelled, RuntimeHelpers.GetObjectValue(userState)) => this.results = results;

        /// <remarks/>
        public string Result
        {
            get
            {
                RaiseExceptionIfNecessary();
                return Conversions.ToString(results[0]);
            }
        }
    }
}

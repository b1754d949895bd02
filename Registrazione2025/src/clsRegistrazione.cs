using System;
using Licenza2026;
using Microsoft.VisualBasic;
using Registrazione2025.ServizioAttivazioniTSMensile2025;

namespace Registrazione2025
{
    /// <summary>
    /// The start-up activation check over Licenza2026. ControlloAttivazione starts one asynchronous
    /// call to the activation service and returns at once; the caller pumps messages until
    /// FinitoAttivazione. A stored key is confirmed with the service (VerificaLicenza); with no stored
    /// key, or when the user asks to activate (Interattiva), the service is asked for this machine's
    /// activation code (CodiceAttivazione), which is stored. PresenzaLicenza is True only when the
    /// service agrees and the stored key also passes Licenza2026's own check with the licence or the
    /// 30-day flag; on any refusal or failure a message tells the user.
    /// </summary>
    public class clsRegistrazione
    {
        public bool FinitoAttivazione;
        public bool PresenzaLicenza;

        public void ControlloAttivazione(bool Interattiva)
        {
            FinitoAttivazione = false;
            PresenzaLicenza = false;
            var lic = new Licenza();
            string chiave = lic.RecuperaLicenza();
            string codiceMacchina = lic.CodiceMacchinaRilevato();
            string guid = lic.RecuperaGUID();
            if (guid == "")
            {
                guid = Guid.NewGuid().ToString();
                lic.SalvaGUID(guid);
            }
            var servizio = new ServizioAttivazioni();
            if (chiave != "" && !Interattiva)
            {
                servizio.VerificaLicenzaCompleted += (s, e) => Fine(e.Error == null && !e.Cancelled && e.Result);
                servizio.VerificaLicenzaAsync(chiave, codiceMacchina, guid);
            }
            else
            {
                servizio.CodiceAttivazioneCompleted += (s, e) =>
                {
                    string codice = e.Error == null && !e.Cancelled ? e.Result : "";
                    if (!string.IsNullOrEmpty(codice))
                        lic.SalvaLicenza(codice);
                    Fine(!string.IsNullOrEmpty(codice));
                };
                servizio.CodiceAttivazioneAsync(codiceMacchina, guid);
            }
        }

        private void Fine(bool confermata)
        {
            var lic = new Licenza();
            PresenzaLicenza = confermata && lic.VerificaNumeroLicenza() && (lic.RestuiscimLicenza() || lic.RestuisciM30GG());
            if (!PresenzaLicenza)
                Interaction.MsgBox("Licenza non presente o non attivata. Contattare l'assistenza!", MsgBoxStyle.Critical, "Controllo Licenza");
            FinitoAttivazione = true;
        }
    }
}

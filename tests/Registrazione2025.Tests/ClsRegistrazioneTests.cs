/*
 * Runs clsRegistrazione's activation check and the ServizioAttivazioni client against the local
 * activation service. The results are checked through fresh Licenza instances that read the
 * per-test store. Attiva installs a WindowsFormsSynchronizationContext on the test thread and
 * starts the check. It then pumps messages until FinitoAttivazione is set or 30 seconds pass,
 * while a timer answers each message box.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using Licenza2026;
using Registrazione2025.ServizioAttivazioniTSMensile2025;
using Xunit;

namespace Registrazione2025.Tests
{
    // Against the stand-in activation service on 127.0.0.1:8765 (scripts/services.sh starts it).
    // Each test gets an empty licence store: LocalApplicationData follows XDG_DATA_HOME under Mono.
    public class ClsRegistrazioneTests
    {
        public ClsRegistrazioneTests()
        {
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(Path.GetTempPath(), "registrazione-" + Guid.NewGuid().ToString("N")));
        }

        [Fact]
        public void NoStoredKey_ServiceRefuses_EndsWithoutLicence()
        {
            var rg = new clsRegistrazione();
            var messaggi = Attiva(rg, false);
            Assert.True(rg.FinitoAttivazione);
            Assert.False(rg.PresenzaLicenza);
            Assert.Equal(new[] { "Controllo Licenza" }, messaggi);
            // The key stays empty after a refusal, but a GUID is still generated and saved.
            Assert.Equal("", new Licenza().RecuperaLicenza());
            Assert.NotEqual("", new Licenza().RecuperaGUID());
        }

        [Fact]
        public void StoredKey_ServiceDoesNotConfirm_EndsWithoutLicenceAndKeepsTheKey()
        {
            // The stored key "0" is not confirmed, yet the test expects it to be kept rather than
            // cleared.
            new Licenza().SalvaLicenza("0");
            var rg = new clsRegistrazione();
            Assert.Equal(new[] { "Controllo Licenza" }, Attiva(rg, false));
            Assert.True(rg.FinitoAttivazione);
            Assert.False(rg.PresenzaLicenza);
            Assert.Equal("0", new Licenza().RecuperaLicenza());
        }

        [Fact]
        public void Client_BlockingCallsGetTheRefusalAsAnswers()
        {
            var servizio = new ServizioAttivazioni();
            // The refusal comes back as ordinary return values (an empty code and false), not as
            // an exception.
            Assert.Equal("", servizio.CodiceAttivazione("1F8BFBFF000206C2", "guid-1"));
            Assert.False(servizio.VerificaLicenza("0", "1F8BFBFF000206C2", "guid-1"));
        }

        // As frmStart does: start the check, then pump messages until it has finished; a timer on this
        // thread presses OK on each message box. Returns the message boxes' captions.
        static List<string> Attiva(clsRegistrazione rg, bool interattiva)
        {
            var titoli = new List<string>();
            // The thread's previous context is saved here and put back at the end.
            var contesto = SynchronizationContext.Current;
            SynchronizationContext.SetSynchronizationContext(new WindowsFormsSynchronizationContext());
            using (var timer = new System.Windows.Forms.Timer { Interval = 100 })
            {
                timer.Tick += (s, e) =>
                {
                    foreach (var form in Application.OpenForms.Cast<Form>().ToList())
                        foreach (var ok in form.Controls.OfType<Button>().Where(b => b.Text == "OK").ToList())
                        {
                            titoli.Add(form.Text);
                            ok.PerformClick();
                        }
                };
                timer.Start();
                rg.ControlloAttivazione(interattiva);
                // The limit stops a check that never finishes from hanging the run; the test then
                // fails on FinitoAttivazione.
                var limite = DateTime.Now.AddSeconds(30);
                while (!rg.FinitoAttivazione && DateTime.Now < limite)
                {
                    // DoEvents runs queued posts and timer ticks on this thread, and the short
                    // sleep keeps the loop from spinning.
                    Application.DoEvents();
                    Thread.Sleep(10);
                }
            }
            SynchronizationContext.SetSynchronizationContext(contesto);
            return titoli;
        }
    }
}

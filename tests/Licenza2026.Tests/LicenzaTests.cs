/*
 * Tests Licenza's per-user licence store and its key checks. xUnit builds a new instance for each
 * test, so the constructor points XDG_DATA_HOME at a new temporary folder and every test starts
 * with no store file. The store field is where the tests expect Licenza to write that file, and
 * Sezione reads it back to check the saved elements. ChiaveRifiutata builds keys from the detected
 * machine code, and RispondiAiMessaggi answers the modal boxes that ControlloLicenza shows.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using System.Xml.Linq;
using Licenza2026;
using Xunit;

namespace Licenza2026.Tests
{
    // Each test gets an empty licence store: LocalApplicationData follows XDG_DATA_HOME under Mono.
    public class LicenzaTests
    {
        /// <summary>
        /// Path of the XML file the tests expect Licenza to create under the per-test data folder;
        /// the tests read it directly to check what was persisted.
        /// </summary>
        readonly string store;

        public LicenzaTests()
        {
            string dati = Path.Combine(Path.GetTempPath(), "licenza-" + Guid.NewGuid().ToString("N"));
            // Set before the test makes any Licenza, so that its store lands under this test's own
            // folder.
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", dati);
            store = Path.Combine(dati, "ZallaFen", "backupts2026.xml");
        }

        /// <summary>
        /// Reloads the file on every call, so it reflects the latest save rather than a cached
        /// copy.
        /// </summary>
        XElement Sezione() => XDocument.Load(store).Root.Element("TesseraSanitariaMA2026");

        // A key whose ns (key - machine - 12022971) is the given value; used only with values that are rejected.
        static string ChiaveRifiutata(Licenza lic, long ns)
        {
            // The machine code is read as hex and written in decimal. The 19-digit value of
            // 1F8BFBFF000206C2 keeps only its last 14 digits, while a short code such as ABCDEF
            // (11259375) is padded on the right to 11259375000000.
            string macchina = Convert.ToUInt64(lic.CodiceMacchinaRilevato(), 16).ToString();
            macchina = macchina.Length > 14 ? macchina.Substring(macchina.Length - 14) : macchina.PadRight(14, '0');
            // Adding the offset and ns undoes the subtraction named above. For example,
            // 11259375000000 + 12022971 - 9000000000000 = 2259387022971 before the conversion to
            // uppercase hex.
            return (long.Parse(macchina) + 12022971 + ns).ToString("X");
        }

        [Fact]
        public void XmlStore_CreatedOnFirstRead_KeepsKeyAndGuid()
        {
            // On a new store the first read gives an empty key and must create the file.
            var lic = new Licenza();
            Assert.Equal("", lic.RecuperaLicenza());
            Assert.True(File.Exists(store));
            lic.SalvaLicenza("ABC123");
            lic.SalvaGUID("guid-1");
            // A second instance reads the values back, so they must come from the file rather than
            // from the first object.
            var altra = new Licenza();
            Assert.Equal("ABC123", altra.RecuperaLicenza());
            Assert.Equal("guid-1", altra.RecuperaGUID());
            Assert.Equal("ABC123", Sezione().Element("Codbackup").Value);
            Assert.Equal("guid-1", Sezione().Element("Ripristino").Value);
        }

        [Fact]
        public void CodiceMacchina_WithoutWmiFallsBackAndIsThenReadFromTheStore()
        {
            // Without WMI the detected code falls back to this fixed value, and the first
            // detection saves it as Codripristino.
            Assert.Equal("1F8BFBFF000206C2", new Licenza().CodiceMacchinaRilevato());
            var doc = XDocument.Load(store);
            var codice = doc.Root.Element("TesseraSanitariaMA2026").Element("Codripristino");
            Assert.Equal("1F8BFBFF000206C2", codice.Value);
            // Editing the saved value proves that later instances read the store rather than
            // detecting again.
            codice.Value = "ABCDEF";
            doc.Save(store);
            Assert.Equal("ABCDEF", new Licenza().CodiceMacchinaRilevato());
        }

        [Fact]
        public void DataScadenza_IsDdMmYyyy_OrTodayWhenMissingOrNotADate()
        {
            var cultura = Thread.CurrentThread.CurrentCulture;
            // it-IT makes ToShortDateString give dd/MM/yyyy; the finally block restores the
            // thread's culture for later tests.
            Thread.CurrentThread.CurrentCulture = new CultureInfo("it-IT");
            try
            {
                string oggi = DateTime.Now.ToShortDateString();
                Assert.Equal("31/12/2026", new Licenza { mDataScadenza = "31122026" }.RestituiscimDataScadenza());
                Assert.Equal(oggi, new Licenza { mDataScadenza = "" }.RestituiscimDataScadenza());
                // Eight digits that are not a real date (day and month 99) fall back to today,
                // like an empty value.
                Assert.Equal(oggi, new Licenza { mDataScadenza = "99999999" }.RestituiscimDataScadenza());
            }
            finally
            {
                Thread.CurrentThread.CurrentCulture = cultura;
            }
        }

        [Fact]
        public void VerificaNumeroLicenza_RejectsAMissingKey()
        {
            var lic = new Licenza();
            // A new store holds no key, so the check fails and every flag stays false.
            Assert.False(lic.VerificaNumeroLicenza());
            Assert.False(lic.mLicenza || lic.m30GG || lic.mLicenzaMultiAz);
        }

        // Non-positive ns; 13 digits instead of 14; an 8 among the first six digits.
        [Theory]
        [InlineData(-9000000000000)]
        [InlineData(9000000000000)]
        [InlineData(99999800000000)]
        public void VerificaNumeroLicenza_RejectsTheKey(long ns)
        {
            var lic = new Licenza();
            lic.SalvaLicenza(ChiaveRifiutata(lic, ns));
            Assert.False(lic.VerificaNumeroLicenza());
            Assert.False(lic.mLicenza || lic.m30GG || lic.mLicenzaMultiAz);
            // A rejected key is expected to leave the expiry unset (null), whereas
            // ControlloLicenza sets it to an empty string.
            Assert.Null(lic.mDataScadenza);
        }

        [Fact]
        public void ControlloLicenza_RejectedKeyShowsTheMessageAndClearsEveryFlag()
        {
            var lic = new Licenza();
            lic.SalvaLicenza(ChiaveRifiutata(lic, 99999800000000));
            // The flag and the expiry are set first so that the assertions below show
            // ControlloLicenza clears them.
            lic.m30GG = true;
            lic.mDataScadenza = "31122026";
            // Exactly one message box is expected, captioned Controllo Licenza.
            var messaggi = RispondiAiMessaggi(lic.ControlloLicenza);
            Assert.Equal(new[] { "Controllo Licenza" }, messaggi);
            Assert.False(lic.RestuiscimLicenza() || lic.RestuisciM30GG() || lic.RestuiscimLicenzaMultiAz());
            Assert.Equal("", lic.mDataScadenza);
        }

        // Runs the call while a timer on this thread presses OK on each message box; returns their captions.
        static List<string> RispondiAiMessaggi(Action chiamata)
        {
            var titoli = new List<string>();
            // A Forms timer ticks through the thread's message loop, which the modal box keeps
            // running while the call blocks. It must therefore be started before the call.
            using (var timer = new System.Windows.Forms.Timer { Interval = 100 })
            {
                timer.Tick += (s, e) =>
                {
                    // Both lists are copied first, because clicking OK closes the box and changes
                    // OpenForms while it is being walked.
                    foreach (var form in Application.OpenForms.Cast<Form>().ToList())
                        foreach (var ok in form.Controls.OfType<Button>().Where(b => b.Text == "OK").ToList())
                        {
                            titoli.Add(form.Text);
                            ok.PerformClick();
                        }
                };
                timer.Start();
                // Runs synchronously; the timer is disposed and stops once the call returns.
                chiamata();
            }
            return titoli;
        }
    }
}

// Stand-in for the two Sistema TS outcome services that frmScaricaRicevute calls; the real ones can't be had.
// EsitoInvioDatiSpesa730Service (client 006 .../EsitoInvio/Reference.vb): SOAP 1.1 document/literal
// wrapped, esitoInvio(pinCode encrypted, protocollo) -> the outcome of a file the send stand-in
// (SistemaTSService.Ricevuti) accepted: counts, and a zip <protocollo>.zip holding <protocollo>.csv, comma
// separated with a header row, one row per rejected document (columns 4-7 identify it, 10 is the anomaly).
// DettaglioErrori730Service (WCF client .../EsitoErroriCommercialisti/Reference.vb): dettaglioErrori(datiInput)
// -> one dettaglioEsitoNegativo (codice, descrizione) per error found. Both want HTTP basic authentication
// of the user who sent the protocol (else 401; another user's protocol is unknown) and a PIN that decrypts.
// The checks, on the file as received (CFs decrypted): the citizen's CF formally wrong (pattern and check
// character), a negative amount, the issue or payment date outside the year 2024 (the program's year).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using System.Xml.Linq;

namespace StandIn
{
    public static class EsitiSistemaTS
    {
        public const int Anno = 2024;
        static readonly XNamespace Soap = "http://schemas.xmlsoap.org/soap/envelope/";

        /// <summary>A document's errors: its id (pIva, dataEmissione, dispositivo, numDocumento, dataPagamento), codes, texts.</summary>
        public class Scarto
        {
            public string[] Id;
            public List<string> Codici = new List<string>(), Descrizioni = new List<string>();
        }

        static string V(XElement e, string nome)
        {
            var x = e == null ? null : e.Descendants().FirstOrDefault(d => d.Name.LocalName == nome);
            return x == null ? "" : x.Value.Trim();
        }

        public static bool CodiceFiscaleValido(string cf)
        {
            if (!Regex.IsMatch(cf, "^[A-Z]{6}[0-9LMNPQRSTUV]{2}[ABCDEHLMPRST][0-9LMNPQRSTUV]{2}[A-Z][0-9LMNPQRSTUV]{3}[A-Z]$")) return false;
            int[] dispari = { 1, 0, 5, 7, 9, 13, 15, 17, 19, 21, 2, 4, 18, 20, 11, 3, 6, 8, 12, 14, 16, 10, 22, 25, 24, 23 };
            int somma = 0;
            for (int i = 0; i < 15; i++)
            {
                int v = char.IsDigit(cf[i]) ? cf[i] - '0' : cf[i] - 'A';
                somma += i % 2 == 0 ? dispari[v] : v;
            }
            return cf[15] == 'A' + somma % 26;
        }

        /// <summary>The rejected documents of a file, in file order.</summary>
        public static List<Scarto> Scarti(SistemaTSService.Invio invio)
        {
            var scarti = new List<Scarto>();
            foreach (var doc in invio.Xml.Root.Elements().Where(e => e.Name.LocalName == "documentoSpesa"))
            {
                var id = doc.Elements().First(e => e.Name.LocalName == "idSpesa");
                var s = new Scarto { Id = new[] { V(id, "pIva"), V(id, "dataEmissione"), V(id, "dispositivo"), V(id, "numDocumento"), V(doc, "dataPagamento") } };
                Action<string, string> errore = (c, d) => { s.Codici.Add(c); s.Descrizioni.Add(d); };
                string cf = V(doc, "cfCittadino");
                // Only these four checks are made on each document. The Sistema TS service checks
                // many more fields of every document, so a file that passes here can still be
                // rejected there.
                if (cf.Length > 0 && !CodiceFiscaleValido(cf)) errore("E01", "Codice fiscale del cittadino formalmente errato");
                if (doc.Descendants().Any(e => e.Name.LocalName == "importo" && decimal.Parse(e.Value, CultureInfo.InvariantCulture) < 0)) errore("E02", "Importo negativo");
                if (!s.Id[1].StartsWith(Anno + "-")) errore("E03", "Data di emissione fuori dall'anno " + Anno);
                if (!s.Id[4].StartsWith(Anno + "-")) errore("E04", "Data di pagamento fuori dall'anno " + Anno);
                if (s.Codici.Count > 0) scarti.Add(s);
            }
            return scarti;
        }

        /// <summary>The protocol's file when the caller (basic authentication) sent it with a PIN that decrypts;
        /// null with the answer given (401) or the error code and text in esito.</summary>
        public static SistemaTSService.Invio Trova(HttpListenerContext context, string pin, string protocollo, out string[] esito)
        {
            esito = null;
            string[] utente = SistemaTSService.Credenziali(context);
            if (utente == null)
            {
                context.Response.AddHeader("WWW-Authenticate", "Basic realm=\"SistemaTS\"");
                Program.Reply(context, 401, "text/plain", "credenziali mancanti");
                return null;
            }
            SistemaTSService.Invio invio;
            lock (SistemaTSService.Ricevuti) SistemaTSService.Ricevuti.TryGetValue(protocollo, out invio);
            // The decrypted PIN is only tested for being non-empty and is never compared with the
            // user's own PIN. The Sistema TS service rejects a PIN that does not belong to the
            // user who is calling.
            if (string.IsNullOrEmpty(SistemaTSService.Decifra(pin))) esito = new[] { "001", "PIN mancante o non decifrabile" };
            else if (invio == null || invio.Utente != utente[0]) esito = new[] { "003", "Protocollo " + protocollo + " inesistente" };
            return esito == null ? invio : null;
        }

        public static XElement Richiesta(HttpListenerContext context, string operazione)
        {
            return XDocument.Parse(Program.ReadBody(context)).Descendants().First(e => e.Name.LocalName == operazione);
        }

        public static void Reply(HttpListenerContext context, XElement body)
        {
            var envelope = new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "soap", Soap), new XElement(Soap + "Body", body));
            Program.Reply(context, 200, "text/xml; charset=utf-8", envelope.ToString(SaveOptions.DisableFormatting));
        }

        public static string Csv(IEnumerable<string> celle)
        {
            return string.Join(",", celle.Select(c => "\"" + c.Replace("\"", "\"\"") + "\""));
        }
    }

    public class EsitoInvioService : IStandInService
    {
        static readonly XNamespace Ns = "urn:SistemaTS:EsitoInvioDatiSpesa730";
        public string Path { get { return "/EsitoInvioDatiSpesa730Service"; } }

        public void Handle(HttpListenerContext context)
        {
            XElement call = EsitiSistemaTS.Richiesta(context, "esitoInvio");
            string protocollo = (string)call.Element(Ns + "protocollo") ?? "";
            string[] esito;
            var invio = EsitiSistemaTS.Trova(context, (string)call.Element(Ns + "pinCode") ?? "", protocollo, out esito);
            if (invio == null && esito == null) return;
            var risultato = new XElement(Ns + "esitoInvioResult", new XElement(Ns + "protocollo", protocollo));
            // Every protocol that is found is answered as already processed, with its counts and
            // its zip. The Sistema TS service works on a file after accepting it and can answer
            // that the file is still being processed.
            if (invio != null)
            {
                var scarti = EsitiSistemaTS.Scarti(invio);
                int inviati = invio.Xml.Root.Elements().Count(e => e.Name.LocalName == "documentoSpesa");
                esito = scarti.Count == 0 ? new[] { "000", "File elaborato: documenti accolti " + inviati } : new[] { "002", "File elaborato con scarti: documenti scartati " + scarti.Count + " su " + inviati };
                var csv = new StringBuilder(EsitiSistemaTS.Csv(new[] { "PROTOCOLLO", "DATA ACCOGLIENZA", "NOME FILE", "RIGA", "PIVA", "DATAEMISSIONE", "DISPOSITIVO", "NUMDOCUMENTO", "DATAPAGAMENTO", "CODICI ERRORE", "DESCRIZIONE ERRORE" }) + "\r\n");
                foreach (var s in scarti)
                    csv.Append(EsitiSistemaTS.Csv(new[] { protocollo, invio.DataAccoglienza.ToString("yyyy-MM-dd HH:mm:ss"), invio.NomeFile, (scarti.IndexOf(s) + 1).ToString() }
                        .Concat(s.Id).Concat(new[] { string.Join(" ", s.Codici), string.Join("; ", s.Descrizioni) })) + "\r\n");
                var zip = new MemoryStream();
                using (var a = new ZipArchive(zip, ZipArchiveMode.Create, true))
                using (var w = new StreamWriter(a.CreateEntry(protocollo + ".csv").Open(), new UTF8Encoding(false)))
                    w.Write(csv);
                risultato.Add(new XElement(Ns + "dataAccoglienza", invio.DataAccoglienza.ToString("yyyy-MM-dd HH:mm:ss")),
                    new XElement(Ns + "codiceEsito", esito[0]), new XElement(Ns + "descrizioneEsito", esito[1]),
                    new XElement(Ns + "nInviati", inviati), new XElement(Ns + "nAccolti", inviati - scarti.Count), new XElement(Ns + "nScartati", scarti.Count),
                    new XElement(Ns + "esitoZip", Convert.ToBase64String(zip.ToArray())));
            }
            else risultato.Add(new XElement(Ns + "codiceEsito", esito[0]), new XElement(Ns + "descrizioneEsito", esito[1]));
            EsitiSistemaTS.Reply(context, new XElement(Ns + "esitoInvioResponse", risultato));
        }
    }

    public class DettaglioErroriService : IStandInService
    {
        static readonly XNamespace Ns = "http://dettaglioerrori.p730.sanita.sogei.it/";
        public string Path { get { return "/DettaglioErrori730Service"; } }

        public void Handle(HttpListenerContext context)
        {
            XElement dati = EsitiSistemaTS.Richiesta(context, "datiInput");
            string[] esito;
            var invio = EsitiSistemaTS.Trova(context, (string)dati.Element("pinCode") ?? "", (string)dati.Element("protocollo") ?? "", out esito);
            if (invio == null && esito == null) return;
            var risposta = new XElement(Ns + "dettaglioErroriResult");
            if (invio == null) risposta.Add(Dettaglio(esito[0], esito[1]));
            else
                foreach (var s in EsitiSistemaTS.Scarti(invio))
                    for (int i = 0; i < s.Codici.Count; i++)
                        risposta.Add(Dettaglio(s.Codici[i], "Documento " + s.Id[0] + " del " + s.Id[1] + " n. " + s.Id[2] + "/" + s.Id[3] + ": " + s.Descrizioni[i]));
            EsitiSistemaTS.Reply(context, new XElement(Ns + "dettaglioErroriResponse", risposta));
        }

        static XElement Dettaglio(string codice, string descrizione)
        {
            return new XElement(Ns + "dettaglioEsitoNegativo", new XElement("codice", codice), new XElement("descrizione", descrizione));
        }
    }
}

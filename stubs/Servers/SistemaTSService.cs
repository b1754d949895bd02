// Stand-in for the Sistema TS send service (InvioTelematicoSpeseSanitarie730p) that the program's client
// (006 .../InvioSpese/Reference.vb, called by frmInvio.CreaEInvia) calls; the real service can't be had.
// SOAP 1.1 document/literal wrapped, one operation inviaFile(nomeFileAllegato, pincodeInvianteCifrato,
// documento = the zip, base64). The caller's credentials come by HTTP basic authentication: without a
// user name and password it answers 401. The PIN must decrypt (stand-in private key,
// stubs/SistemaTS/SanitelCF.key.xml) to a non-empty text, the zip must hold an XML file; else the answer
// carries an error code and no protocol. A good file is kept under a new protocol number in Ricevuti.
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Net;
using System.Security.Cryptography;
using System.Text;
using System.Xml;
using System.Xml.Linq;

namespace StandIn
{
    public class SistemaTSService : IStandInService
    {
        static readonly XNamespace Soap = "http://schemas.xmlsoap.org/soap/envelope/";
        public static readonly XNamespace Ns = "urn:SistemaTS:InvioTelematicoSpeseSanitarie730p";

        /// <summary>One file received and accepted.</summary>
        public class Invio
        {
            public string Utente, Password, Pin, NomeFile;
            public DateTime DataAccoglienza;
            /// <summary>The XML file as received, with every cfCittadino and cfProprietario decrypted in
            /// place (one that does not decrypt is left as received).</summary>
            public XDocument Xml;
        }

        /// <summary>What was accepted, by protocol number; the outcome services read it (lock it first).</summary>
        public static readonly Dictionary<string, Invio> Ricevuti = new Dictionary<string, Invio>();
        static int progressivo;
        static RSACryptoServiceProvider chiave;

        public string Path { get { return "/InvioTelematicoSpeseSanitarie730p"; } }

        /// <summary>Decrypts a Base64 text that Cripta encrypted; null when it does not decrypt.</summary>
        public static string Decifra(string testo)
        {
            try
            {
                if (chiave == null)
                {
                    var doc = new XmlDocument();
                    doc.Load(System.IO.Path.Combine(System.IO.Path.GetDirectoryName(typeof(SistemaTSService).Assembly.Location), "../../../SistemaTS/SanitelCF.key.xml"));
                    chiave = new RSACryptoServiceProvider();
                    chiave.FromXmlString(doc.DocumentElement.OuterXml);
                }
                return Encoding.UTF8.GetString(chiave.Decrypt(Convert.FromBase64String(testo), false));
            }
            catch (Exception) { return null; }
        }

        /// <summary>User and password of a basic Authorization header, or null when either is missing.</summary>
        public static string[] Credenziali(HttpListenerContext context)
        {
            string h = context.Request.Headers["Authorization"] ?? "";
            if (!h.StartsWith("Basic ", StringComparison.OrdinalIgnoreCase)) return null;
            string[] up = Encoding.UTF8.GetString(Convert.FromBase64String(h.Substring(6).Trim())).Split(new[] { ':' }, 2);
            return up.Length == 2 && up[0].Length > 0 && up[1].Length > 0 ? up : null;
        }

        public void Handle(HttpListenerContext context)
        {
            string[] utente = Credenziali(context);
            if (utente == null)
            {
                context.Response.AddHeader("WWW-Authenticate", "Basic realm=\"SistemaTS\"");
                Program.Reply(context, 401, "text/plain", "credenziali mancanti");
                return;
            }
            XElement call = XDocument.Parse(Program.ReadBody(context)).Descendants(Ns + "inviaFile").FirstOrDefault();
            if (call == null)
            {
                Reply(context, 500, new XElement(Soap + "Fault", new XElement("faultcode", "soap:Client"), new XElement("faultstring", "no inviaFile in the request")));
                return;
            }
            Func<string, string> arg = n => (string)call.Element(Ns + n) ?? "";
            string protocollo = "", codice = "000", descrizione = "File accolto";
            var invio = new Invio { Utente = utente[0], Password = utente[1], Pin = Decifra(arg("pincodeInvianteCifrato")), NomeFile = arg("nomeFileAllegato"), DataAccoglienza = DateTime.Now };
            if (string.IsNullOrEmpty(invio.Pin)) { codice = "001"; descrizione = "PIN mancante o non decifrabile"; }
            else
            {
                try
                {
                    using (var zip = new ZipArchive(new MemoryStream(Convert.FromBase64String(arg("documento")))))
                    using (var s = zip.Entries.First(e => e.Name.EndsWith(".xml", StringComparison.OrdinalIgnoreCase)).Open())
                        invio.Xml = XDocument.Load(s);
                    foreach (var cf in invio.Xml.Descendants().Where(e => e.Name.LocalName == "cfCittadino" || e.Name.LocalName == "cfProprietario"))
                        cf.Value = Decifra(cf.Value) ?? cf.Value;
                    lock (Ricevuti)
                    {
                        protocollo = invio.DataAccoglienza.ToString("yyMMddHHmmss") + (++progressivo).ToString("D5");
                        Ricevuti[protocollo] = invio;
                    }
                }
                catch (Exception ex) { codice = "002"; descrizione = "File non leggibile: " + ex.Message; }
            }
            Reply(context, 200, new XElement(Ns + "inviaFileResponse", new XElement(Ns + "inviaFileResult",
                new XElement(Ns + "protocollo", protocollo),
                new XElement(Ns + "dataAccoglienza", protocollo.Length > 0 ? invio.DataAccoglienza.ToString("yyyy-MM-dd HH:mm:ss") : ""),
                new XElement(Ns + "codiceEsito", codice),
                new XElement(Ns + "descrizioneEsito", descrizione))));
        }

        static void Reply(HttpListenerContext context, int status, XElement body)
        {
            var envelope = new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "soap", Soap), new XElement(Soap + "Body", body));
            Program.Reply(context, status, "text/xml; charset=utf-8", envelope.ToString(SaveOptions.DisableFormatting));
        }
    }
}

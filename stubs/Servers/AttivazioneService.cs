// Stand-in for the activation (licence) SOAP web service ServizioAttivazioni.asmx (namespace
// http://tempuri.org/) that part 004's client (Reference.cs, called by clsRegistrazione) calls; the real
// service can't be had. SOAP 1.1 document/literal wrapped, the SOAPAction header names the operation.
// It always refuses: VerificaLicenza answers false, CodiceAttivazione answers an empty activation code.
// A request that is not one of these two operations gets a SOAP fault.
using System;
using System.Linq;
using System.Net;
using System.Xml.Linq;

namespace StandIn
{
    public class AttivazioneService : IStandInService
    {
        static readonly XNamespace Soap = "http://schemas.xmlsoap.org/soap/envelope/";
        static readonly XNamespace Tempuri = "http://tempuri.org/";

        public string Path { get { return "/ServizioAttivazioni.asmx"; } }

        public void Handle(HttpListenerContext context)
        {
            string op = (context.Request.Headers["SOAPAction"] ?? "").Trim('"');
            op = op.Substring(op.LastIndexOf('/') + 1);
            XElement answer;
            try
            {
                if (op != "VerificaLicenza" && op != "CodiceAttivazione") throw new InvalidOperationException("unknown operation " + op);
                if (!XDocument.Parse(Program.ReadBody(context)).Descendants(Tempuri + op).Any()) throw new InvalidOperationException("no operation " + op + " in the request");
                answer = new XElement(Tempuri + (op + "Response"), new XElement(Tempuri + (op + "Result"), op == "VerificaLicenza" ? "false" : ""));
            }
            catch (Exception ex)
            {
                Reply(context, 500, new XElement(Soap + "Fault", new XElement("faultcode", "soap:Server"), new XElement("faultstring", ex.Message)));
                return;
            }
            Reply(context, 200, answer);
        }

        static void Reply(HttpListenerContext context, int status, XElement body)
        {
            var envelope = new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "soap", Soap), new XElement(Soap + "Body", body));
            Program.Reply(context, status, "text/xml; charset=utf-8", envelope.ToString(SaveOptions.DisableFormatting));
        }
    }
}

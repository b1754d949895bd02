// Stand-in for the live-update SOAP web service (ServizioLiveUpdate.asmx, namespace http://tempuri.org/)
// that the client of part 002 (Reference.vb) calls; the real service can't be had. SOAP 1.1
// document/literal wrapped, the SOAPAction header names the operation. It keeps what it is given in an
// in-memory SQLite database: LogDiAccesso/LogDiAccessoNew add a row to Accessi,
// AggiornaDatiProgrammiDisponibili adds or replaces a row of ProgrammiDisponibili (key NomeProgramma,
// NRelease), EliminaDatiProgrammiDisponibili removes it (False when there was none), and
// RestituisciDataset(Qry, Tabella) runs Qry on the database and returns the rows as DataSet table Tabella.
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Xml;
using System.Xml.Linq;
using Mono.Data.Sqlite;

namespace StandIn
{
    public class LiveUpdateService : IStandInService
    {
        const string Soap = "http://schemas.xmlsoap.org/soap/envelope/";
        static readonly XNamespace Tempuri = "http://tempuri.org/";
        readonly SqliteConnection db = new SqliteConnection("Data Source=:memory:");

        public string Path { get { return "/ServizioLiveUpdate.asmx"; } }

        public LiveUpdateService()
        {
            db.Open();
            Run("CREATE TABLE Accessi (NomeProgramma TEXT, DataAccesso DATETIME, NRelease INTEGER, CodiceMacchina TEXT, Livello TEXT, DataPrimoAccesso TEXT)");
            Run("CREATE TABLE ProgrammiDisponibili (NomeProgramma TEXT, NRelease INTEGER, URLPaginaAggiornamento TEXT, DataInizioValidita DATETIME, Priorita INTEGER, PRIMARY KEY (NomeProgramma, NRelease))");
        }

        public void Handle(HttpListenerContext context)
        {
            string op = (context.Request.Headers["SOAPAction"] ?? "").Trim('"');
            op = op.Substring(op.LastIndexOf('/') + 1);
            object result;
            try
            {
                var call = XDocument.Parse(Program.ReadBody(context)).Descendants(Tempuri + op).FirstOrDefault();
                if (call == null) throw new InvalidOperationException("no operation " + op + " in the request");
                Func<string, object> arg = name =>
                {
                    var e = call.Element(Tempuri + name);
                    if (e == null) return DBNull.Value;
                    if (name.StartsWith("Data") && name != "DataPrimoAccesso") return XmlConvert.ToDateTime(e.Value, XmlDateTimeSerializationMode.Local);
                    return name == "NRelease" || name == "Priorita" ? (object)long.Parse(e.Value) : e.Value;
                };
                switch (op)
                {
                    case "LogDiAccesso":
                    case "LogDiAccessoNew":
                        result = Run("INSERT INTO Accessi VALUES (@NomeProgramma, @DataAccesso, @NRelease, @CodiceMacchina, @Livello, @DataPrimoAccesso)", arg) == 1;
                        break;
                    case "AggiornaDatiProgrammiDisponibili":
                        result = Run("INSERT OR REPLACE INTO ProgrammiDisponibili VALUES (@NomeProgramma, @NRelease, @URLPaginaAggiornamento, @DataInizioValidita, @Priorita)", arg) == 1;
                        break;
                    case "EliminaDatiProgrammiDisponibili":
                        result = Run("DELETE FROM ProgrammiDisponibili WHERE NomeProgramma = @NomeProgramma AND NRelease = @NRelease", arg) > 0;
                        break;
                    case "RestituisciDataset":
                        var ds = new DataSet();
                        using (var adapter = new SqliteDataAdapter((string)arg("Qry"), db)) adapter.Fill(ds, (string)arg("Tabella"));
                        result = ds;
                        break;
                    default:
                        throw new InvalidOperationException("unknown operation " + op);
                }
            }
            catch (Exception ex)
            {
                Reply(context, 500, w =>
                {
                    w.WriteStartElement("soap", "Fault", Soap);
                    w.WriteElementString("faultcode", "soap:Server");
                    w.WriteElementString("faultstring", ex.Message);
                    w.WriteElementString("detail", "");
                    w.WriteEndElement();
                });
                return;
            }
            Reply(context, 200, w =>
            {
                w.WriteStartElement(op + "Response", Tempuri.NamespaceName);
                w.WriteStartElement(op + "Result", Tempuri.NamespaceName);
                var ds = result as DataSet;
                if (ds == null) w.WriteString(XmlConvert.ToString((bool)result));
                else { ds.WriteXmlSchema(w); ds.WriteXml(w, XmlWriteMode.DiffGram); }
                w.WriteEndElement();
                w.WriteEndElement();
            });
        }

        int Run(string sql, Func<string, object> arg = null)
        {
            using (var cmd = new SqliteCommand(sql, db))
            {
                if (arg != null)
                    foreach (var name in sql.Split(' ', ',', '(', ')').Where(t => t.StartsWith("@")).Distinct())
                        cmd.Parameters.AddWithValue(name, arg(name.Substring(1)));
                return cmd.ExecuteNonQuery();
            }
        }

        static void Reply(HttpListenerContext context, int status, Action<XmlWriter> body)
        {
            var text = new StringBuilder();
            using (var w = XmlWriter.Create(text, new XmlWriterSettings { OmitXmlDeclaration = true }))
            {
                w.WriteStartElement("soap", "Envelope", Soap);
                w.WriteStartElement("soap", "Body", Soap);
                body(w);
                w.WriteEndDocument();
            }
            Program.Reply(context, status, "text/xml; charset=utf-8", text.ToString());
        }
    }
}

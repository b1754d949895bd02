// Stand-in servers: one HttpListener on 127.0.0.1 hands each request to the stand-in service whose
// Path starts the request's path (activation, live update, Sistema TS). Usage: StandInServers [port]
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;

namespace StandIn
{
    public interface IStandInService
    {
        string Path { get; }
        void Handle(HttpListenerContext context);
    }

    public static class Program
    {
        public static int Main(string[] args)
        {
            int port = args.Length > 0 ? int.Parse(args[0]) : 8765;
            var services = typeof(Program).Assembly.GetTypes()
                .Where(t => typeof(IStandInService).IsAssignableFrom(t) && !t.IsInterface && !t.IsAbstract)
                .Select(t => (IStandInService)Activator.CreateInstance(t)).ToList();
            var listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
            listener.Start();
            Console.WriteLine("stand-in servers on 127.0.0.1:" + port + ": " + string.Join(", ", services.Select(s => s.Path)));
            while (true)
            {
                var context = listener.GetContext();
                var service = services.FirstOrDefault(s => context.Request.Url.AbsolutePath.StartsWith(s.Path, StringComparison.OrdinalIgnoreCase));
                try
                {
                    if (service == null) Reply(context, 404, "text/plain", "no stand-in at " + context.Request.Url.AbsolutePath);
                    else lock (service) service.Handle(context);
                }
                catch (Exception ex)
                {
                    Console.Error.WriteLine(ex);
                    try { Reply(context, 500, "text/plain", ex.Message); } catch { }
                }
            }
        }

        public static string ReadBody(HttpListenerContext context)
        {
            using (var reader = new StreamReader(context.Request.InputStream, Encoding.UTF8)) return reader.ReadToEnd();
        }

        public static void Reply(HttpListenerContext context, int status, string contentType, string body)
        {
            var bytes = Encoding.UTF8.GetBytes(body);
            context.Response.StatusCode = status;
            context.Response.ContentType = contentType;
            context.Response.ContentLength64 = bytes.Length;
            context.Response.OutputStream.Write(bytes, 0, bytes.Length);
            context.Response.OutputStream.Close();
        }
    }
}

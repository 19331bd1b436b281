// Stand-in for the tax authority's online invoice service (API 2.0). Listens on 127.0.0.1 only and
// serves POST http://127.0.0.1:<port>/invoiceService/v2/<operation> for the operations the
// OnlineSzamla library calls. Users and the taxpayer register come from users.xml beside it.
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;

namespace NavService
{
    public static class Program
    {
        public static void Main(string[] args)
        {
            int port = 18080;
            string dataFile = Path.Combine(AppContext.BaseDirectory, "users.xml");
            for (int i = 0; i < args.Length - 1; i++)
            {
                if (args[i] == "--port") port = int.Parse(args[i + 1]);
                if (args[i] == "--data") dataFile = args[i + 1];
            }

            var service = new Service(new Store(dataFile));
            // The real service is reached over HTTPS; this one answers plain HTTP on the loopback
            // address.
            string prefix = "http://127.0.0.1:" + port + "/invoiceService/v2/";
            var listener = new HttpListener();
            listener.Prefixes.Add(prefix);
            listener.Start();
            Console.WriteLine("NavService stand-in listening on " + prefix);

            while (true)
            {
                HttpListenerContext context = listener.GetContext();
                string body;
                using (var reader = new StreamReader(context.Request.InputStream, Encoding.UTF8))
                    body = reader.ReadToEnd();
                string operation = context.Request.Url.AbsolutePath.TrimEnd('/').Split('/').Last();

                Reply reply = context.Request.HttpMethod == "POST" ? service.Handle(operation, body) : new Reply(405, "");
                Console.WriteLine(operation + " -> " + reply.Status);
                byte[] bytes = Encoding.UTF8.GetBytes(reply.Xml);
                context.Response.StatusCode = reply.Status;
                context.Response.ContentType = "application/xml;charset=UTF-8";
                context.Response.ContentLength64 = bytes.Length;
                context.Response.OutputStream.Write(bytes, 0, bytes.Length);
                context.Response.Close();
            }
        }
    }

    public record Reply(int Status, string Xml);
}

// Stands in for Mono's xsp4 web server, which does not start with Debian's Mono 6.8 packages: it serves
// one ASP.NET application folder over HTTP, through System.Web's own hosting API, with xsp4's arguments
// (--address, --port, --root; --nonstop is taken and ignored).
using System;
using System.IO;
using System.Net;
using System.Threading;
using System.Web.Hosting;

namespace UauWebHost
{
    public static class Program
    {
        public static int Main(string[] args)
        {
            string address = "127.0.0.1", root = ".";
            int port = 9000;
            for (int i = 0; i < args.Length; i++)
            {
                if (args[i] == "--address") address = args[++i];
                else if (args[i] == "--port") port = int.Parse(args[++i]);
                else if (args[i] == "--root") root = args[++i];
            }
            root = Path.GetFullPath(root).TrimEnd(Path.DirectorySeparatorChar) + Path.DirectorySeparatorChar;

            // The application domain loads the host type from the site's bin folder.
            string hostFile = typeof(Host).Assembly.Location;
            string copy = Path.Combine(root, "bin", Path.GetFileName(hostFile));
            if (!string.Equals(Path.GetFullPath(hostFile), copy, StringComparison.Ordinal)) File.Copy(hostFile, copy, true);

            var host = (Host)ApplicationHost.CreateApplicationHost(typeof(Host), "/", root);
            var listener = new HttpListener();
            listener.Prefixes.Add($"http://{address}:{port}/");
            listener.Start();
            Console.WriteLine($"Listening on http://{address}:{port}/ serving {root}");
            while (true)
            {
                HttpListenerContext context = listener.GetContext();
                ThreadPool.QueueUserWorkItem(_ => Serve(host, context));
            }
        }

        private static void Serve(Host host, HttpListenerContext context)
        {
            try
            {
                var request = context.Request;
                var dados = new RequestData
                {
                    Method = request.HttpMethod,
                    Path = Uri.UnescapeDataString(request.Url.AbsolutePath), // decoded, as xsp4 and IIS hand it to ASP.NET
                    Query = request.Url.Query.TrimStart('?'),
                    RemoteAddress = request.RemoteEndPoint.Address.ToString(),
                    LocalPort = request.LocalEndPoint.Port,
                    HeaderNames = request.Headers.AllKeys,
                    HeaderValues = Array.ConvertAll(request.Headers.AllKeys, k => request.Headers[k]),
                };
                using (var corpo = new MemoryStream())
                {
                    request.InputStream.CopyTo(corpo);
                    dados.Body = corpo.ToArray();
                }

                ResponseData resposta = host.Process(dados);
                var response = context.Response;
                response.StatusCode = resposta.Status;
                for (int i = 0; i < resposta.HeaderNames.Count; i++)
                {
                    string nome = resposta.HeaderNames[i];
                    if (nome.Equals("Content-Length", StringComparison.OrdinalIgnoreCase) || nome.Equals("Transfer-Encoding", StringComparison.OrdinalIgnoreCase)) continue;
                    if (nome.Equals("Content-Type", StringComparison.OrdinalIgnoreCase)) response.ContentType = resposta.HeaderValues[i];
                    else response.Headers.Add(nome, resposta.HeaderValues[i]);
                }
                response.ContentLength64 = resposta.Body.Length;
                response.OutputStream.Write(resposta.Body, 0, resposta.Body.Length);
                response.Close();
            }
            catch (Exception ex)
            {
                Console.Error.WriteLine(ex);
                try { context.Response.StatusCode = 500; context.Response.Close(); } catch { }
            }
        }
    }
}

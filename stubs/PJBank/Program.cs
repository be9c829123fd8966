// Stands in for the PJBank payment intermediary's HTTP API where ServicoPJBank.ImpressaoCarneIntermediarioDigital
// reaches it (appSettings PJBankUrl): POST recebimentos/{credencial}/transacoes/lotes with the X-CHAVE header and the
// form fields formato=carne and pedido_numero[] (one per slip) answers {"status":"ok","linkBoleto":…}, a link made from
// the credential and the slips sent; GET on that link answers the booklet, a PDF listing those slips. A request
// without key, format or slips answers 400 {"status":"erro","msg":…}. No other member is answered (404).
// mono PJBankStandIn.exe --port <port>
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;

namespace PJBankStandIn
{
    public static class Program
    {
        public static void Main(string[] args)
        {
            int port = int.Parse(args[Array.IndexOf(args, "--port") + 1]);
            var listener = new HttpListener();
            listener.Prefixes.Add($"http://127.0.0.1:{port}/");
            listener.Start();
            Console.WriteLine("PJBank stand-in listening on 127.0.0.1:" + port);
            while (true)
            {
                var context = listener.GetContext();
                try { Serve(context, port); }
                catch (Exception ex) { Console.Error.WriteLine(ex); }
                finally { context.Response.Close(); }
            }
        }

        static void Serve(HttpListenerContext context, int port)
        {
            var request = context.Request;
            var path = request.Url.AbsolutePath.Split(new[] { '/' }, StringSplitOptions.RemoveEmptyEntries);
            if (request.HttpMethod == "POST" && path.Length == 4 && path[0] == "recebimentos" && path[2] == "transacoes" && path[3] == "lotes")
            {
                string body;
                using (var reader = new StreamReader(request.InputStream, Encoding.UTF8)) body = reader.ReadToEnd();
                var fields = body.Split('&').Where(f => f.Contains('=')).Select(f => f.Split(new[] { '=' }, 2))
                    .Select(f => (Key: Decode(f[0]), Value: Decode(f[1]))).ToList();
                var slips = fields.Where(f => f.Key == "pedido_numero[]").Select(f => f.Value).ToList();
                string error = string.IsNullOrEmpty(request.Headers["X-CHAVE"]) ? "Chave da credencial não informada."
                    : !fields.Any(f => f.Key == "formato" && f.Value == "carne") ? "Formato de impressão não informado."
                    : slips.Count == 0 || !slips.All(s => s.Length > 0 && s.All(char.IsDigit)) ? "Nenhum pedido_numero válido informado." : null;
                if (error != null)
                    Write(context.Response, 400, "application/json", Encoding.UTF8.GetBytes($"{{\"status\":\"erro\",\"msg\":\"{error}\"}}"));
                else
                    Write(context.Response, 200, "application/json", Encoding.UTF8.GetBytes(
                        $"{{\"status\":\"ok\",\"linkBoleto\":\"http://127.0.0.1:{port}/carnes/{Uri.EscapeDataString(path[1])}/{string.Join("-", slips)}.pdf\"}}"));
            }
            else if (request.HttpMethod == "GET" && path.Length == 3 && path[0] == "carnes" && path[2].EndsWith(".pdf"))
            {
                var pdf = new MemoryStream();
                StandIns.PlainPdf.Write(pdf, new[] { "Carne - credencial " + Uri.UnescapeDataString(path[1]) }
                    .Concat(path[2].Substring(0, path[2].Length - 4).Split('-').Select(s => "Boleto do pedido " + s)));
                Write(context.Response, 200, "application/pdf", pdf.ToArray());
            }
            else
                Write(context.Response, 404, "application/json", Encoding.UTF8.GetBytes("{\"status\":\"erro\",\"msg\":\"Recurso não encontrado.\"}"));
        }

        static string Decode(string text) => Uri.UnescapeDataString(text.Replace('+', ' '));

        static void Write(HttpListenerResponse response, int status, string type, byte[] body)
        {
            response.StatusCode = status;
            response.ContentType = type;
            response.OutputStream.Write(body, 0, body.Length);
        }
    }
}

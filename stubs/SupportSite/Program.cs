// Stands in for the maker's support site's web service (SOAP 1.1, document/literal, wrapped), as Talledex.UAU.Comp's
// wsAtualizadorDadosUauLink and wsUsuarioLink proxies and UAUApi's wsAtualizadorDadosUauLink proxy call it:
// an HttpListener on 127.0.0.1 (--port) that answers the operations the API's jobs call. It keeps the site
// users written to it and the usage logs sent to it while it runs. Every other operation, the registration
// and licence ones among them, is refused with a SOAP fault.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Text;
using System.Xml.Linq;

namespace SupportSite
{
    public static class Program
    {
        class SiteUser { public string Senha, Email; public int Empresa; public bool Vinculado; }

        static readonly Dictionary<string, SiteUser> usuarios = new Dictionary<string, SiteUser>(StringComparer.OrdinalIgnoreCase);
        static readonly List<byte[]> logs = new List<byte[]>();
        static readonly XNamespace soap = "http://schemas.xmlsoap.org/soap/envelope/";

        public static int Main(string[] args)
        {
            int port = 9001;
            for (int i = 0; i + 1 < args.Length; i++)
                if (args[i] == "--port") port = int.Parse(args[i + 1]);
            var listener = new HttpListener();
            listener.Prefixes.Add($"http://127.0.0.1:{port}/");
            listener.Start();
            Console.WriteLine($"listening on 127.0.0.1:{port}");
            while (true)
            {
                var context = listener.GetContext();
                try { Answer(context); }
                catch (Exception ex) { Console.Error.WriteLine(ex); }
                finally { context.Response.Close(); }
            }
        }

        static void Answer(HttpListenerContext context)
        {
            var operation = XDocument.Load(context.Request.InputStream).Root.Element(soap + "Body").Elements().First();
            string Arg(string name) => (string)operation.Elements().FirstOrDefault(e => e.Name.LocalName == name) ?? "";
            object result;
            lock (usuarios) result = Run(operation.Name.LocalName, Arg);
            XElement body;
            if (result == null)
            {
                context.Response.StatusCode = 500;
                body = new XElement(soap + "Fault", new XElement("faultcode", "soap:Client"),
                    new XElement("faultstring", $"The operation {operation.Name.LocalName} is refused."));
            }
            else
                body = new XElement(operation.Name + "Response", new XElement(operation.Name.Namespace + (operation.Name.LocalName + "Result"),
                    result is bool b ? (b ? "true" : "false") : result));
            var answer = Encoding.UTF8.GetBytes(new XDocument(new XElement(soap + "Envelope",
                new XAttribute(XNamespace.Xmlns + "soap", soap), new XElement(soap + "Body", body))).ToString());
            context.Response.ContentType = "text/xml; charset=utf-8";
            context.Response.OutputStream.Write(answer, 0, answer.Length);
        }

        /// <summary>The operation's result (a string or a boolean), or null where the operation is refused.</summary>
        static object Run(string operation, Func<string, string> arg)
        {
            usuarios.TryGetValue(arg("strLogin"), out var usuario);
            switch (operation)
            {
                case "TestarConexaoWsTalledex":
                    return true;
                case "CriarNovoUsuarioVinculado":
                    if (usuario != null) return $"O login {arg("strLogin")} já está cadastrado no site.";
                    usuarios[arg("strLogin")] = new SiteUser { Senha = arg("strSenha"), Email = arg("strEmail"), Empresa = int.Parse(arg("intNumEmp")), Vinculado = true };
                    return $"Usuário {arg("strLogin")} cadastrado e vinculado com sucesso.";
                case "VincularUsrSiteAoUsrUau":
                    if (usuario == null || usuario.Senha != arg("strSenhas")) return "Login ou senha do site inválidos.";
                    usuario.Email = arg("strEmail");
                    usuario.Empresa = int.Parse(arg("intNumEmp"));
                    usuario.Vinculado = true;
                    return $"Usuário {arg("strLogin")} vinculado com sucesso.";
                case "AlterarUsuarioVinculado":
                    if (usuario == null || !usuario.Vinculado) return $"O usuário {arg("strLogin")} não está vinculado.";
                    usuario.Senha = arg("strSenha");
                    usuario.Email = arg("strEmail");
                    return $"Usuário {arg("strLogin")} alterado com sucesso.";
                case "DesvincularUsuario":
                    if (usuario == null || !usuario.Vinculado) return $"O usuário {arg("strLogin")} não está vinculado.";
                    usuario.Vinculado = false;
                    return $"Usuário {arg("strLogin")} desvinculado com sucesso.";
                case "VerificarEmailDuplicado":
                    return usuarios.Any(u => !u.Key.Equals(arg("Usuario"), StringComparison.OrdinalIgnoreCase)
                        && string.Equals(u.Value.Email, arg("Email"), StringComparison.OrdinalIgnoreCase));
                case "AtualizarLogUsoApiBufferComRetorno":
                    var log = Convert.FromBase64String(arg("value"));
                    logs.Add(log);
                    return $"{log.Length} bytes recebidos.";
                default:
                    return null;
            }
        }
    }
}

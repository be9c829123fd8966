// Stands in for the electronic signature services that Talledex.UAU.DocumentosDigitais calls: ClickSign (its
// documents, signers, lists and notifications, with the access_token of the query) and Assine Online (its oauth token
// and its workflow templates, with the Bearer token it gave). A plain HTTP server on 127.0.0.1 that keeps what it is
// sent and answers from it, in the shapes the client code reads; it sends no e-mail.
// mono SignatureStandIn.exe --port 9310
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using Newtonsoft.Json.Linq;

namespace SignatureStandIn
{
    public static class Program
    {
        private static readonly Dictionary<string, JObject> documentos = new Dictionary<string, JObject>();
        private static readonly Dictionary<string, JObject> signatarios = new Dictionary<string, JObject>();
        private static readonly Dictionary<string, JObject> listas = new Dictionary<string, JObject>();
        private static readonly HashSet<string> tokens = new HashSet<string>();
        private static readonly Dictionary<int, JObject> modelos = new Dictionary<int, JObject>();

        public static int Main(string[] args)
        {
            int porta = 9310;
            for (int i = 0; i + 1 < args.Length; i++)
                if (args[i] == "--port")
                    porta = int.Parse(args[i + 1]);

            var servidor = new HttpListener();
            servidor.Prefixes.Add($"http://127.0.0.1:{porta}/");
            servidor.Start();
            Console.WriteLine($"Signature stand-in listening on 127.0.0.1:{porta}");
            while (true)
            {
                var contexto = servidor.GetContext();
                try
                {
                    Responder(contexto);
                }
                catch (Exception ex)
                {
                    Escrever(contexto.Response, 500, new JObject { ["errors"] = new JArray(ex.Message), ["status"] = 500, ["detail"] = ex.Message });
                }
            }
        }

        private static void Responder(HttpListenerContext contexto)
        {
            var pedido = contexto.Request;
            var resposta = contexto.Response;
            string caminho = pedido.Url.AbsolutePath.TrimEnd('/');
            string texto;
            using (var leitor = new StreamReader(pedido.InputStream, Encoding.UTF8))
                texto = leitor.ReadToEnd();
            JObject corpo = Corpo(pedido.ContentType, texto);
            lock (documentos)
            {
                if (caminho.StartsWith("/api/v1/"))
                    ClickSign(pedido, resposta, caminho.Substring("/api/v1/".Length), corpo);
                else if (caminho == "/oauth" && pedido.HttpMethod == "POST")
                    Token(resposta, corpo);
                else if (!tokens.Contains((pedido.Headers["Authorization"] ?? "").Replace("Bearer ", "")))
                    Escrever(resposta, 401, new JObject { ["status"] = 401, ["detail"] = "Invalid or missing access token" });
                else if (caminho == "/v1/workflow-template" && pedido.HttpMethod == "POST")
                    CriarModelo(resposta, corpo);
                else if (caminho.StartsWith("/v1/workflow-template/") && pedido.HttpMethod == "GET")
                    ConsultarModelo(resposta, caminho.Substring("/v1/workflow-template/".Length));
                else
                    Escrever(resposta, 404, new JObject { ["status"] = 404, ["detail"] = "Not found" });
            }
        }

        // ClickSign: every call carries the account's access_token in its query.
        private static void ClickSign(HttpListenerRequest pedido, HttpListenerResponse resposta, string rota, JObject corpo)
        {
            if (string.IsNullOrEmpty(pedido.QueryString["access_token"]))
            {
                Escrever(resposta, 401, Erros("Access Token inválido"));
                return;
            }
            if (pedido.HttpMethod != "POST")
            {
                Escrever(resposta, 404, Erros("Not found"));
                return;
            }
            if (rota == "documents")
            {
                var documento = corpo["document"] as JObject;
                string caminho = (string)documento?["path"];
                if (string.IsNullOrEmpty(caminho) || string.IsNullOrEmpty((string)documento["content_base64"]))
                {
                    Escrever(resposta, 422, Erros("Path e conteúdo do documento são obrigatórios"));
                    return;
                }
                string chave = Guid.NewGuid().ToString();
                documentos[chave] = new JObject
                {
                    ["key"] = chave, ["path"] = caminho, ["filename"] = caminho.Substring(caminho.LastIndexOf('/') + 1),
                    ["status"] = "running", ["uploaded_at"] = DateTime.Now, ["updated_at"] = DateTime.Now, ["signers"] = new JArray()
                };
                Escrever(resposta, 201, new JObject { ["document"] = documentos[chave] });
            }
            else if (rota == "signers")
            {
                var signatario = corpo["signer"] as JObject;
                if (string.IsNullOrEmpty((string)signatario?["email"]))
                {
                    Escrever(resposta, 422, Erros("Email é obrigatório"));
                    return;
                }
                string chave = Guid.NewGuid().ToString();
                signatarios[chave] = new JObject
                {
                    ["key"] = chave, ["email"] = signatario["email"], ["name"] = signatario["name"],
                    ["auths"] = signatario["auths"], ["delivery"] = signatario["delivery"], ["created_at"] = DateTime.Now
                };
                Escrever(resposta, 201, new JObject { ["signer"] = signatarios[chave] });
            }
            else if (rota == "lists")
            {
                var lista = corpo["list"] as JObject;
                string documento = (string)lista?["document_key"], signatario = (string)lista?["signer_key"];
                if (documento == null || !documentos.ContainsKey(documento) || signatario == null || !signatarios.ContainsKey(signatario))
                {
                    Escrever(resposta, 404, Erros("Documento ou signatário não encontrado"));
                    return;
                }
                string chave = Guid.NewGuid().ToString();
                listas[chave] = new JObject
                {
                    ["key"] = Guid.NewGuid().ToString(), ["request_signature_key"] = chave, ["document_key"] = documento,
                    ["signer_key"] = signatario, ["sign_as"] = lista["sign_as"], ["message"] = lista["message"], ["created_at"] = DateTime.Now
                };
                ((JArray)documentos[documento]["signers"]).Add(new JObject(signatarios[signatario]) { ["request_signature_key"] = chave, ["sign_as"] = lista["sign_as"] });
                Escrever(resposta, 201, new JObject { ["list"] = listas[chave] });
            }
            else if (rota == "notifications")
            {
                string chave = (string)corpo["request_signature_key"];
                if (chave == null || !listas.ContainsKey(chave))
                {
                    Escrever(resposta, 404, Erros("Chave de assinatura não encontrada"));
                    return;
                }
                listas[chave]["notified_at"] = DateTime.Now;
                Escrever(resposta, 202, null);
            }
            else
                Escrever(resposta, 404, Erros("Not found"));
        }

        // Assine Online: the password grant gives a Bearer token that the other calls carry.
        private static void Token(HttpListenerResponse resposta, JObject corpo)
        {
            if ((string)corpo["grant_type"] != "password" || string.IsNullOrEmpty((string)corpo["username"]) || string.IsNullOrEmpty((string)corpo["password"]))
            {
                Escrever(resposta, 401, new JObject { ["status"] = 401, ["detail"] = "Invalid username and password combination" });
                return;
            }
            string token = Guid.NewGuid().ToString("N");
            tokens.Add(token);
            Escrever(resposta, 200, new JObject { ["access_token"] = token, ["token_type"] = "Bearer", ["expires_in"] = "3600" });
        }

        // A template is configured (status 200) once each of its files has a signer; until then its status is 400.
        private static void CriarModelo(HttpListenerResponse resposta, JObject corpo)
        {
            var modelo = (JObject)(corpo["template"] ?? new JObject()).DeepClone();
            modelo["name"] = corpo["name"];
            var arquivos = (modelo["files"] as JArray ?? new JArray()).Cast<JObject>().ToList();
            bool configurado = arquivos.Count > 0 && arquivos.All(a => (a["workflowSteps"] as JArray ?? new JArray()).Any(p => !string.IsNullOrEmpty((string)p["user"]?["email"])));
            int id = modelos.Count + 1;
            modelos[id] = new JObject
            {
                ["id"] = id, ["token"] = Guid.NewGuid().ToString("N"), ["type"] = corpo["type"], ["title"] = corpo["name"],
                ["status"] = configurado ? 200 : 400, ["template"] = modelo
            };
            Escrever(resposta, 201, modelos[id]);
        }

        private static void ConsultarModelo(HttpListenerResponse resposta, string id)
        {
            if (!int.TryParse(id, out int numero) || !modelos.ContainsKey(numero))
            {
                Escrever(resposta, 404, new JObject { ["status"] = 404, ["detail"] = "Entity was not found" });
                return;
            }
            Escrever(resposta, 200, modelos[numero]);
        }

        // The body as JSON; a form's fields become members, a field holding JSON its value.
        private static JObject Corpo(string tipo, string texto)
        {
            if (!(tipo ?? "").StartsWith("application/x-www-form-urlencoded"))
                return texto.Trim().Length == 0 ? new JObject() : JObject.Parse(texto);
            var corpo = new JObject();
            foreach (var campo in texto.Split(new[] { '&' }, StringSplitOptions.RemoveEmptyEntries))
            {
                int igual = campo.IndexOf('=');
                string nome = Decodificar(igual < 0 ? campo : campo.Substring(0, igual)), valor = igual < 0 ? "" : Decodificar(campo.Substring(igual + 1));
                corpo[nome] = valor.StartsWith("{") || valor.StartsWith("[") ? JToken.Parse(valor) : valor;
            }
            return corpo;
        }

        private static string Decodificar(string valor)
        {
            return Uri.UnescapeDataString(valor.Replace('+', ' '));
        }

        private static JObject Erros(string mensagem)
        {
            return new JObject { ["errors"] = new JArray(mensagem) };
        }

        private static void Escrever(HttpListenerResponse resposta, int status, JObject corpo)
        {
            resposta.StatusCode = status;
            byte[] bytes = corpo == null ? new byte[0] : Encoding.UTF8.GetBytes(corpo.ToString());
            resposta.ContentType = "application/json; charset=utf-8";
            resposta.ContentLength64 = bytes.Length;
            resposta.OutputStream.Write(bytes, 0, bytes.Length);
            resposta.OutputStream.Close();
        }
    }
}

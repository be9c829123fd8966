// Stands in for the banks' Pix APIs: the Itaú Pix charge API as ServicoItau calls it, over plain HTTP on
// 127.0.0.1 (the addresses come from table PixApiCob, so a row names this server's paths):
//   POST /oauth/token          client credentials (form) -> access_token, expires_in
//   PUT  /cob/{txid}           an immediate charge -> the charge, status ATIVA (open, unpaid)
//   GET  /cob/{txid}           the charge as it stands
//   GET  /cob/{txid}/qrcode    its copy-and-paste code (emv) and QR image (PNG, base64)
//   POST /pagamentos/{txid}    called only by a test: marks the charge paid (status CONCLUIDA, one pix)
// Every answer is computed from what was sent; charges live in memory. mono PixBancos.exe --port <port>
using System;
using System.Collections.Concurrent;
using System.Collections.Specialized;
using System.Drawing.Imaging;
using System.Globalization;
using System.IO;
using System.Net;
using System.Text;
using System.Web;
using Newtonsoft.Json.Linq;

namespace PixBancos
{
    public static class Program
    {
        static readonly ConcurrentDictionary<string, JObject> cobrancas = new ConcurrentDictionary<string, JObject>();
        static readonly ConcurrentDictionary<string, bool> tokens = new ConcurrentDictionary<string, bool>();
        static int porta;

        public static void Main(string[] args)
        {
            porta = int.Parse(args[Array.IndexOf(args, "--port") + 1]);
            var ouvinte = new HttpListener();
            ouvinte.Prefixes.Add($"http://127.0.0.1:{porta}/");
            ouvinte.Start();
            Console.WriteLine($"Pix stand-in listening on 127.0.0.1:{porta}");
            while (true)
            {
                var contexto = ouvinte.GetContext();
                try { Atender(contexto); }
                catch (Exception ex)
                {
                    Console.Error.WriteLine(ex);
                    try { Responder(contexto.Response, 500, new JObject { ["detail"] = ex.Message }); } catch (Exception) { }
                }
            }
        }

        static void Atender(HttpListenerContext contexto)
        {
            var pedido = contexto.Request;
            string corpo;
            using (var leitor = new StreamReader(pedido.InputStream, Encoding.UTF8)) corpo = leitor.ReadToEnd();
            var partes = pedido.Url.AbsolutePath.Trim('/').Split('/');
            var resposta = contexto.Response;

            if (pedido.HttpMethod == "POST" && pedido.Url.AbsolutePath == "/oauth/token")
            {
                NameValueCollection form = HttpUtility.ParseQueryString(corpo);
                if (form["grant_type"] != "client_credentials" || string.IsNullOrEmpty(form["client_id"]) || string.IsNullOrEmpty(form["client_secret"]))
                {
                    Responder(resposta, 401, new JObject { ["error"] = "invalid_client" });
                    return;
                }
                var token = Convert.ToBase64String(Encoding.UTF8.GetBytes(form["client_id"] + ":" + Guid.NewGuid().ToString("N")));
                tokens[token] = true;
                Responder(resposta, 200, new JObject { ["access_token"] = token, ["token_type"] = "Bearer", ["expires_in"] = 300, ["scope"] = "cob.write cob.read" });
                return;
            }

            if (pedido.HttpMethod == "POST" && partes.Length == 2 && partes[0] == "pagamentos")
            {
                if (!cobrancas.TryGetValue(partes[1], out var paga)) { Responder(resposta, 404, NaoEncontrada(partes[1])); return; }
                paga["status"] = "CONCLUIDA";
                paga["revisao"] = paga.Value<int>("revisao") + 1;
                paga["pix"] = new JArray(new JObject
                {
                    ["endToEndId"] = "E" + partes[1].Substring(0, Math.Min(31, partes[1].Length)),
                    ["txid"] = partes[1],
                    ["valor"] = paga["valor"]["original"],
                    ["horario"] = DateTime.UtcNow.ToString("yyyy-MM-dd'T'HH:mm:ss.fff'Z'", CultureInfo.InvariantCulture)
                });
                Responder(resposta, 200, paga);
                return;
            }

            var autorizacao = pedido.Headers["Authorization"] ?? "";
            if (!autorizacao.StartsWith("Bearer ") || !tokens.ContainsKey(autorizacao.Substring(7)))
            {
                Responder(resposta, 401, new JObject { ["title"] = "Não autorizado" });
                return;
            }
            if (partes.Length < 2 || partes[0] != "cob")
            {
                Responder(resposta, 404, new JObject { ["title"] = "Recurso não encontrado" });
                return;
            }

            var txid = partes[1];
            if (pedido.HttpMethod == "PUT" && partes.Length == 2)
            {
                var enviada = JObject.Parse(corpo);
                var cobranca = new JObject
                {
                    ["calendario"] = new JObject
                    {
                        ["criacao"] = DateTime.UtcNow.ToString("yyyy-MM-dd'T'HH:mm:ss.fff'Z'", CultureInfo.InvariantCulture),
                        ["expiracao"] = enviada["calendario"]?["expiracao"]
                    },
                    ["txid"] = txid,
                    ["revisao"] = 0,
                    ["location"] = $"127.0.0.1:{porta}/qr/v2/{txid}",
                    ["status"] = "ATIVA",
                    ["devedor"] = enviada["devedor"],
                    ["valor"] = new JObject { ["original"] = enviada["valor"]?["original"] },
                    ["chave"] = enviada["chave"],
                    ["solicitacaoPagador"] = enviada["solicitacaoPagador"],
                    ["infoAdicionais"] = enviada["infoAdicionais"]
                };
                cobrancas[txid] = cobranca;
                Responder(resposta, 201, cobranca);
                return;
            }
            if (!cobrancas.TryGetValue(txid, out var existente)) { Responder(resposta, 404, NaoEncontrada(txid)); return; }
            if (pedido.HttpMethod == "GET" && partes.Length == 2)
            {
                Responder(resposta, 200, existente);
                return;
            }
            if (pedido.HttpMethod == "GET" && partes.Length == 3 && partes[2] == "qrcode")
            {
                var emv = Emv(existente);
                Responder(resposta, 200, new JObject
                {
                    ["pix_link"] = $"http://127.0.0.1:{porta}/qr/v2/{txid}",
                    ["emv"] = emv,
                    ["imagem_base64"] = Imagem(emv)
                });
                return;
            }
            Responder(resposta, 405, new JObject { ["title"] = "Método não permitido" });
        }

        static JObject NaoEncontrada(string txid) => new JObject { ["title"] = "Cobrança não encontrada", ["detail"] = $"Não há cobrança com o txid {txid}." };

        /// <summary>The charge's copy-and-paste code: the BR Code fields of a dynamic charge, with its location and amount.</summary>
        static string Emv(JObject cobranca)
        {
            string Campo(string id, string valor) => id + valor.Length.ToString("00") + valor;
            var texto = Campo("00", "01") + Campo("01", "12") +
                Campo("26", Campo("00", "br.gov.bcb.pix") + Campo("25", cobranca.Value<string>("location"))) +
                Campo("52", "0000") + Campo("53", "986") + Campo("54", cobranca["valor"].Value<string>("original") ?? "0.00") +
                Campo("58", "BR") + Campo("59", cobranca.Value<string>("chave") ?? "") + Campo("60", "BRASIL") +
                Campo("62", Campo("05", "***")) + "6304";
            ushort crc = 0xFFFF;
            foreach (var octeto in Encoding.UTF8.GetBytes(texto))
            {
                crc ^= (ushort)(octeto << 8);
                for (var i = 0; i < 8; i++) crc = (crc & 0x8000) != 0 ? (ushort)((crc << 1) ^ 0x1021) : (ushort)(crc << 1);
            }
            return texto + crc.ToString("X4");
        }

        static string Imagem(string emv)
        {
            var escritor = new ZXing.BarcodeWriter { Format = ZXing.BarcodeFormat.QR_CODE, Options = new ZXing.Common.EncodingOptions { Width = 250, Height = 250 } };
            using (var imagem = escritor.Write(emv))
            using (var memoria = new MemoryStream())
            {
                imagem.Save(memoria, ImageFormat.Png);
                return Convert.ToBase64String(memoria.ToArray());
            }
        }

        static void Responder(HttpListenerResponse resposta, int status, JObject corpo)
        {
            var bytes = Encoding.UTF8.GetBytes(corpo.ToString(Newtonsoft.Json.Formatting.None));
            resposta.StatusCode = status;
            resposta.ContentType = "application/json; charset=utf-8";
            resposta.ContentLength64 = bytes.Length;
            resposta.OutputStream.Write(bytes, 0, bytes.Length);
            resposta.Close();
        }
    }
}

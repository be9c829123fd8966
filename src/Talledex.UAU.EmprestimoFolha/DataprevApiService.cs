/*
 * Queries a remote employer-consignment endpoint over mutual TLS, authenticating with the X509
 * client certificate passed to the constructor. DadosConsignacoesEmpregador validates its inputs,
 * turns the registration number and reference month into query parameters and hands them to
 * CallApiAsync. CallApiAsync checks the certificate, builds a new HttpClient carrying it and sends
 * the request synchronously. A successful body is returned as raw text; on failure an empty string
 * is returned and the out parameter holds a user-facing message.
 */
using Talledex.UAU.EmprestimoFolha.Interfaces.Servicos;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Security.Authentication;
using System.Security.Cryptography.X509Certificates;
using System.Text;

namespace Talledex.UAU.EmprestimoFolha
{
    internal class DataprevApiService : IDataprevApiService
    {
        private readonly X509Certificate2 _Certificado;
        private string HostApi;
        /// <summary>
        /// Sits between the host and the endpoint name; it starts and ends with a slash, so
        /// endpoint names are passed without one.
        /// </summary>
        private string BaseAPI = "/credito-trabalhador-empregador/v1.0.0/";

        public DataprevApiService(X509Certificate2 certificado)
        {
            _Certificado = certificado;
            HostApi = "https://papiecotrab.dataprev.gov.br";
        }

        /// <summary>
        /// Returns the response body on success with an empty message, or an empty string with the
        /// message filled in on any non-success status.
        /// </summary>
        public string DadosConsignacoesEmpregador(string cnpj, DateTime? referencia, out string retornoMensagem)
        {
            retornoMensagem = string.Empty;
            var mesAno = string.Empty;

            if (string.IsNullOrEmpty(cnpj))
                throw new ArgumentException("Valor não pode ser null ou vazio.", nameof(cnpj));

            if (referencia == null)
                throw new ArgumentException("Valor não pode ser null ou vazio.", nameof(referencia));

            mesAno = referencia.Value.ToString("yyyyMM");

            // Length is counted in characters, so punctuation counts. Eleven characters means a
            // CPF, sent whole with type 2. Anything else is treated as a CNPJ with type 1 and its
            // last six characters dropped, e.g. 12345678000195 becomes 12345678. A value shorter
            // than six characters makes Substring throw.
            bool cpf = cnpj.Count() == 11;
            IDictionary<string, string> queryParams = new Dictionary<string, string>
            {
                { "codigoInscricao", cpf ? "2" : "1" },
                { "numeroInscricao", cpf ? cnpj : cnpj.Substring(0, cnpj.Length - 6) },
                { "competencia", mesAno },
            };
            // Despite the name, the call blocks until the response arrives.
            HttpResponseMessage response1 = CallApiAsync("dados-consignacoes-empregador", HttpMethod.Get, null, queryParams);

            if (response1.IsSuccessStatusCode)
            {
                return response1.Content.ReadAsStringAsync().Result;
            }
            else
            {
                // This prefix survives only for 400/412 and for statuses not listed below; every
                // other listed status overwrites it with a fixed text.
                retornoMensagem = "Retorno do servidor: \r\n";

                // https://www.rfc-editor.org/rfc/rfc9457.html
                // https://docs.api.estaleiro.serpro.gov.br/manual-de-boas-praticas/apis/retorno_erros
                // https://docs.api.estaleiro.serpro.gov.br/manual-de-boas-praticas/apis/status_http

                switch (response1.StatusCode)
                {
                    // Both statuses are read as a JSON body with an "erros" array. Each item adds
                    // " - codigo: " when it has a code, or a bullet otherwise, then its message
                    // and a line break.
                    case HttpStatusCode.BadRequest:
                    case HttpStatusCode.PreconditionFailed:
                        dynamic erro = JsonConvert.DeserializeObject(response1.Content.ReadAsStringAsync().Result);
                        foreach (var item in erro.erros)
                        {
                            if (!string.IsNullOrEmpty((string)item.codigo))
                                retornoMensagem += string.Format(" - {0}: ", item.codigo);
                            else
                                retornoMensagem += $" • ";

                            retornoMensagem += string.Format("{0}; \r\n", item.mensagem);
                        }
                        break;
                    case HttpStatusCode.Unauthorized:
                        retornoMensagem = "Certificado digital inválido ou não autorizado a acessar a API.";
                        break;
                    case HttpStatusCode.Forbidden:
                        retornoMensagem = "Acesso negado. Verifique se o certificado digital possui permissão para acessar a API.";
                        break;
                    case HttpStatusCode.NotFound:
                        retornoMensagem = "Serviço não encontrado. Verifique se o endpoint está correto.";
                        break;
                    case HttpStatusCode.InternalServerError:
                        retornoMensagem = "Erro interno no servidor da API. Tente novamente mais tarde.";
                        break;
                    case HttpStatusCode.BadGateway:
                        retornoMensagem = "Erro de gateway. Tente novamente mais tarde.";
                        break;
                }
                return string.Empty;
            }
        }

        /// <summary>
        /// These ServicePointManager settings are process-wide and are reapplied before every
        /// request.
        /// </summary>
        private static void ConfigureSecurityProtocol()
        {
            ServicePointManager.Expect100Continue = true;
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
        }

        private HttpResponseMessage CallApiAsync(
            string endpoint,
            HttpMethod method,
            string bodyJson = null,
            IDictionary<string, string> queryParams = null)
        {
            ConfigureSecurityProtocol();
            
            // Certificate checks run before any connection is attempted, so a bad certificate
            // raises InvalidOperationException instead of an HTTP status.
            if (_Certificado == null)
                throw new InvalidOperationException("Certificado digital não encontrado.");

            if (!_Certificado.HasPrivateKey)
                throw new InvalidOperationException("O certificado selecionado não possui chave privada.");

            // NotBefore and NotAfter are in local time, matching DateTime.Now.
            if (DateTime.Now < _Certificado.NotBefore || DateTime.Now > _Certificado.NotAfter)
                throw new InvalidOperationException("O certificado selecionado está expirado ou ainda não é válido.");

            // A new handler per call carries the client certificate. The server certificate's
            // revocation status is also checked during the handshake.
            HttpClientHandler handler = new HttpClientHandler();
            handler.AutomaticDecompression = DecompressionMethods.GZip | DecompressionMethods.Deflate;
            handler.ClientCertificateOptions = ClientCertificateOption.Manual;
            handler.SslProtocols = SslProtocols.Tls12;
            handler.CheckCertificateRevocationList = true;
            handler.ClientCertificates.Add(_Certificado);

            // Disposing the client also disposes this handler. The default completion option
            // buffers the body before SendAsync completes, so the caller can still read it
            // afterwards.
            using (HttpClient httpClient = new HttpClient(handler))
            {
                string url = HostApi.TrimEnd('/') + BaseAPI + endpoint;

                // Keys and values are URI-escaped and a null value becomes empty, e.g.
                // numeroInscricao=12345678 joined to the other pairs with '&'.
                if (queryParams != null && queryParams.Any())
                {
                    var query = string.Join("&", queryParams.Select(x =>
                        $"{Uri.EscapeDataString(x.Key)}={Uri.EscapeDataString(x.Value ?? string.Empty)}"
                    ));
                    url += "?" + query;
                }

                HttpRequestMessage request = new HttpRequestMessage(method, url);

                // A body is attached only when non-blank; the GET used here passes none.
                if (!string.IsNullOrWhiteSpace(bodyJson))
                    request.Content = new StringContent(bodyJson, Encoding.UTF8, "application/json");

                var response = httpClient.SendAsync(request).GetAwaiter().GetResult();

                return response;
            }
        }

    }
}

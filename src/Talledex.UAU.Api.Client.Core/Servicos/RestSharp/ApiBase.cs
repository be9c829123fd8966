using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Net;
using System.Security.Cryptography.X509Certificates;
using System.Xml.Serialization;
using global::RestSharp;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Talledex.UAU.Api.Client.Core.Enumeradores;

namespace Talledex.UAU.Api.Client.Core.Servicos.RestSharp
{
    /// <summary>
    /// Base of the product's REST clients: runs an ApiMethodRoute with its ApiRequest through
    /// RestSharp and hands back an ApiResponse. A route that is not a full address is joined to
    /// the base address given to the constructor or to SetEnderecoBase.
    /// </summary>
    public abstract class ApiBase
    {
        private const string HeaderContentType = "Content-Type";

        protected ApiBase(string enderecoBase)
        {
            SetEnderecoBase(enderecoBase);
        }

        /// <summary>The base address that relative routes are joined to; empty when none.</summary>
        public string EnderecoBase { get; private set; }

        /// <summary>Sets the base address; without one, every route must be a full address.</summary>
        public void SetEnderecoBase(string enderecoBase = null)
        {
            EnderecoBase = enderecoBase ?? string.Empty;
        }

        /// <summary>Sets the TLS protocols of the calls that follow (they are process-wide).</summary>
        public void SetSecurityProtocol(SecurityProtocolType protocolo)
        {
            ServicePointManager.SecurityProtocol = protocolo;
        }

        public string JsonSerializar<T>(T valor, bool identado = false)
        {
            return JsonUtil.Serializar(valor, identado);
        }

        public T JsonDeserializar<T>(string json)
        {
            return JsonUtil.Deserializar<T>(json);
        }

        /// <summary>
        /// Runs the route with the body of <paramref name="request"/>. With <paramref name="corpoJson"/>
        /// the body is sent as JSON whatever the format of the route; <paramref name="certificado"/>
        /// is the client certificate of the call.
        /// </summary>
        public ApiResponse ExecutarRequest(ApiMethodRoute rota, ApiRequest request = null, bool corpoJson = false, X509Certificate2 certificado = null)
        {
            bool temValor = request != null && request.Valor != null;
            var restRequest = CriarRequest(rota, temValor);
            if (temValor)
            {
                if (request.ContentType != null)
                    AdicionarCorpo(restRequest, request.ContentType, request.Valor);
                else if (request.Json || corpoJson)
                    AdicionarCorpo(restRequest, ContentTypeDe(rota, "application/json"), Texto(request.Valor, true));
                else
                    AdicionarValor(restRequest, rota, request.Valor);
            }
            return Executar(rota, restRequest, certificado);
        }

        /// <summary>Runs the route with <paramref name="conteudo"/> as its body, sent as it is.</summary>
        public ApiResponse ExecutarRequest(ApiMethodRoute rota, byte[] conteudo)
        {
            var restRequest = CriarRequest(rota, conteudo != null);
            if (conteudo != null)
                AdicionarCorpo(restRequest, ContentTypeDe(rota, ContentTypePadrao(rota.TipoContent)), conteudo);
            return Executar(rota, restRequest, null);
        }

        private RestRequest CriarRequest(ApiMethodRoute rota, bool temValor)
        {
            if (rota == null)
                throw new ArgumentNullException(nameof(rota));

            var restRequest = new RestRequest(Metodo(rota.Metodo));
            if (rota.TimeOut != 0)
            {
                restRequest.Timeout = rota.TimeOut;
                restRequest.ReadWriteTimeout = rota.TimeOut;
            }

            bool temCorpo = temValor || rota.BodyParameter.Count > 0 || rota.ArquivosParameter.Count > 0;
            foreach (var header in rota.HeaderParameter)
            {
                // The Content-Type of a body goes with the body itself: it is the type of a body
                // sent as it is, and form fields take the form's own type.
                if (string.Equals(header.Key, HeaderContentType, StringComparison.OrdinalIgnoreCase) && temCorpo)
                    continue;
                restRequest.AddHeader(header.Key, TextoHeader(header.Value));
            }

            if (rota.BodyParameter.Count > 0)
            {
                if (EhJson(rota.TipoContent))
                    AdicionarCorpo(restRequest, ContentTypeDe(rota, "application/json"), JsonUtil.Serializar(rota.BodyParameter));
                else
                {
                    restRequest.AlwaysMultipartFormData = rota.TipoContent == TipoContent.FORMDATA;
                    foreach (var campo in rota.BodyParameter)
                        restRequest.AddParameter(campo.Key, Texto(campo.Value, false), ParameterType.GetOrPost);
                }
            }

            if (rota.ArquivosParameter.Count > 0)
            {
                if (rota.TipoContent == TipoContent.RAW)
                {
                    // A RAW route sends its file as the whole body.
                    var arquivo = rota.ArquivosParameter[0];
                    byte[] bytes = arquivo.Conteudo ?? System.IO.File.ReadAllBytes(arquivo.Caminho);
                    AdicionarCorpo(restRequest, ContentTypeDe(rota, arquivo.ContentType ?? "application/octet-stream"), bytes);
                }
                else
                {
                    foreach (var arquivo in rota.ArquivosParameter)
                    {
                        if (arquivo.Conteudo != null)
                            restRequest.AddFile(arquivo.Nome, arquivo.Conteudo, arquivo.NomeArquivo, arquivo.ContentType);
                        else
                            restRequest.AddFile(arquivo.Nome, arquivo.Caminho, arquivo.ContentType);
                    }
                }
            }

            return restRequest;
        }

        // A value given with AddValorDefault goes in the format of the route.
        private void AdicionarValor(RestRequest restRequest, ApiMethodRoute rota, object valor)
        {
            switch (rota.TipoContent)
            {
                case TipoContent.FORMURLENCODED:
                case TipoContent.FORMDATA:
                    if (valor is string texto)
                        AdicionarCorpo(restRequest, ContentTypeDe(rota, "application/x-www-form-urlencoded"), texto);
                    else
                    {
                        restRequest.AlwaysMultipartFormData = rota.TipoContent == TipoContent.FORMDATA;
                        foreach (var campo in Campos(valor))
                            restRequest.AddParameter(campo.Key, campo.Value, ParameterType.GetOrPost);
                    }
                    break;
                case TipoContent.XML:
                    AdicionarCorpo(restRequest, ContentTypeDe(rota, "application/xml"), valor is string ? valor : Xml(valor));
                    break;
                case TipoContent.RAW:
                    AdicionarCorpo(restRequest, ContentTypeDe(rota, "application/octet-stream"), valor is byte[] ? valor : Texto(valor, false));
                    break;
                default:
                    AdicionarCorpo(restRequest, ContentTypeDe(rota, "application/json"), Texto(valor, true));
                    break;
            }
        }

        private static void AdicionarCorpo(RestRequest restRequest, string contentType, object corpo)
        {
            restRequest.AddParameter(contentType, corpo, ParameterType.RequestBody);
        }

        private ApiResponse Executar(ApiMethodRoute rota, RestRequest restRequest, X509Certificate2 certificado)
        {
            var client = new RestClient(MontarUrl(rota));
            if (!string.IsNullOrEmpty(rota.UserAgent))
                client.UserAgent = rota.UserAgent;
            if (certificado != null)
                client.ClientCertificates = new X509CertificateCollection { certificado };

            IRestResponse resposta = client.Execute(restRequest);

            var retorno = new ApiResponse
            {
                StatusCode = resposta.StatusCode,
                StatusMensagem = resposta.StatusDescription,
                ExecucaoSucesso = resposta.IsSuccessful,
                Resposta = resposta.Content,
                RespostaBytes = resposta.RawBytes,
                ContentType = resposta.ContentType,
                ErroException = resposta.ErrorException
            };
            if (resposta.ResponseStatus == ResponseStatus.TimedOut)
                retorno.StatusCode = HttpStatusCode.RequestTimeout;
            if (retorno.ErroException == null && resposta.ResponseStatus != ResponseStatus.Completed && !string.IsNullOrEmpty(resposta.ErrorMessage))
                retorno.ErroException = new WebException(resposta.ErrorMessage);
            return retorno;
        }

        // The full address of the route with its query fields.
        private string MontarUrl(ApiMethodRoute rota)
        {
            string url = rota.Rota ?? string.Empty;
            foreach (var segmento in rota.PathSegParameter)
                url = url.Replace("{" + segmento.Key + "}", Uri.EscapeDataString(segmento.Value ?? string.Empty));
            if (!EhEnderecoCompleto(url) && !string.IsNullOrEmpty(EnderecoBase))
            {
                url = url.Length == 0 ? EnderecoBase : EnderecoBase.TrimEnd('/') + "/" + url.TrimStart('/');
            }

            if (rota.QueryParameter.Count > 0)
            {
                var query = string.Join("&", rota.QueryParameter.Select(x =>
                    Uri.EscapeDataString(x.Key) + "=" + Uri.EscapeDataString(Texto(x.Value, false) ?? string.Empty)));
                url += (url.Contains("?") ? "&" : "?") + query;
            }
            return url;
        }

        private static bool EhEnderecoCompleto(string url)
        {
            return Uri.TryCreate(url, UriKind.Absolute, out var uri)
                   && (uri.Scheme == Uri.UriSchemeHttp || uri.Scheme == Uri.UriSchemeHttps);
        }

        private static Method Metodo(TipoMetodo metodo)
        {
            switch (metodo)
            {
                case TipoMetodo.POST: return Method.POST;
                case TipoMetodo.PUT: return Method.PUT;
                case TipoMetodo.PATCH: return Method.PATCH;
                case TipoMetodo.DELETE: return Method.DELETE;
                default: return Method.GET;
            }
        }

        private static bool EhJson(TipoContent tipo)
        {
            return tipo == TipoContent.JSON || tipo == TipoContent.NO_DEFINED;
        }

        private static string ContentTypePadrao(TipoContent tipo)
        {
            switch (tipo)
            {
                case TipoContent.JSON: return "application/json";
                case TipoContent.XML: return "application/xml";
                case TipoContent.FORMURLENCODED: return "application/x-www-form-urlencoded";
                case TipoContent.FORMDATA: return "multipart/form-data";
                default: return "application/octet-stream";
            }
        }

        // The Content-Type header of the route when it has one.
        private static string ContentTypeDe(ApiMethodRoute rota, string padrao)
        {
            string contentType = rota.HeaderParameter.TryGetValue(HeaderContentType, out var valor) ? TextoHeader(valor) : null;
            return !string.IsNullOrEmpty(contentType) ? contentType : padrao;
        }

        // The text of a header value; a SecureString gives the text it holds.
        private static string TextoHeader(object valor)
        {
            if (valor is System.Security.SecureString seguro)
            {
                IntPtr ponteiro = System.Runtime.InteropServices.Marshal.SecureStringToGlobalAllocUnicode(seguro);
                try
                {
                    return System.Runtime.InteropServices.Marshal.PtrToStringUni(ponteiro) ?? string.Empty;
                }
                finally
                {
                    System.Runtime.InteropServices.Marshal.ZeroFreeGlobalAllocUnicode(ponteiro);
                }
            }
            return Texto(valor, false) ?? string.Empty;
        }

        // A value as text: a string as it is, anything else as JSON, or, for a form or query
        // field, a simple value in the invariant culture.
        private static string Texto(object valor, bool json)
        {
            if (valor == null)
                return json ? "null" : null;
            if (valor is string texto)
                return texto;
            if (!json)
            {
                if (valor is IFormattable formatavel && !(valor is Enum))
                    return valor is DateTime data ? data.ToString("yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture) : formatavel.ToString(null, CultureInfo.InvariantCulture);
                if (valor is bool || valor is char || valor is Enum)
                    return valor.ToString();
            }
            return JsonUtil.Serializar(valor);
        }

        // The fields of an object sent as a form: the members of its JSON, so the names given by
        // [JsonProperty] are kept; a dictionary gives its entries.
        private static IEnumerable<KeyValuePair<string, string>> Campos(object valor)
        {
            if (valor is IDictionary dicionario)
            {
                foreach (DictionaryEntry entrada in dicionario)
                    if (entrada.Value != null)
                        yield return new KeyValuePair<string, string>(Convert.ToString(entrada.Key, CultureInfo.InvariantCulture), Texto(entrada.Value, false));
                yield break;
            }

            JObject objeto;
            using (var leitor = new JsonTextReader(new System.IO.StringReader(JsonUtil.Serializar(valor))) { DateParseHandling = DateParseHandling.None })
                objeto = JObject.Load(leitor);
            foreach (var propriedade in objeto.Properties())
            {
                if (propriedade.Value.Type == JTokenType.Null)
                    continue;
                string texto = propriedade.Value.Type == JTokenType.Boolean
                    ? propriedade.Value.ToString(Formatting.None)
                    : propriedade.Value is JValue simples
                        ? Convert.ToString(simples.Value, CultureInfo.InvariantCulture)
                        : propriedade.Value.ToString(Formatting.None);
                yield return new KeyValuePair<string, string>(propriedade.Name, texto);
            }
        }

        private static string Xml(object valor)
        {
            var serializador = new XmlSerializer(valor.GetType());
            using (var escritor = new System.IO.StringWriter())
            {
                serializador.Serialize(escritor, valor);
                return escritor.ToString();
            }
        }
    }
}

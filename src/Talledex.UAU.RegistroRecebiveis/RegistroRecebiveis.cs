/*
 * A REST client for receivables registration. It gets an OAuth client-credentials token, then
 * sends write requests as JSON POSTs to routes named by each request object, and runs GET queries
 * that return only the "conteudo" part of the answer. Auth, Url and UrlRota are state shared by
 * every call, and each call overwrites UrlRota. Every write path calls MontarRequisicaoCerc or
 * MontarRequisicaoCercLista, which fetch a token before the Authorization header is built. The GET
 * routes fetch no token, so they need Auth to be set by an earlier call.
 */
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers;
using Talledex.UAU.Injector;
using Talledex.UAU.RegistroRecebiveis.Enumeradores;
using Talledex.UAU.RegistroRecebiveis.Interfaces;
using Talledex.UAU.RegistroRecebiveis.Modelos;
using Talledex.UAU.RegistroRecebiveis.Modelos.TipoCarteira;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using UAU.Interfaces.Infra.Repositorios.Parametros;

namespace Talledex.UAU.RegistroRecebiveis
{
    internal partial class RegistroRecebiveis : ApiBase, IRegistroRecebiveis
    {
        /// <summary>
        /// Credentials for the token request, sent both as Basic auth and as plain headers.
        /// </summary>
        private string client_id;
        private string client_secret;

        #region Rotas Api

        private string Url_Autenticacao;
        /// <summary>
        /// Base address that lowercase route names are appended to with no separator, so it needs
        /// its trailing slash: a base ending in "/api/" plus "parcela" gives ".../api/parcela".
        /// </summary>
        private string Url;

        #endregion Rotas Api

        #region Propriedades

        private IConsultaRecebiveis consultaRecebiveis { get; set; }
        public IIntegracao ConfiguracaoCerc { get; private set; }
        public bool ConfiguracaoValida { get; private set; }
        /// <summary>
        /// Set only by a successful ObterTokenAcesso and read by ObterTokenFormatado on every
        /// route.
        /// </summary>
        public IResponseToken Auth { get; private set; }
        private string UrlRota { get; set; }

        #endregion Propriedades

        /// <summary>
        /// Capitalises the first letter of token_type and appends the token, so "bearer" and "abc"
        /// give "Bearer abc". token_type must not be empty, or indexing [0] throws.
        /// </summary>
        private string ObterTokenFormatado()
        {
            return string.Format("{0}{1}", char.ToUpper(Auth.token_type[0]), Auth.token_type.Remove(0, 1)) + " " + Auth.access_token;
        }

        private ApiMethodRoute CreateApiMethodRoute(Api.Client.Core.Enumeradores.TipoMetodo pMetodo, Api.Client.Core.Enumeradores.TipoContent pFormato, string pRotaApi)
        {
            return new ApiMethodRoute(pMetodo, pFormato, pRotaApi)
            {
                HeaderParameter =
                    {
                        { "Authorization", ObterTokenFormatado() },
                        { "Content-Type", "application/json" },
                        { "Accept", "application/json" }
                    }
            };
        }

        /// <summary>
        /// Only HTTP 200 counts as success. Any other status returns false and leaves the previous
        /// Auth in place.
        /// </summary>
        private bool ObterTokenAcesso()
        {
            var pRequest = CreateApiMetodoObterToken();
            var response = ExecutarRequest(pRequest);

            if (response.StatusCode == HttpStatusCode.OK)
            {
                Auth = response.DeserializarResposta<IResponseToken>();
                return true;
            }

            return false;
        }

        private ApiMethodRoute CreateApiMetodoObterToken()
        {
            // Basic credentials are Base64 of the UTF-8 text "id:secret". For example, id "a" and
            // secret "b" give "a:b", which encodes as "YTpi".
            var _clientSecretCriptografado = System.Convert.ToBase64String(Encoding.UTF8.GetBytes(client_id + ":" + client_secret));

            return new ApiMethodRoute(Api.Client.Core.Enumeradores.TipoMetodo.POST, Api.Client.Core.Enumeradores.TipoContent.FORMURLENCODED, Url_Autenticacao)
            {
                HeaderParameter =
                    {
                        { "Authorization", "Basic " + _clientSecretCriptografado },
                        { "client_id", client_id },
                        { "client_secret", client_secret }
                    },
                BodyParameter =
                    {
                        { "grant_type", "client_credentials" }
                    }
            };
        }

        #region Rota Write

        /// <summary>
        ///  Método de chamadas as rotas write de apontamento
        /// </summary>
        public ResponseCerc<T> ConsumirRota<T>(IRequisicaoCerc dto)
        {
            // Gets a new token and picks the POST route from the request's route name.
            var metodo = MontarRequisicaoCerc<T>(dto);

            // The cast through object throws InvalidCastException when dto is not a T.
            var _dto = (T)(object)dto;

            var psRequest = new ApiRequest();

            // The API receives a JSON array even for a single item, so the item is wrapped in a
            // one-element array.
            var lista = new T[] { _dto };
            psRequest.AddObjectJson(lista);

            var response = ExecutarRequest(metodo, psRequest);
            var conteudo = response.Resposta;

            return TratarRetorno(conteudo, _dto);
        }

        /// <summary>The write route of a request whose type gives the type of the answer.</summary>
        public ResponseCerc<T> ConsumirRota<T>(T dto) where T : IRequisicaoCerc
        {
            // Casting to the interface makes the call resolve to the non-generic-argument
            // overload, not to this method again.
            return ConsumirRota<T>((IRequisicaoCerc)dto);
        }

        #endregion Rota Write

        public string ObterJsonEnvio(IRequisicaoCerc dto)
        {
            var result = JsonSerializar(dto);
            return result;
        }

        public string ObterJsonEnvioLista(IEnumerable<IRequisicaoCerc> dto)
        {
            var result = JsonSerializar(dto);
            return result;
        }

        public ResponseCerc<T> ConsumirRotaLista<T>(IEnumerable<IRequisicaoCerc> dto)
        { 
            var metodo = MontarRequisicaoCercLista<T>(dto);

            // The whole list is cast to T and sent as the body unwrapped, so T must be the list's
            // own type.
            var _dto = (T)(object)dto;

            var psRequest = new ApiRequest();

            psRequest.AddObjectJson(_dto);

            var response = ExecutarRequest(metodo, psRequest);
            var conteudo = response.Resposta;

            return TratarRetorno(conteudo, _dto);
        }

        /// <summary>The write route of a list whose type gives the type of the answer.</summary>
        public ResponseCerc<T> ConsumirRotaLista<T>(T dto) where T : IEnumerable<IRequisicaoCerc>
        {
            // As in the single-item overload, the cast picks the IEnumerable overload and avoids
            // recursion.
            return ConsumirRotaLista<T>((IEnumerable<IRequisicaoCerc>)dto);
        }

        #region Rotas Get

        public string ConsumirRotaGetEmpreendimento(IRequisicaoCerc dto)
        {
            // The route comes from the request's name, and the query value comes from the
            // request's ToString.
            UrlRota = Url + dto.ObterNomeRota().ToLower();
            UrlRota = UrlRota + "?referenciaExternaProjeto=" + dto.ToString();

            var metodo = CreateApiMethodRoute(Api.Client.Core.Enumeradores.TipoMetodo.GET, Api.Client.Core.Enumeradores.TipoContent.JSON, UrlRota);

            var psRequest = new ApiRequest();

            var response = ExecutarRequest(metodo, psRequest);
            var conteudoRetorno = response.Resposta;
            // The response is parsed dynamically, and only its "conteudo" property is returned as
            // a string.
            dynamic resposta = JsonConvert.DeserializeObject(conteudoRetorno);

            return resposta["conteudo"].ToString();
        }

        public string ConsumirRotaGetMutuario()
        {
            UrlRota = Url + "mutuario";

            var metodo = CreateApiMethodRoute(Api.Client.Core.Enumeradores.TipoMetodo.GET, Api.Client.Core.Enumeradores.TipoContent.JSON, UrlRota);

            var psRequest = new ApiRequest();

            var response = ExecutarRequest(metodo, psRequest);
            var conteudoRetorno = response.Resposta;
            dynamic resposta = JsonConvert.DeserializeObject(conteudoRetorno);

            return resposta["conteudo"].ToString();
        }

        public string ConsumirRotaGetParcela(string referenciaExternaProjeto)
        {
            UrlRota = Url + "parcela";
            UrlRota = UrlRota + "?referenciaExternaProjeto=" + referenciaExternaProjeto;

            var metodo = CreateApiMethodRoute(Api.Client.Core.Enumeradores.TipoMetodo.GET, Api.Client.Core.Enumeradores.TipoContent.JSON, UrlRota);

            var psRequest = new ApiRequest();

            var response = ExecutarRequest(metodo, psRequest);
            var conteudoRetorno = response.Resposta;
            dynamic resposta = JsonConvert.DeserializeObject(conteudoRetorno);

            return resposta["conteudo"].ToString();
        }

        #endregion Rotas Get

        /// <summary>
        /// Sends an arbitrary object to the write route of T. TratarRetornoUpdate gets dto as a
        /// dictionary, or null when dto is not a Dictionary&lt;string, object&gt;.
        /// </summary>
        public ResponseCerc<T> ConsumirRotaListaUpdate<T>(object dto, string refExterna) where T : IRequisicaoCerc
        {
            // A fresh T is created only to read its route name, so T needs a public parameterless
            // constructor, or Activator throws MissingMethodException.
            var metodo = MontarRequisicaoCerc<T>(Activator.CreateInstance<T>());

            var psRequest = new ApiRequest();
            object[] obj = new object[1];
            obj = new object[] { dto };
            psRequest.AddObjectJson(obj);

            var response = ExecutarRequest(metodo, psRequest);
            var conteudo = response.Resposta;

            return TratarRetornoUpdate<T>(conteudo, dto as Dictionary<string, object>, refExterna);
        }

        private ApiMethodRoute MontarRequisicaoCerc<T>(IRequisicaoCerc dto)
        {
            // Fetches a new token on every write call; a failed token request stops the call.
            var _tokenAcesso = ObterTokenAcesso();
            // The exception stops the request before any route is built with a missing or stale
            // token.
            if (!_tokenAcesso)
                throw new InvalidOperationException("Não foi possível obter o token de acesso.");
            UrlRota = Url + dto.ObterNomeRota().ToLower();

            return CreateApiMethodRoute(Api.Client.Core.Enumeradores.TipoMetodo.POST, Api.Client.Core.Enumeradores.TipoContent.JSON, UrlRota);
        }

        private ApiMethodRoute MontarRequisicaoCercLista<T>(IEnumerable<IRequisicaoCerc> dto)
        {
            var _tokenAcesso = ObterTokenAcesso();
            if (!_tokenAcesso)
                throw new InvalidOperationException("Não foi possível obter o token de acesso.");

            // For an empty list no route is built and null is returned, though a token has already
            // been fetched.
            if (dto.Count() > 0)
            {
                // The first item's route name is used for the whole list, so all items are
                // expected to share a route.
                UrlRota = Url + dto.First().ObterNomeRota().ToLower();
                return CreateApiMethodRoute(Api.Client.Core.Enumeradores.TipoMetodo.POST, Api.Client.Core.Enumeradores.TipoContent.JSON, UrlRota);
            }

            return null;
        }
    }
}

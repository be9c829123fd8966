/*
 * Creates and queries Pix charges through the bank's REST API and also generates the client
 * certificate used to reach it. A caller first runs ConfigurarDadosEnvio (to register a charge) or
 * ConfigurarDadosConsulta (to query it or manage webhooks). Both load a PadraoCobranca and copy
 * its credentials and certificate path into InfoAutenticacao. Each public operation then validates
 * its input and calls Autenticar for a new token. It builds headers with AdicionarHeader, picks
 * the endpoint URL from _padraoCobranca.ApisCobranca by request name and sends it through
 * EnviarRequisicao. Results come back as IResultado, and registered or queried charges are saved
 * through TransacaoPixRepository.
 */
using Talledex.UAU.Cobranca.Services.Fabricas;
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobranca.Services.Modelos.PIX;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.ObjetoDeValor;
using Talledex.UAU.Cobranca.Services.Tools;
using Talledex.UAU.Cobranca.Services.Modelos.StatusCode;
using RestSharp;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Net;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using Talledex.UAU.Cobranca.Services.Dados;
using Talledex.UAU.Cobranca.Services.Dominios;
using Talledex.UAU.Cobranca.Services.Configuracoes;
using Talledex.UAU.Cobranca.Services.Configuracoes.Bradesco;
using Newtonsoft.Json;
using Dradevio.Utils;
using Talledex.UAU.Cobrancas.Services.Dominios;
using Talledex.UAU.Cobrancas.Services.Modelos;
using Talledex.UAU.Cobrancas.Services.Data;
using Talledex.UAU.Cobranca.Services.Servicos.Itau;

namespace Talledex.UAU.Cobranca.Services.Servicos.Bradesco
{
    public partial class ServicoBradesco : IServiceFactory
    {
        /// <summary>
        /// Charge payload that ConfigurarDadosEnvio builds and Registrar sends; its url member
        /// already holds the final endpoint with the TxId filled in.
        /// </summary>
        private BradescoPix _pixBradesco;
        /// <summary>
        /// Input DTO kept by ConfigurarDadosEnvio; ConfigurarDadosAutenticacao reads its company
        /// and charge pattern, and Registrar copies it into the saved transaction.
        /// </summary>
        private IDTOPixGenerico _dtoPix;
        /// <summary>
        /// Query parameters; created empty in the constructor so EnviarRequisicao can always read
        /// TxId, even on the Registrar path where ConfigurarDadosConsulta never ran.
        /// </summary>
        private BradescoConsulta _consulta;
        /// <summary>
        /// Raw query DTO; the validators and URL builders read it, so it must be set by
        /// ConfigurarDadosConsulta before any query or webhook method runs.
        /// </summary>
        private IDTOConsulta _dtoConsulta;     
        /// <summary>
        /// Charge pattern for company, bank and pattern code; source of credentials, Pix key,
        /// environment flag and the named endpoint list. Every configure call replaces it.
        /// </summary>
        private PadraoCobranca _padraoCobranca;
        /// <summary>
        /// Transaction record that Registrar fills and adds, and that ConsultarPixTxID reloads from
        /// the repository and reprocesses.
        /// </summary>
        private TransacaoPix _transacao;
        private List<TransacaoPix> _transacoesPix;
        private TransacaoPixRepository _repository;
        private CertificadoAutenticacaoRepository _parametroCob;
        /// <summary>
        /// HTTP sender used by Registrar; the other request paths build their own
        /// ServicosWebservice.
        /// </summary>
        private ServicosWebservice _requestHttp;
        /// <summary>
        /// Raw response of the most recent request, overwritten by each call.
        /// </summary>
        private ResultadoServicosWeb _resultadoWeb;
        /// <summary>
        /// Fixed bank code passed to every PadraoCobranca lookup in this class.
        /// </summary>
        private int _codigoBanco; 
        
        public ServicoBradesco()
        {
            _consulta = new BradescoConsulta();
            _transacao = new TransacaoPix();
            _repository = new TransacaoPixRepository();
            _requestHttp = new ServicosWebservice();
            _transacoesPix = new List<TransacaoPix>();
            _parametroCob = new CertificadoAutenticacaoRepository();
            _codigoBanco = 237;
        }

        #region Métodos Públicos

        /// <summary>
        /// Fetches a new OAuth token with the configured URL, client id and secret, and stores it
        /// in InfoAutenticacao. Every public operation calls this before its request, so a token is
        /// requested each time and the stored expiry is never checked here. Any exception,
        /// including a missing or invalid certificate, becomes a failed Resultado instead of
        /// propagating.
        /// </summary>
        public IResultado Autenticar()
        {
            Resultado resultado = new Resultado();
            resultado.Sucesso = true;

            try
            {
                var autenticacaoToken = ObterTokenBradesco(
                    InfoAutenticacao.UrlAutenticacao,
                    InfoAutenticacao.ClientId,
                    InfoAutenticacao.ClientSecret
                );

                // Expiry is computed from the local clock: expires_in of 3600 received at 10:00
                // gives 11:00.
                InfoAutenticacao.DataHoraAutenticacao = DateTime.Now.AddSeconds(autenticacaoToken.expires_in);
                InfoAutenticacao.AccessToken = autenticacaoToken.access_token;
                InfoAutenticacao.Autenticado = true;
            }
            catch (Exception ex)
            {
                resultado.Sucesso = false;
                resultado.NotificacaoDeErros.Append("Url: " + InfoAutenticacao.UrlAutenticacao);
                resultado.NotificacaoDeErros.AppendLine("Erro: " + ex.Message);
                resultado.Mensagens.AppendLine(ex.Message);
            }

            return resultado;
        }
        /// <summary>
        /// Loads the charge pattern for a query and copies its credentials into InfoAutenticacao.
        /// When Parametro is null nothing is copied, so InfoAutenticacao keeps whatever an earlier
        /// call left there.
        /// </summary>
        private void ConfigurarDadosAutenticacaoConsultaPix(IDTOConsulta consulta)
        {
            _padraoCobranca = new PadraoCobranca(consulta.CodigoEmpresa, _codigoBanco, consulta.CodigoPadraoCobranca);
            if (_padraoCobranca.Parametro != null)
            {
                // UrlAutenticacao reads _padraoCobranca, so the pattern has to be assigned on the
                // line above first.
                InfoAutenticacao.UrlAutenticacao = UrlAutenticacao();
                InfoAutenticacao.ClientId = _padraoCobranca.Parametro.YourClientId_Ppc;
                InfoAutenticacao.ClientSecret = _padraoCobranca.Parametro.YourClientSecret_Ppc;
                InfoAutenticacao.PastaCertificadoA1 = _padraoCobranca.CarregarCertificadoDigitalA1ConfigEmpresas();
                InfoAutenticacao.SenhaCertificadoA1 = _padraoCobranca.CarregarSenhaCertificadoDigitalA1ConfigEmpresas();
                
                // Missing values only mark the session as not authenticated; ConsultarPixTxID and
                // Registrar are what actually reject them, through ValidarParametrosAutenticacao.
                if (
                    string.IsNullOrEmpty(InfoAutenticacao.ClientId) ||
                    string.IsNullOrEmpty(InfoAutenticacao.ClientSecret) ||
                    string.IsNullOrEmpty(InfoAutenticacao.UrlAutenticacao) ||
                    string.IsNullOrEmpty(InfoAutenticacao.PastaCertificadoA1) ||
                    string.IsNullOrEmpty(InfoAutenticacao.SenhaCertificadoA1)
                    )
                {
                    InfoAutenticacao.Autenticado = false;
                }               
     
            }
        }


        /// <summary>
        /// Must run before ConsultarPixPeriodo, ConsultarPixQRCode, ConsultarPixTxID and the
        /// webhook methods, which read _dtoConsulta, _consulta and _padraoCobranca.
        /// </summary>
        public void ConfigurarDadosConsulta(IDTOConsulta consulta)
        {
            //Autenticação pix
            ConfigurarDadosAutenticacaoConsultaPix(consulta);

            _dtoConsulta = consulta;
            // A new BradescoConsulta replaces the previous one so TxId, dates and status from an
            // earlier query do not carry over.
            _consulta = new BradescoConsulta();
            _consulta.TxId = consulta.TxId;
            _consulta.Inicio = Tools.FormatarDadosExtension.FormatarDataParaString(consulta.Inicio);
            _consulta.Fim = Tools.FormatarDadosExtension.FormatarDataParaString(consulta.Termino);
            _consulta.Status = consulta.Status;
        }
        /// <summary>
        /// Lists charges in a date range and reconciles each one with its stored transaction. A
        /// validation or authentication failure yields a one-element list holding that failure. A
        /// failed HTTP call yields an empty list. Otherwise each returned cob gets its own entry,
        /// so a txid missing from the repository fails only its own entry, not the rest.
        /// </summary>
        public IEnumerable<IResultado> ConsultarPixPeriodo()
        {   
            List<IResultado> resultados = new List<IResultado>();
            IResultado resultado = ValidaParametrosConsultaPixPorPeriodo();
            if (!resultado.Sucesso)
            {
                resultados.Add(resultado);
                return resultados;
            }

            resultado = Autenticar();

            if (!resultado.Sucesso)
            {
                resultados.Add(resultado);
                return resultados;
            }
            RestRequest requisicao = new RestRequest();
            // The RestRequest created on the line above is discarded; AdicionarHeader returns the
            // request that is actually sent.
            requisicao = AdicionarHeader(Method.GET);
            requisicao.AddJsonBody(_consulta);
            requisicao.JsonSerializer = NewtonsoftJsonSerializer.Default;
            requisicao.AddParameter("application/json", "", ParameterType.RequestBody);

            // This lookup matches the request name only. The webhook lookups also match
            // Ambiente_Pac.
            var urlRequest = _padraoCobranca.ApisCobranca
                .Where(x => x.NomeRequisicao_Pac == "GET_CONSULTAR_PERIODO").FirstOrDefault().UrlAPI_Pac;

            // The period goes in the query string as UTC text, and status is always appended, even
            // when it is empty.
            urlRequest = urlRequest + "?inicio=" + Tools.FormatarDataExtension.UtcDateToString(_dtoConsulta.Inicio) + "&" +
                                        "fim=" + Tools.FormatarDataExtension.UtcDateToString(_dtoConsulta.Termino);
            urlRequest = urlRequest + "&status=" + _consulta.Status;

            _resultadoWeb = EnviarRequisicao(requisicao, urlRequest, _padraoCobranca.Parametro.Ambiente_Ppc);
            var resultadoConsultaWeb = new Resultado();
            ResultadoPixServicoWeb.MapResultadoServicoWebParaResultado(resultadoConsultaWeb, _resultadoWeb, "Bradesco");
            if (resultadoConsultaWeb.Sucesso)
            {
                var transacao = new TransacaoPix();
                // The body is read back from Mensagens, so the mapper is expected to have placed
                // the response text there.
                var retorno = JsonConvert.DeserializeObject<RespostaBradescoPeriodo>(resultadoConsultaWeb.Mensagens.ToString());
                foreach (RespostaBradesco item in retorno.cobs)
                {
                    // Charges are matched by txid; only transactions this system already stored
                    // can be updated.
                    transacao = _repository.ObterPorId(item.txid);
                    var result = new Resultado();
                    if (transacao != null)
                    {
                        TransacaoPixBradescoConfiguration.MapRespostaBradescoParaTransacaoPixConsultaPix(transacao, item, _dtoConsulta.LocalOrigemProcessamento);
                        // Processar saves the mapped transaction; its own Resultado decides
                        // whether this entry reports success with status codes or carries the
                        // error text.
                        resultado = _repository.Processar(transacao);
                        if (resultado.Sucesso)
                        {
                            result.Sucesso = resultado.Sucesso;
                            result.TxId = item.txid;
                            result.Status = resultado.Status;
                            result.StatusRetBanco = item.status;
                        }
                        else
                        {
                            result.Sucesso = resultado.Sucesso;
                            result.Mensagens.AppendLine(resultado.Mensagens.ToString());
                            result.NotificacaoDeErros.AppendLine(resultado.Mensagens.ToString());
                        }
                    }
                    else
                    {                        
                        result.Sucesso = false;
                        result.TxId = item.txid;
                        result.Mensagens.AppendLine("TXID " + item.txid + " não localizado.");
                        result.NotificacaoDeErros.AppendLine("TXID " + item.txid + " não localizado.");                        
                    }
                    resultados.Add(result);
                }
            }

            return resultados;
        }
        /// <summary>
        /// Looks up a payment by end-to-end id, using the value stored in _consulta.TxId, and
        /// returns the bank's data mapped into the result. Unlike ConsultarPixTxID it saves nothing
        /// to the repository and does not check the authentication parameters before Autenticar.
        /// </summary>
        public IResultado ConsultarPixQRCode()
        {
            IResultado resultado = ValidaParametrosConsultaTxID();
            if (!resultado.Sucesso)
            {
                return resultado;
            }

            resultado = Autenticar();
            if (!resultado.Sucesso)
            {       
                resultado.TxId = _consulta.TxId;
                return resultado;
            }

            RestRequest requisicao = AdicionarHeader(Method.GET);
            requisicao.JsonSerializer = NewtonsoftJsonSerializer.Default;
            requisicao.AddParameter("application/json", "", ParameterType.RequestBody);

            var urlRequest = _padraoCobranca.ApisCobranca
                    .Where(x => x.NomeRequisicao_Pac == "GET_CONSULTAR_E2E")
                    .FirstOrDefault().UrlAPI_Pac;

            // The {e2e} placeholder is filled here; EnviarRequisicao then also replaces any {txid}
            // with the same value.
            urlRequest = urlRequest.Replace("{e2e}", _consulta.TxId);
            _resultadoWeb = EnviarRequisicao(requisicao, urlRequest, _padraoCobranca.Parametro.Ambiente_Ppc);

            var resultadoConsultaWeb = new Resultado();
            resultadoConsultaWeb.TxId = _consulta.TxId;     
            ResultadoPixServicoWeb.MapResultadoServicoWebParaResultado(resultadoConsultaWeb, _resultadoWeb, "Bradesco");

            if(resultadoConsultaWeb.Sucesso)
            {
                var respostaQrCode = JsonConvert.DeserializeObject<RespostaBradescoQRCode>(resultadoConsultaWeb.Mensagens.ToString());
                ResultadoPixServicoWeb.MapRespostaBradescoQRCodeParaResultado(resultadoConsultaWeb, respostaQrCode);
            }

            return resultadoConsultaWeb; 
        }
        /// <summary>
        /// Queries one charge by TxId, then reloads the stored transaction with the txid the bank
        /// returned, stores the raw response JSON on it, maps the bank status and reprocesses it. A
        /// failure in Processar turns a successful HTTP result into a failed one while keeping the
        /// bank status.
        /// </summary>
        public IResultado ConsultarPixTxID()
        {
            IResultado resultado = ValidaParametrosConsultaTxID();
            if (!resultado.Sucesso)
            {
                return resultado;
            }
            
            resultado = ValidarParametrosAutenticacao();
            if(!resultado.Sucesso)
            {
                resultado.TxId = _consulta.TxId;
                return resultado;
            }

            
            resultado = Autenticar();
            if (!resultado.Sucesso)
            {
                resultado.TxId = _consulta.TxId;
                return resultado;
            }

            RestRequest requisicao = new RestRequest();
            requisicao = AdicionarHeader(Method.GET);
            requisicao.JsonSerializer = NewtonsoftJsonSerializer.Default;
            // For a GET, RestSharp sends these plain parameters as query string values, so the
            // client credentials travel in the URL as well as being used for the token.
            requisicao.AddParameter("client_id", InfoAutenticacao.ClientId);
            requisicao.AddParameter("client_secret", InfoAutenticacao.ClientSecret);
            requisicao.AddParameter("application/json", "", ParameterType.RequestBody);

            var urlRequest = _padraoCobranca.ApisCobranca
                .Where(x => x.NomeRequisicao_Pac == "GET_COBV_CONSULTAR").FirstOrDefault().UrlAPI_Pac;

            _resultadoWeb = EnviarRequisicao(requisicao, urlRequest.Replace("{txid}", _consulta.TxId), _padraoCobranca.Parametro.Ambiente_Ppc);
            var resultadoConsultaWeb = new Resultado();
            resultadoConsultaWeb.TxId = _consulta.TxId;
            ResultadoPixServicoWeb.MapResultadoServicoWebParaResultado(resultadoConsultaWeb, _resultadoWeb, "Bradesco");
            if (resultadoConsultaWeb.Sucesso)
            {
                var retorno = JsonConvert.DeserializeObject<RespostaBradesco>(resultadoConsultaWeb.Mensagens.ToString());
                _transacao = _repository.ObterPorId(retorno.txid);
                // The raw response text, not the deserialized object, is kept as the payment
                // return JSON.
                _transacao.JsonRetornoPagamento_Ptc = _resultadoWeb.Texto;
                TransacaoPixBradescoConfiguration.MapRespostaBradescoParaTransacaoPixConsultaPix(_transacao, retorno, _dtoConsulta.LocalOrigemProcessamento);
                
                resultado = _repository.Processar(_transacao);
                resultadoConsultaWeb.StatusRetBanco = retorno.status;
                if(!resultado.Sucesso)
                {
                    resultadoConsultaWeb.Sucesso = resultado.Sucesso;
                    resultadoConsultaWeb.Mensagens.AppendLine(resultado.Mensagens.ToString());
                    resultadoConsultaWeb.NotificacaoDeErros.AppendLine(resultado.Mensagens.ToString());
                }

                return resultadoConsultaWeb;
            }

            return resultadoConsultaWeb; 
        }

        /// <summary>
        /// Reads the webhook URL registered for the Pix key in _dtoConsulta.chave and returns just
        /// that URL in Mensagens, replacing the response body.
        /// </summary>
        public IResultado ConsultarWebHook()
        {
            IResultado resultado = ValidaParametrosConsultaURLWebHook();
            if(!resultado.Sucesso)
            {
                return resultado;
            }

            resultado = Autenticar();
            if (!resultado.Sucesso)
            {
                return resultado;
            }

            RestRequest requisicao = AdicionarHeader(Method.GET);
            requisicao.JsonSerializer = NewtonsoftJsonSerializer.Default;

            // Both the request name and Ambiente_Pac must match, so each environment can have its
            // own endpoint.
            var urlRequest = _padraoCobranca.ApisCobranca
            .Where(x => x.NomeRequisicao_Pac == "GET_CONSULTAR_WEBHOOK" && x.Ambiente_Pac == _padraoCobranca.Parametro.Ambiente_Ppc).FirstOrDefault().UrlAPI_Pac;

            _resultadoWeb = EnviarRequisicao(requisicao, urlRequest.Replace("{chave}", _dtoConsulta.chave), _padraoCobranca.Parametro.Ambiente_Ppc);
            // The status code and success flag come straight from the HTTP response through
            // TratarRetornoRequisicao.
            var resultadoConsultaWeb = TratarRetornoRequisicao(_resultadoWeb);

            var resultadoRequisicao = JsonConvert.DeserializeObject<RespostaUrlWebHook>(resultadoConsultaWeb.Mensagens.ToString());
            resultadoConsultaWeb.Mensagens.Clear();
            resultadoConsultaWeb.Mensagens.AppendLine(resultadoRequisicao.webhookUrl);

            return resultadoConsultaWeb;
        }
        /// <summary>
        /// Registers urlWebHook for the Pix key given in parametro. Validation still checks
        /// _dtoConsulta.chave rather than parametro, so ConfigurarDadosConsulta must have set a key
        /// beforehand.
        /// </summary>
        public IResultado RegistrarWebHook(string parametro, string urlWebHook)
        {
            IResultado resultado = ValidaParametrosConsultaURLWebHook();
            if (!resultado.Sucesso)
            {
                return resultado;
            }

            resultado = Autenticar();
            if (!resultado.Sucesso)
            {
                return resultado;
            }

            WebHook webHook = new WebHook()
            {
                chave = parametro,
                criacao = DateTime.Now.ToString("yyyy-MM-dd'T'HH:mm:ss.fffzzz", System.Globalization.DateTimeFormatInfo.InvariantInfo),
                webhookUrl = urlWebHook
            };

            RestRequest requisicao = AdicionarHeader(Method.PUT);
            requisicao.JsonSerializer = NewtonsoftJsonSerializer.Default;
            requisicao.AddJsonBody(webHook);

            var urlRequest = _padraoCobranca.ApisCobranca
                .Where(x => x.NomeRequisicao_Pac == "PUT_REGISTRAR_WEBHOOK" && x.Ambiente_Pac == _padraoCobranca.Parametro.Ambiente_Ppc).FirstOrDefault().UrlAPI_Pac;
            urlRequest = urlRequest.Replace("{chave}", parametro);

            _resultadoWeb = EnviarRequisicao(requisicao, urlRequest, _padraoCobranca.Parametro.Ambiente_Ppc);
            var resultadoRegistrarWebHook = TratarRetornoRequisicao(_resultadoWeb);

            var resultadoRequisicao = JsonConvert.DeserializeObject<RespostaUrlWebHook>(resultadoRegistrarWebHook.Mensagens.ToString());
            // When the body parses, Mensagens is replaced by the message of the field entry named
            // webhookUrl, leaving only the bank's message about that field.
            if (resultadoRequisicao != null)
            {
                resultadoRegistrarWebHook.Mensagens.Clear();
                resultadoRegistrarWebHook.Mensagens.AppendLine(resultadoRequisicao.campos.Where(campo => campo.campo == "webhookUrl").FirstOrDefault().mensagem);
            }

            return resultadoRegistrarWebHook;
        }
        /// <summary>
        /// Deletes the webhook for the key in parametro and returns the HTTP status code and body
        /// through TratarRetornoRequisicao; as with RegistrarWebHook, validation reads
        /// _dtoConsulta.chave.
        /// </summary>
        public IResultado RemoverWebHook(string parametro)
        {
            IResultado resultado = ValidaParametrosConsultaURLWebHook();
            if (!resultado.Sucesso)
            {
                return resultado;
            }

            resultado = Autenticar();
            if (!resultado.Sucesso)
            {
                return resultado;
            }

            RestRequest requisicao = AdicionarHeader(Method.DELETE);
            requisicao.JsonSerializer = NewtonsoftJsonSerializer.Default;

            // An empty JSON body parameter is attached to the DELETE, with the format set to JSON
            // and multipart forced below.
            Parameter requestBody = new Parameter("application/json", "", "application/json", ParameterType.RequestBody, true);
            requisicao.Parameters.Add(requestBody);

            requisicao.RequestFormat = DataFormat.Json;
            requisicao.AlwaysMultipartFormData = true;
            var servicos = new ServicosWebservice();

            var urlRequest = _padraoCobranca.ApisCobranca
                .Where(x => x.NomeRequisicao_Pac == "DEL_DELETAR_WEBHOOK" && x.Ambiente_Pac == _padraoCobranca.Parametro.Ambiente_Ppc).FirstOrDefault().UrlAPI_Pac;
            urlRequest = urlRequest.Replace("{chave}", parametro);

            _resultadoWeb = EnviarRequisicao(requisicao, urlRequest, _padraoCobranca.Parametro.Ambiente_Ppc);
            var resultadoRemover = TratarRetornoRequisicao(_resultadoWeb);

            return resultadoRemover;
        }
        #endregion


        #region "Métodos Privados"
        /// <summary>
        /// Sends a prepared request, attaching the A1 client certificate only when the pattern's
        /// Ambiente_Ppc flag is true. Every URL also has {txid} replaced by _consulta.TxId: a URL
        /// ending in /cobv/{txid} with TxId abc becomes /cobv/abc. A URL without the placeholder is
        /// sent unchanged.
        /// </summary>
        private ResultadoServicosWeb EnviarRequisicao(RestRequest requisicao, String url, bool ambiente)
        {
            var servicosWebService = new ServicosWebservice();
            if (ambiente)
            {
                return servicosWebService.EnviarJson(requisicao, url.Replace("{txid}", _consulta.TxId), ObterCertificadoAutoAssinado());
            }
            else
            {
                return servicosWebService.EnviarJson(requisicao, url.Replace("{txid}", _consulta.TxId));
            }
        }
        /// <summary>
        /// Requires all five authentication values to be non-empty. The user message is copied into
        /// Mensagens before the URL is added, so the URL appears only in NotificacaoDeErros.
        /// </summary>
        private IResultado ValidarParametrosAutenticacao()
        {
            Resultado resultado = new Resultado();
            resultado.Sucesso = true;

            if (string.IsNullOrEmpty(InfoAutenticacao.ClientId) ||
                string.IsNullOrEmpty(InfoAutenticacao.ClientSecret) ||
                string.IsNullOrEmpty(InfoAutenticacao.UrlAutenticacao) ||
                string.IsNullOrEmpty(InfoAutenticacao.PastaCertificadoA1) ||
                string.IsNullOrEmpty(InfoAutenticacao.SenhaCertificadoA1)
            )
            {
                resultado.Sucesso = false;
                resultado.NotificacaoDeErros.AppendLine("Não foi possível realizar a autenticação do serviço bancário, verifique os parametros de autenticação configurados no padrão de cobrança");
                resultado.Mensagens.AppendLine(resultado.NotificacaoDeErros.ToString());
                resultado.NotificacaoDeErros.AppendLine("Url: " + InfoAutenticacao.UrlAutenticacao);
            }

            return resultado;
        }
        /// <summary>
        /// Builds a request with the headers every API call uses. The Authorization header takes
        /// the current token, so Autenticar must have run first, and the correlation id is the
        /// pattern's Pix key.
        /// </summary>
        private RestRequest AdicionarHeader(Method metodo)
        {
            RestRequest request = new RestRequest(metodo);
            request.AddHeader("Content-Type", "application/json");
            request.AddHeader("x-correlationID", _padraoCobranca.Parametro.Chave_Ppc);
            request.AddHeader("x-simulation", "false");
            request.AddHeader("Authorization", "Bearer " + InfoAutenticacao.AccessToken);
            return request;
        }
        /// <summary>
        /// Space-separated scope list sent with the token request, where it is URL-escaped as a
        /// single value.
        /// </summary>
        private string RetornaScope()
        {
            return "cob.write cob.read cobv.write cobv.read pix.write pix.read webhook.read webhook.write payloadlocation.write payloadlocation.read";
        }
        /// <summary>
        /// Returns the token endpoint for the pattern's environment, or an empty string when the
        /// pattern has no endpoints at all, which the authentication checks then treat as missing.
        /// </summary>
        private string UrlAutenticacao()
        {
            string resultado = string.Empty;
            if (_padraoCobranca.ApisCobranca.Count > 0)
            {
                resultado = _padraoCobranca.ApisCobranca
                .Where(x => x.NomeRequisicao_Pac == "POST_TOKEN_ACESSO" && x.Ambiente_Pac == _padraoCobranca.Parametro.Ambiente_Ppc).FirstOrDefault().UrlAPI_Pac;
            }
            return resultado;
        }
        /// <summary>
        /// Charge-registration counterpart of ConfigurarDadosAutenticacaoConsultaPix. It loads the
        /// pattern from _dtoPix, so _dtoPix must already be set, and it requires Parametro to be
        /// present because it reads it unconditionally.
        /// </summary>
        private void ConfigurarDadosAutenticacao()
        {
            _padraoCobranca = new PadraoCobranca(_dtoPix.CodigoEmpresa, _codigoBanco, _dtoPix.CodigoPadraoCobranca);
            InfoAutenticacao.UrlAutenticacao = UrlAutenticacao();
            InfoAutenticacao.ClientId = _padraoCobranca.Parametro.YourClientId_Ppc;
            InfoAutenticacao.ClientSecret = _padraoCobranca.Parametro.YourClientSecret_Ppc;
            InfoAutenticacao.PastaCertificadoA1 = _padraoCobranca.CarregarCertificadoDigitalA1ConfigEmpresas();
            InfoAutenticacao.SenhaCertificadoA1 = _padraoCobranca.CarregarSenhaCertificadoDigitalA1ConfigEmpresas();

            if (
                string.IsNullOrEmpty(InfoAutenticacao.UrlAutenticacao) ||
                string.IsNullOrEmpty(InfoAutenticacao.ClientId) ||
                string.IsNullOrEmpty(InfoAutenticacao.ClientSecret) ||
                string.IsNullOrEmpty(InfoAutenticacao.PastaCertificadoA1) ||
                string.IsNullOrEmpty(InfoAutenticacao.SenhaCertificadoA1)
                )
            {
                InfoAutenticacao.Autenticado = false;
            }
        }
        /// <summary>
        /// Wraps a raw response without any bank-specific mapping: Codigo is the numeric status
        /// (NotFound gives 404), Mensagens holds the body text, and Sucesso mirrors IsSuccessful.
        /// </summary>
        private IResultado TratarRetornoRequisicao(ResultadoServicosWeb result)
        {
            var resultado = new Resultado { Codigo = Convert.ToInt32(result.StatusCode) };
            resultado.Mensagens.Append(result.Texto);
            resultado.Sucesso = result.IsSuccessful;
            return resultado;
        }
        /// <summary>
        /// Fails only when the query has no TxId; the reason goes to NotificacaoDeErros and
        /// Mensagens stays empty.
        /// </summary>
        private IResultado ValidaParametrosConsultaTxID()
        {
            IResultado resultado = new Resultado();
            resultado.Sucesso = true;

            if (string.IsNullOrEmpty(_consulta.TxId))
            {
                resultado.Sucesso = false;
                resultado.NotificacaoDeErros.AppendLine("Parâmetros inválidos: TXID não encontrado.");
            }

            return resultado;
        }
        /// <summary>
        /// Checks the Pix key on the query DTO, used by all three webhook operations.
        /// </summary>
        private IResultado ValidaParametrosConsultaURLWebHook()
        {
            IResultado resultado = new Resultado();
            resultado.Sucesso = true;

            if (string.IsNullOrEmpty(_dtoConsulta.chave))
            {
                resultado.Sucesso = false;
                resultado.NotificacaoDeErros.AppendLine("Parâmetros inválidos: Chave pix não encontrada.");
            }
            return resultado;
        }
        private IResultado ValidaParametrosConsultaPixPorPeriodo()
        {
            IResultado resultado = new Resultado();
            resultado.Sucesso = true;

            // DateTime.MinValue is the "not informed" marker, so a default date at either end
            // rejects the period.
            if (_dtoConsulta.Inicio == DateTime.MinValue || _dtoConsulta.Termino == DateTime.MinValue)
            {
                resultado.Sucesso = false;
                resultado.NotificacaoDeErros.AppendLine("Parâmetros inválidos: Período informado incorreto.");
            }

            return resultado;
        }

        /// <summary>
        /// Generates the client certificate in steps: build an RSA 2048 SHA256 CSR, post it with
        /// the caller's token, read the secret and the returned certificate from the response,
        /// build a .p12 from it and the CSR info, and store it in base64 with the token, user and
        /// secret. Exceptions and bank refusals both end as a failed Resultado.
        /// </summary>
        public IResultado GerarCertificado(string CN, string OU, string L, string ST, string Token, short empresa, int padraoCobranca, string usrCad)
        {
            Resultado resultado = new Resultado() { Sucesso = true };
            try
            {
                CSRCobrancaPix cp = new CSRCobrancaPix();
                var acs = new CertificadoCSR();
                // OU, L and ST are stripped of accents and upper-cased before going into the CSR;
                // CN goes in as given and the country is fixed as BR.
                CSRCobrancaPix.InfoCertificado info = cp.GerarInfoCertificado(CN, OU.RemoverAcentuacao().ToUpper(), L.RemoverAcentuacao().ToUpper(), ST.RemoverAcentuacao().ToUpper(), "BR",CSRCobrancaPix.SignatureAlgorithm.SHA256,CSRCobrancaPix.RsaKeyLength.Length2048Bits);

               //c - enviar o csr
                IResultado resEnvio = EnvioArquivoCSR(info.Csr, Token);
                if(resEnvio.Sucesso)
                {
                    // The secret is the response text filtered by RemoverSecret, with its label
                    // and line breaks removed.
                    string Secret = resEnvio.Mensagens.ToString().RemoverSecret().Replace("Secret: ", "").Replace("\r\n", "");

                    //d - obter o certificado retornado
                    string privateKey = resEnvio.Mensagens.ToString().ObterBeginRequest();
                    // The text taken from the response is converted to ASCII bytes, which is the
                    // PEM form GerarCertificadoExtensaoP12 receives.
                    var privateKeyToPem = System.Text.Encoding.ASCII.GetBytes(privateKey);

                    //e - gerar o .p12
                    CSRCobrancaPix.CertificadoP12OrPfx arqp12 = cp.GerarCertificadoExtensaoP12(privateKeyToPem, info);

                    //f - salvar certificado no banco
                    _parametroCob.GravarCertificado(empresa, padraoCobranca, arqp12.CertificadoEmBase64, Token, usrCad, Secret);
                }
                else
                {
                    // On refusal the body is parsed as the bank's error object to report its
                    // message together with the HTTP status.
                    var retorno = JsonConvert.DeserializeObject<RespostaBradescoCertificado>(resEnvio.Mensagens.ToString());
                    resultado.Sucesso = false;
                    resultado.NotificacaoDeErros.AppendLine($"Status Code: {resEnvio.Status}");
                    resultado.NotificacaoDeErros.AppendLine($"Não foi possível gerar o certificado, Motivo: {retorno.message}");
                    // Mensagens is pointed at the same object as NotificacaoDeErros, so both
                    // expose the same error text.
                    resultado.Mensagens = resultado.NotificacaoDeErros;
                }
            }
            catch (Exception ex)
            {
                resultado.Sucesso = false;
                resultado.NotificacaoDeErros.AppendLine($"Não foi possível gerar certificado, Motivo: {ex.Message}");
                resultado.Mensagens = resultado.NotificacaoDeErros;
            }

            return resultado;
        }

        /// <summary>
        /// Posts the CSR as plain text with a bearer token. A null CSR is sent as an empty body.
        /// Any status above 299 counts as failure, so 201 succeeds and 400 fails. The response body
        /// is returned in Mensagens either way.
        /// </summary>
        public IResultado EnvioArquivoCSR(string csr, string token)
        {
            IResultado resultado = new Resultado();

            var client = new RestClient($"");
            var request = new RestRequest(Method.POST);
            request.AddHeader("Content-Type", "text/plain");
            request.AddHeader("Authorization", $"Bearer {token}");
            request.AddParameter("text/plain", $"{csr ?? ""}", ParameterType.RequestBody);

            var response = client.Execute(request);
            
            resultado.Status = (int)response.StatusCode;
            resultado.Sucesso = true;
            if(resultado.Status > 299)
            {
                resultado.Sucesso = false;
            }
            resultado.Mensagens.Append(response.Content);

            return resultado;
        }

        /// <summary>
        /// Same request as the overload above, but the token and body come from MokAutenticacao. It
        /// also loads _padraoCobranca for the given company and pattern, which ObterAccessToken
        /// relies on.
        /// </summary>
        public IResultado EnvioArquivoCSR(short empresa, int padraoCobranca)
        {
            _padraoCobranca = new PadraoCobranca(empresa, _codigoBanco, padraoCobranca);

            IResultado resultado = new Resultado();

            var client = new RestClient($"");
            var request = new RestRequest(Method.POST);
            request.AddHeader("Content-Type", "text/plain");
            request.AddHeader("Authorization", $"Bearer {MokAutenticacao.MokAutorization()}");
            request.AddParameter("text/plain", $"{MokAutenticacao.MokCertificate() ?? ""}", ParameterType.RequestBody);

            var response = client.Execute(request);

            resultado.Status = (int)response.StatusCode;
            resultado.Sucesso = true;
            if (resultado.Status > 299)
            {
                resultado.Sucesso = false;
            }
            resultado.Mensagens.Append(response.Content);

            return resultado;
        }

        /// <summary>
        /// Requests a client-credentials token from the POST_TOKEN_ACESSO endpoint, sending
        /// MokAutenticacao's id and secret as form fields. _padraoCobranca must already be loaded
        /// because the endpoint is read from it. The raw token JSON is returned in Mensagens and
        /// InfoAutenticacao is left unchanged.
        /// </summary>
        public IResultado ObterAccessToken(short empresa, int padraoCobranca)
        {
            IResultado resultado = new Resultado();

            var client = new RestClient(_padraoCobranca.ApisCobranca.Where(x => x.NomeRequisicao_Pac == "POST_TOKEN_ACESSO").FirstOrDefault().UrlAPI_Pac);
            var request = new RestRequest(Method.POST);
            request.AddHeader("Content-Type", "application/x-www-form-urlencoded");
            request.AddParameter("grant_type", "client_credentials");
            request.AddParameter("client_id", MokAutenticacao.MokClientId());
            request.AddParameter("client_secret", MokAutenticacao.MokClientSecret());
            var response = client.Execute(request);

            resultado.Status = (int)response.StatusCode;
            resultado.Sucesso = true;
            if (resultado.Status > 299)
            {
                resultado.Sucesso = false;
            }
            resultado.Mensagens.Append(response.Content);

            return resultado;
        }

        /// <summary>
        /// Registers the charge built by ConfigurarDadosEnvio and, on success, saves a new
        /// transaction built from the DTO, the pattern, the payload and the bank's response. A
        /// failed save turns the result into a failure. Bank errors are written to the error log
        /// and mapped from the inconsistency body. Unexpected exceptions return a generic parameter
        /// hint with the exception message.
        /// </summary>
        public IResultado Registrar()
        {
            IResultado resultado = new Resultado();

            LogEventos log = new LogEventos();

            try
            {
                IResultado resultadoValidaParametros = ValidarParametrosAutenticacao();
                if (!resultadoValidaParametros.Sucesso)
                {
                    return resultadoValidaParametros;
                }

                resultado = Autenticar();
                if (!resultado.Sucesso)
                {
                    return resultado;
                }

                var requisicao = AdicionarHeader(Method.PUT);
                requisicao.JsonSerializer = NewtonsoftJsonSerializer.Default;
                requisicao.AddJsonBody(_pixBradesco);

                // The payload's own url is used directly and the certificate is always attached,
                // so this path ignores Ambiente_Ppc and skips the {txid} replacement in
                // EnviarRequisicao.
                _resultadoWeb = _requestHttp.EnviarJson(requisicao, _pixBradesco.url, ObterCertificadoAutoAssinado());
                resultado.GrupoParcela = _dtoPix.GrupoParcela;
                resultado.TxId = _pixBradesco.TxId;
                ResultadoPixServicoWeb.MapResultadoServicoWebParaResultado(resultado, _resultadoWeb, "Bradesco");
                if (resultado.Sucesso)
                {
                    RespostaBradescoRegistro respostaBradesco = new RespostaBradescoRegistro();
                    // Mapping can report success while the raw response was not successful; that
                    // case is logged and returned as a failure described by the bank's status-code
                    // table.
                    if (_resultadoWeb.IsSuccessful)
                    {
                        respostaBradesco.RespostaRegistro = JsonConvert.DeserializeObject<RespostaBradesco>(_resultadoWeb.Texto);
                    }
                    else
                    {
                        _repository.GravarLogErros(TransacaoPixBradescoConfiguration.MapRespostaBradescoParaObjetoLogErros(log, _resultadoWeb.Texto, "PIX Bradesco por TxId", "Registro PIX", _padraoCobranca, "Bradesco"));
                        resultado.Sucesso = false;
                        resultado.Mensagens.AppendLine(string.Format("Erro ao consultar o registro por TxId: {0} - {1}. Banco Bradesco.", _resultadoWeb.StatusCode, EnHttpCodeBradesco.GetStatusCode(_resultadoWeb.StatusCode).Descricao));
                        return resultado;
                    }

                    // The order of mapping is DTO, pattern, sent payload, then bank response, so
                    // later mappings can overwrite fields set by earlier ones.
                    TransacaoPixConfiguration.MapDtoGenericoParaTransacaoPix(_transacao, _dtoPix);
                    TransacaoPixConfiguration.MapPadraoCobrancaParaTransacaoPix(_transacao, _padraoCobranca);
                    TransacaoPixBradescoConfiguration.MapRegistroPixBradescoParaTransacaoPix(_transacao, _pixBradesco);
                    TransacaoPixBradescoConfiguration.MapRespotaRegistroBradescoParaTransacaoPix(_transacao, respostaBradesco);
               
                    var resultadosalvar = _repository.Adicionar(_transacao);
                    if (!resultadosalvar.Sucesso)
                    {
                        resultado.Sucesso = resultadosalvar.Sucesso;
                        resultado.Mensagens.AppendLine(resultadosalvar.Mensagens.ToString());
                    }

                    return resultado;
                }
                // Reached only when the mapped result failed; the body is parsed as an
                // inconsistency list to fill the result's error details.
                _repository.GravarLogErros(TransacaoPixBradescoConfiguration.MapRespostaBradescoParaObjetoLogErros(log, _resultadoWeb.Texto, "PIX Bradesco registro", "Registro PIX", _padraoCobranca, "Bradesco"));
                var respostaRegistroInconsistencia = JsonConvert.DeserializeObject<RespostaRegistroInconsistencia>(_resultadoWeb.Texto);
                ResultadoPixServicoWeb.MapResultadoServicoWebInconsistenciaParaResultado(resultado, _resultadoWeb, respostaRegistroInconsistencia);

                return resultado;

            }
            catch (Exception ex)
            {
                resultado.Mensagens.AppendLine("Verifique se todos os parâmetros referentes ao pix foram informados para o padrão de cobrança utilizado.");
                resultado.Mensagens.AppendLine("Erro retornando pelo banco: ");
                resultado.Mensagens.AppendLine(ex.Message);
                resultado.Sucesso = false;
                return resultado;
            }


        }


        /// <summary>
        /// Posts MokAutenticacao's certificate text with its authorization token and applies the
        /// same status rule as EnvioArquivoCSR: above 299 fails, and the body is returned in
        /// Mensagens.
        /// </summary>
        public IResultado RenovacaoCertificado(short empresa, int padraoCobranca)
        {
            IResultado resultado = new Resultado();

            var client = new RestClient($"");
            var request = new RestRequest(Method.POST);
            request.AddHeader("Content-Type", "text/plain");
            request.AddHeader("Authorization", $"Bearer {MokAutenticacao.MokAutorization()}");
            request.AddParameter("text/plain", $"{MokAutenticacao.MokCertificate() ?? ""}", ParameterType.RequestBody);

            var response = client.Execute(request);

            resultado.Status = (int)response.StatusCode;
            resultado.Sucesso = true;
            if (resultado.Status > 299)
            {
                resultado.Sucesso = false;
            }
            resultado.Mensagens.Append(response.Content);

            return resultado;
        }
        #endregion

        #region Métodos com Envio

        /// <summary>
        /// Builds the missing-certificate message. It names the company from Parametro when
        /// present, otherwise from ParametroCobranca, otherwise no company, and always ends with
        /// the configured certificate path.
        /// </summary>
        private string MensagemAlertaCertificadoDigital()
        {
            if (_padraoCobranca.Parametro != null)
            {
                var empresa = _padraoCobranca.Parametro.Empresa_Ppc;
                return $"Não foi encontrado um certificado digital válido para a geração da cobrança Pix para a empresa {_padraoCobranca.Parametro.Empresa_Ppc}. Por favor, verifique o cadastro do certificado no Cadastro da Empresa > Configurações Gerais > aba Integração.\r\nCertificado: {InfoAutenticacao.PastaCertificadoA1}";
            }
            else if (_padraoCobranca.ParametroCobranca != null)
            {
                var empresa = _padraoCobranca.ParametroCobranca.Empresa_pcb;
                return $"Não foi encontrado um certificado digital válido para a geração da cobrança Pix para a empresa {_padraoCobranca.ParametroCobranca.Empresa_pcb}. Por favor, verifique o cadastro do certificado no Cadastro da Empresa > Configurações Gerais > aba Integração.\r\nCertificado: {InfoAutenticacao.PastaCertificadoA1}";
            }

            return $"Não foi encontrado um certificado digital válido para a geração da cobrança Pix. Por favor, verifique o cadastro do certificado no Cadastro da Empresa > Configurações Gerais > aba Integração.\r\nCertificado: {InfoAutenticacao.PastaCertificadoA1}";
        }

        /// <summary>
        /// Builds the charge payload from a generic DTO. ConfigurarDadosAutenticacao runs first
        /// because the Pix key and endpoint list below come from the pattern it loads. The original
        /// value sums every parcel as value plus increase minus discount, for example 100 + 5 − 2 =
        /// 103. The description lists at most 25 parcels, and up to 50 caller entries are appended
        /// after them.
        /// </summary>
        public void ConfigurarDadosEnvio(IDTOPixGenerico dados)
        {
            _dtoPix = dados;
            ConfigurarDadosAutenticacao();
            _pixBradesco = new BradescoPix();
            // An 11-character document is filled in as CPF; any other length, such as a 14-digit
            // CNPJ, is filled in as CNPJ.
            if (dados.Devedor.CpfCnpj.Length == 11)
            {
                _pixBradesco.devedor.cpf = dados.Devedor.CpfCnpj;
            }
            else
            {
                _pixBradesco.devedor.cnpj = dados.Devedor.CpfCnpj;
            }
            if (dados.InfoCobranca.Parcelas.Count > 0)
            {
                var obra = "";
                var venda = 0;
                // Only the first 25 parcels are described. obra and venda end up with the last
                // described parcel's values, which select the sale or proposal items.
                foreach (var parcela in dados.InfoCobranca.Parcelas.Skip(0).Take(25))
                {
                    _pixBradesco.infoAdicionais.Add(new InfoAdicionais("PARCELA", $"{parcela.NumParcela} / {parcela.TotalGrupoParcela} do tipo {parcela.TipoParcela} - {parcela.DescTipoParcela} com vencimento em: {parcela.DataVencimento.ToShortDateString()}, no valor de: R$ {FormatarDadosExtension.FormatarValorParaString((parcela.ValorParcela + parcela.ValorAcrecimo) - parcela.ValorDesconto)}"));
                    
                    obra = parcela.Obra;
                    venda = parcela.NumVenda;
                }
                List<ItensVenda> itensVenda;
                // TipoContrato 0 looks items up by company, obra and sale; any other value looks
                // them up by proposal using the same sale number.
                if (dados.TipoContrato == 0)
                    itensVenda = _repository.ObterItensDaVenda<ItensVenda>(dados.CodigoEmpresa, obra, venda);
                else
                    itensVenda = _repository.ObterItensDaProposta<ItensVenda>(venda);

                foreach (ItensVenda item in itensVenda)
                {
                    _pixBradesco.infoAdicionais.Add(new InfoAdicionais("ITEM", item.Unidade + " - " + item.Empreendimento));
                }
                // MULTA and JUROS info entries are added only when there are parcels,
                // independently of the structured penalty fields set below.
                _pixBradesco.infoAdicionais.Add(new InfoAdicionais("MULTA", FormatarDadosExtension.FormatarValorParaString(_dtoPix.Valor.Multa)));
                _pixBradesco.infoAdicionais.Add(new InfoAdicionais("JUROS", FormatarDadosExtension.FormatarValorParaString(_dtoPix.Valor.Juros)));

            }
            _pixBradesco.devedor.nome = dados.Devedor.Nome;
            _pixBradesco.valor.original = FormatarDadosExtension.FormatarValorParaString(dados.InfoCobranca.Parcelas.Sum(x => x.ValorParcela + x.ValorAcrecimo - x.ValorDesconto));
            // Penalty and interest are sent with modalidade 1 only when positive; otherwise the
            // object is set to null on the payload.
            if (_dtoPix.Valor.Multa > 0)
            {
                _pixBradesco.valor.multa.modalidade = 1;
                _pixBradesco.valor.multa.valorPerc = FormatarDadosExtension.FormatarValorParaString(_dtoPix.Valor.Multa);
            }
            else
            {
                _pixBradesco.valor.multa = null;
            }

            if (_dtoPix.Valor.Juros > 0)
            {
                _pixBradesco.valor.juros.modalidade = 1;
                _pixBradesco.valor.juros.valorPerc = FormatarDadosExtension.FormatarValorParaString(_dtoPix.Valor.Juros);
            }
            else
            {
                _pixBradesco.valor.juros = null;
            }
            _pixBradesco.calendario.criacao = FormatarDadosExtension.FormatarDataParaStringBradesco(DateTime.Now);
            _pixBradesco.calendario.validadeAposVencimento = "1";
            _pixBradesco.calendario.dataDeVencimento = FormatarDadosExtension.FormatarDataParaString(dados.Calendario.DataVencimento);
            _pixBradesco.solicitacaoPagador = "Cobrança relativa as parcelas descritas nas informações adicionais desta cobrança";
            _pixBradesco.chave = _padraoCobranca.Parametro.Chave_Ppc;
            // The TxId held by the newly created BradescoPix is written into the endpoint URL,
            // which Registrar later uses as is.
            _pixBradesco.url = _padraoCobranca.ApisCobranca
                .Where(x => x.NomeRequisicao_Pac == "PUT_COBV_EMV_CRIAR").FirstOrDefault().UrlAPI_Pac.Replace("{txid}", _pixBradesco.TxId);
            foreach (IInfoAdicional item in dados.InfoAdicional.Skip(0).Take(50))
            {
                _pixBradesco.infoAdicionais.Add(new InfoAdicionais(item.Nome, item.Valor));
            }

        }

        /// <summary>
        /// Requests an OAuth client-credentials token over TLS 1.2 with the A1 certificate as
        /// client certificate. ServicePointManager settings are process-wide, so they also affect
        /// other HttpWebRequest calls in the process. Any failure, including a missing certificate,
        /// is rethrown with a token-request prefix, which Autenticar turns into a failed result.
        /// </summary>
        private AutenticacaoBradesco ObterTokenBradesco(string UrlAutenticacao, string ClientId, string ClientSecret)
        {
            ServicePointManager.Expect100Continue = true;
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;

            HttpWebRequest request = (HttpWebRequest)WebRequest.Create(UrlAutenticacao);

            request.ContentType = "application/x-www-form-urlencoded";
            request.Method = "POST";

            // Each form value is escaped separately, so characters such as & or + in the secret do
            // not break the body.
            string strData = "grant_type=" + Uri.EscapeDataString("client_credentials");
            strData += "&client_id=" + Uri.EscapeDataString(ClientId);
            strData += "&client_secret=" + Uri.EscapeDataString(ClientSecret);
            strData += "&scope=" + Uri.EscapeDataString(RetornaScope());


            // ContentLength must match the bytes written below.
            byte[] bytes = Encoding.ASCII.GetBytes(strData);
            request.ContentLength = bytes.Length;
            string responseData = string.Empty;
            System.IO.Stream stream = null;
            try
            {
                var certificadoCrt = ObterCertificadoAutoAssinado();
                // A null certificate means path or password is not configured; the request is
                // refused before anything is sent.
                if (certificadoCrt == null)
                {
                    throw new Exception($"{MensagemAlertaCertificadoDigital()}");
                }                    

                request.ClientCertificates.Add(certificadoCrt);
                stream = request.GetRequestStream();
                stream.Write(bytes, 0, bytes.Length);

                var response = (HttpWebResponse)request.GetResponse();
                var responseString = new System.IO.StreamReader(response.GetResponseStream()).ReadToEnd();

                return JsonConvert.DeserializeObject<AutenticacaoBradesco>(responseString);
            }
            catch(Exception ex)
            {
                throw new Exception("Erro ao solicitar o token.\r\nDetalhe: " + ex.Message);
            }
            finally
            {
                // The request stream is closed even when writing or reading fails.
                if (stream != null)
                    stream.Close();
            }
        }

        /// <summary>
        /// Loads the A1 certificate from the configured file and password, adds it to the current
        /// user's store named "Pessoal", and returns it only when X509Certificate2.Verify accepts
        /// its chain and validity. It returns null when path or password is empty and throws with
        /// the validity window when verification fails. It reloads and re-adds the certificate on
        /// every call, and Registrar calls it both during token retrieval and when sending.
        /// </summary>
        public X509Certificate2 ObterCertificadoAutoAssinado()
        {
            if (!string.IsNullOrEmpty(InfoAutenticacao.PastaCertificadoA1) && !string.IsNullOrEmpty(InfoAutenticacao.SenhaCertificadoA1))
            {

                X509Certificate2 crt = new X509Certificate2(
                    InfoAutenticacao.PastaCertificadoA1,
                    InfoAutenticacao.SenhaCertificadoA1,
                    X509KeyStorageFlags.UserKeySet |
                    X509KeyStorageFlags.MachineKeySet |
                    X509KeyStorageFlags.Exportable);


                X509Store userPessoalCaStore = new X509Store("Pessoal", StoreLocation.CurrentUser);
                // MaxAllowed opens the store with the widest access the user has, which lets Add
                // write to it.
                userPessoalCaStore.Open(OpenFlags.MaxAllowed);
                userPessoalCaStore.Add(crt);
                userPessoalCaStore.Close();
                if (crt.Verify())
                {
                    return crt;
                }
                else
                {
                    throw new Exception($"{MensagemAlertaCertificadoDigital()}" + $"\r\nPeriodo de validade do certificado: de {crt.NotBefore} até {crt.NotAfter}");
                }

            }

            return null;
        }
        #endregion
    }
}

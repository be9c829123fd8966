/*
 * Implements the service factory for one bank's Pix charge API. It loads a charge pattern
 * (PadraoCobranca) for a company and pattern code, copies the client id, secret and OAuth URL into
 * the static InfoAutenticacao, gets a bearer token through Autenticar, then builds RestSharp
 * requests whose URLs come from the pattern's API entries, looked up by request name.
 * ConfigurarDadosEnvio must run before Registrar, and ConfigurarDadosConsulta before the query and
 * webhook methods, because those setup calls fill _padraoCobranca, _dtoPix, _dtoConsulta and
 * _consulta, which the later steps read without null checks. Bank replies are mapped into
 * Resultado objects and saved through TransacaoPixRepository. Separate public methods issue or
 * renew the client certificate by sending a CSR, building a P12 from the reply and storing it
 * through CertificadoAutenticacaoRepository.
 */
using Talledex.UAU.Cobranca.Services.Configuracoes;
using Talledex.UAU.Cobranca.Services.Configuracoes.Itau;
using Talledex.UAU.Cobranca.Services.Dados;
using Talledex.UAU.Cobranca.Services.Dominios;
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobranca.Services.Modelos.PIX;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau.ObjetoDeValor;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.ObjetoDeValor;
using Talledex.UAU.Cobranca.Services.Servicos;
using Talledex.UAU.Cobranca.Services.Tools;
using Talledex.UAU.Cobrancas.Services.Data;
using Talledex.UAU.Cobrancas.Services.Dominios;
using Talledex.UAU.Cobrancas.Services.Modelos;
using Talledex.UAU.Cobrancas.Services.Modelos.PIX;
using Talledex.UAU.Cobrancas.Services.Modelos.PIX.Itau.ObjetoDeValor;
using Talledex.UAU.Repositorio;
using Newtonsoft.Json;
using RestSharp;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using Dradevio.Utils;
using static RestSharp.Method;
using RestRequest = RestSharp.RestRequest;
using InfoAdicional = Talledex.UAU.Cobrancas.Services.Modelos.PIX.Itau.ObjetoDeValor.InfoAdicional;
using ItensVenda = Talledex.UAU.Cobranca.Services.Modelos.ItensVenda;

namespace Talledex.UAU.Cobranca.Services.Fabricas
{
    public class ServicoItau : IServiceFactory
    {
        /// <summary>
        /// Charge body built by ConfigurarDadosEnvio and sent by Registrar; it stays null until
        /// ConfigurarDadosEnvio runs.
        /// </summary>
        private ItauPix _pixItau;
        private IDTOPixGenerico _dtoPix;
        private ItauConsulta _consulta;
        private IDTOConsulta _dtoConsulta;
        /// <summary>
        /// Charge pattern holding the bank parameters and the named API URLs; every request method
        /// reads it, so one of the Configurar* methods (or EnvioArquivoCSR(short, int)) must set it
        /// first.
        /// </summary>
        private PadraoCobranca _padraoCobranca;
        /// <summary>
        /// Transaction that Registrar fills from the DTO, pattern, request and bank reply before
        /// adding it; ConsultarPixTxID overwrites it with the record loaded by txid.
        /// </summary>
        private TransacaoPix _transacao;
        private List<TransacaoPix> _transacoesPix;
        private TransacaoPixRepository _repository;
        private CertificadoAutenticacaoRepository _parametroCob;
        private ServicosWebservice _requestHttp;
        /// <summary>
        /// Raw reply of the most recent bank call, kept so later steps can read its Texto after
        /// mapping.
        /// </summary>
        private ResultadoServicosWeb _resultadoWeb;

        /// <summary>
        /// Bank code passed to every PadraoCobranca built in this class, so patterns load for this
        /// bank only.
        /// </summary>
        private int _codigoBanco;
        public ServicoItau()
        {
            _consulta = new ItauConsulta();
            _transacao = new TransacaoPix();
            _repository = new TransacaoPixRepository();
            _requestHttp = new ServicosWebservice();
            _transacoesPix = new List<TransacaoPix>();
            _parametroCob = new CertificadoAutenticacaoRepository();
            _codigoBanco = 341;
        }

        private void ConfigurarDadosAutenticacaoConsultaPix(IDTOConsulta consulta)
        {
            // Builds the pattern from the query DTO's company and pattern codes plus this class's
            // bank code.
            _padraoCobranca = new PadraoCobranca(consulta.CodigoEmpresa, _codigoBanco, consulta.CodigoPadraoCobranca);
            // When the pattern has no parameter row, the static InfoAutenticacao is left untouched
            // and keeps whatever values a previous configuration stored.
            if (_padraoCobranca.Parametro != null)
            {
                InfoAutenticacao.UrlAutenticacao = UrlAutenticacao();
                InfoAutenticacao.ClientId = _padraoCobranca.Parametro.YourClientId_Ppc;
                InfoAutenticacao.ClientSecret = _padraoCobranca.Parametro.YourClientSecret_Ppc;

                // Only marks the state as not authenticated when a value is missing; it never sets
                // Autenticado to true, which only Autenticar does.
                if (string.IsNullOrEmpty(InfoAutenticacao.UrlAutenticacao) || string.IsNullOrEmpty(InfoAutenticacao.ClientId) || string.IsNullOrEmpty(InfoAutenticacao.ClientSecret))
                {
                    InfoAutenticacao.Autenticado = false;
                }
            }
        }

        /// <summary>
        /// Método responsável por consultar um pix pelo TxId
        /// </summary>
        /// <returns>Resultado</returns>
        public IResultado ConsultarPixQRCode()
        {
            // Follows the common order for queries: check the TxId, authenticate, then send. A
            // missing TxId returns at once with the error only in NotificacaoDeErros.
            var re = ValidaParametrosConsultaTxID();

            if (!re.Sucesso)
            {
                return re;
            }

            var autenticacao = Autenticar();

            if (!autenticacao.Sucesso)
            {
                // The TxId is copied onto the failure so the caller can tell which charge the
                // authentication error belongs to.
                autenticacao.TxId = _consulta.TxId;
                return autenticacao;
            }

            var request = AdicionarHeader(GET);
            request.JsonSerializer = NewtonsoftJsonSerializer.Default;
            request.AddParameter("application/json", "", ParameterType.RequestBody);

            // Takes the GET_COB URL without filtering by environment; if no entry has that name,
            // FirstOrDefault yields null and reading UrlAPI_Pac throws.
            var url = _padraoCobranca.ApisCobranca.Where(x => x.NomeRequisicao_Pac == "GET_COB").FirstOrDefault().UrlAPI_Pac;
            // The txid placeholder is stripped and the id is appended as a path segment followed
            // by "/qrcode", so the charge collection URL is reused for the QR code resource.
            url = url.Replace("{txid}", "");
            url = url + "/" + _consulta.TxId + "/qrcode";
            _resultadoWeb = EnviarRequisicao(request, url, _padraoCobranca.Parametro.Ambiente_Ppc);

            var resultado = new Resultado();
            resultado.TxId = _consulta.TxId;
            // The mapper sets Sucesso and places the reply body in Mensagens; the QR code reply is
            // parsed from there only when the call succeeded.
            ResultadoPixServicoWeb.MapResultadoServicoWebParaResultado(resultado, _resultadoWeb, "Itaú");

            if (resultado.Sucesso)
            {
                var resposta = JsonConvert.DeserializeObject<RespostaItauQRCode>(resultado.Mensagens.ToString());
                ResultadoPixServicoWeb.MapRespostaItauQRCodeParaResultado(resultado, resposta);
            }

            return resultado;
        }

        /// <summary>
        /// Método responsável por consultar os pix's criados por periodo informado
        /// </summary>
        /// <returns>Resultado</returns>
        public IEnumerable<IResultado> ConsultarPixPeriodo()
        {
            // Always returns a list: a validation or authentication failure gives a one-element
            // list, and a successful query gives one entry per charge in the reply.
            var resultados = new List<IResultado>();

            var re = ValidaParametrosConsultaPixPorPeriodo();

            if (!re.Sucesso)
            {
                resultados.Add(re);
                return resultados;
            }

            var autenticacao = Autenticar();

            if (!autenticacao.Sucesso)
            {
                resultados.Add(autenticacao);
                return resultados;
            }

            var request = new RestRequest();
            request = AdicionarHeader(GET);
            // The consulta object is serialized as a body, while the period and status actually go
            // in the query string built below.
            request.AddJsonBody(_consulta);
            request.JsonSerializer = NewtonsoftJsonSerializer.Default;
            request.AddParameter("application/json", "", ParameterType.RequestBody);

            var url = _padraoCobranca.ApisCobranca.Where(x => x.NomeRequisicao_Pac == "GET_COB").FirstOrDefault().UrlAPI_Pac;
            // The query string uses the raw DTO dates formatted by UtcDateToString, not the
            // strings stored in _consulta.Inicio and Fim, and ends with the status from the DTO.
            url = url + "?inicio=" + FormatarDataExtension.UtcDateToString(_dtoConsulta.Inicio) + "&fim=" + FormatarDataExtension.UtcDateToString(_dtoConsulta.Termino);
            url = url + "&status=" + _consulta.Status;
            _resultadoWeb = EnviarRequisicao(request, url, _padraoCobranca.Parametro.Ambiente_Ppc);

            var resultado = new Resultado();
            ResultadoPixServicoWeb.MapResultadoServicoWebParaResultado(resultado, _resultadoWeb, "Itaú");

            if (resultado.Sucesso)
            {
                var resposta = JsonConvert.DeserializeObject<RespostaItauPeriodo>(resultado.Mensagens.ToString());
                // Each charge the bank reports is matched to the local record by txid; matched
                // records are updated with the bank's data and saved, unmatched ones produce a
                // failed entry saying the TXID was not found.
                foreach (var item in resposta.cobs)
                {
                    var transacao = new TransacaoPix();
                    transacao = _repository.ObterPorId(item.txid);

                    var retorno = new Resultado();
                    if (transacao != null)
                    {
                        // LocalOrigemProcessamento from the query DTO is recorded on the
                        // transaction together with the bank fields.
                        TransacaoPixItauConfiguration.MapRespostaItauParaTransacaoPixConsultaPix(transacao, item, _dtoConsulta.LocalOrigemProcessamento);
                        var resultadoRepository = _repository.Processar(transacao);
                        if (resultadoRepository.Sucesso)
                        {
                            retorno.Sucesso = resultadoRepository.Sucesso;
                            retorno.TxId = item.txid;
                            retorno.Status = resultadoRepository.Status;
                            // StatusRetBanco carries the bank's status string, while Status comes
                            // from the repository result.
                            retorno.StatusRetBanco = item.status;
                        }
                        else
                        {
                            retorno.Sucesso = resultadoRepository.Sucesso;
                            retorno.Mensagens.AppendLine(resultadoRepository.Mensagens.ToString());
                            retorno.NotificacaoDeErros.AppendLine(resultadoRepository.Mensagens.ToString());
                        }

                    }
                    else
                    {
                        retorno.Sucesso = false;
                        retorno.TxId = item.txid;
                        retorno.Mensagens.AppendLine("TXID " + item.txid + " não localizado.");
                        retorno.NotificacaoDeErros.AppendLine("TXID " + item.txid + " não localizado.");
                    }

                    resultados.Add(retorno);
                }
            }

            return resultados;
        }

        /// <summary>
        /// Método responsável por consultar dados da URL de webhook
        /// </summary>
        /// <returns>IResultado</returns>
        public IResultado ConsultarWebHook()
        {
            // The webhook key checked here comes from _dtoConsulta, so ConfigurarDadosConsulta
            // must have run with a non-empty chave.
            var re = ValidaParametrosConsultaURLWebHook();
            if (!re.Sucesso)
            {
                return re;
            }

            var autenticacao = Autenticar();

            if (!autenticacao.Sucesso)
            {
                return autenticacao;
            }

            var request = AdicionarHeader(GET);
            request.JsonSerializer = NewtonsoftJsonSerializer.Default;

            // Unlike the charge queries, the webhook URL is picked by both request name and the
            // pattern's environment flag.
            var urlCobranca = _padraoCobranca.ApisCobranca.Where(x => x.NomeRequisicao_Pac == "GET_WEBHOOK_CHAVE").FirstOrDefault(x => x.Ambiente_Pac == _padraoCobranca.Parametro.Ambiente_Ppc).UrlAPI_Pac;

            _resultadoWeb = EnviarRequisicao(request, urlCobranca.Replace("{chave}", _dtoConsulta.chave), _padraoCobranca.Parametro.Ambiente_Ppc);

            // The reply is parsed as a webhook record even when the call failed; the body text is
            // then replaced by just the webhookUrl value.
            var resultado = TratarRetornoRequisicao(_resultadoWeb);

            var resposta = JsonConvert.DeserializeObject<RespostaUrlWebHook>(resultado.Mensagens.ToString());
            resultado.Mensagens.Clear();

            resultado.Mensagens.AppendLine(resposta.webhookUrl);
            return resultado;
        }

        /// <summary>
        /// Método responsável por remover os dados de webhook para uma chave pix
        /// </summary>
        /// <returns>IResultado</returns>
        public IResultado RemoverWebHook(string parametro)
        {
            // Validation reads _dtoConsulta.chave, while the URL below uses the parametro
            // argument, so a key must be configured in the query DTO even when another key is
            // passed here.
            var re = ValidaParametrosConsultaURLWebHook();
            if (!re.Sucesso)
            {
                return re;
            }

            var autenticacao = Autenticar();

            if (!autenticacao.Sucesso)
            {
                return autenticacao;
            }

            var request = AdicionarHeader(DELETE);
            request.JsonSerializer = NewtonsoftJsonSerializer.Default;

            // Adds an empty JSON body parameter and switches the request to multipart form data
            // before sending the DELETE.
            var typeOfParameter = new Parameter("application/json", "", "application/json", ParameterType.RequestBody, true);
            request.Parameters.Add(typeOfParameter);
            request.RequestFormat = DataFormat.Json;
            request.AlwaysMultipartFormData = true;

            var servico = new ServicosWebservice();
            // DELETE_WEBHOOK is chosen for the current environment and its "{chave}" placeholder
            // is filled with the argument.
            var urlCobranca = _padraoCobranca.ApisCobranca.Where(x => x.NomeRequisicao_Pac == "DELETE_WEBHOOK").FirstOrDefault(x => x.Ambiente_Pac == _padraoCobranca.Parametro.Ambiente_Ppc).UrlAPI_Pac;
            var baseUrl = urlCobranca.Replace("{chave}", parametro);

            _resultadoWeb = EnviarRequisicao(request, baseUrl, _padraoCobranca.Parametro.Ambiente_Ppc);
            return TratarRetornoRequisicao(_resultadoWeb);
        }

        /// <summary>
        /// Método responsável por registar os dados de webhook para uma chave pix
        /// </summary>
        /// <returns>IResultado</returns>
        public IResultado RegistrarWebHook(string parametro, string urlWebHook)
        {
            // Same guard as the other webhook calls: it needs a configured query key and a
            // successful authentication before building the PUT.
            var re = ValidaParametrosConsultaURLWebHook();
            if (!re.Sucesso)
            {
                return re;
            }

            var autenticacao = Autenticar();

            if (!autenticacao.Sucesso)
            {
                return autenticacao;
            }

            var dadosWebHook = new WebHook();
            dadosWebHook.chave = parametro;
            // Uses local time with milliseconds and the UTC offset, for example a value ending in
            // ".123-03:00", formatted with invariant culture so the separators do not depend on
            // the machine locale.
            dadosWebHook.criacao = DateTime.Now.ToString(@"yyyy-MM-dd'T'HH:mm:ss.fffzzz", System.Globalization.DateTimeFormatInfo.InvariantInfo);
            dadosWebHook.webhookUrl = urlWebHook;

            var request = AdicionarHeader(PUT);
            request.JsonSerializer = NewtonsoftJsonSerializer.Default;
            request.AddJsonBody(dadosWebHook);

            var servico = new ServicosWebservice();
            var urlCobranca = _padraoCobranca.ApisCobranca.Where(x => x.NomeRequisicao_Pac == "PUT_PIX_WEBHOOK_CHAVE").FirstOrDefault(x => x.Ambiente_Pac == _padraoCobranca.Parametro.Ambiente_Ppc).UrlAPI_Pac;
            var baseUrl = urlCobranca.Replace("{chave}", parametro);

            _resultadoWeb = EnviarRequisicao(request, baseUrl, _padraoCobranca.Parametro.Ambiente_Ppc);
            var resultado = TratarRetornoRequisicao(_resultadoWeb);
            // When the reply parses, its campos list is searched for the entry named "webhookUrl"
            // and that entry's mensagem becomes the only text in Mensagens; a reply without such
            // an entry makes FirstOrDefault return null and the access throws.
            var resposta = JsonConvert.DeserializeObject<RespostaUrlWebHook>(resultado.Mensagens.ToString());
            if (resposta != null)
            {
                resultado.Mensagens.Clear();
                resultado.Mensagens.AppendLine(resposta.campos.Where(campo => campo.campo == "webhookUrl").FirstOrDefault().mensagem);
            }

            return resultado;
        }

        /// <summary>
        /// Método responsável por consultar um pix pelo txId
        /// </summary>
        /// <returns>IResultado</returns>
        public IResultado ConsultarPixTxID()
        {
            // Unlike ConsultarPixQRCode, this path also checks that the static client id, secret
            // and OAuth URL are present before trying to authenticate.
            var re = ValidaParametrosConsultaTxID();
            if (!re.Sucesso)
            {
                return re;
            }

            var rePadrao = ValidarParametrosAutenticacao();
            if (!rePadrao.Sucesso)
            {
                rePadrao.TxId = _consulta.TxId;
                return rePadrao;
            }

            var autenticacao = Autenticar();

            if (!autenticacao.Sucesso)
            {
                autenticacao.TxId = _consulta.TxId;
                return autenticacao;
            }

            var request = new RestRequest();
            request = AdicionarHeader(GET);
            request.JsonSerializer = NewtonsoftJsonSerializer.Default;
            // The client id and secret are added as request parameters besides the bearer header.
            request.AddParameter("client_id", InfoAutenticacao.ClientId);
            request.AddParameter("client_secret", InfoAutenticacao.ClientSecret);
            request.AddParameter("application/json", "", ParameterType.RequestBody);

            var url = _padraoCobranca.ApisCobranca.Where(x => x.NomeRequisicao_Pac == "GET_COB_TXID").FirstOrDefault().UrlAPI_Pac;
            // The placeholder is replaced here, and EnviarRequisicao replaces it again with the
            // same TxId, so both steps agree.
            url = url.Replace("{txid}", _consulta.TxId);
            
            _resultadoWeb = EnviarRequisicao(request, url, _padraoCobranca.Parametro.Ambiente_Ppc);

            var resultado = new Resultado();
            var resultadoMap = new Resultado();
            resultado.TxId = _consulta.TxId;
            ResultadoPixServicoWeb.MapResultadoServicoWebParaResultado(resultado, _resultadoWeb, "Itaú");

            if (resultado.Sucesso)
            {
                var resposta = JsonConvert.DeserializeObject<RespostaItau>(resultado.Mensagens.ToString());
                // The stored transaction is looked up by the txid in the bank reply, and the full
                // raw reply is saved on it before mapping.
                _transacao = _repository.ObterPorId(resposta.txid);
                _transacao.JsonRetornoPagamento_Ptc = _resultadoWeb.Texto;

                // If the mapper throws, the reply is checked by
                // ValidaMapRespostaItauParaTransacaoPixConsultaPix to produce a readable reason;
                // when that check still succeeds, the flow continues to Processar with whatever
                // the mapper set before it threw.
                try
                {
                    TransacaoPixItauConfiguration.MapRespostaItauParaTransacaoPixConsultaPix(_transacao, resposta, _dtoConsulta.LocalOrigemProcessamento);

                    resultadoMap.Sucesso = true;
                }
                catch(Exception)
                {
                    resultadoMap = (Resultado)ValidaMapRespostaItauParaTransacaoPixConsultaPix(resposta);
                }

                if(!resultadoMap.Sucesso)
                {
                    resultado.Sucesso = false;
                    resultado.Mensagens.AppendLine(resultadoMap.Mensagens.ToString());
                    resultado.NotificacaoDeErros.AppendLine(resultadoMap.Mensagens.ToString());
                    return resultado;
                }

                // The transaction is saved only after mapping succeeded; a repository failure
                // turns the overall result into a failure but keeps the bank status in
                // StatusRetBanco.
                var result = _repository.Processar(_transacao);
                resultado.StatusRetBanco = resposta.status;
                if (!result.Sucesso)
                {
                    resultado.Sucesso = result.Sucesso;
                    resultado.Mensagens.AppendLine(result.Mensagens.ToString());
                    resultado.NotificacaoDeErros.AppendLine(result.Mensagens.ToString());
                }

                return resultado;
            }

            return resultado;
        }

        /// <summary>
        /// Checks the reply shape only for status "CONCLUIDA": the pix list must exist and have at
        /// least one entry, and the first entry's endToEndId must be filled. Any other status
        /// passes without checks.
        /// </summary>
        public IResultado ValidaMapRespostaItauParaTransacaoPixConsultaPix(RespostaItau objResposta)
        {
            var resultadoMap = new Resultado();

            if (objResposta.status == "CONCLUIDA")
            {
                if (objResposta.pix == null || !objResposta.pix.Any())
                {
                    string msg = "Erro na estrutura do objeto de retorno do banco. Lista 'pix' está nula ou vazia.";
                    resultadoMap.Sucesso = false;
                    resultadoMap.Mensagens.AppendLine(msg);
                    return resultadoMap;
                }

                // Only the first payment in the list is examined; further entries are ignored.
                var informacoes = objResposta.pix.FirstOrDefault();

                if (string.IsNullOrEmpty(informacoes.endToEndId))
                {
                    string msg = "Erro na estrutura do objeto de retorno do banco. Campo [Data de pagamento] ausente.";
                    resultadoMap.Sucesso = false;
                    resultadoMap.Mensagens.AppendLine(msg);
                    return resultadoMap;
                }

                if (string.IsNullOrEmpty(informacoes.endToEndId))
                {
                    string msg = "Erro na estrutura do objeto de retorno do banco. Campo [endToEndId] ausentes.";
                    resultadoMap.Sucesso = false;
                    resultadoMap.Mensagens.AppendLine(msg);
                    return resultadoMap;
                }                
            }

            resultadoMap.Sucesso = true;

            return resultadoMap;
        }

        /// <summary>
        /// Método responsável por consumir os serviços webservice
        /// </summary>
        /// <returns>ResultadoServicosWeb</returns>
        private ResultadoServicosWeb EnviarRequisicao(RestRequest requisicao, string url, bool ambiente)
        {
            // Every URL passed through here has its "{txid}" placeholder replaced with the current
            // _consulta.TxId. When the pattern's environment flag is true the stored client
            // certificate is attached, otherwise the request is sent without one.
            var servico = new ServicosWebservice();
            if (ambiente)
            {
                return servico.EnviarJson(requisicao, url.Replace("{txid}", _consulta.TxId), ObterCertificadoAutoAssinado());
            }
            else
            {
                return servico.EnviarJson(requisicao, url.Replace("{txid}", _consulta.TxId));
            }
        }

        /// <summary>
        /// Reads the static InfoAutenticacao, so it reflects the last configuration made by any
        /// instance.
        /// </summary>
        private IResultado ValidarParametrosAutenticacao()
        {
            var re = new Resultado();
            re.Sucesso = true;

            if (string.IsNullOrEmpty(InfoAutenticacao.ClientId) || string.IsNullOrEmpty(InfoAutenticacao.ClientSecret) || string.IsNullOrEmpty(InfoAutenticacao.UrlAutenticacao))
            {
                re.Sucesso = false;
                re.NotificacaoDeErros.AppendLine("Não foi possível realizar a autenticação do serviço bancário, verifique os parametros de autenticação configurados no padrão de cobrança");
                // The message is copied into Mensagens before the URL line is added, so the URL
                // only appears in NotificacaoDeErros.
                re.Mensagens.AppendLine(re.NotificacaoDeErros.ToString());
                re.NotificacaoDeErros.AppendLine("Url: " + InfoAutenticacao.UrlAutenticacao);
            }

            return re;
        }

        public void ConfigurarDadosConsulta(IDTOConsulta consulta)
        {
            // Authentication setup comes first because it builds _padraoCobranca, which the query
            // and webhook methods need next.
            ConfigurarDadosAutenticacaoConsultaPix(consulta);

            _dtoConsulta = consulta;
            // _consulta is replaced on every call, so a TxId from an earlier configuration never
            // leaks into a new query.
            _consulta = new ItauConsulta();
            _consulta.TxId = consulta.TxId;
            _consulta.Inicio = FormatarDadosExtension.FormatarDataParaString(consulta.Inicio);
            _consulta.Fim = FormatarDadosExtension.FormatarDataParaString(consulta.Termino);
            _consulta.Status = consulta.Status;

        }

        private RestSharp.RestRequest AdicionarHeader(Method metodo)
        {
            // Every bank call built here carries a JSON content type, the pattern's Chave_Ppc as
            // x-correlationID, x-simulation "false" and the current static access token, so
            // Autenticar must run before this to have a fresh token.
            var request = new RestSharp.RestRequest(metodo);
            request.AddHeader("Content-Type", "application/json");
            request.AddHeader("x-correlationID", _padraoCobranca.Parametro.Chave_Ppc);
            request.AddHeader("x-simulation", "false");
            request.AddHeader("Authorization", "Bearer " + InfoAutenticacao.AccessToken);
            return request;
        }

        /// <summary>
        /// Used by Autenticar when the environment flag is false: it posts the client credentials
        /// as a form body without a client certificate.
        /// </summary>
        [Obsolete]
        private AutenticacaoItau GerarAccesToken(string url, string clientId, string clientSecret)
        {
            var client = new RestSharp.RestClient(url);
            client.Timeout = -1;
            var request = new RestSharp.RestRequest(POST);
            request.AddHeader("Content-Type", "application/x-www-form-urlencoded");
            request.AddParameter("grant_type", "client_credentials");
            request.AddParameter("client_id", clientId);
            request.AddParameter("client_secret", clientSecret);

            var response = client.Execute(request);
            // An empty or non-JSON reply yields null or throws here; either way Autenticar ends in
            // its catch block because it reads fields of the result.
            return JsonConvert.DeserializeObject<AutenticacaoItau>(response.Content);
        }

        /// <summary>
        /// Returns an empty string when the pattern has no API entries at all; when entries exist
        /// but none is PUT_OAUTH_TOKEN for the current environment, FirstOrDefault yields null and
        /// the access throws.
        /// </summary>
        private string UrlAutenticacao()
        {
            var url = string.Empty;

            if (_padraoCobranca.ApisCobranca.Count > 0)
            {
                url = _padraoCobranca.ApisCobranca.Where(x => x.NomeRequisicao_Pac == "PUT_OAUTH_TOKEN" && x.Ambiente_Pac == _padraoCobranca.Parametro.Ambiente_Ppc).FirstOrDefault().UrlAPI_Pac;
            }

            return url;
        }

        /// <summary>
        /// Same steps as the query variant but driven by the send DTO, and without the null check
        /// on Parametro, so a pattern without parameters throws here.
        /// </summary>
        private void ConfigurarDadosAutenticacao()
        {
            _padraoCobranca = new PadraoCobranca(_dtoPix.CodigoEmpresa, _codigoBanco, _dtoPix.CodigoPadraoCobranca);
            InfoAutenticacao.UrlAutenticacao = UrlAutenticacao();
            InfoAutenticacao.ClientId = _padraoCobranca.Parametro.YourClientId_Ppc;
            InfoAutenticacao.ClientSecret = _padraoCobranca.Parametro.YourClientSecret_Ppc;

            if (string.IsNullOrEmpty(InfoAutenticacao.UrlAutenticacao) || string.IsNullOrEmpty(InfoAutenticacao.ClientId) || string.IsNullOrEmpty(InfoAutenticacao.ClientSecret))
            {
                InfoAutenticacao.Autenticado = false;
            }
        }

        /// <summary>
        /// Método responsável por tratar a resposta dos serviços web e retornar um objeto
        /// </summary>
        /// <param name="result">ResultadoServicosWeb</param>
        private IResultado TratarRetornoRequisicao(ResultadoServicosWeb result)
        {
            // Copies the HTTP status code, raw body and success flag of a reply into a Resultado
            // without parsing the body.
            var resultado = new Resultado();
            resultado.Codigo = Convert.ToInt32(result.StatusCode);
            resultado.Mensagens.Append(result.Texto);
            resultado.Sucesso = result.IsSuccessful;

            return resultado;
        }

        /// <summary>
        /// The error text goes only to NotificacaoDeErros; Mensagens stays empty on this failure.
        /// </summary>
        private IResultado ValidaParametrosConsultaTxID()
        {
            IResultado re = new Resultado();
            re.Sucesso = true;

            if (string.IsNullOrEmpty(_consulta.TxId))
            {
                re.Sucesso = false;
                re.NotificacaoDeErros.AppendLine("Parâmetros inválidos: TXID não encontrado.");
            }

            return re;
        }

        private IResultado ValidaParametrosConsultaURLWebHook()
        {
            IResultado re = new Resultado();
            re.Sucesso = true;

            // Reads _dtoConsulta, so ConfigurarDadosConsulta must have run; otherwise this throws.
            if (string.IsNullOrEmpty(_dtoConsulta.chave))
            {
                re.Sucesso = false;
                re.NotificacaoDeErros.AppendLine("Parâmetros inválidos: Chave pix não encontrada.");
            }

            return re;
        }

        private IResultado ValidaParametrosConsultaPixPorPeriodo()
        {
            IResultado re = new Resultado();
            re.Sucesso = true;

            // DateTime.MinValue is the default of an unset DateTime, so either date left unset
            // rejects the period.
            if (_dtoConsulta.Inicio == DateTime.MinValue || _dtoConsulta.Termino == DateTime.MinValue)
            {
                re.Sucesso = false;
                re.NotificacaoDeErros.AppendLine("Parâmetros inválidos: Período informado incorreto.");
            }

            return re;
        }

        public IResultado Autenticar()
        {
            // Returns success unless the token call throws; the token and its expiry are stored in
            // the static InfoAutenticacao so later requests built by AdicionarHeader use them.
            IResultado re = new Resultado();
            re.Sucesso = true;

            try
            {
                AutenticacaoItau authJson;

                // The environment flag selects the path: true uses OberTokenItau with the stored
                // P12 client certificate, false uses the RestSharp call without a certificate.
                if (_padraoCobranca.Parametro.Ambiente_Ppc)
                {
                    authJson = OberTokenItau(InfoAutenticacao.UrlAutenticacao, InfoAutenticacao.ClientId, InfoAutenticacao.ClientSecret);
                }
                else
                {
                    authJson = GerarAccesToken(InfoAutenticacao.UrlAutenticacao, InfoAutenticacao.ClientId, InfoAutenticacao.ClientSecret);
                }

                // The expiry is local time plus expires_in seconds; for example expires_in 300
                // sets the moment five minutes after the call.
                InfoAutenticacao.DataHoraAutenticacao = DateTime.Now.AddSeconds(authJson.expires_in);
                InfoAutenticacao.AccessToken = authJson.access_token;
                InfoAutenticacao.Autenticado = true;
            }
            catch (Exception ex)
            {
                re.Sucesso = false;
                // The URL is written with Append and the error with AppendLine, so both end up on
                // the same line of NotificacaoDeErros.
                re.NotificacaoDeErros.Append("Url: " + InfoAutenticacao.UrlAutenticacao);
                re.NotificacaoDeErros.AppendLine("Erro: " + ex.Message);
                re.Mensagens.AppendLine(ex.Message);
            }

            return re;
        }

        /// <summary>
        /// Builds a new key pair and CSR with accents removed and upper case applied to OU, L and
        /// ST, country "BR", SHA-256 and a 2048-bit RSA key, sends the CSR with the given token,
        /// then stores the resulting P12 with the secret taken from the reply.
        /// </summary>
        public IResultado GerarCertificado(string CN, string OU, string L, string ST, string Token, short empresa, int padraoCobranca, string usrCad)
        {
            IResultado res = new Resultado();
            res.Sucesso = true;
            try
            {
                CSRCobrancaPix CSR = new CSRCobrancaPix();
                CertificadoCSR Certificado = new CertificadoCSR();
                var _dadosDeGeracaoDoCertCSRPIX = CSR.GerarInfoCertificado(CN, OU.RemoverAcentuacao().ToUpper(), L.RemoverAcentuacao().ToUpper(), ST.RemoverAcentuacao().ToUpper(), "BR", CSRCobrancaPix.SignatureAlgorithm.SHA256, CSRCobrancaPix.RsaKeyLength.Length2048Bits);

                var responseCertificado = EnvioArquivoCSR(_dadosDeGeracaoDoCertCSRPIX.Csr, Token);
                if (responseCertificado.Sucesso == true)
                {
                    // The secret is cut out of the reply text with RemoverSecret, then its
                    // "Secret: " prefix and CRLF line breaks are removed.
                    var secretClient = responseCertificado.Mensagens.ToString().RemoverSecret().Replace("Secret: ", "").Replace("\r\n", "");
                    var CertficadoP12BeginRequest = responseCertificado.Mensagens.ToString().ObterBeginRequest();
                    // The certificate text from the reply is turned into ASCII bytes and combined
                    // with the generated key data to build the P12, which is saved in Base64
                    // together with token, user and secret.
                    byte[] CertficadoP12BeginRequestArray = System.Text.Encoding.ASCII.GetBytes(CertficadoP12BeginRequest);

                    var _dadosDoCertificadoP12 = CSR.GerarCertificadoExtensaoP12(CertficadoP12BeginRequestArray, _dadosDeGeracaoDoCertCSRPIX);

                    _parametroCob.GravarCertificado(empresa, padraoCobranca, _dadosDoCertificadoP12.CertificadoEmBase64, Token, usrCad, secretClient);
                }
                else
                {
                    var resposta = JsonConvert.DeserializeObject<RespostaItauCertificado>(responseCertificado.Mensagens.ToString());
                    res.Sucesso = false;
                    res.NotificacaoDeErros.AppendLine(string.Format("Status Code: {0}", responseCertificado.Status));
                    res.NotificacaoDeErros.AppendLine(string.Format("Não foi possível gerar o certificado, Motivo: {0}", responseCertificado.Mensagens.ToString()));
                    // Mensagens is pointed at the NotificacaoDeErros builder, so both report the
                    // same text after a failure.
                    res.Mensagens = res.NotificacaoDeErros;

                }
            }
            catch (Exception ex)
            {
                res.Sucesso = false;
                res.NotificacaoDeErros.AppendLine("Não foi possível gerar certificado, Motivo: " + ex.Message);
                res.Mensagens = res.NotificacaoDeErros;
            }

            return res;
        }

        /// <summary>
        /// The certificadoVencido flag picks the path. When false, a new token is requested with CN
        /// as client id, the given secret and the current certificate, and the renewal endpoint is
        /// called with that certificate; the existing secret is kept. When true, the given Token is
        /// used on the new-certificate endpoint and the secret is read from the reply.
        /// </summary>
        public IResultado RenovarCertificado(string CN, string OU, string L, string ST, string Token, short empresa, int padraoCobranca, string usrCad, string clientSecret, string certificadoCrt, bool certificadoVencido)
        {
            IResultado res = new Resultado();
            res.Sucesso = true;
            try
            {
                CSRCobrancaPix CSR = new CSRCobrancaPix();
                CertificadoCSR Certificado = new CertificadoCSR();

                if (!certificadoVencido)
                {
                    // ObterToken reports errors through its result instead of throwing, so a
                    // failed or inactive token leaves access_token unset and the request below is
                    // still built with it.
                    Token = ObterToken("https://sts.itau.com.br/api/oauth/token", CN, clientSecret, certificadoCrt).access_token;
                }
                 
                var _dadosDeGeracaoDoCertCSRPIX = CSR.GerarInfoCertificado(CN, OU.RemoverAcentuacao().ToUpper(), L.RemoverAcentuacao().ToUpper(), ST.RemoverAcentuacao().ToUpper(), "BR", CSRCobrancaPix.SignatureAlgorithm.SHA256, CSRCobrancaPix.RsaKeyLength.Length2048Bits);

                IResultado responseCertificado;
                if (certificadoVencido)
                {
                    responseCertificado = EnvioArquivoCSR(_dadosDeGeracaoDoCertCSRPIX.Csr, Token);
                }
                else
                {                    
                    responseCertificado = RenovarArquivoCSR(_dadosDeGeracaoDoCertCSRPIX.Csr, Token, certificadoCrt);
                }
                
                if (responseCertificado.Sucesso == true)
                {
                    string secretClient = string.Empty;

                    if (certificadoVencido)
                    {
                        secretClient = responseCertificado.Mensagens.ToString().RemoverSecret().Replace("Secret: ", "").Replace("\r\n", "");
                    }
                    else
                    {
                        secretClient = clientSecret;
                    }

                    var CertficadoP12BeginRequest = responseCertificado.Mensagens.ToString().ObterBeginRequest();
                    byte[] CertficadoP12BeginRequestArray = System.Text.Encoding.ASCII.GetBytes(CertficadoP12BeginRequest);

                    var _dadosDoCertificadoP12 = CSR.GerarCertificadoExtensaoP12(CertficadoP12BeginRequestArray, _dadosDeGeracaoDoCertCSRPIX);

                    // The stored certificate row is updated in place rather than inserted, unlike
                    // GerarCertificado.
                    _parametroCob.AtualizarCertificado(empresa, padraoCobranca, _dadosDoCertificadoP12.CertificadoEmBase64, Token, usrCad, secretClient);
                }
                else
                {
                    var resposta = JsonConvert.DeserializeObject<RespostaItauCertificado>(responseCertificado.Mensagens.ToString());
                    res.Sucesso = false;
                    res.NotificacaoDeErros.AppendLine(string.Format("Status Code: {0}", responseCertificado.Status));
                    res.NotificacaoDeErros.AppendLine(string.Format("Não foi possível renovar o certificado, Motivo: {0}", responseCertificado.Mensagens.ToString()));
                    res.Mensagens = res.NotificacaoDeErros;

                }
            }
            catch (Exception ex)
            {
                res.Sucesso = false;
                res.NotificacaoDeErros.AppendLine("Não foi possível renovar certificado, Motivo: " + ex.Message);
                res.Mensagens = res.NotificacaoDeErros;
            }

            return res;
        }

        /// <summary>
        /// Wraps OberToken and copies the token fields only when the reply's active field is the
        /// string "true"; otherwise the result still reports Sucesso with empty token fields.
        /// Exceptions become a failed result.
        /// </summary>
        public IResultadoAutenticacaoItau ObterToken(string UrlAutenticacao, string ClientId, string ClientSecret, string certificado)
        {
            ResultadoAutenticacaoItau res = new ResultadoAutenticacaoItau();
            res.Sucesso = true;
            try
            {
                AutenticacaoItau authJson = OberToken(UrlAutenticacao, ClientId, ClientSecret, certificado);

                if (authJson.active == "true")
                {
                    res.access_token = authJson.access_token;
                    res.active = authJson.active;
                    res.expires_in = authJson.expires_in;
                    res.refresh_token = authJson.refresh_token;
                    res.scope = authJson.scope;
                    // Expiry is computed as local time plus expires_in seconds, the same rule
                    // Autenticar uses.
                    res.DataHoraAutenticacao = DateTime.Now.AddSeconds(authJson.expires_in);
                }
            }
            catch (Exception ex)
            {
                res.Sucesso = false;
                res.NotificacaoDeErros.Append("Erro: " + ex.Message);
                res.Mensagens.AppendLine(ex.Message);
            }

            return res;
        }

        public void ConfigurarDadosEnvio(IDTOPixGenerico dados)
        {
            // The DTO is stored before authentication setup because ConfigurarDadosAutenticacao
            // reads its company and pattern codes.
            _dtoPix = dados;
            ConfigurarDadosAutenticacao();
            _pixItau = new ItauPix();

            // An 11-character document is treated as a CPF; any other length, including a
            // formatted CPF with punctuation, goes to the CNPJ field.
            if (dados.Devedor.CpfCnpj.Length == 11)
            {
                _pixItau.devedor.cpf = dados.Devedor.CpfCnpj;
            }
            else
            {
                _pixItau.devedor.cnpj = dados.Devedor.CpfCnpj;
            }

            if (dados.InfoCobranca.Parcelas.Count > 0)
            {
                var codigoObra = "";
                var numeroVenda = 0;
                // At most 25 parcels become "PARCELA" entries; each amount is ValorParcela +
                // ValorAcrecimo - ValorDesconto, for example 1000 + 20 - 50 gives 970.
                foreach (var item in dados.InfoCobranca.Parcelas.Skip(0).Take(25))
                {
                    _pixItau.infoAdicionais.Add(new InfoAdicional("PARCELA", item.NumParcela + " / " + item.TotalGrupoParcela + " do tipo " + item.TipoParcela + " - " + item.DescTipoParcela + " com vencimento em: " + item.DataVencimento.ToShortDateString() + ", no valor de: R$ " + (item.ValorParcela + item.ValorAcrecimo - item.ValorDesconto).FormatarValorParaString()));
                    // The construction and sale numbers keep the values of the last parcel in the
                    // loop, and those drive the item lookup below.
                    codigoObra = item.Obra;
                    numeroVenda = item.NumVenda;
                }

                List<ItensVenda> listaItensVenda;
                // TipoContrato 0 loads the sale's units by company, construction and sale number;
                // any other value loads the proposal's units by number only.
                if (dados.TipoContrato == 0)
                {
                    listaItensVenda = _repository.ObterItensDaVenda<ItensVenda>(dados.CodigoEmpresa, codigoObra, numeroVenda);
                }
                else
                {
                    listaItensVenda = _repository.ObterItensDaProposta<ItensVenda>(numeroVenda);
                }

                foreach (var item in listaItensVenda)
                {
                    _pixItau.infoAdicionais.Add(new InfoAdicional("ITEM", item.Unidade + " - " + item.Empreendimento));
                }
            }

            _pixItau.devedor.nome = dados.Devedor.Nome;
            // The original amount sums every parcel with the same formula, including parcels
            // beyond the 25 listed in the extra info.
            _pixItau.valor.original = dados.InfoCobranca.Parcelas.Sum(x => x.ValorParcela + x.ValorAcrecimo - x.ValorDesconto).FormatarValorParaString();
            _pixItau.calendario.criacao = DateTime.Now.FormatarDataParaString();
            // Expiration is the seconds value that ObterDiferencaEntreDatasEmSegundos returns for
            // the due date, written as text.
            _pixItau.calendario.expiracao = FormatarDataExtension.ObterDiferencaEntreDatasEmSegundos(dados.Calendario.DataVencimento).ToString();
            _pixItau.solicitacaoPagador = "Cobrança relativa as parcelas descritas nas informações adicionais desta cobrança";
            _pixItau.chave = _padraoCobranca.Parametro.Chave_Ppc;
            // The send URL is taken from the PUT_COB_TXID entry with the charge's own TxId filled
            // in, and Registrar sends to it unchanged.
            _pixItau.url = _padraoCobranca.ApisCobranca.Where(x => x.NomeRequisicao_Pac == "PUT_COB_TXID").FirstOrDefault().UrlAPI_Pac.Replace("{txid}", _pixItau.TxId);

            // Up to 50 caller-supplied name/value pairs are appended after the parcel and unit
            // entries.
            foreach (var item in dados.InfoAdicional.Skip(0).Take(50))
            {
                _pixItau.infoAdicionais.Add(new InfoAdicional(item.Nome, item.Valor));
            }
        }

        public IResultado Registrar()
        {
            // The result returned by Autenticar becomes the result of the whole registration, so
            // later fields and messages are added to that same object.
            IResultado retornoRegistro = new Resultado();
            LogEventos logItau = new LogEventos();
            try
            {
                var reAutenticado = ValidarParametrosAutenticacao();
                if (!reAutenticado.Sucesso)
                {
                    return reAutenticado;
                }

                retornoRegistro = Autenticar();
                if (!retornoRegistro.Sucesso)
                {
                    return retornoRegistro;
                }

                var request = AdicionarHeader(PUT);
                request.JsonSerializer = NewtonsoftJsonSerializer.Default;
                request.AddJsonBody(_pixItau);

                // Registration always attaches the stored client certificate, regardless of the
                // environment flag that EnviarRequisicao uses.
                _resultadoWeb = _requestHttp.EnviarJson(request, _pixItau.url, ObterCertificadoAutoAssinado());

                retornoRegistro.GrupoParcela = _dtoPix.GrupoParcela;
                retornoRegistro.TxId = _pixItau.TxId;
                ResultadoPixServicoWeb.MapResultadoServicoWebParaResultado(retornoRegistro, _resultadoWeb, "Itaú");
                if (retornoRegistro.Sucesso)
                {
                    var respostaRegistro = new RespostaItauRegistro();
                    respostaRegistro.RespostaRegistro = JsonConvert.DeserializeObject<RespostaItau>(_resultadoWeb.Texto);

                    // After a successful registration the charge is read back twice, by txid and
                    // by QR code; either failure is logged, the result is marked failed and the
                    // method returns before anything is saved locally.
                    var resultadoTxId = ConsultarRegistroTxId(respostaRegistro.RespostaRegistro.txid);
                    if (resultadoTxId.IsSuccessful)
                    {
                        respostaRegistro.RespostaTxId = JsonConvert.DeserializeObject<RespostaItau>(resultadoTxId.Texto);
                    }
                    else
                    {
                        _repository.GravarLogErros(TransacaoPixItauConfiguration.MapRespostaItauParaObjetoLogErros(logItau, resultadoTxId.Texto, "PIX Itau por TxId", "Registro PIX", _padraoCobranca));
                        retornoRegistro.Sucesso = false;
                        // The message combines the HTTP status code with the description that
                        // EnHttpCode.GetStatusCode gives for it.
                        retornoRegistro.Mensagens.AppendLine(string.Format("Erro ao consultar o registro por TxId: {0} - {1}. Banco Itaú", resultadoTxId.StatusCode, Modelos.StatusCode.EnHttpCode.GetStatusCode(resultadoTxId.StatusCode).Descricao));
                        return retornoRegistro;
                    }

                    var resultadoQrCode = ConsultarRegistroQrCode(respostaRegistro.RespostaRegistro.txid);
                    if (resultadoQrCode.IsSuccessful)
                    {
                        respostaRegistro.RespostaQrCode = JsonConvert.DeserializeObject<RespostaItauQRCode>(resultadoQrCode.Texto);
                        // The EMV payload and Base64 image of the QR code are exposed on the
                        // result for the caller.
                        retornoRegistro.emv = respostaRegistro.RespostaQrCode.emv;
                        retornoRegistro.imagemBase64 = respostaRegistro.RespostaQrCode.imagem_base64;
                    }
                    else
                    {
                        _repository.GravarLogErros(TransacaoPixItauConfiguration.MapRespostaItauParaObjetoLogErros(logItau, resultadoQrCode.Texto, "PIX Itau por QrCode", "Registro PIX", _padraoCobranca));
                        retornoRegistro.Sucesso = false;
                        retornoRegistro.Mensagens.AppendLine(string.Format("Erro ao consultar o registro por QrCode: {0} - {1}. Banco Itaú", resultadoQrCode.StatusCode, Modelos.StatusCode.EnHttpCode.GetStatusCode(resultadoQrCode.StatusCode).Descricao));
                        return retornoRegistro;
                    }

                    // Mapping order builds the transaction from the DTO and pattern first, then
                    // the sent body, then the three bank replies combined in respostaRegistro.
                    TransacaoPixConfiguration.MapDtoGenericoParaTransacaoPix(_transacao, _dtoPix);
                    TransacaoPixConfiguration.MapPadraoCobrancaParaTransacaoPix(_transacao, _padraoCobranca);

                    TransacaoPixItauConfiguration.MapRegistroPixItauParaTransacaoPix(_transacao, _pixItau);
                    TransacaoPixItauConfiguration.MapRespotaRegistroItauParaTransacaoPix(_transacao, respostaRegistro);

                    var resultado = _repository.Adicionar(_transacao);
                    if (!resultado.Sucesso)
                    {
                        retornoRegistro.Sucesso = resultado.Sucesso;
                        retornoRegistro.Mensagens.AppendLine(resultado.Mensagens.ToString());
                    }

                    return retornoRegistro;
                }
                else
                {
                    // A rejected registration is logged and the bank's inconsistency list is
                    // parsed from the reply to fill the result's messages.
                    _repository.GravarLogErros(TransacaoPixItauConfiguration.MapRespostaItauParaObjetoLogErros(logItau, _resultadoWeb.Texto, "PIX Itau registro", "Registro PIX", _padraoCobranca));
                    var inconsistencias = JsonConvert.DeserializeObject<RespostaRegistroInconsistencia>(_resultadoWeb.Texto);
                    ResultadoPixServicoWeb.MapResultadoServicoWebInconsistenciaParaResultado(retornoRegistro, _resultadoWeb, inconsistencias);
                    return retornoRegistro;
                }
            }
            catch (Exception ex)
            {
                // Any exception, including null lookups of pattern entries or parse errors, is
                // reported as a failure with generic guidance followed by the exception message.
                retornoRegistro.Mensagens.AppendLine("Verifique se todos os parâmetros referentes ao pix foram informados para o padrão de cobrança utilizado.");
                retornoRegistro.Mensagens.AppendLine("Erro retornando pelo banco: ");
                retornoRegistro.Mensagens.AppendLine(ex.Message);
                retornoRegistro.Sucesso = false;


                return retornoRegistro;
            }

        }

        /// <summary>
        /// Reads a charge by txid from the GET_COB_TXID URL, always sending the stored client
        /// certificate.
        /// </summary>
        private ResultadoServicosWeb ConsultarRegistroTxId(string txId)
        {
            var requisicao = new RestRequest();
            requisicao = AdicionarHeader(GET);
            requisicao.JsonSerializer = NewtonsoftJsonSerializer.Default;
            requisicao.AddParameter("application/json", "", ParameterType.RequestBody);

            var servico = new ServicosWebservice();
            var url = _padraoCobranca.ApisCobranca.Where(x => x.NomeRequisicao_Pac == "GET_COB_TXID").FirstOrDefault().UrlAPI_Pac;
            return servico.EnviarJson(requisicao, url.Replace("{txid}", txId), ObterCertificadoAutoAssinado());
        }

        /// <summary>
        /// Builds the QR code URL the same way as ConsultarPixQRCode, but for the given txid and
        /// always with the stored certificate.
        /// </summary>
        private ResultadoServicosWeb ConsultarRegistroQrCode(string txtId)
        {
            var requisicao = AdicionarHeader(GET);
            requisicao.JsonSerializer = NewtonsoftJsonSerializer.Default;
            requisicao.AddParameter("application/json", "", ParameterType.RequestBody);


            var servico = new ServicosWebservice();
            var url = _padraoCobranca.ApisCobranca.Where(x => x.NomeRequisicao_Pac == "GET_COB").FirstOrDefault().UrlAPI_Pac;
            url = url.Replace("{txid}", "");
            url = url + "/" + txtId + "/qrcode";
            return servico.EnviarJson(requisicao, url, ObterCertificadoAutoAssinado());
        }

        /// <summary>
        /// Sets _padraoCobranca from the arguments but sends the CSR and authorization returned by
        /// MokAutenticacao instead of values from that pattern.
        /// </summary>
        public IResultado EnvioArquivoCSR(short empresa, int padraoCobranca)
        {
            _padraoCobranca = new PadraoCobranca(empresa, _codigoBanco, padraoCobranca);
            IResultado res = new Resultado();
            var client = new RestClient("https://sts.itau.com.br/seguranca/v1/certificado/solicitacao");
            var request = new RestRequest(POST);
            request.AddHeader("Content-Type", "text/plain");
            request.AddHeader("Authorization", "Bearer " + Servicos.Itau.MokAutenticacao.MokAutorization());
            request.AddParameter("text/plain", Servicos.Itau.MokAutenticacao.MokCertificate() ?? "", ParameterType.RequestBody);
            var response = client.Execute(request);
            res.Status = (int)response.StatusCode;
            res.Sucesso = true;
            // Any status above 299 counts as failure; for example 201 succeeds and 400 fails. The
            // body is kept in Mensagens either way.
            if (res.Status > 299)
            {
                res.Sucesso = false;
            }

            res.Mensagens.Append(response.Content);

            return res;
        }

        /// <summary>
        /// Posts the CSR as plain text with the given bearer token; a null CSR is sent as an empty
        /// body, and success follows the same status-above-299 rule.
        /// </summary>
        public IResultado EnvioArquivoCSR(string csr, string token)
        {
            IResultado res = new Resultado();
            var client = new RestClient("https://sts.itau.com.br/seguranca/v1/certificado/solicitacao");
            var request = new RestRequest(POST);
            request.AddHeader("Content-Type", "text/plain");
            request.AddHeader("Authorization", "Bearer " + token);
            request.AddParameter("text/plain", csr ?? "", ParameterType.RequestBody);
            var response = client.Execute(request);
            res.Status = (int)response.StatusCode;
            res.Sucesso = true;
            if (res.Status > 299)
            {
                res.Sucesso = false;
            }

            res.Mensagens.Append(response.Content);

            return res;
        }

        /// <summary>
        /// Renewal posts the new CSR with x-itau-force-cert set to "true" and authenticates the TLS
        /// connection with the current certificate decoded from the given Base64 text.
        /// </summary>
        public IResultado RenovarArquivoCSR(string csr, string token, string certificado)
        {
            IResultado res = new Resultado();

            var client = new RestClient("https://sts.itau.com.br/seguranca/v2/certificado/renovacao");
            var request = new RestRequest(POST);
            request.AddHeader("Content-Type", "text/plain");
            request.AddHeader("x-itau-force-cert", "true");
            request.AddHeader("Authorization", "Bearer " + token);
            request.AddParameter("text/plain", csr ?? "", ParameterType.RequestBody);

            client.ClientCertificates = new X509CertificateCollection();
            client.ClientCertificates.Add(ObterCertificado(certificado));
            var response = client.Execute(request);
            res.Status = (int)response.StatusCode;
            res.Sucesso = true;

            if (res.Status > 299)
            {
                res.Sucesso = false;
            }

            res.Mensagens.Append(response.Content);

            return res;
        }

        /// <summary>
        /// Requests a client-credentials token using the MokAutenticacao id and secret and fixed
        /// flow and correlation id headers; the reply body is returned unparsed in Mensagens.
        /// </summary>
        public IResultado ObterAccessToken(short empresa, int padraoCobranca)
        {
            IResultado res = new Resultado();

            var client1 = new RestClient("https://sts.itau.com.br/api/oauth/token");
            var request1 = new RestRequest(POST);
            request1.AddHeader("Content-Type", "application/x-www-form-urlencoded");
            request1.AddHeader("x-itau-flowID", "1");
            request1.AddHeader("x-itau-correlationID", "2");
            request1.AddParameter("grant_type", "client_credentials");
            request1.AddParameter("client_id", Servicos.Itau.MokAutenticacao.MokClientId());
            request1.AddParameter("client_secret", Servicos.Itau.MokAutenticacao.MokClientSecret());
            var response1 = client1.Execute(request1);
            res.Status = (int)response1.StatusCode;
            res.Sucesso = true;

            if (res.Status > 299)
            {
                res.Sucesso = false;
            }

            res.Mensagens.Append(response1.Content);

            return res;
        }

        /// <summary>
        /// Posts the client credentials as a URL-escaped form body over a connection authenticated
        /// with the pattern's stored P12 certificate and parses the JSON token reply.
        /// </summary>
        private AutenticacaoItau OberTokenItau(string UrlAutenticacao, string ClientId, string ClientSecret)
        {
            var request = (HttpWebRequest)WebRequest.Create(UrlAutenticacao);
            request.ContentType = "application/x-www-form-urlencoded";
            request.Method = "POST";

            string oArguments = "grant_type=" + Uri.EscapeDataString("client_credentials");
            oArguments += "&client_id=" + Uri.EscapeDataString(ClientId);
            oArguments += "&client_secret=" + Uri.EscapeDataString(ClientSecret);
            byte[] oBytes = System.Text.Encoding.ASCII.GetBytes(oArguments);
            // ContentLength must be set before the request stream is opened; the body is pure
            // ASCII after escaping, so its byte count equals its length.
            request.ContentLength = oBytes.Length;

            string strResponse = string.Empty;
            Stream oStreamOut = null;

            try
            {
                var cert = ObterCertificadoAutoAssinado();

                request.ClientCertificates.Add(cert);

                oStreamOut = request.GetRequestStream();
                oStreamOut.Write(oBytes, 0, oBytes.Length);

                // GetResponse throws a WebException for non-success statuses, so bank rejections
                // also reach the catch block below.
                var retornoJson = new StreamReader(((HttpWebResponse)request.GetResponse()).GetResponseStream()).ReadToEnd();
                var item = JsonConvert.DeserializeObject<AutenticacaoItau>(retornoJson);
                return item;
            }
            catch (Exception e)
            {
                // Any failure is rethrown as a plain Exception carrying only the original message,
                // which Autenticar then reports.
                throw new Exception("Erro ao solicitar o token.\r\nDetalhe: " + e.Message);
            }
            finally
            {
                oStreamOut?.Close();
            }
        }

        /// <summary>
        /// Same token request as OberTokenItau, but the client certificate comes from the Base64
        /// text passed in instead of from the pattern.
        /// </summary>
        private AutenticacaoItau OberToken(string UrlAutenticacao, string ClientId, string ClientSecret, string certificado)
        {
            var request = (HttpWebRequest)WebRequest.Create(UrlAutenticacao);
            request.ContentType = "application/x-www-form-urlencoded";
            request.Method = "POST";

            string oArguments = "grant_type=" + Uri.EscapeDataString("client_credentials");
            oArguments += "&client_id=" + Uri.EscapeDataString(ClientId);
            oArguments += "&client_secret=" + Uri.EscapeDataString(ClientSecret);
            byte[] oBytes = System.Text.Encoding.ASCII.GetBytes(oArguments);
            request.ContentLength = oBytes.Length;

            string strResponse = string.Empty;
            Stream oStreamOut = null;

            try
            {               
                var cert = ObterCertificado(certificado); 

                request.ClientCertificates.Add(cert);

                oStreamOut = request.GetRequestStream();
                oStreamOut.Write(oBytes, 0, oBytes.Length);

                var retornoJson = new StreamReader(((HttpWebResponse)request.GetResponse()).GetResponseStream()).ReadToEnd();
                var item = JsonConvert.DeserializeObject<AutenticacaoItau>(retornoJson);

                return item;
            }
            catch (Exception e)
            {
                throw new Exception("Erro ao solicitar o token.\r\nDetalhe: " + e.Message);
            }
            finally
            {
                oStreamOut?.Close();
            }
        }

        /// <summary>
        /// Returns an empty certificate object when the pattern holds no P12 text; otherwise it
        /// decodes the Base64 text and imports the PKCS#12 data into the default key set.
        /// </summary>
        public X509Certificate2 ObterCertificadoAutoAssinado()
        {
            var cert = new X509Certificate2();
            if (!string.IsNullOrEmpty(_padraoCobranca.Parametro.CertificadoDigitalP12_Ppc))
            {
                var certificadoByteArray = _padraoCobranca.Parametro.CertificadoDigitalP12_Ppc.FormatarBase64ParaBytes();
                cert.Import(certificadoByteArray, "", X509KeyStorageFlags.DefaultKeySet);
            }

            return cert;
        }

        /// <summary>
        /// Same import as ObterCertificadoAutoAssinado for a certificate supplied by the caller;
        /// empty or null input yields an empty certificate object.
        /// </summary>
        public X509Certificate2 ObterCertificado(string certificadoDigital)
        {
            var cert = new X509Certificate2();
            if (!string.IsNullOrEmpty(certificadoDigital))
            {
                var certificadoByteArray = certificadoDigital.FormatarBase64ParaBytes();
                cert.Import(certificadoByteArray, "", X509KeyStorageFlags.DefaultKeySet);
            }

            return cert;
        }

        /// <summary>
        /// Posts to the v1 renewal endpoint with the MokAutenticacao authorization and certificate;
        /// the empresa and padraoCobranca arguments are not read, and statuses above 299 mark
        /// failure.
        /// </summary>
        public IResultado RenovacaoCertificado(short empresa, int padraoCobranca)
        {
            IResultado res = new Resultado();
            var client = new RestClient("https://sts.itau.com.br/seguranca/v1/certificado/renovacao");
            var request = new RestRequest(POST);
            request.AddHeader("Content-Type", "text/plain");
            request.AddHeader("Authorization", "Bearer " + Servicos.Itau.MokAutenticacao.MokAutorization());
            request.AddParameter("text/plain", Servicos.Itau.MokAutenticacao.MokCertificate() ?? "", ParameterType.RequestBody);
            var response = client.Execute(request);
            res.Status = (int)response.StatusCode;
            res.Sucesso = true;
            if (res.Status > 299)
            {
                res.Sucesso = false;
            }

            res.Mensagens.Append(response.Content);

            return res;
        }
    }
}

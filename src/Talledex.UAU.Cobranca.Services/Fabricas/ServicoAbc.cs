/*
 * Registers Pix charges with a due date against a bank Pix API, queries them by TxId, by period or
 * for their QR code, and reads, sets or removes the webhook URL of a Pix key. Each request
 * resolves its endpoint by name from the PadraoCobranca API list and carries a bearer token
 * obtained by Autenticar. Autenticar reads the static InfoAutenticacao members, so its credentials
 * are shared by every instance. Query and webhook methods need ConfigurarDadosConsulta first,
 * which fills _padraoCobranca, _dtoConsulta and _consulta. Registrar needs ConfigurarDadosEnvio
 * first, which builds the _pixAbc payload. Certificate-bound calls load a client certificate from
 * a file path, installing it in the current user store and verifying it before use.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Net;
using System.Security.Cryptography.X509Certificates;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Cobranca.Services.Configuracoes;
using Talledex.UAU.Cobranca.Services.Configuracoes.Abc;
using Talledex.UAU.Cobranca.Services.Dados;
using Talledex.UAU.Cobranca.Services.Dominios;
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobranca.Services.Modelos.PIX;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.Abc;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.Abc.ObjetoDeValor;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.ObjetoDeValor;
using Talledex.UAU.Cobranca.Services.Modelos.StatusCode;
using Talledex.UAU.Cobranca.Services.Servicos;
using Talledex.UAU.Cobranca.Services.Servicos.Abc;
using Talledex.UAU.Cobranca.Services.Servicos.Itau;
using Talledex.UAU.Cobranca.Services.Tools;
using Talledex.UAU.Cobrancas.Services.Data;
using Talledex.UAU.Cobrancas.Services.Dominios;
using Newtonsoft.Json;
using RestSharp;
using RestSharp.Serializers;
using Dradevio.Utils;
using Talledex.UAU.Seguranca.Impersonate;

namespace Talledex.UAU.Cobranca.Services.Fabricas
{
    public partial class ServicoAbc : IServiceFactory
    {
        /// <summary>
        /// Registration payload built by ConfigurarDadosEnvio; Registrar, UrlRegistrarCobvTxtId and
        /// ConsultarRegistroQrCode read its TxId and url.
        /// </summary>
        private AbcPix _pixAbc;
        /// <summary>
        /// Input of ConfigurarDadosEnvio, kept so Registrar can copy GrupoParcela and map the DTO
        /// into the persisted transaction.
        /// </summary>
        private IDTOPixGenerico _dtoPix;
        /// <summary>
        /// Query filter built by ConfigurarDadosConsulta; its TxId also fills the {txid}
        /// placeholder in EnviarRequisicao.
        /// </summary>
        private PixConsulta _consulta;
        /// <summary>
        /// Raw query input, kept for the webhook key, the UTC period bounds and
        /// LocalOrigemProcessamento.
        /// </summary>
        private IDTOConsulta _dtoConsulta;
        /// <summary>
        /// Charge settings for the configured company and billing standard: the API list
        /// (ApisCobranca) and parameters such as Ambiente_Ppc, Chave_Ppc and DiasExpiracaoPix_Ppc.
        /// </summary>
        private PadraoCobranca _padraoCobranca;
        /// <summary>
        /// Transaction that Registrar fills and persists, or that ConsultarPixTxID reloads from the
        /// repository and reprocesses.
        /// </summary>
        private TransacaoPix _transacao;
        private List<TransacaoPix> _transacoesPix;
        private TransacaoPixRepository _repository;
        private CertificadoAutenticacaoRepository _parametroCob;
        private ServicosWebservice _requestHttp;
        /// <summary>
        /// Last HTTP result, overwritten by every request, so it only describes the most recent
        /// call.
        /// </summary>
        private ResultadoServicosWeb _resultadoWeb;

        /// <summary>
        /// Passed as the bank argument to every PadraoCobranca built here.
        /// </summary>
        private int _codigoBanco;

        public ServicoAbc()
        {
            _codigoBanco = 246;
            _repository = new TransacaoPixRepository();
            _transacao = new TransacaoPix();
            _requestHttp = new ServicosWebservice();
            _consulta = new PixConsulta();
            _transacoesPix = new List<TransacaoPix>();
            _parametroCob = new CertificadoAutenticacaoRepository();
        }

        /// <summary>
        /// Authentication data must be loaded before _padraoCobranca is needed, so the helper runs
        /// first. It also replaces _padraoCobranca, so a later call switches company or standard.
        /// Dates are formatted by FormatarDataParaString for the query body.
        /// </summary>
        public void ConfigurarDadosConsulta(IDTOConsulta consulta)
        {
            ConfigurarDadosAutenticacaoConsultaPix(consulta);
            _dtoConsulta = consulta;
            _consulta = new PixConsulta();
            _consulta.TxId = consulta.TxId;
            _consulta.Inicio = consulta.Inicio.FormatarDataParaString();
            _consulta.Fim = consulta.Termino.FormatarDataParaString();
            _consulta.Status = consulta.Status;
        }

        /// <summary>
        /// Copies URL, client id, secret, certificate path and password into the shared
        /// InfoAutenticacao. If any of them is empty, Autenticado is set to false. When all five
        /// are present the flag is left as it was, and only Autenticar sets it to true. With no
        /// Parametro, nothing is changed and the previous values stay.
        /// </summary>
        private void ConfigurarDadosAutenticacaoConsultaPix(IDTOConsulta consulta)
        {
            _padraoCobranca = new PadraoCobranca(consulta.CodigoEmpresa, _codigoBanco, consulta.CodigoPadraoCobranca);

            if (_padraoCobranca.Parametro != null)
            {
                InfoAutenticacao.UrlAutenticacao = UrlAutenticacao();
                InfoAutenticacao.ClientId = _padraoCobranca.Parametro.YourClientId_Ppc;
                InfoAutenticacao.ClientSecret = _padraoCobranca.Parametro.YourClientSecret_Ppc;
                InfoAutenticacao.PastaCertificadoA1 = _padraoCobranca.CarregarCertificadoDigitalA1ConfigEmpresas();
                InfoAutenticacao.SenhaCertificadoA1 = _padraoCobranca.CarregarSenhaCertificadoDigitalA1ConfigEmpresas();

                if (string.IsNullOrEmpty(InfoAutenticacao.UrlAutenticacao) ||
                string.IsNullOrEmpty(InfoAutenticacao.ClientId) ||
                string.IsNullOrEmpty(InfoAutenticacao.ClientSecret) ||
                string.IsNullOrEmpty(InfoAutenticacao.PastaCertificadoA1) ||
                string.IsNullOrEmpty(InfoAutenticacao.SenhaCertificadoA1))
                {
                    InfoAutenticacao.Autenticado = false;
                }
            }
        }

        /// <summary>
        /// Finds the token endpoint named POST_OAUTH_TOKEN whose Ambiente_Pac equals the configured
        /// Ambiente_Ppc. An empty API list yields an empty string. A non-empty list that lacks such
        /// an entry makes FirstOrDefault return null, and reading UrlAPI_Pac then throws
        /// NullReferenceException.
        /// </summary>
        private string UrlAutenticacao()
        {
            var urlAutentificacao = string.Empty;

            if (_padraoCobranca.ApisCobranca.Count > 0)
            {
                urlAutentificacao = _padraoCobranca.ApisCobranca.Where(x => x.NomeRequisicao_Pac == "POST_OAUTH_TOKEN" && x.Ambiente_Pac == _padraoCobranca.Parametro.Ambiente_Ppc).FirstOrDefault().UrlAPI_Pac;
            }

            return urlAutentificacao;
        }

        /// <summary>
        /// Runs three steps in order: TxId check, token, then a GET to the GET_COBV_QRCODE
        /// endpoint. A failure at either early step returns at once; the authentication failure is
        /// tagged with the TxId. On success the body is parsed into RespostaAbcQRCode and mapped
        /// onto the result.
        /// </summary>
        public IResultado ConsultarPixQRCode()
        {
            IResultado result = ValidaParametrosConsultaTxID();

            if (!result.Sucesso)
            {
                return result;
            }

            IResultado resultAutenticacao = Autenticar();
            if (!resultAutenticacao.Sucesso)
            {
                resultAutenticacao.TxId = _consulta.TxId;

                return resultAutenticacao;
            }

            var requestQrCode = this.AdicionarHeader(Method.GET);

            requestQrCode.JsonSerializer = Tools.NewtonsoftJsonSerializer.Default;
            // Adds an empty JSON request body alongside the header.
            requestQrCode.AddParameter("application/json", "", ParameterType.RequestBody);

            // Matched by name only, without the environment filter used for the token and webhook
            // endpoints, so the first GET_COBV_QRCODE entry in the list wins.
            var tmpUrlRegistroCob = _padraoCobranca.ApisCobranca.Where(x => x.NomeRequisicao_Pac == "GET_COBV_QRCODE").FirstOrDefault().UrlAPI_Pac;
            // The placeholder is filled with the TxId, as in the registration QR code request.
            tmpUrlRegistroCob = tmpUrlRegistroCob.Replace("{txid}", _consulta.TxId);

            _resultadoWeb = EnviarRequisicao(requestQrCode, tmpUrlRegistroCob, _padraoCobranca.Parametro.Ambiente_Ppc);

            var retorno = new Cobrancas.Services.Modelos.Resultado();
            retorno.TxId = _consulta.TxId;
            // The mapper decides Sucesso from the web result and, on success, leaves the raw
            // response body in Mensagens, which is why the next step deserializes Mensagens.
            ResultadoPixServicoWeb.MapResultadoServicoWebParaResultado(retorno, _resultadoWeb, "ABC");

            if (retorno.Sucesso)
            {
                RespostaAbcQRCode resultQrCode = JsonConvert.DeserializeObject<RespostaAbcQRCode>(retorno.Mensagens.ToString());
                ResultadoPixServicoWeb.MapRespostaAbcQRCodeParaResultado(retorno, resultQrCode);
            }

            return retorno;
        }

        /// <summary>
        /// Returns a list rather than a single result. A failed check, token or HTTP call gives a
        /// one-item list holding that failure. Otherwise there is one item per charge returned by
        /// the bank, and an empty cobs array yields an empty list.
        /// </summary>
        public IEnumerable<IResultado> ConsultarPixPeriodo() 
        {
            var retorno = new List<IResultado>();
            IResultado result = ValidaParametrosConsultaPixPorPeriodo();

            if (!result.Sucesso)
            {
                retorno.Add(result);
                return retorno;
            }

            IResultado resultAutenticacao = Autenticar();
            if (!resultAutenticacao.Sucesso)
            {
                retorno.Add(resultAutenticacao);
                return retorno;
            }

            var requestConsultaTransacoes = new RestRequest();
            requestConsultaTransacoes = AdicionarHeader(Method.GET);
            // The filter is also serialized as the JSON body, while the period and status travel
            // in the query string built below.
            requestConsultaTransacoes.AddJsonBody(_consulta);

            requestConsultaTransacoes.JsonSerializer = Tools.NewtonsoftJsonSerializer.Default;
            requestConsultaTransacoes.AddParameter("application/json", "", ParameterType.RequestBody);

            string urlAutenticacao = _padraoCobranca.ApisCobranca.Where(x => x.NomeRequisicao_Pac == "GET_COB").FirstOrDefault().UrlAPI_Pac;
            // Bounds come from _dtoConsulta converted by UtcDateToString, not from the locally
            // formatted _consulta.Inicio and Fim. An empty status still appends "&status=" with no
            // value.
            urlAutenticacao += "?inicio=" + _dtoConsulta.Inicio.UtcDateToString() + "&fim=" + _dtoConsulta.Termino.UtcDateToString();

            urlAutenticacao += "&status=" + _consulta.Status;

            _resultadoWeb = EnviarRequisicao(requestConsultaTransacoes, urlAutenticacao, _padraoCobranca.Parametro.Ambiente_Ppc);

            var retornoConsulta = new Cobrancas.Services.Modelos.Resultado();
            ResultadoPixServicoWeb.MapResultadoServicoWebParaResultado(retornoConsulta, _resultadoWeb, "ABC");

            if (retornoConsulta.Sucesso)
            {
                RespostaAbcPeriodo resultAbc = JsonConvert.DeserializeObject<RespostaAbcPeriodo>(retornoConsulta.Mensagens.ToString());

                // Each charge is matched to a stored transaction by txid. A match is updated from
                // the bank data and passed to Processar. An unmatched txid produces a failed item
                // naming it, so the other charges are still processed.
                foreach (RespostaAbcTxID resultadoAbc in resultAbc.cobs)
                {
                    var transacao = new TransacaoPix();
                    transacao = _repository.ObterPorId(resultadoAbc.txid);

                    var retornoPix = new Cobrancas.Services.Modelos.Resultado();

                    if (transacao != null)
                    {
                        TransacaoPixAbcConfiguration.MapRespostaAbcParaTransacaoPixConsultaPix(transacao, resultadoAbc, _dtoConsulta.LocalOrigemProcessamento);
                        IResultado resultadoProcessamento  = _repository.Processar(transacao);

                        if (resultadoProcessamento.Sucesso)
                        {
                            // The status reported to the caller is the one produced by Processar,
                            // while StatusRetBanco keeps the bank's own status text.
                            retornoPix.Sucesso = resultadoProcessamento.Sucesso;
                            retornoPix.TxId = resultadoAbc.txid;
                            retornoPix.Status = resultadoProcessamento.Status;
                            retornoPix.StatusRetBanco = resultadoAbc.status;
                        } else
                         {
                            retornoPix.Sucesso = resultadoProcessamento.Sucesso;
                            retornoPix.Mensagens.AppendLine(resultadoProcessamento.Mensagens.ToString());
                            retornoPix.NotificacaoDeErros.AppendLine(resultadoProcessamento.Mensagens.ToString());
                        } 
                    } else
                    {
                        retornoPix.Sucesso = false;
                        retornoPix.TxId = resultadoAbc.txid;
                        retornoPix.Mensagens.AppendLine("TXID " + resultadoAbc.txid + " não localizado.");
                        retornoPix.NotificacaoDeErros.AppendLine("TXID "+ resultadoAbc.txid +" não localizado.");
                    }

                    retorno.Add(retornoPix);
                }
            }
            else
            {
                retorno.Add(retornoConsulta);
            }

            return retorno;
        }

        /// <summary>
        /// Needs _dtoConsulta.chave, as set through ConfigurarDadosConsulta. The GET targets
        /// GET_WEBHOOK_CHAVE for the current environment, with {chave} replaced by the key.
        /// </summary>
        public IResultado ConsultarWebHook()
        {
            IResultado result = ValidaParametrosConsultaURLWebHook();
            if (!result.Sucesso)
            {
                return result;
            }

            IResultado resultAutenticacao = Autenticar();
            if (!resultAutenticacao.Sucesso)
            {
                return resultAutenticacao;
            }

            var requisicao = AdicionarHeader(Method.GET);

            requisicao.JsonSerializer = Tools.NewtonsoftJsonSerializer.Default;

            string urlAutenticacao = _padraoCobranca.ApisCobranca.Where(x => x.NomeRequisicao_Pac == "GET_WEBHOOK_CHAVE" && x.Ambiente_Pac == _padraoCobranca.Parametro.Ambiente_Ppc).FirstOrDefault().UrlAPI_Pac;

            _resultadoWeb = EnviarRequisicao(requisicao, urlAutenticacao.Replace("{chave}", _dtoConsulta.chave), _padraoCobranca.Parametro.Ambiente_Ppc);

            var result2 = TratarRetornoRequisicao(_resultadoWeb);

            // The body is deserialized whatever the HTTP status. Mensagens is then reduced to just
            // the webhookUrl field, so callers receive the URL text and not the JSON.
            RespostaUrlWebHook resultConsulta = JsonConvert.DeserializeObject<RespostaUrlWebHook>(result2.Mensagens.ToString());
            result2.Mensagens.Clear();
            result2.Mensagens.AppendLine(resultConsulta.webhookUrl);

            return result2;
        }

        /// <summary>
        /// The key to remove is the argument, while validation checks _dtoConsulta.chave. Both must
        /// therefore be available: the argument for the URL and the configured query for the check.
        /// </summary>
        public IResultado RemoverWebHook(string parametro)
        {
            IResultado result = ValidaParametrosConsultaURLWebHook();
            if (!result.Sucesso)
            {
                return result;
            }

            IResultado resultAutenticacao = Autenticar();
            if (!resultAutenticacao.Sucesso)
            {
                return resultAutenticacao;
            }

            var requisicao = AdicionarHeader(Method.DELETE);

            requisicao.JsonSerializer = Tools.NewtonsoftJsonSerializer.Default;

            // Adds an explicit empty JSON body parameter and marks the request as JSON with
            // multipart form data forced.
            var teste = new Parameter("application/json", "", "application/json", ParameterType.RequestBody, true);
            requisicao.Parameters.Add(teste);
            
            requisicao.RequestFormat = DataFormat.Json;
            requisicao.AlwaysMultipartFormData = true;

            string urlAutenticacao = _padraoCobranca.ApisCobranca.Where(x => x.NomeRequisicao_Pac == "DELETE_WEBHOOK" && x.Ambiente_Pac == _padraoCobranca.Parametro.Ambiente_Ppc).FirstOrDefault().UrlAPI_Pac.Replace("{chave}", parametro);

            _resultadoWeb = EnviarRequisicao(requisicao, urlAutenticacao, _padraoCobranca.Parametro.Ambiente_Ppc);

            return TratarRetornoRequisicao(_resultadoWeb);
        }

        /// <summary>
        /// Builds a WebHook body with the key, a creation timestamp and the target URL, then sends
        /// it as PUT to PUT_PIX_WEBHOOK_CHAVE with {chave} replaced by the key.
        /// </summary>
        public IResultado RegistrarWebHook(string parametro, string urlWebHook)
        {
            IResultado result = ValidaParametrosConsultaURLWebHook();
            if (!result.Sucesso)
            {
                return result;
            }

            IResultado resultAutenticacao = Autenticar();
            if (!resultAutenticacao.Sucesso)
            {
                return resultAutenticacao;
            }

            var registroWebHook = new WebHook();

            registroWebHook.chave = parametro;
            // Local time with milliseconds and the UTC offset, formatted with invariant culture so
            // the separators don't depend on the server locale.
            registroWebHook.criacao = DateTime.Now.ToString("yyyy-MM-dd'T'HH:mm:ss.fffzzz", DateTimeFormatInfo.InvariantInfo);
            registroWebHook.webhookUrl = urlWebHook;

            var requisicao = AdicionarHeader(Method.PUT);

            requisicao.JsonSerializer = Tools.NewtonsoftJsonSerializer.Default;

            requisicao.AddJsonBody(registroWebHook);
            string urlAutenticacao = _padraoCobranca.ApisCobranca.Where(x => x.NomeRequisicao_Pac == "PUT_PIX_WEBHOOK_CHAVE" && x.Ambiente_Pac == _padraoCobranca.Parametro.Ambiente_Ppc).FirstOrDefault().UrlAPI_Pac.Replace("{chave}", parametro);

            _resultadoWeb = EnviarRequisicao(requisicao, urlAutenticacao, _padraoCobranca.Parametro.Ambiente_Ppc);

            var resultBanco = TratarRetornoRequisicao(_resultadoWeb);
            RespostaUrlWebHook resultConsulta = JsonConvert.DeserializeObject<RespostaUrlWebHook>(resultBanco.Mensagens.ToString());

            // If the bank answers with a field list containing webhookUrl, only that field's
            // message is kept in Mensagens. Any other response keeps the raw body.
            if (resultConsulta != null && resultConsulta.campos != null && resultConsulta.campos.Any(campo => campo.campo == "webhookUrl"))
            {
                resultBanco.Mensagens.Clear();
                resultBanco.Mensagens.AppendLine(resultConsulta.campos.Where(campo => campo.campo == "webhookUrl").FirstOrDefault().mensagem);
            } 
            

            return resultBanco;
        }

        /// <summary>
        /// Unlike the QR code query, this also checks the stored credentials before asking for a
        /// token. The GET always goes through _requestHttp with the client certificate, whatever
        /// the environment flag.
        /// </summary>
        public IResultado ConsultarPixTxID() 
        {
            IResultado result = ValidaParametrosConsultaTxID();

            if (!result.Sucesso)
            {
                return result;
            }

            IResultado resultAutenticacao = ValidarParametrosAutenticacao();

            if (!resultAutenticacao.Sucesso)
            {
                resultAutenticacao.TxId = _consulta.TxId;
                return resultAutenticacao;
            }

            resultAutenticacao = Autenticar();

            if (!resultAutenticacao.Sucesso)
            {
                resultAutenticacao.TxId = _consulta.TxId;
                return resultAutenticacao;
            }
            
            var requestConsultaPix = new RestRequest();
            requestConsultaPix = this.AdicionarHeader(Method.GET);

            requestConsultaPix.JsonSerializer = Tools.NewtonsoftJsonSerializer.Default;

            // Asks for revision 0 of the charge.
            requestConsultaPix.AddParameter("revisao", 0);

            _resultadoWeb = _requestHttp.EnviarJson(requestConsultaPix, UrlConsultarPixTxID().Replace("{txid}", _consulta.TxId), ObterCertificado());

            var retorno = new Cobrancas.Services.Modelos.Resultado();
            retorno.TxId = _consulta.TxId;

            ResultadoPixServicoWeb.MapResultadoServicoWebParaResultado(retorno, _resultadoWeb, "ABC");

            if (retorno.Sucesso)
            {
                RespostaAbcTxID resultPix = JsonConvert.DeserializeObject<RespostaAbcTxID>(retorno.Mensagens.ToString());

                // The lookup uses the txid echoed by the bank, not the requested one. A charge
                // with no stored transaction ends as a failure naming that txid.
                _transacao = _repository.ObterPorId(resultPix.txid);

                if (_transacao == null)
                {
                    retorno.Sucesso = false;
                    retorno.Mensagens.AppendLine("TXID " + resultPix.txid + " não localizado.");
                    retorno.NotificacaoDeErros.AppendLine("TXID " + resultPix.txid + " não localizado.");
                    return retorno;
                }

                // Keeps the raw bank JSON on the transaction before mapping, so Processar stores
                // the full payment response.
                _transacao.JsonRetornoPagamento_Ptc = _resultadoWeb.Texto;

                TransacaoPixAbcConfiguration.MapRespostaAbcParaTransacaoPixConsultaPix(_transacao, resultPix, _dtoConsulta.LocalOrigemProcessamento);
                IResultado processamento = _repository.Processar(_transacao);

                retorno.StatusRetBanco = resultPix.status;

                // Only a processing failure changes the outcome. On success the mapped result is
                // returned with the bank status in StatusRetBanco.
                if (!processamento.Sucesso)
                {
                    retorno.Sucesso = processamento.Sucesso;
                    retorno.Mensagens.AppendLine(processamento.Mensagens.ToString());
                    retorno.NotificacaoDeErros.AppendLine(processamento.Mensagens.ToString());
                }

                return retorno;
            }

            return retorno;
        }

        /// <summary>
        /// Returns an empty string when no APIs are configured. The caller's Replace on an empty
        /// string leaves it empty, and that URL is then sent as is.
        /// </summary>
        private string UrlConsultarPixTxID()
        {
            var urlRequisicao =
                _padraoCobranca.ApisCobranca.Count > 0
                    ? _padraoCobranca.ApisCobranca.Where(x => x.NomeRequisicao_Pac == "GET_COBV_TXID").FirstOrDefault().UrlAPI_Pac
                    : string.Empty;

            return urlRequisicao;
        }

        /// <summary>
        /// Two independent checks, so both sets of errors can accumulate in one result. Missing
        /// client id, secret or token URL is one failure, and a missing certificate password is the
        /// other. NotificacaoDeErros is copied into Mensagens before the URL line is added, so the
        /// URL appears only in the notification text.
        /// </summary>
        private IResultado ValidarParametrosAutenticacao()
        {
            var retorno = new Cobrancas.Services.Modelos.Resultado();
            retorno.Sucesso = true;

            if (string.IsNullOrEmpty(InfoAutenticacao.ClientId) ||
            string.IsNullOrEmpty(InfoAutenticacao.ClientSecret) ||
            string.IsNullOrEmpty(InfoAutenticacao.UrlAutenticacao))
            {
                retorno.Sucesso = false;
                retorno.NotificacaoDeErros.AppendLine("Não foi possível realizar a autenticação do serviço bancário, verifique os parametros de autenticação configurados no padrão de cobrança");
                retorno.Mensagens.AppendLine(retorno.NotificacaoDeErros.ToString());
                retorno.NotificacaoDeErros.AppendLine("Url: " + InfoAutenticacao.UrlAutenticacao);
            }

            if (string.IsNullOrEmpty(InfoAutenticacao.SenhaCertificadoA1))
            {
                retorno.Sucesso = false;
                retorno.NotificacaoDeErros.AppendLine(MensagemAlertaCertificadoDigital());                
                retorno.Mensagens.AppendLine("Erro ao descriptografar senha do certificado A1 configurado na empresa.");
                retorno.Mensagens.AppendLine("Por favor, informar a senha correta do certificado");
                retorno.Mensagens.AppendLine(retorno.NotificacaoDeErros.ToString());
                retorno.NotificacaoDeErros.AppendLine("Url: " + InfoAutenticacao.UrlAutenticacao);
            }

            return retorno;
        }

        /// <summary>
        /// Used on the registration path. Any exception here, including the one raised for a failed
        /// SetarDadosAutenticacao, is replaced by the certificate alert, so callers only ever see
        /// that alert text.
        /// </summary>
        private void ConfigurarDadosAutenticacao()
        {
            try
            {
                _padraoCobranca = new PadraoCobranca(_dtoPix.CodigoEmpresa, _codigoBanco, _dtoPix.CodigoPadraoCobranca);
                IResultado resultadoDados = SetarDadosAutenticacao();
                if (!resultadoDados.Sucesso)
                {
                    throw new Exception(resultadoDados.Mensagens.ToString());
                }
            }
            catch (Exception)
            {
                throw new Exception(MensagemAlertaCertificadoDigital());
            }
        }

        /// <summary>
        /// Same copy of credentials into InfoAutenticacao as on the query path, without the
        /// empty-value check. A null Parametro leaves everything unchanged and still reports
        /// success. A thrown exception, for example while loading the certificate password, becomes
        /// a failed result whose messages list the likely causes.
        /// </summary>
        private IResultado SetarDadosAutenticacao()
        {
            var retorno = new Cobrancas.Services.Modelos.Resultado();
            try
            {
                if (_padraoCobranca.Parametro != null)
                {
                    InfoAutenticacao.UrlAutenticacao = UrlAutenticacao();
                    InfoAutenticacao.ClientId = _padraoCobranca.Parametro.YourClientId_Ppc;
                    InfoAutenticacao.ClientSecret = _padraoCobranca.Parametro.YourClientSecret_Ppc;
                    InfoAutenticacao.PastaCertificadoA1 = _padraoCobranca.CarregarCertificadoDigitalA1ConfigEmpresas();
                    InfoAutenticacao.SenhaCertificadoA1 = _padraoCobranca.CarregarSenhaCertificadoDigitalA1ConfigEmpresas();
                }

                retorno.Sucesso = true;

                return retorno;
            }
            catch (Exception e)
            {
                retorno.Mensagens.AppendLine("Não foi possível realizar autenticação.");
                retorno.Mensagens.AppendLine("Possíveis problemas:");  
                retorno.Mensagens.AppendLine(MensagemAlertaCertificadoDigital());                
                retorno.Mensagens.AppendLine("Por favor, verificar os dados de autentição ClientId e ClientSecret definidos para o padrão de cobrança.");
                retorno.Mensagens.AppendLine(e.Message);
                retorno.Sucesso = false;

                return retorno;
            }
        }

        /// <summary>
        /// Wraps a raw web result: Codigo is the numeric HTTP status, for example 404 for NotFound,
        /// Mensagens holds the body and Sucesso mirrors IsSuccessful.
        /// </summary>
        private IResultado TratarRetornoRequisicao(ResultadoServicosWeb result)
        {
            var retorno = new Cobrancas.Services.Modelos.Resultado()
            {
                Codigo = Convert.ToInt32(result.StatusCode)
            };

            retorno.Mensagens.Append(result.Texto);
            retorno.Sucesso = result.IsSuccessful;

            return retorno;
        }

        /// <summary>
        /// Errors from this and the other validators go only to NotificacaoDeErros; Mensagens stays
        /// empty.
        /// </summary>
        private IResultado ValidaParametrosConsultaTxID()
        {
            var retorno = new Cobrancas.Services.Modelos.Resultado()
            {
                Sucesso = true
            };

            if (string.IsNullOrEmpty(_consulta.TxId))
            {
                retorno.Sucesso = false;
                retorno.NotificacaoDeErros.AppendLine("Parâmetros inválidos: TXID não encontrado.");
            }

            return retorno;
        }

        private IResultado ValidaParametrosConsultaURLWebHook()
        {
            var retorno = new Cobrancas.Services.Modelos.Resultado()
            {
                Sucesso = true
            };

            if (string.IsNullOrEmpty(_dtoConsulta.chave))
            {
                retorno.Sucesso = false;
                retorno.NotificacaoDeErros.AppendLine("Parâmetros inválidos: Chave pix não encontrada.");
            }

            return retorno;
        }

        /// <summary>
        /// DateTime.MinValue is the default of an unset DateTime, so a missing start or end date
        /// counts as invalid. No check is made on order, so a start date after the end date still
        /// passes.
        /// </summary>
        private IResultado ValidaParametrosConsultaPixPorPeriodo()
        {
            var retorno = new Cobrancas.Services.Modelos.Resultado()
            {
                Sucesso = true
            };

            if (_dtoConsulta.Inicio == DateTime.MinValue || _dtoConsulta.Termino == DateTime.MinValue)
            {
                retorno.Sucesso = false;
                retorno.NotificacaoDeErros.AppendLine("Parâmetros inválidos: Período informado incorreto.");
            }

            return retorno;
        }

        /// <summary>
        /// The token is read from the shared InfoAutenticacao, so Autenticar must have succeeded
        /// before any request is built. Otherwise the header carries whatever token is stored, or
        /// "Bearer " followed by nothing.
        /// </summary>
        private RestRequest AdicionarHeader(Method metodo)
        {
            var request = new RestRequest(metodo);
            request.AddHeader("Content-Type", "application/json");
            request.AddHeader("Authorization", "Bearer " + InfoAutenticacao.AccessToken);

            return request;
        }

        /// <summary>
        /// A true environment flag sends the request with the client certificate, and false sends
        /// it without. In both cases {txid} in the URL is replaced by the TxId of the current
        /// query.
        /// </summary>
        private ResultadoServicosWeb EnviarRequisicao(RestRequest requisicao, string url, bool ambiente)
        {
            ServicosWebservice servicoWeb = new ServicosWebservice();

            if (ambiente)
            {
                return servicoWeb.EnviarJson(requisicao, url.Replace("{txid}", _consulta.TxId), ObterCertificado());
            }
            else
            {
                return servicoWeb.EnviarJson(requisicao, url.Replace("{txid}", _consulta.TxId));
            }
        }

        /// <summary>
        /// Requests a new token on every call; the stored expiry is written but not consulted here.
        /// For example, expires_in of 300 sets DataHoraAutenticacao five minutes after now. Any
        /// failure is returned as an unsuccessful result instead of being thrown.
        /// </summary>
        public IResultado Autenticar()
        {
            var retorno = new Cobrancas.Services.Modelos.Resultado { Sucesso = true };

            try
            {
                var autenticarToken = OberTokenAbc(InfoAutenticacao.UrlAutenticacao, InfoAutenticacao.ClientId, InfoAutenticacao.ClientSecret);

                InfoAutenticacao.DataHoraAutenticacao = DateTime.Now.AddSeconds(autenticarToken.expires_in);
                InfoAutenticacao.AccessToken = autenticarToken.access_token;
                InfoAutenticacao.Autenticado = true;
            }
            catch (Exception e)
            {
                retorno.Sucesso = false;
                retorno.NotificacaoDeErros.Append("Url: " + InfoAutenticacao.UrlAutenticacao);
                retorno.NotificacaoDeErros.AppendLine("Erro: " + e.Message);
                retorno.Mensagens.AppendLine(e.Message);
            }

            return retorno;
        }

        /// <summary>
        /// Client-credentials grant sent as form fields with the fixed scope list.
        /// </summary>
        private Autenticacao OberTokenAbc(string UrlAutenticacao, string ClientId, string ClientSecret)
        {
            // These ServicePointManager settings are process-wide and affect every later
            // connection made through it, not only this call.
            ServicePointManager.Expect100Continue = true;
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;

            try
            {
                var client = new RestClient(UrlAutenticacao);
                // -1 removes the client timeout, so the call waits until the server answers or the
                // connection fails.
                client.Timeout = -1;

                var request = new RestRequest(Method.POST);
                request.AddHeader("Content-Type", "application/x-www-form-urlencoded");
                request.AddParameter("grant_type", "client_credentials");
                request.AddParameter("client_id", ClientId);
                request.AddParameter("client_secret", ClientSecret);
                request.AddParameter("scope", RetornaScope());

                // An error status is thrown with the body as detail; otherwise only the response
                // body is deserialized.
                var response = client.Execute(request);
                // Any status of 300 or more counts as failure, so redirects are treated as errors
                // too.
                if ((int)response.StatusCode > 299)
                {
                    throw new Exception(response.Content);
                }

                return JsonConvert.DeserializeObject<Autenticacao>(response.Content);
            }
            catch (Exception exception)
            {
                // Every failure, including the error-status exception above, is rewrapped here, so
                // the bank's error body reaches the caller only after "Detalhe:".
                throw new Exception("Ocorreu uma falha de conexão durante a solicitação do token." +
                    "Por favor, tente novamente em alguns segundos\r\nDetalhe: " + exception.Message);
            }
        }

        /// <summary>
        /// Space-separated OAuth scopes sent with each token request.
        /// </summary>
        private string RetornaScope()
        {
            return "cob.write cob.read cobv.write cobv.read lotecobv.write lotecobv.read pix.write pix.read " +
            "webhook.read webhook.write payloadlocation.write payloadlocation.read " +
            "abc.pix-recebimento-qrcode.write";
        }

        /// <summary>
        /// Needs _padraoCobranca to be set already, because the token URL is taken from its API
        /// list by name alone. Sucesso is false for a status above 299, and the raw body is
        /// returned either way. The request credentials come from MokAutenticacao and it sends no
        /// scope.
        /// </summary>
        public IResultado ObterAccessToken(short empresa, int padraoCobranca)
        {
            var retorno = new Cobrancas.Services.Modelos.Resultado();

            var client = new RestClient(_padraoCobranca.ApisCobranca.Where(w => w.NomeRequisicao_Pac == "POST_OAUTH_TOKEN")
                .FirstOrDefault().UrlAPI_Pac);

            var request = new RestRequest(Method.POST);

            request.AddHeader("Content-Type", "application/x-www-form-urlencoded");
            request.AddParameter("grant_type", "client_credentials");
            request.AddParameter("client_id", MokAutenticacao.MokClientId());
            request.AddParameter("client_secret", MokAutenticacao.MokClientSecret());

            var response = client.Execute(request);

            retorno.Status = (int)response.StatusCode;
            retorno.Sucesso = true;

            if (retorno.Status > 299)
            {
                retorno.Sucesso = false;
            }

            retorno.Mensagens.Append(response.Content);

            return retorno;
        }

        /// <summary>
        /// Takes the PUT_COBV_CRIAR endpoint and fills {txid} from the new _pixAbc. That is why
        /// ConfigurarDadosEnvio calls it only after creating the payload.
        /// </summary>
        private string UrlRegistrarCobvTxtId()
        {
            var urlRequisicao =
                   _padraoCobranca.ApisCobranca.Count > 0
                       ? _padraoCobranca.ApisCobranca
                       .Where(x => x.NomeRequisicao_Pac == "PUT_COBV_CRIAR")
                       .FirstOrDefault().UrlAPI_Pac
                       .Replace("{txid}", _pixAbc.TxId)
                       : string.Empty;

            return urlRequisicao;
        }

        /// <summary>
        /// Picks the company number from Parametro, then from ParametroCobranca, and falls back to
        /// a message without one. The configured certificate path is always appended, even when
        /// empty.
        /// </summary>
        private string MensagemAlertaCertificadoDigital()
        {
            if (_padraoCobranca.Parametro != null)
            {
                return string.Format("Não foi encontrado um certificado digital válido para a geração da cobrança Pix para a empresa {0}. " +
                    "Por favor, verifique o cadastro do certificado no Cadastro da Empresa > Configurações Gerais > aba Integração.\r\n" +
                    "Certificado: {1}", _padraoCobranca.Parametro.Empresa_Ppc, InfoAutenticacao.PastaCertificadoA1);
            }
            else if (_padraoCobranca.ParametroCobranca != null)
            {
                return string.Format("Não foi encontrado um certificado digital válido para a geração da cobrança Pix para a empresa {0}. " +
                    "Por favor, verifique o cadastro do certificado no Cadastro da Empresa > Configurações Gerais > aba Integração.\r\n" +
                    "Certificado: {1}", _padraoCobranca.ParametroCobranca.Empresa_pcb, InfoAutenticacao.PastaCertificadoA1);
            }

            return "Não foi encontrado um certificado digital válido para a geração da cobrança Pix. " +
            "Por favor, verifique o cadastro do certificado no Cadastro da Empresa > Configurações Gerais > aba Integração.\r\n" +
            "Certificado: " + InfoAutenticacao.PastaCertificadoA1;
        }

        /// <summary>
        /// Loads credentials first, so a configuration problem throws the certificate alert before
        /// any payload is built. _padraoCobranca.Parametro must be non-null here, since its expiry
        /// days and key are read directly below.
        /// </summary>
        public void ConfigurarDadosEnvio(IDTOPixGenerico dados)
        {
            _dtoPix = dados;

            ConfigurarDadosAutenticacao();

            _pixAbc = new AbcPix();

            // An 11-character document is sent as CPF; any other length, such as a 14-digit CNPJ,
            // goes into cnpj.
            if (dados.Devedor.CpfCnpj.Length == 11)
            {
                _pixAbc.devedor.cpf = dados.Devedor.CpfCnpj;
            } else
            {
                _pixAbc.devedor.cnpj = dados.Devedor.CpfCnpj;
            }

            if (dados.InfoCobranca.Parcelas.Count > 0)
            {
                var cod_obra = "";
                var num_venda = 0;

                // At most the first 25 parcels become PARCELA entries, each showing its net value.
                // For example, 1000 plus 20 surcharge minus 50 discount shows 970. Obra and sale
                // number end up holding those of the last parcel visited.
                foreach (var infoParcela in dados.InfoCobranca.Parcelas.Skip(0).Take(25))
                {
                    _pixAbc.infoAdicionais.Add(new InfoAdicional("PARCELA", $"{infoParcela.NumParcela} / {infoParcela.TotalGrupoParcela} do tipo {infoParcela.TipoParcela} - {infoParcela.DescTipoParcela} com vencimento em: {infoParcela.DataVencimento.ToShortDateString()}, no valor de: R$ {(infoParcela.ValorParcela + infoParcela.ValorAcrecimo - infoParcela.ValorDesconto).FormatarValorParaString()}"));

                    cod_obra = infoParcela.Obra;
                    num_venda = infoParcela.NumVenda;
                }

                List<ItensVenda> itensVenda = new List<ItensVenda>();
                // Contract type 0 reads sale items by company, obra and sale number. Any other
                // type reads proposal items, using the sale number as the proposal number.
                if (dados.TipoContrato == 0) 
                { 
                    itensVenda = _repository.ObterItensDaVenda<ItensVenda>(dados.CodigoEmpresa, cod_obra, num_venda);
                } else 
                {
                    itensVenda = _repository.ObterItensDaProposta<ItensVenda>(num_venda);
                }

                foreach (var item in itensVenda)
                {
                    _pixAbc.infoAdicionais.Add(new InfoAdicional("ITEM", item.Unidade + " - " + item.Empreendimento));
                }

                // MULTA and JUROS entries are added only when there is at least one parcel.
                _pixAbc.infoAdicionais.Add(new InfoAdicional("MULTA", _dtoPix.Valor.Multa.FormatarValorParaString()));
                _pixAbc.infoAdicionais.Add(new InfoAdicional("JUROS", _dtoPix.Valor.Juros.FormatarValorParaString()));
            }

            _pixAbc.devedor.nome = dados.Devedor.Nome;
            // The original amount sums every parcel, not only the first 25 described. For example,
            // net parcels of 970 and 500 give 1470. With no parcels the sum is 0.
            _pixAbc.valor.original = dados.InfoCobranca.Parcelas.Sum(x => x.ValorParcela + x.ValorAcrecimo - x.ValorDesconto).FormatarValorParaString();

            // Modality 1 is set for both the fine and the interest, each taking its value from
            // _dtoPix.Valor.
            _pixAbc.valor.multa.modalidade = 1;
            _pixAbc.valor.multa.valorPerc = _dtoPix.Valor.Multa.FormatarValorParaString();

            _pixAbc.valor.juros.modalidade = 1;
            _pixAbc.valor.juros.valorPerc = _dtoPix.Valor.Juros.FormatarValorParaString();

            _pixAbc.calendario.criacao = DateTime.Now.FormatarDataParaString();
            _pixAbc.calendario.dataDeVencimento = dados.Calendario.DataVencimento.FormatarDataParaString();
            // Number of days the charge stays payable after the due date, taken from the billing
            // standard.
            _pixAbc.calendario.validadeAposVencimento = _padraoCobranca.Parametro.DiasExpiracaoPix_Ppc;

            _pixAbc.solicitacaoPagador = "Cobrança relativa as parcelas descritas nas informações adicionais desta cobrança";

            _pixAbc.chave = _padraoCobranca.Parametro.Chave_Ppc;

            _pixAbc.url = UrlRegistrarCobvTxtId();

            // Caller-supplied extras are appended after the parcel and item entries, capped at 50.
            foreach (var infoAdicional in dados.InfoAdicional.Skip(0).Take(50))
            {
                _pixAbc.infoAdicionais.Add(new InfoAdicional(infoAdicional.Nome, infoAdicional.Valor));
            }
        }

        /// <summary>
        /// Checks credentials, gets a token, then PUTs the payload to the creation URL with the
        /// client certificate. If the bank accepts, it fetches the QR code and persists the
        /// transaction. Failures at the HTTP or QR step rebuild Mensagens with the bank status and
        /// original text and write an error log. Exceptions become a failed result instead of
        /// propagating.
        /// </summary>
        public IResultado Registrar()
        {
            IResultado result = new Cobrancas.Services.Modelos.Resultado();
           var logGravar = new LogEventos();
            string resultadoBanco = "";

            try
            {
                IResultado resultAutenticacao = ValidarParametrosAutenticacao();

                if (!resultAutenticacao.Sucesso)
                {
                    return resultAutenticacao;
                }
                
                // The token result object becomes the returned result, so its state carries into
                // everything added below.
                result = Autenticar();

                if (!result.Sucesso)
                {
                    return result;
                }

                RestRequest requestRegistroPix = AdicionarHeader(Method.PUT);
                requestRegistroPix.JsonSerializer = Tools.NewtonsoftJsonSerializer.Default;
                requestRegistroPix.AddJsonBody(_pixAbc);

                _resultadoWeb = _requestHttp.EnviarJson(requestRegistroPix, _pixAbc.url, ObterCertificado());

                result.GrupoParcela = this._dtoPix.GrupoParcela;
                result.TxId = _pixAbc.TxId;

                ResultadoPixServicoWeb.MapResultadoServicoWebParaResultado(result, _resultadoWeb, "ABC");

                if (result.Sucesso)
                {
                    var repostaRegistro = new RespostaAbcRegistro();

                    // The mapper can report success while the HTTP call itself was not successful.
                    // This branch treats that case as a failure and logs it under the TxId label.
                    if (_resultadoWeb.IsSuccessful)
                    {
                        repostaRegistro.RespostaRegistro = JsonConvert.DeserializeObject<RespostaAbc>(_resultadoWeb.Texto);
                    } 
                    else
                    {
                        resultadoBanco = result.Mensagens.ToString();
                        result.Mensagens.Clear();

                        result.Sucesso = false;
                        result.Mensagens.AppendLine("<b>Ocorreu uma falha no servidor Pix do Banco ABC:</b> ");
                        result.Mensagens.AppendLine(string.Format("Erro ao consultar o registro por TxId: {0} - {1}. Banco ABC.",
                           _resultadoWeb.StatusCode,
                           EnHttpCode.GetStatusCode(_resultadoWeb.StatusCode).Descricao));

                        result.Mensagens.AppendLine(" ");
                        result.Mensagens.AppendLine("Requisição feita à API de Cobranças PIX do banco: ");
                        result.Mensagens.AppendLine(resultadoBanco);
                        result.Mensagens.AppendLine(" ");

                        _repository.GravarLogErros(ResultadoPixServicoWeb.MapRespostaParaObjetoLogErros(
                            logGravar,
                            _resultadoWeb.Texto,
                            "PIX ABC por TxId",
                            "Registro PIX",
                            _padraoCobranca,
                            "ABC"));

                        return result;
                    }

                    // The QR code request uses the txid returned by the bank only for reading the
                    // answer. The URL placeholder is filled from _pixAbc.TxId inside
                    // ConsultarRegistroQrCode.
                    ResultadoServicosWeb consultarPixQrCode = ConsultarRegistroQrCode(repostaRegistro.RespostaRegistro.txid);

                    if (consultarPixQrCode.IsSuccessful)
                    {
                        repostaRegistro.RespostaQrCode = JsonConvert.DeserializeObject<RespostaAbcQRCode>(consultarPixQrCode.Texto);
                        result.imagemBase64 = repostaRegistro.RespostaQrCode.imagemBase64;
                    } else
                    {
                        resultadoBanco = result.Mensagens.ToString();
                        result.Mensagens.Clear();

                        result.Sucesso = false;
                        result.Mensagens.AppendLine("Ocorreu uma falha no servidor Pix do Banco ABC: ");
                        result.Mensagens.AppendLine(string.Format("Erro ao consultar o registro por TxId: {0} - {1}. Banco ABC.",
                           consultarPixQrCode.StatusCode,
                           EnHttpCode.GetStatusCode(consultarPixQrCode.StatusCode).Descricao));

                        result.Mensagens.AppendLine(" ");
                        result.Mensagens.AppendLine("Requisição feita à API de Cobranças PIX do banco: ");
                        result.Mensagens.AppendLine(resultadoBanco);
                        result.Mensagens.AppendLine(" ");

                        _repository.GravarLogErros(ResultadoPixServicoWeb.MapRespostaParaObjetoLogErros(
                            logGravar,
                            consultarPixQrCode.Texto,
                            "PIX ABC por QrCode",
                            "Registro PIX",
                            _padraoCobranca,
                            "ABC"));

                        return result;
                    }
           
                    // Mapping order matters: first the generic DTO, then the billing standard,
                    // then the sent payload and finally the bank response. Each later mapper can
                    // overwrite fields set by an earlier one.
                    TransacaoPixConfiguration.MapDtoGenericoParaTransacaoPix(_transacao, _dtoPix);
                    TransacaoPixConfiguration.MapPadraoCobrancaParaTransacaoPix(_transacao, _padraoCobranca);
                    TransacaoPixAbcConfiguration.MapRegistroPixAbcParaTransacaoPix(_transacao, _pixAbc);
                    TransacaoPixAbcConfiguration.MapRespotaRegistroAbcParaTransacaoPix(_transacao, repostaRegistro);

                    // A failed insert marks the result unsuccessful, but the charge already exists
                    // at the bank and the QR image stays in the result.
                    var ret = _repository.Adicionar(_transacao);
                    if (!ret.Sucesso)
                    {
                        result.Sucesso = ret.Sucesso;
                        result.Mensagens.AppendLine(ret.Mensagens.ToString());
                    }

                    return result;
                }

                // Reached when the mapper reported failure for the creation call. Its messages are
                // kept as the bank text under a connection-failure header, and the log uses the
                // registration-specific mapper.
                resultadoBanco = result.Mensagens.ToString();
                result.Mensagens.Clear();

                result.Sucesso = false;
                result.Mensagens.AppendLine("Ocorreu uma falha no servidor Pix do Banco ABC: ");
                result.Mensagens.AppendLine("Ocorreu uma falha de conexão durante a geração da cobrança Pix. Por favor, tente novamente em alguns segundos.");
                result.Mensagens.AppendLine(string.Format("Erro ao consultar o registro por TxId: {0} - {1}. Banco ABC.",
                         _resultadoWeb.StatusCode,
                         EnHttpCode.GetStatusCode(_resultadoWeb.StatusCode).Descricao));

                result.Mensagens.AppendLine(" ");
                result.Mensagens.AppendLine("Requisição feita à API de Cobranças PIX do banco: ");
                result.Mensagens.AppendLine(resultadoBanco);
                result.Mensagens.AppendLine(" ");

                _repository.GravarLogErros(TransacaoPixAbcConfiguration.MapRespostaAbcParaObjetoLogErros(
                       logGravar,
                       _resultadoWeb.Texto,
                       "PIX Abc registro",
                       "Registro PIX",
                       _padraoCobranca));

                return result;
            }
            catch (Exception e)
            {
                result.Sucesso = false;
                result.Mensagens.AppendLine(e.Message);

                return result;
            }
           
        }

        /// <summary>
        /// Fetches a charge by TxId from GET_COBV_TXID with the client certificate, always through
        /// a new ServicosWebservice.
        /// </summary>
        private ResultadoServicosWeb ConsultarRegistroTxId(string txId)
        {
            var requestQrCode = new RestRequest();
            requestQrCode = this.AdicionarHeader(Method.GET);

            requestQrCode.JsonSerializer = Tools.NewtonsoftJsonSerializer.Default;
            requestQrCode.AddParameter("application/json", "", ParameterType.RequestBody);

            var _servicosWeb = new ServicosWebservice();
            string tmpUrlRegistroCob = _padraoCobranca.ApisCobranca.Where(x => x.NomeRequisicao_Pac == "GET_COBV_TXID").FirstOrDefault().UrlAPI_Pac;

            return _servicosWeb.EnviarJson(requestQrCode, tmpUrlRegistroCob.Replace("{txid}", txId), ObterCertificado());
        }

        /// <summary>
        /// Sent as PUT with an empty JSON body to the endpoint named GET_COBV_QRCODE, always with
        /// the client certificate.
        /// </summary>
        private ResultadoServicosWeb ConsultarRegistroQrCode(string txtId)
        {
            var requestQrCode = AdicionarHeader(Method.PUT);

            requestQrCode.JsonSerializer = Tools.NewtonsoftJsonSerializer.Default;
            requestQrCode.AddParameter("application/json", "", ParameterType.RequestBody);

            var _servicosWeb = new ServicosWebservice();
            string tmpUrlRegistroCob = _padraoCobranca.ApisCobranca.Where(x => x.NomeRequisicao_Pac == "GET_COBV_QRCODE").FirstOrDefault().UrlAPI_Pac;

            return _servicosWeb.EnviarJson(requestQrCode, tmpUrlRegistroCob.Replace("{txid}", _pixAbc.TxId), ObterCertificado());
        }

        /// <summary>
        /// Returns null when the path or password is empty, and the callers then send without a
        /// client certificate. Otherwise the certificate is loaded, added to the current user's
        /// personal store and chain-verified. A load failure becomes a diagnostic about file
        /// access, and a failed verification reports the validity period.
        /// </summary>
        public X509Certificate2 ObterCertificado()
        {
            X509Certificate2 certificadoCliente = null;

            try
            {
                if (!string.IsNullOrEmpty(InfoAutenticacao.PastaCertificadoA1) && !string.IsNullOrEmpty(InfoAutenticacao.SenhaCertificadoA1))
                {
                    var _impersonateUser = FabricaServicos.CriarInstanciaObjeto<IImpersonateUser>();

                    // When an external user is registered, the file is read inside the scope
                    // returned by AmbienteUsuarioExterno. That scope is disposed right after
                    // loading.
                    if (_impersonateUser.ExisteUsuarioCadastrado())
                    {
                        using (_impersonateUser.AmbienteUsuarioExterno())
                        {
                            certificadoCliente = CarregarCertificado(InfoAutenticacao.PastaCertificadoA1, InfoAutenticacao.SenhaCertificadoA1);
                        }
                    } else
                    {
                        certificadoCliente = CarregarCertificado(InfoAutenticacao.PastaCertificadoA1, InfoAutenticacao.SenhaCertificadoA1);
                    }
                } else
                {
                    return null;
                }
                                
            }
            catch (Exception e)
            {
                throw new Exception(DiagnosticarAcessoCertificado(InfoAutenticacao.PastaCertificadoA1) + "\r\nDetalhe: " + e.Message);
            }

            // ReadWrite access is needed to add the certificate to the current user's "My" store.
            using (var store = new X509Store("My", StoreLocation.CurrentUser))
            {
                store.Open(OpenFlags.ReadWrite);
                store.Add(certificadoCliente);
            }

            try
            {
                if (!certificadoCliente.Verify())
                {
                    throw new Exception(MensagemAlertaCertificadoDigital() +
                        string.Format("\r\nPeriodo de validade do certificado: de {0} até {1}.",
                            certificadoCliente.NotBefore, certificadoCliente.NotAfter));
                }
            }
            catch (Exception e) when (!e.Message.Contains(MensagemAlertaCertificadoDigital()))
            {
                throw new Exception(MensagemAlertaCertificadoDigital() +
                   string.Format("\r\nPeriodo de validade do certificado: de {0} até {1}.\r\nDetalhe: {2}",
                   certificadoCliente.NotBefore, certificadoCliente.NotAfter, e.Message));
            }

            return certificadoCliente;
        }

        /// <summary>
        /// Imports the PFX into the machine key set first and retries with the user key set. Both
        /// use Exportable and PersistKeySet. Only when both fail is an exception thrown, listing
        /// the type and message of each attempt and the inner error of the second.
        /// </summary>
        private X509Certificate2 CarregarCertificado(string caminho, string senha)
        {
            try
            {
                return new X509Certificate2(caminho, senha, X509KeyStorageFlags.MachineKeySet | X509KeyStorageFlags.Exportable | X509KeyStorageFlags.PersistKeySet);
            }
            catch (Exception errPrimeiro)
            {
                try
                {
                    return new X509Certificate2(caminho, senha, X509KeyStorageFlags.UserKeySet | X509KeyStorageFlags.Exportable | X509KeyStorageFlags.PersistKeySet);
                }
                catch (Exception errSegundo)
                {
                    throw new Exception("Falha ao importar o certificado \"" + caminho + "\".\r\n" +
                        "[MachineKeySet] " + errPrimeiro.GetType().Name + ": " + errPrimeiro.Message + "\r\n" +
                        "[UserKeySet] " + errSegundo.GetType().Name + ": " + errSegundo.Message +
                        (errSegundo.InnerException != null ? "\r\nInnerException: " + errSegundo.InnerException.Message : ""));
                }
            }
        }

        /// <summary>
        /// Only a few causes are recognized, and any other outcome falls back to the generic
        /// certificate alert. A drive-letter path whose root is not visible, such as "Z:\cert.pfx"
        /// with no Z:\ for the service user, is treated as a mapped drive. A UNC path starts with
        /// two backslashes.
        /// </summary>
        private string DiagnosticarAcessoCertificado(string caminho)
        {
            bool ehCaminhoDeRede = caminho.StartsWith("\\\\");

            if (caminho.Length >= 2 && caminho[1] == ':'
                && !System.IO.Directory.Exists(System.IO.Path.GetPathRoot(caminho)))
            {
                return "O certificado digital foi configurado em um drive mapeado (\"" + caminho + "\"), " +
                    "que não está disponível para o serviço do sistema.\r\n" +
                    "Drives mapeados são visíveis apenas para o usuário que os mapeou interativamente. " +
                    "O serviço roda sob outro usuário e não enxerga esse drive.\r\n" +
                    "Solução: copie o arquivo .pfx para uma pasta local do servidor (ex: C:\\Certificados\\) e reconfigure o caminho.";
            }

            try
            {
                // Opens the file for reading and disposes it at once, only to find out which
                // access error, if any, occurs.
                System.IO.File.Open(caminho, System.IO.FileMode.Open, System.IO.FileAccess.Read).Dispose();
            }
            catch (UnauthorizedAccessException)
            {
                return "O arquivo do certificado foi encontrado em \"" + caminho + "\", " +
                    "porém o usuário do serviço não tem permissão de leitura nesse " +
                    (ehCaminhoDeRede ? "compartilhamento de rede" : "arquivo") + ".\r\n" +
                    "Conceda permissão de leitura ao usuário da conta de serviço do UAU ou copie o arquivo para uma pasta local com as permissões corretas.";
            }
            catch (System.IO.FileNotFoundException)
            {
                return "Não foi possível localizar o arquivo do certificado digital no caminho informado: \"" + caminho + "\".\r\n" +
                    "Verifique se o caminho está correto e se o arquivo existe.";
            }
            catch (System.IO.IOException erroIo) when (ehCaminhoDeRede)
            {
                return "Não foi possível acessar o certificado digital no caminho de rede \"" + caminho + "\".\r\n" +
                    "Verifique se o servidor de rede está acessível e se o usuário do serviço tem permissão no compartilhamento.\r\n" +
                    "Erro de rede: " + erroIo.Message;
            }
            catch { }

            return MensagemAlertaCertificadoDigital();
        }
    }
}

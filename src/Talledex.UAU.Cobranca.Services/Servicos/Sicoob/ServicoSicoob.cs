/*
 * Builds, registers and queries Pix charges that carry a due date against a bank's HTTP API,
 * behind the IServiceFactory contract. ConfigurarDadosEnvio or ConfigurarDadosConsulta must run
 * first. Each loads a PadraoCobranca for the company and charge pattern and copies the token URL,
 * client id, certificate path and password into InfoAutenticacao, which later steps read.
 * Registrar and ConsultarPixTxID then check those settings and fetch an OAuth token with a
 * client-credentials POST that presents the A1 client certificate. They send the JSON request with
 * the same certificate, map the reply into an IResultado, and save or update the matching
 * TransacaoPix through TransacaoPixRepository.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using Newtonsoft.Json;
using RestSharp;

using Talledex.UAU.Cobranca.Services.Fabricas;
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.Modelos.StatusCode;
using Talledex.UAU.Cobranca.Services.Configuracoes;
using Talledex.UAU.Cobranca.Services.Configuracoes.Sicoob;
using Talledex.UAU.Cobranca.Services.Dados;
using Talledex.UAU.Cobranca.Services.Dominios;
using Talledex.UAU.Cobranca.Services.Modelos.PIX;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.ObjetoDeValor;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.Sicoob;
using Talledex.UAU.Cobranca.Services.Tools;
using Talledex.UAU.Cobrancas.Services.Data;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.Sicoob.ObjetoDeValor;
using Talledex.UAU.Cobrancas.Services.Dominios;
using Talledex.UAU.Cobranca.Services.Modelos;

namespace Talledex.UAU.Cobranca.Services.Servicos.Sicoob
{
    /// <summary>
    /// Holds per-operation state in fields, so one instance serves one configure-then-send sequence
    /// at a time; _transacao is created once in the constructor and is reused by every later
    /// Registrar or ConsultarPixTxID call on the same instance.
    /// </summary>
    public class ServicoSicoob : IServiceFactory
    {
        /// <summary>
        /// Request payload filled by ConfigurarDadosEnvio; Registrar serializes it as the PUT body
        /// and posts it to its url member.
        /// </summary>
        public SicoobPix _pixSicoob { get; set; }

        /// <summary>
        /// Charge pattern loaded by ConfigurarDadosAutenticacao or
        /// ConfigurarDadosAutenticacaoConsultaPix; the URL lookups and the certificate message
        /// dereference it, so it is null until one of those has run.
        /// </summary>
        private PadraoCobranca _padraoCobranca;
        private TransacaoPixRepository _repository;
        /// <summary>
        /// Raw HTTP result of the last request, kept so its Texto can be stored or logged after
        /// mapping.
        /// </summary>
        private Modelos.ResultadoServicosWeb _resultadoWeb;
        private TransacaoPix _transacao;
        /// <summary>
        /// Sender used by Registrar; ConsultarPixTxID goes through EnviarRequisicao, which creates
        /// its own ServicosWebservice instead.
        /// </summary>
        private ServicosWebservice _requestHttp;

        /// <summary>
        /// Kept by ConfigurarDadosConsulta so ConsultarPixTxID can pass LocalOrigemProcessamento to
        /// the transaction mapper.
        /// </summary>
        private IDTOConsulta _dtoConsulta;
        /// <summary>
        /// Query parameters; its TxId is validated, placed in the query URL and copied onto every
        /// result ConsultarPixTxID returns.
        /// </summary>
        private PixConsulta _consulta;

        private int _codigoBanco;
        private IDTOPixGenerico _dtoPix;

        public ServicoSicoob()
        {
            // Fixed value passed as the bank code to every PadraoCobranca built here, so only this
            // bank's configuration is loaded.
            _codigoBanco = 756;
            _repository = new TransacaoPixRepository();
            _transacao = new TransacaoPix();
            _requestHttp = new ServicosWebservice();
            _consulta = new PixConsulta();
        }

        /// <summary>
        /// Looks up the configured API whose request name is PUT_OAUTH_TOKEN and whose environment
        /// equals the pattern's Ambiente_Ppc; an empty API list yields an empty string, which
        /// ValidarParametrosAutenticacao then rejects.
        /// </summary>
        private string UrlAutenticacao()
        {
            string urlAutenticacao = string.Empty;

            if (_padraoCobranca.ApisCobranca.Count > 0)
                urlAutenticacao = _padraoCobranca.ApisCobranca.Where(x => x.NomeRequisicao_Pac == "PUT_OAUTH_TOKEN" && x.Ambiente_Pac == _padraoCobranca.Parametro.Ambiente_Ppc).FirstOrDefault().UrlAPI_Pac;

            return urlAutenticacao;
        }

        /// <summary>
        /// Returns the GET_COBV_TXID URL template with its {txid} placeholder still in place; this
        /// lookup does not filter by environment, and the caller substitutes the transaction id.
        /// </summary>
        private string UrlConsultarPixTxID()
        {
            string url = string.Empty;

            if (_padraoCobranca.ApisCobranca.Count > 0)
                url = _padraoCobranca.ApisCobranca.Where(x => x.NomeRequisicao_Pac == "GET_COBV_TXID").FirstOrDefault().UrlAPI_Pac;

            return url;
        }

        /// <summary>
        /// Takes the PUT_COBV_CRIAR URL and replaces {txid} with the payload's TxId, so _pixSicoob
        /// must exist before this runs, as ConfigurarDadosEnvio ensures by calling it after
        /// creating the payload.
        /// </summary>
        private string UrlRegistrarCobvTxtId()
        {
            string url = string.Empty;

            if (_padraoCobranca.ApisCobranca.Count > 0)
            {
                url = _padraoCobranca.ApisCobranca.Where(x => x.NomeRequisicao_Pac == "PUT_COBV_CRIAR").FirstOrDefault().UrlAPI_Pac;
                url = url.Replace("{txid}", _pixSicoob.TxId);
            }

            return url;
        }

        /// <summary>
        /// Fails when any of client id, token URL, certificate path or certificate password is null
        /// or empty, before any network call is made.
        /// </summary>
        private IResultado ValidarParametrosAutenticacao()
        {
            var resultado = new Talledex.UAU.Cobrancas.Services.Modelos.Resultado { Sucesso = true };

            if (String.IsNullOrEmpty(InfoAutenticacao.ClientId) ||
                String.IsNullOrEmpty(InfoAutenticacao.UrlAutenticacao) ||
                String.IsNullOrEmpty(InfoAutenticacao.PastaCertificadoA1) ||
                String.IsNullOrEmpty(InfoAutenticacao.SenhaCertificadoA1))
            {
                resultado.Sucesso = false;
                resultado.NotificacaoDeErros.AppendLine("Não foi possível realizar a autenticação do serviço bancário, verifique os parametros de autenticação configurados no padrão de cobrança e no cadastro de empresa.");

                if (_padraoCobranca.Parametro != null)
                    resultado.NotificacaoDeErros.AppendLine($"Empresa: {_padraoCobranca.Parametro.Empresa_Ppc}");

                if (!String.IsNullOrEmpty(InfoAutenticacao.PastaCertificadoA1))
                    resultado.NotificacaoDeErros.AppendLine("Certificado: " + InfoAutenticacao.PastaCertificadoA1);

                // Mensagens receives a copy of the text built so far, so the URL appended on the
                // next line appears only in NotificacaoDeErros.
                resultado.Mensagens.AppendLine(resultado.NotificacaoDeErros.ToString());

                resultado.NotificacaoDeErros.AppendLine("Url: " + InfoAutenticacao.UrlAutenticacao);
            }
            return resultado;
        }

        /// <summary>
        /// Only checks that a TxId was supplied; an empty one stops ConsultarPixTxID before
        /// authentication.
        /// </summary>
        private IResultado ValidaParametrosConsultaTxID()
        {
            IResultado resultado = new Talledex.UAU.Cobrancas.Services.Modelos.Resultado { Sucesso = true };

            if (string.IsNullOrEmpty(_consulta.TxId))
            {
                resultado.Sucesso = false;
                resultado.NotificacaoDeErros.AppendLine("Parâmetros inválidos: TXID não encontrado.");
            }

            return resultado;
        }

        /// <summary>
        /// Requests a new token on every call without looking at the stored expiry; failures from
        /// ObterTokenSicoob, which already wrap the cause, come back as an unsuccessful result
        /// instead of an exception.
        /// </summary>
        public IResultado Autenticar()
        {
            IResultado retorno = new Talledex.UAU.Cobrancas.Services.Modelos.Resultado();
            retorno.Sucesso = true;

            try
            {
                var autenticacao = new Modelos.PIX.ObjetoDeValor.Autenticacao();

                autenticacao = ObterTokenSicoob(InfoAutenticacao.UrlAutenticacao, InfoAutenticacao.ClientId);

                // Stores the expiry as local time plus expires_in seconds; for example, a token
                // with expires_in 3600 obtained at 10:00 is stamped 11:00.
                InfoAutenticacao.DataHoraAutenticacao = DateTime.Now.AddSeconds(autenticacao.expires_in);
                InfoAutenticacao.AccessToken = autenticacao.access_token;
            }
            catch (Exception ex)
            {
                retorno.Sucesso = false;
                retorno.NotificacaoDeErros.Append("Url: " + InfoAutenticacao.UrlAutenticacao);
                retorno.NotificacaoDeErros.AppendLine("Erro: " + ex.Message);

                retorno.Mensagens.AppendLine(ex.Message);
            }
            return retorno;
        }

        /// <summary>
        /// Send-side setup: rebuilds the charge pattern from the DTO's company and pattern codes
        /// and refreshes InfoAutenticacao from it.
        /// </summary>
        private void ConfigurarDadosAutenticacao()
        {
            _padraoCobranca = new PadraoCobranca(_dtoPix.CodigoEmpresa, _codigoBanco, _dtoPix.CodigoPadraoCobranca);
            SetarDadosAutenticacao();
        }

        /// <summary>
        /// When the pattern has no Parametro, nothing is copied and InfoAutenticacao keeps whatever
        /// values it held before, which the validation step then checks.
        /// </summary>
        private void SetarDadosAutenticacao()
        {
            if (_padraoCobranca.Parametro != null)
            {
                InfoAutenticacao.UrlAutenticacao = UrlAutenticacao();
                InfoAutenticacao.ClientId = _padraoCobranca.Parametro.YourClientId_Ppc;
                InfoAutenticacao.PastaCertificadoA1 = _padraoCobranca.CarregarCertificadoDigitalA1ConfigEmpresas();
                InfoAutenticacao.SenhaCertificadoA1 = _padraoCobranca.CarregarSenhaCertificadoDigitalA1ConfigEmpresas();
            }
        }

        /// <summary>
        /// Builds a request carrying the bearer token and client id from InfoAutenticacao, so
        /// Autenticar must have succeeded before this is called.
        /// </summary>
        private RestRequest AdicionarHeader(Method metodo)
        {
            var request = new RestRequest(metodo);
            request.AddHeader("Content-Type", "application/json");
            request.AddHeader("Authorization", "Bearer " + InfoAutenticacao.AccessToken);
            request.AddHeader("cliente_id", InfoAutenticacao.ClientId);

            return request;
        }

        /// <summary>
        /// Space-separated OAuth scope list sent with the token request; it is URL-escaped by
        /// ObterTokenSicoob.
        /// </summary>
        private string RetornaScope()
        {
            return "cob.write cob.read cobv.write cobv.read lotecobv.write lotecobv.read pix.write pix.read webhook.read webhook.write payloadlocation.write payloadlocation.read";
        }

        /// <summary>
        /// Loads the PFX file with its password, adds it to the current user's personal store and
        /// returns it only if its chain verifies. It returns null when path or password is empty
        /// and throws with the validity window when verification fails. It is reloaded on each
        /// call, once for the token and again for the API request.
        /// </summary>
        public X509Certificate2 ObterCertificado()
        {
            if (!String.IsNullOrEmpty(InfoAutenticacao.PastaCertificadoA1) && !String.IsNullOrEmpty(InfoAutenticacao.SenhaCertificadoA1))
            {
                var certificado = new X509Certificate2(InfoAutenticacao.PastaCertificadoA1, InfoAutenticacao.SenhaCertificadoA1,
                X509KeyStorageFlags.UserKeySet | X509KeyStorageFlags.MachineKeySet | X509KeyStorageFlags.Exportable | X509KeyStorageFlags.PersistKeySet);

                X509Store store = new X509Store(StoreName.My, StoreLocation.CurrentUser);
                store.Open(OpenFlags.ReadWrite);
                store.Add(certificado);
                store.Close();

                if (certificado.Verify())
                    return certificado;

                throw new Exception(MensagemAlertaCertificadoDigital() +
                    string.Format("\r\nPeriodo de validade do certificado: de {0} até {1}",
                    certificado.NotBefore, certificado.NotAfter));
            }
            return null;
        }

        /// <summary>
        /// Names the company from Parametro first, then from ParametroCobranca, and falls back to a
        /// message without a company when neither is loaded.
        /// </summary>
        private string MensagemAlertaCertificadoDigital()
        {
            if (_padraoCobranca.Parametro != null)
            {
                return string.Format("Não foi encontrado um certificado digital válido para a geração da cobrança Pix para a empresa {0}. Por favor, verifique o cadastro do certificado no Cadastro da Empresa > Configurações Gerais > aba Integração.\r\nCertificado: {1}",
                                        _padraoCobranca.Parametro.Empresa_Ppc, InfoAutenticacao.PastaCertificadoA1);
            }
            else if (_padraoCobranca.ParametroCobranca != null)
            {
                return string.Format("Não foi encontrado um certificado digital válido para a geração da cobrança Pix para a empresa {0}. Por favor, verifique o cadastro do certificado no Cadastro da Empresa > Configurações Gerais > aba Integração.\r\nCertificado: {1}",
                                        _padraoCobranca.ParametroCobranca.Empresa_pcb, InfoAutenticacao.PastaCertificadoA1);
            }
            else
                return "Não foi encontrado um certificado digital válido para a geração da cobrança Pix. Por favor, verifique o cadastro do certificado no Cadastro da Empresa > Configurações Gerais > aba Integração.\r\nCertificado: " + InfoAutenticacao.PastaCertificadoA1;
        }

        /// <summary>
        /// Query-side setup: loads the pattern and credentials, then copies the TxId, the formatted
        /// start and end dates and the status into _consulta for ConsultarPixTxID.
        /// </summary>
        public void ConfigurarDadosConsulta(IDTOConsulta consulta)
        {
            ConfigurarDadosAutenticacaoConsultaPix(consulta);

            _dtoConsulta = consulta;
            _consulta.TxId = consulta.TxId;
            _consulta.Inicio = consulta.Inicio.FormatarDataParaString();
            _consulta.Fim = consulta.Termino.FormatarDataParaString();
            _consulta.Status = consulta.Status;
        }

        private void ConfigurarDadosAutenticacaoConsultaPix(IDTOConsulta consulta)
        {
            _padraoCobranca = new PadraoCobranca(consulta.CodigoEmpresa, _codigoBanco, consulta.CodigoPadraoCobranca);
            SetarDadosAutenticacao();
        }

        /// <summary>
        /// Runs the checks in order (TxId, credential settings, token) and returns the first
        /// failure tagged with the TxId. It then GETs the charge and, on success, updates the
        /// stored transaction from the bank's answer.
        /// </summary>
        public IResultado ConsultarPixTxID()
        {
            var resultado = ValidaParametrosConsultaTxID();

            if (!resultado.Sucesso)
                return resultado;

            var validacoes = ValidarParametrosAutenticacao();

            if (!validacoes.Sucesso)
            {
                validacoes.TxId = _consulta.TxId;
                return validacoes;
            }

            var autenticar = Autenticar();

            if (!autenticar.Sucesso)
            {
                autenticar.TxId = _consulta.TxId;
                return autenticar;
            }

            var request = new RestRequest();

            request = AdicionarHeader(Method.GET);
            request.JsonSerializer = NewtonsoftJsonSerializer.Default;

            var servWeb = new ServicosWebservice();
            _resultadoWeb = EnviarRequisicao(request, UrlConsultarPixTxID().Replace("{txid}", _consulta.TxId));

            var retorno = new Talledex.UAU.Cobrancas.Services.Modelos.Resultado { TxId = _consulta.TxId };
            // The mapper sets Sucesso from the HTTP result; when the mapped result is successful,
            // the deserialization below reads the JSON from retorno.Mensagens, so it relies on the
            // mapper having placed the response body there.
            ResultadoPixServicoWeb.MapResultadoServicoWebParaResultado(retorno, _resultadoWeb, "Sicoob");

            if (retorno.Sucesso)
            {
                var consulta = Newtonsoft.Json.JsonConvert.DeserializeObject<Talledex.UAU.Cobranca.Services.Modelos.PIX.Sicoob.ObjetoDeValor.RespostaSicoob>(retorno.Mensagens.ToString());

                // The stored transaction is found by the txid the bank returned, and the raw
                // response text is kept on it before the mapped fields are written.
                _transacao = _repository.ObterPorId(consulta.txid);
                _transacao.JsonRetornoPagamento_Ptc = _resultadoWeb.Texto;
                TransacaoPixSicoobConfiguration.MapRespostaSicoobParaTransacaoSicoobConsultaPix(_transacao, consulta, _dtoConsulta.LocalOrigemProcessamento);
                var atualizou = _repository.Processar(_transacao);

                retorno.StatusRetBanco = consulta.status;

                // A failed database update turns the whole query into a failure while still
                // returning the bank status set just above.
                if (!atualizou.Sucesso)
                {
                    retorno.Sucesso = atualizou.Sucesso;
                    retorno.Mensagens.AppendLine(atualizou.Mensagens.ToString());
                    retorno.NotificacaoDeErros.AppendLine(atualizou.Mensagens.ToString());
                }
                return retorno;
            }
            return retorno;
        }

        /// <summary>
        /// Sends the request with a fresh certificate load, substituting the query TxId for any
        /// {txid} left in the URL.
        /// </summary>
        private ResultadoServicosWeb EnviarRequisicao(RestRequest requisicao, string url)
        {
            var servWeb = new ServicosWebservice();
            return servWeb.EnviarJson(requisicao, url.Replace("{txid}", _consulta.TxId), ObterCertificado());
        }

        public IEnumerable<IResultado> ConsultarPixPeriodo()
        {
            throw new NotImplementedException();
        }

        public IResultado ConsultarPixQRCode()
        {
            throw new NotImplementedException();
        }

        public IResultado ConsultarWebHook()
        {
            throw new NotImplementedException();
        }

        public IResultado EnvioArquivoCSR(short empresa, int padraoCobranca)
        {
            throw new NotImplementedException();
        }

        public IResultado EnvioArquivoCSR(string csr, string token)
        {
            throw new NotImplementedException();
        }

        public IResultado GerarCertificado(string CN, string OU, string L, string ST, string Token, short empresa, int padraoCobranca, string usrCad)
        {
            throw new NotImplementedException();
        }

        public IResultado RegistrarWebHook(string parametro, string url)
        {
            throw new NotImplementedException();
        }

        public IResultado RemoverWebHook(string parametro)
        {
            throw new NotImplementedException();
        }

        public IResultado RenovacaoCertificado(short empresa, int padraoCobranca)
        {
            throw new NotImplementedException();
        }

        public IResultado ObterAccessToken(short empresa, int padraoCobranca)
        {
            throw new NotImplementedException();
        }

        public IResultado RenovarCertificado(string CN, string OU, string L, string ST, string Token, short empresa, int padraoCobranca, string usrCad, string clientSecret, string certificadoCrt, bool certificadoVencido)
        {
            throw new NotImplementedException();
        }

        public IResultado RenovarArquivoCSR(string csr, string token, string certificado)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Builds the payload from the generic DTO. The debtor goes under cpf when the document has
        /// exactly 11 characters and under cnpj for any other length. Up to 25 installments become
        /// PARCELA entries, followed by the sale's items, fine and interest, and up to 50
        /// caller-supplied extra entries.
        /// </summary>
        public void ConfigurarDadosEnvio(IDTOPixGenerico dados)
        {
            _dtoPix = dados;

            ConfigurarDadosAutenticacao();

            _pixSicoob = new SicoobPix();

            if (dados.Devedor.CpfCnpj.Length == 11)
                _pixSicoob.devedor.cpf = dados.Devedor.CpfCnpj;
            else
                _pixSicoob.devedor.cnpj = dados.Devedor.CpfCnpj;

            // With no installments, no PARCELA, ITEM, MULTA or JUROS entries are added and the
            // original amount below sums to zero.
            if (dados.InfoCobranca.Parcelas.Count > 0)
            {
                string obra = "";
                int numVenda = 0;

                foreach (var parcela in dados.InfoCobranca.Parcelas.Skip(0).Take(25))
                {
                    // Each installment's net value is ValorParcela plus ValorAcrecimo minus
                    // ValorDesconto; for example, 1000 + 20 - 50 gives 970 in the text.
                    _pixSicoob.infoAdicionais.Add(new InfoAdicional("PARCELA", $"{parcela.NumParcela} / {parcela.TotalGrupoParcela} do tipo {parcela.TipoParcela} - {parcela.DescTipoParcela} com vencimento em: {parcela.DataVencimento.ToShortDateString()}, no valor de: R$ {((double)(parcela.ValorParcela + parcela.ValorAcrecimo - parcela.ValorDesconto)).FormatarValorParaString()}"));

                    // Obra and sale number end up holding the values of the last installment
                    // processed, and those identify the items loaded next.
                    obra = parcela.Obra;
                    numVenda = parcela.NumVenda;
                }

                IList<ItensVenda> itens;

                // TipoContrato 0 reads the items of a sale by company, obra and sale number; any
                // other value reads the items of a proposal by number only.
                if (dados.TipoContrato == 0)
                    itens = _repository.ObterItensDaVenda<ItensVenda>(dados.CodigoEmpresa, obra, numVenda);
                else
                    itens = _repository.ObterItensDaProposta<ItensVenda>(numVenda);

                foreach (var item in itens)
                {
                    _pixSicoob.infoAdicionais.Add(new InfoAdicional("ITEM", item.Unidade + " - " + item.Empreendimento));
                }

                _pixSicoob.infoAdicionais.Add(new InfoAdicional("MULTA", _dtoPix.Valor.Multa.FormatarValorParaString()));
                _pixSicoob.infoAdicionais.Add(new InfoAdicional("JUROS", _dtoPix.Valor.Juros.FormatarValorParaString()));
            }

            _pixSicoob.devedor.nome = dados.Devedor.Nome;
            // Sums the net values of all installments, including any beyond the 25 described; for
            // example, net values of 970 and 500 give 1470.
            _pixSicoob.valor.original = dados.InfoCobranca.Parcelas.Sum(x => x.ValorParcela + x.ValorAcrecimo - x.ValorDesconto).FormatarValorParaString();
            // Fine and interest both use modality 1, with the DTO's values in valorPerc.
            _pixSicoob.valor.multa.modalidade = 1;
            _pixSicoob.valor.multa.valorPerc = _dtoPix.Valor.Multa.FormatarValorParaString();
            _pixSicoob.valor.juros.modalidade = 1;
            _pixSicoob.valor.juros.valorPerc = _dtoPix.Valor.Juros.FormatarValorParaString();
            _pixSicoob.calendario.criacao = DateTime.Now.FormatarDataParaString();
            _pixSicoob.calendario.dataDeVencimento = dados.Calendario.DataVencimento.FormatarDataParaString();
            // Reads Parametro without a null check, so a pattern lacking it makes this throw to
            // the caller of ConfigurarDadosEnvio.
            _pixSicoob.calendario.validadeAposVencimento = _padraoCobranca.Parametro.DiasExpiracaoPix_Ppc;
            _pixSicoob.solicitacaoPagador = "Cobrança relativa as parcelas descritas nas informações adicionais desta cobrança";
            _pixSicoob.chave = _padraoCobranca.Parametro.Chave_Ppc;
            _pixSicoob.url = UrlRegistrarCobvTxtId();

            foreach (var infoAdic in dados.InfoAdicional.Skip(0).Take(50))
            {
                _pixSicoob.infoAdicionais.Add(new InfoAdicional(infoAdic.Nome, infoAdic.Valor));
            }
        }

        /// <summary>
        /// Requires ConfigurarDadosEnvio to have run. It validates credentials, authenticates and
        /// PUTs the payload, then saves a new TransacaoPix on success or logs and maps the bank's
        /// inconsistency reply on rejection. Any exception, including a JSON parse error, ends as
        /// an unsuccessful result with the exception message.
        /// </summary>
        public IResultado Registrar()
        {
            IResultado retorno = new Talledex.UAU.Cobrancas.Services.Modelos.Resultado();

            var logEvento = new LogEventos();

            try
            {
                var validacoes = ValidarParametrosAutenticacao();

                if (!validacoes.Sucesso)
                    return validacoes;

                // The result of a successful authentication becomes the object that the mapping
                // below fills and that is returned.
                retorno = Autenticar();

                if (!retorno.Sucesso)
                    return retorno;

                var request = AdicionarHeader(Method.PUT);
                request.JsonSerializer = NewtonsoftJsonSerializer.Default;
                request.AddJsonBody(_pixSicoob);

                _resultadoWeb = _requestHttp.EnviarJson(request, _pixSicoob.url, ObterCertificado());

                retorno.GrupoParcela = _dtoPix.GrupoParcela;
                retorno.TxId = _pixSicoob.TxId;

                ResultadoPixServicoWeb.MapResultadoServicoWebParaResultado(retorno, _resultadoWeb, "Sicoob");

                if (retorno.Sucesso)
                {
                    var consulta = new RespostaSicoobRegistro();

                    // The mapper can report success even when the HTTP call itself did not
                    // succeed; that case is logged and turned into a failure with the status
                    // code's description.
                    if (_resultadoWeb.IsSuccessful)
                    {
                        consulta.RespostaRegistro = Newtonsoft.Json.JsonConvert.DeserializeObject<RespostaSicoob>(_resultadoWeb.Texto);
                    }
                    else
                    {
                        _repository.GravarLogErros(ResultadoPixServicoWeb.MapRespostaParaObjetoLogErros(logEvento, _resultadoWeb.Texto, "PIX Sicoob por TxId", "Registro PIX", _padraoCobranca, "Sicoob"));

                        retorno.Sucesso = false;
                        retorno.Mensagens.AppendLine($"Erro ao consultar o registro por TxId: { _resultadoWeb.StatusCode} - { EnHttpCode.GetStatusCode(_resultadoWeb.StatusCode).Descricao}. Banco Sicoob.");

                        return retorno;
                    }

                    // The four mappers run in this order so the DTO, pattern, payload and bank
                    // reply fill the reused _transacao before it is inserted.
                    TransacaoPixConfiguration.MapDtoGenericoParaTransacaoPix(_transacao, _dtoPix);
                    TransacaoPixConfiguration.MapPadraoCobrancaParaTransacaoPix(_transacao, _padraoCobranca);
                    TransacaoPixSicoobConfiguration.MapRegistroPixSicoobParaTransacaoPix(_transacao, _pixSicoob);
                    TransacaoPixSicoobConfiguration.MapRespotaRegistroSicoobParaTransacaoPix(_transacao, consulta);

                    var salvou = _repository.Adicionar(_transacao);

                    // A failed insert marks the result unsuccessful, although the charge has
                    // already been registered at the bank.
                    if (!salvou.Sucesso)
                    {
                        retorno.Sucesso = salvou.Sucesso;
                        retorno.Mensagens.AppendLine(salvou.Mensagens.ToString());
                    }

                    return retorno;
                }

                // Reached when the mapper marked the result unsuccessful; the body is logged and
                // then read as an inconsistency report to fill the error details.
                _repository.GravarLogErros(ResultadoPixServicoWeb.MapRespostaParaObjetoLogErros(logEvento, _resultadoWeb.Texto, "PIX Sicoob registro", "Registro PIX", _padraoCobranca, "Sicoob"));

                var retornoErro = Newtonsoft.Json.JsonConvert.DeserializeObject<Talledex.UAU.Cobranca.Services.Modelos.PIX.ObjetoDeValor.RespostaRegistroInconsistencia>(_resultadoWeb.Texto);

                ResultadoPixServicoWeb.MapResultadoServicoWebInconsistenciaParaResultado(retorno, _resultadoWeb, retornoErro);
                return retorno;
            }
            catch (Exception ex)
            {
                retorno.Mensagens.AppendLine("Verifique se todos os parâmetros referentes ao pix foram informados para o padrão de cobrança utilizado.");
                retorno.Mensagens.AppendLine("Erro retornando pelo banco: ");
                retorno.Mensagens.AppendLine(ex.Message);

                retorno.Sucesso = false;
                return retorno;
            }
        }

        /// <summary>
        /// Posts a form-encoded client-credentials request with the client id and scopes,
        /// presenting the client certificate, and parses the JSON reply into an Autenticacao. Any
        /// error, including certificate or HTTP failures, is rethrown as a single exception whose
        /// message starts with the token error text.
        /// </summary>
        private Autenticacao ObterTokenSicoob(string UrlAutenticacao, string ClientId)
        {
            // ServicePointManager settings are process-wide, so disabling Expect 100-continue and
            // forcing TLS 1.2 here also affects other HTTP calls in the process.
            ServicePointManager.Expect100Continue = false;
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
            var requisicao = (HttpWebRequest)WebRequest.Create(new Uri($"{UrlAutenticacao}"));

            requisicao.ContentType = "application/x-www-form-urlencoded";
            requisicao.Method = "POST";

            string postData = "grant_type=" + Uri.EscapeDataString("client_credentials");
            postData += "&client_id=" + Uri.EscapeDataString(ClientId);
            postData += "&scope=" + Uri.EscapeDataString(RetornaScope());

            var byteArray = Encoding.UTF8.GetBytes(postData);
            // ContentLength must be set before GetRequestStream, since HttpWebRequest does not
            // allow changing it once the body stream is open.
            requisicao.ContentLength = byteArray.Length;
            Stream dataStream = null;

            try
            {
                var certificado = ObterCertificado();
                requisicao.ClientCertificates.Add(certificado);

                dataStream = requisicao.GetRequestStream();
                dataStream.Write(byteArray, 0, byteArray.Length);

                using (var response = (HttpWebResponse)requisicao.GetResponse())
                using (var responseStream = new StreamReader(response.GetResponseStream()))
                    return JsonConvert.DeserializeObject<Autenticacao>(responseStream.ReadToEnd());
            }
            catch (Exception ex)
            {
                throw new Exception("Erro ao solicitar o token.\r\nDetalhe: " + ex.Message);
            }
            finally
            {
                // The request stream is closed here. The response and its reader are disposed
                // by their using blocks.
                if (dataStream != null)
                    dataStream.Close();
            }
        }
    }
}

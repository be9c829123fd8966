/*
 * Issues, writes off, reschedules and lists bank slips (boletos) through a REST API, using an
 * OAuth client credentials token obtained over a client certificate. A caller first runs
 * ConfigurarDadosAutenticacao to load the billing standard into InfoAutenticacao, then
 * ConfigurarDadosEnvioBoleto to build the slip body in _boletoCobranca, and only then calls
 * Registrar. Registrar, BaixarBoleto and AlterarDataVencimentoBoleto check parameters and call
 * Autenticar, which gets a token and loads the certificate into the certificate field. They then
 * send JSON through ServicosWebservice with that token and certificate. InfoAutenticacao, the
 * static token list and the process-wide ServicePointManager settings are shared beyond a single
 * call.
 */
using Newtonsoft.Json;
using RestSharp;
using System;
using System.Collections.Generic;
using System.Net;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using System.Threading;
using Dradevio.Utils;
using System.Linq;
using Talledex.UAU.Cobranca.Services.Fabricas;
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobrancas.Services.Modelos;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital.ObjetoDeValor;
using Talledex.UAU.GerenciadorArquivos.ZipFiles;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Dal.Interfaces.Dto;
using System.IO;
using System.Text.RegularExpressions;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus;
using Talledex.UAU.Cobranca.Services.Interfaces;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;

namespace Talledex.UAU.Cobranca.Services.Servicos.BoletoDigital.SicoobDigital
{
    /// <summary>
    /// Each instance keeps per-operation state in its fields, so configuration, authentication and
    /// sending must run in order on the same instance.
    /// </summary>
    public class ServicoSicoobDigital : IServiceFactoryBoletoDigital
    {
        /// <summary>
        /// Set by either configuration method, and the last call wins. UrlAutenticacao and
        /// MensagemAlertaCertificadoDigital read it, so one of those methods must run before them.
        /// </summary>
        private Dados.PadraoCobranca _padraoCobranca;

        /// <summary>
        /// Holds the last raw response from Registrar and ConsultarCobranca. Registrar reads its
        /// Texto both for the success payload and for the error message.
        /// </summary>
        private ResultadoServicosWeb _resultadoWeb;
        /// <summary>
        /// Shared HTTP sender for every call. It receives the prepared RestRequest, the full URL
        /// and the client certificate.
        /// </summary>
        private ServicosWebservice _requestHttp;

        /// <summary>
        /// Slip body built by ConfigurarDadosEnvioBoleto and serialized by Registrar. It stays null
        /// until ConfigurarDadosEnvioBoleto has run on this instance.
        /// </summary>
        private SicoobDigitalEmissaoCobranca _boletoCobranca;

        /// <summary>
        /// Static and public, so one list is shared by every instance and thread. In this class
        /// entries are only removed (by DataExpiracaoTokenIsValida) or cleared, never added.
        /// </summary>
        public static List<AutenticacaoSicoobDigital> _listaAutenticacaoSicoob = new List<AutenticacaoSicoobDigital>();

        /// <summary>
        /// Starts as an empty certificate and is replaced inside ObterToken. Every API request
        /// after Autenticar sends whatever ObterToken stored here.
        /// </summary>
        X509Certificate2 certificate = new X509Certificate2();

        /// <summary>
        /// Creates only the HTTP sender. The billing standard and authentication data stay unset
        /// until a Configurar method runs.
        /// </summary>
        public ServicoSicoobDigital()
        {
            _requestHttp = new ServicosWebservice();
        }

        /// <summary>
        /// Checks only ClientId and UrlAutenticacao, not the certificate path or password. On
        /// failure, Mensagens receives the explanation line before the URL is appended, so
        /// Mensagens holds the explanation alone while msg holds the explanation plus the URL.
        /// </summary>
        private IResultadoBoletoDigital ValidarParametrosAutenticacao()
        {
            IResultadoBoletoDigital retorno = new ResultadoBoletoDigital();
            retorno.Sucesso = true;

            if (String.IsNullOrEmpty(InfoAutenticacao.ClientId) ||
                String.IsNullOrEmpty(InfoAutenticacao.UrlAutenticacao))
            {
                retorno.Sucesso = false;
                retorno.NotificacaoDeErros.AppendLine("Não foi possível realizar a autenticação do serviço bancário, verifique os parametros de autenticação configurados no padrão de cobrança");
                retorno.Mensagens.AppendLine(retorno.NotificacaoDeErros.ToString());
                retorno.NotificacaoDeErros.AppendLine("Url: " + InfoAutenticacao.UrlAutenticacao);
                retorno.msg = retorno.NotificacaoDeErros.ToString();
            }
            return retorno;
        }


        /// <summary>
        /// Fetches a new token on every call and never reuses InfoAutenticacao.AccessToken or the
        /// static list. It writes the token and its time into InfoAutenticacao. Any failure,
        /// including certificate loading inside ObterToken, becomes Sucesso false with the URL and
        /// the exception message instead of being thrown.
        /// </summary>
        public IResultadoBoletoDigital Autenticar()
        {
            IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();
            resultado.Sucesso = true;
            try
            {
                AutenticacaoSicoobDigital tokenSicoobDigital = new AutenticacaoSicoobDigital();

                // A null URL is passed as empty text. ObterToken posts to its own fixed token
                // endpoint, so this URL matters only for the later API calls.
                AutenticacaoSicoobDigital _info = ObterToken(InfoAutenticacao.UrlAutenticacao ?? "", InfoAutenticacao.ClientId);

                // expires_in is read as seconds since the Unix epoch and converted to local time,
                // the same way DataExpiracaoTokenIsValida reads it.
                InfoAutenticacao.DataHoraAutenticacao = DateTimeOffset.FromUnixTimeSeconds(_info.expires_in).DateTime.ToLocalTime();
                InfoAutenticacao.AccessToken = _info.access_token;
            }
            catch (Exception e)
            {
                resultado.Sucesso = false;
                resultado.NotificacaoDeErros.Append("Url: " + InfoAutenticacao.UrlAutenticacao);
                resultado.NotificacaoDeErros.AppendLine("Erro: " + e.Message);
                resultado.Mensagens.AppendLine(e.Message);
                resultado.msg = "Erro: " + e.Message;
            }

            return resultado;
        }

        /// <summary>
        /// A token counts as valid only if its expires_in, read as Unix seconds, minus one second
        /// and then minus one minute, is still later than the local clock. Example: an expiry of
        /// 10:00:00 local becomes 09:59:59 and then 09:58:59, so the token is refused from 09:58:59
        /// on. A refused entry is removed from the static list as a side effect, and Remove does
        /// nothing if the entry is not in the list.
        /// </summary>
        public bool DataExpiracaoTokenIsValida(AutenticacaoSicoobDigital autenticacaoSicoobDigital)
        {
            try
            {
                DateTime dataHoraAtual = DateTime.Now;

                var dataEHoraCalculada = DateTimeOffset.FromUnixTimeSeconds(autenticacaoSicoobDigital.expires_in - 1).DateTime.ToLocalTime();

                if (dataEHoraCalculada.AddMinutes(-1) > dataHoraAtual)
                    return true;
                else
                {
                    _listaAutenticacaoSicoob.Remove(autenticacaoSicoobDigital);
                    return false;
                }
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Loads the billing standard for the given company and standard codes and copies its
        /// settings into InfoAutenticacao. Autenticado is only ever set to false here, when a
        /// required value is empty; nothing in this method sets it to true. Errors are logged and
        /// rethrown.
        /// </summary>
        public void ConfigurarDadosAutenticacao(int codigoEmpresa, int codigoPadraoCobranca)
        {
            try
            {
                _padraoCobranca = new Dados.PadraoCobranca(codigoEmpresa, codigoPadraoCobranca);

                // Must come after _padraoCobranca is assigned, because UrlAutenticacao reads it.
                InfoAutenticacao.UrlAutenticacao = UrlAutenticacao();
                InfoAutenticacao.ClientId = _padraoCobranca.ParametroCobranca.Config07_pcb;
                // Hyphens are stripped so later Convert.ToInt32 calls can parse the key, e.g.
                // 1234-5 becomes 12345. A null Config01_pcb throws here.
                InfoAutenticacao.ChaveBanco = _padraoCobranca.ParametroCobranca.Config01_pcb.Replace("-", "");
                InfoAutenticacao.PastaCertificadoA1 = _padraoCobranca.CarregarCertificadoDigitalA1ConfigEmpresas();
                InfoAutenticacao.SenhaCertificadoA1 = _padraoCobranca.CarregarSenhaCertificadoDigitalA1ConfigEmpresas();
                // An empty AccountID makes ObterToken take the certificate file path branch
                // instead of decoding base64 text.
                InfoAutenticacao.AccountID = string.Empty;

                // The certificate path and password are required here, although
                // ValidarParametrosAutenticacao checks only ClientId and the URL.
                if (String.IsNullOrEmpty(InfoAutenticacao.UrlAutenticacao) ||
                    String.IsNullOrEmpty(InfoAutenticacao.ClientId) ||
                    String.IsNullOrEmpty(InfoAutenticacao.PastaCertificadoA1) ||
                    String.IsNullOrEmpty(InfoAutenticacao.SenhaCertificadoA1))
                {
                    InfoAutenticacao.Autenticado = false;
                    return;
                }
            }
            catch (Exception e)
            {
                UAULogger.LogError("Erro na autenticação." + e.Message);
                throw;
            }
        }

        /// <summary>
        /// Maps the generic slip DTO onto the bank's body in _boletoCobranca and reloads
        /// _padraoCobranca from the DTO's company and standard. Conversions throw on malformed
        /// input: FormatException for non-numeric text, OverflowException beyond the Int32 range.
        /// The catch logs and rethrows, which leaves _boletoCobranca partly filled.
        /// </summary>
        public void ConfigurarDadosEnvioBoleto(IBoletoGenericoDto dados)
        {
            try
            {
                var opcional = false;
                int codigoNegativacao = 0;
                int identificacaoEmissao = 0;
                int identificacaoDistribuicao = 0;

                _boletoCobranca = new SicoobDigitalEmissaoCobranca();
                _padraoCobranca = new Dados.PadraoCobranca(dados.CodigoEmpresa, dados.PadraoCobranca);

                // Only the text 0 means no acceptance. Any other value, null included, sets aceite
                // to true.
                if (dados.tituloAceite == "0")
                    opcional = false;
                else
                    opcional = true;

                // Negativation code 1 maps to 2 and code 2 maps to 3. Anything else keeps 0, which
                // is turned into null further down.
                if (dados.codigoNegativacao == "1")
                    codigoNegativacao = 2;
                else if (dados.codigoNegativacao == "2")
                    codigoNegativacao = 3;

                // Booleans become the bank's codes, with false giving 1 and true giving 2, for
                // both distribution and emission.
                if (!dados.identificacaoDistribuicaoBoleto)
                    identificacaoDistribuicao = 1;
                else
                    identificacaoDistribuicao = 2;

                if (!dados.identificacaoEmissaoBoleto)
                    identificacaoEmissao = 1;
                else
                    identificacaoEmissao = 2;

                // Always holds five entries in fixed order, blanks or nulls included, and the list
                // is sent as it stands.
                List<string> instrucoes = new List<string>();
                instrucoes.Add(dados.instrucao_1);
                instrucoes.Add(dados.instrucao_2);
                instrucoes.Add(dados.instrucao_3);
                instrucoes.Add(dados.instrucao_4);
                instrucoes.Add(dados.instrucao_5);

                _boletoCobranca.boleto = new DTOBoletoSicoobDigital();
                // Convert.ToInt32 returns 0 for a null string and throws for non-numeric text, so
                // convenio, carteira, conta and nosso_numero must be digits within the Int32
                // range.
                _boletoCobranca.boleto.numeroCliente = Convert.ToInt32(dados.convenio);
                _boletoCobranca.boleto.codigoModalidade = Convert.ToInt32(dados.numero_da_carteira);
                // Punctuation is removed before parsing, e.g. 12.345-6 becomes 123456. Letters and
                // inner spaces survive and would make the parse fail.
                _boletoCobranca.boleto.numeroContaCorrente = Convert.ToInt32(RemoverCaracterEspecial(dados.conta));
                // Unknown species codes give an empty string, which is sent unchanged.
                _boletoCobranca.boleto.codigoEspecieDocumento = ObterEspecieDocumento(dados.Especie);
                // Dates are parsed with the current culture and sent as yyyy-MM-dd.
                _boletoCobranca.boleto.dataEmissao = Convert.ToDateTime(dados.data_de_emissao).ToString("yyyy-MM-dd");
                _boletoCobranca.boleto.nossoNumero = Convert.ToInt32(dados.nosso_numero);
                _boletoCobranca.boleto.seuNumero = dados.seuNumero;
                _boletoCobranca.boleto.identificacaoBoletoEmpresa = dados.seuNumero;
                _boletoCobranca.boleto.identificacaoDistribuicaoBoleto = identificacaoDistribuicao;
                _boletoCobranca.boleto.identificacaoEmissaoBoleto = identificacaoEmissao;
                _boletoCobranca.boleto.valor = dados.Valor;
                _boletoCobranca.boleto.dataVencimento = dados.Vencimento.ToString("yyyy-MM-dd");

                // The contract number is parsed as Int64 and sent only when configured. Otherwise
                // the property keeps whatever the new DTO holds.
                if (!string.IsNullOrEmpty(_padraoCobranca.ParametroCobranca.Config06_pcb))
                    _boletoCobranca.boleto.numeroContratoCobranca = Convert.ToInt64(_padraoCobranca.ParametroCobranca.Config06_pcb);

                _boletoCobranca.boleto.dataLimitePagamento = dados.data_limite_para_pagamento;

                // With a discount, type 1 is sent with the value and the date. Without one, type 0
                // is sent and no value or date is set.
                if (dados.Desconto > 0)
                {
                    _boletoCobranca.boleto.tipoDesconto = 1;
                    _boletoCobranca.boleto.valorPrimeiroDesconto = dados.Desconto;
                    _boletoCobranca.boleto.dataPrimeiroDesconto = Convert.ToDateTime(dados.desconto_1_ate).ToString("yyyy-MM-dd");
                }
                else
                    _boletoCobranca.boleto.tipoDesconto = 0;

                // When a fine exists, its type comes from the DTO; otherwise type 0 is sent.
                if (dados.Multa > 0)
                {
                    _boletoCobranca.boleto.tipoMulta = dados.tipo_de_multa;
                    _boletoCobranca.boleto.valorMulta = dados.Multa;
                    _boletoCobranca.boleto.dataMulta = Convert.ToDateTime(dados.data_de_multa).ToString("yyyy-MM-dd");
                }
                else
                    _boletoCobranca.boleto.tipoMulta = 0;

                // When interest exists, its type is parsed from the DTO; with no interest, type 3
                // is sent.
                if (dados.Juros > 0)
                {
                    _boletoCobranca.boleto.tipoJurosMora = Convert.ToInt32(dados.tipo_de_juros);
                    _boletoCobranca.boleto.valorJurosMora = dados.Juros;
                    _boletoCobranca.boleto.dataJurosMora = Convert.ToDateTime(dados.data_de_juros).ToString("yyyy-MM-dd");
                }
                else
                    _boletoCobranca.boleto.tipoJurosMora = 3;

                // Every slip is sent as installment 1.
                _boletoCobranca.boleto.numeroParcela = 1;
                _boletoCobranca.boleto.aceite = opcional;
                _boletoCobranca.boleto.codigoNegativacao = codigoNegativacao;
                // Days are sent only for code 2, and code 3 sends the code without days. Any other
                // value clears both fields, and NullValueHandling.Ignore in Registrar then drops
                // them from the JSON.
                if (_boletoCobranca.boleto.codigoNegativacao == 2)
                    _boletoCobranca.boleto.numeroDiasNegativacao = dados.numeroDiasNegativacao;
                else if (_boletoCobranca.boleto.codigoNegativacao == 3)
                    _boletoCobranca.boleto.numeroDiasNegativacao = null;
                else
                {
                    _boletoCobranca.boleto.codigoNegativacao = null;
                    _boletoCobranca.boleto.numeroDiasNegativacao = null;
                }

                // Protest codes 1 and 2 carry a day count and code 3 carries none. Any other code
                // clears both fields, so they are left out of the JSON.
                _boletoCobranca.boleto.codigoProtesto = Convert.ToInt32(dados.codigoProtesto);
                if (_boletoCobranca.boleto.codigoProtesto == 1 || _boletoCobranca.boleto.codigoProtesto == 2)
                    _boletoCobranca.boleto.numeroDiasProtesto = dados.numeroDiasProtesto;
                else if (_boletoCobranca.boleto.codigoProtesto == 3)
                    _boletoCobranca.boleto.numeroDiasProtesto = null;
                else
                {
                    _boletoCobranca.boleto.codigoProtesto = null;
                    _boletoCobranca.boleto.numeroDiasProtesto = null;
                }

                _boletoCobranca.boleto.pagador = new DTOBoletoSicoobDigital.DTOPagadorSicoobDigital();
                _boletoCobranca.boleto.pagador.numeroCpfCnpj = dados.Pagador.CpfCnpj;
                // Payer text is cut to the bank's lengths: 30 for district, 40 for city and
                // address, 50 for name. For example, a 55-character name keeps its first 50
                // characters. These four fields must not be null, since .Length is read first.
                _boletoCobranca.boleto.pagador.bairro = dados.Pagador.Bairro.Length > 30 ? dados.Pagador.Bairro.Substring(0, 30) : dados.Pagador.Bairro;
                _boletoCobranca.boleto.pagador.cep = dados.Pagador.Cep;
                _boletoCobranca.boleto.pagador.uf = dados.Pagador.Uf;
                _boletoCobranca.boleto.pagador.cidade = dados.Pagador.Cidade.Length > 40 ? dados.Pagador.Cidade.Substring(0, 40) : dados.Pagador.Cidade;
                _boletoCobranca.boleto.pagador.endereco = dados.Pagador.Endereco.Length > 40 ? dados.Pagador.Endereco.Substring(0, 40) : dados.Pagador.Endereco;
                _boletoCobranca.boleto.pagador.nome = dados.Pagador.Nome.Length > 50 ? dados.Pagador.Nome.Substring(0, 50) : dados.Pagador.Nome;

                _boletoCobranca.boleto.mensagensInstrucao = instrucoes;

                // A hybrid slip flag sends 1, otherwise 2.
                _boletoCobranca.boleto.codigoCadastrarPIX = _padraoCobranca.ParametroCobranca.BoletoHibrido_pcb ? 1 : 2;


            }
            catch (Exception)
            {
                UAULogger.LogError("Erro no preenchimento do objeto do DTO de boleto.");

                throw;
            }
        }

        /// <summary>
        /// Keeps only ASCII letters, digits and whitespace, e.g. 12.345-6 gives 123456. A null
        /// argument throws ArgumentNullException.
        /// </summary>
        private string RemoverCaracterEspecial(string conteudo)
        {
            return System.Text.RegularExpressions.Regex.Replace(conteudo, "[^a-zA-Z0-9\\s]", "");
        }
        /// <summary>
        /// Empties the static token list for every instance at once.
        /// </summary>
        public void LimparListaAutenticacao()
        {
            _listaAutenticacaoSicoob.Clear();
        }

        /// <summary>
        /// Loads the PFX at PastaCertificadoA1 with its password, adds it to the current user's
        /// personal store and then runs chain verification. Because the store add happens first,
        /// the certificate stays stored even when Verify fails. Returns null when the path or the
        /// password is empty, and throws with the validity range when Verify returns false.
        /// </summary>
        public X509Certificate2 ObterCertificadoPasta()
        {

            if (!string.IsNullOrEmpty(InfoAutenticacao.PastaCertificadoA1) &&
                !string.IsNullOrEmpty(InfoAutenticacao.SenhaCertificadoA1))
            {
                X509Certificate2 certificadoConsulta = new X509Certificate2(InfoAutenticacao.PastaCertificadoA1, InfoAutenticacao.SenhaCertificadoA1, X509KeyStorageFlags.UserKeySet | X509KeyStorageFlags.MachineKeySet | X509KeyStorageFlags.Exportable | X509KeyStorageFlags.PersistKeySet);

                X509Store root = new X509Store(StoreName.My, StoreLocation.CurrentUser);
                root.Open(OpenFlags.ReadWrite);
                root.Add(certificadoConsulta);
                root.Close();


                // Verify checks the chain under the default policy, so an expired or untrusted
                // certificate leads to the exception below.
                if (certificadoConsulta.Verify())
                    return certificadoConsulta;
                else
                    throw new Exception($"Não foi encontrado um certificado digital válido para a geração da cobrança. Por favor, verifique o cadastro do certificado no Cadastro da Empresa > Configurações Gerais > aba Integração.{Environment.NewLine}Periodo de validade do certificado: de {certificadoConsulta.NotBefore} até {certificadoConsulta.NotAfter}. {Environment.NewLine}Certificado: {InfoAutenticacao.PastaCertificadoA1}");
            }

            return null;
        }

        /// <summary>
        /// Works like ObterCertificadoPasta, except the PFX comes from base64 text. Only the
        /// password is checked, and malformed base64 throws FormatException. The failure message
        /// comes from MensagemAlertaCertificadoDigital.
        /// </summary>
        public X509Certificate2 ObterCertificadoBytes(string certificado)
        {
            if (!string.IsNullOrEmpty(InfoAutenticacao.SenhaCertificadoA1))
            {
                X509Certificate2 certificadoConsulta = new X509Certificate2(Convert.FromBase64String(certificado), InfoAutenticacao.SenhaCertificadoA1, X509KeyStorageFlags.UserKeySet | X509KeyStorageFlags.MachineKeySet | X509KeyStorageFlags.Exportable | X509KeyStorageFlags.PersistKeySet);

                X509Store root = new X509Store(StoreName.My, StoreLocation.CurrentUser);
                root.Open(OpenFlags.ReadWrite);
                root.Add(certificadoConsulta);
                root.Close();

                if (certificadoConsulta.Verify())
                    return certificadoConsulta;
                else
                    throw new Exception(MensagemAlertaCertificadoDigital() + $"{Environment.NewLine}Periodo de validade do certificado: de {certificadoConsulta.NotBefore} até {certificadoConsulta.NotAfter}.");
            }

            return null;
        }

        /// <summary>
        /// Picks the base URL: a Config03_pcb of 2 selects Config04_pcb, and any other value
        /// selects Config05_pcb. The result is the root for the API calls under /boletos, while the
        /// token is requested from a fixed endpoint.
        /// </summary>
        private string UrlAutenticacao()
        {
            string url = string.Empty;

            if (_padraoCobranca.ParametroCobranca.Config03_pcb == "2")
                url = _padraoCobranca.ParametroCobranca.Config04_pcb;
            else
                url = _padraoCobranca.ParametroCobranca.Config05_pcb;

            return url;
        }

        /// <summary>
        /// Maps the two-digit species code to the bank's abbreviation as in the table above. Codes
        /// must be zero-padded, so 1 instead of 01 falls to the default empty string.
        /// </summary>
        private string ObterEspecieDocumento(string especie)
        {
            //Uau  | Sicoob
            //01   |	CH
            //02   |	DM
            //03   |	DMI
            //04   |	DS
            //05   |	DSI
            //06   |	DR
            //07   |	LC
            //08   |	NCC
            //09   |	NCE
            //10   |	NCI
            //11   |	NCR
            //12   |	NP
            //13   |	NPR
            //14   |	TM
            //15   |	TS
            //16   |	NS
            //17   |	RC
            //18   |	FAT
            //19   |	ND
            //20   |	AP
            //21   |	ME
            //22   |	PC
            //23   |	NF
            //24   |	DD
            //25   |	CC
            //26   |	BDP
            //27   |	OU

            switch (especie)
            {
                case "01":
                    return "CH";
                case "02":
                    return "DM";
                case "03":
                    return "DMI";
                case "04":
                    return "DS";
                case "05":
                    return "DSI";
                case "06":
                    return "DR";
                case "07":
                    return "LC";
                case "08":
                    return "NCC";
                case "09":
                    return "NCE";
                case "10":
                    return "NCI";
                case "11":
                    return "NCR";
                case "12":
                    return "NP";
                case "13":
                    return "NPR";
                case "14":
                    return "TM";
                case "15":
                    return "TS";
                case "16":
                    return "NS";
                case "17":
                    return "RC";
                case "18":
                    return "FAT";
                case "19":
                    return "ND";
                case "20":
                    return "AP";
                case "21":
                    return "ME";
                case "22":
                    return "PC";
                case "23":
                    return "NF";
                case "24":
                    return "DD";
                case "25":
                    return "CC";
                case "26":
                    return "BDP";
                case "27":
                    return "OU";
                default:
                    return "";
            }
        }

        /// <summary>
        /// Builds the certificate error text, naming the company from Parametro first, then from
        /// ParametroCobranca, and otherwise giving no company. All three variants end with the
        /// certificate path.
        /// </summary>
        private string MensagemAlertaCertificadoDigital()
        {
            if (_padraoCobranca.Parametro != null)
            {
                var empresa = _padraoCobranca.Parametro.Empresa_Ppc;
                return $"Não foi encontrado um certificado digital válido para a geração da cobrança Pix para a empresa {_padraoCobranca.Parametro.Empresa_Ppc}. Por favor, verifique o cadastro do certificado no Cadastro da Empresa > Configurações Gerais > aba Integração.{Environment.NewLine}Certificado: {InfoAutenticacao.PastaCertificadoA1}";
            }
            else if (_padraoCobranca.ParametroCobranca != null)
            {
                var empresa = _padraoCobranca.ParametroCobranca.Empresa_pcb;
                return $"Não foi encontrado um certificado digital válido para a geração da cobrança Pix para a empresa {_padraoCobranca.ParametroCobranca.Empresa_pcb}. Por favor, verifique o cadastro do certificado no Cadastro da Empresa > Configurações Gerais > aba Integração.{Environment.NewLine}Certificado: {InfoAutenticacao.PastaCertificadoA1}";
            }
            else
                return "Não foi encontrado um certificado digital válido para a geração da cobrança Pix. Por favor, verifique o cadastro do certificado no Cadastro da Empresa > Configurações Gerais > aba Integração." + $"{Environment.NewLine}Certificado: {InfoAutenticacao.PastaCertificadoA1}";

        }

        public IResultadoBoletoDigital GerarWorkspace(int empresa, int codigoPadraoCobranca, string convenio, string conta, string agencia)
        {
            throw new NotImplementedException();
        }

        public IResultadoBoletoDigital ExcluirWorkspace(int empresa, int codigoPadraoCobranca, string convenio, string conta, string agencia)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Sends the slip built by ConfigurarDadosEnvioBoleto in this order: check ClientId and
        /// URL, authenticate (which also loads the certificate field), force TLS 1.2, serialize
        /// without nulls, then POST to the base URL plus /boletos. On success the bank's numbers
        /// and codes are copied into the result. A bank error or an exception returns Sucesso false
        /// with the request JSON for diagnosis, so exceptions are not thrown to the caller.
        /// </summary>
        public IResultadoBoletoDigital Registrar()
        {
            IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();
            string boletoEnvio = string.Empty;
            try
            {
                IResultadoBoletoDigital validacaoParametros = ValidarParametrosAutenticacao();


                if (!validacaoParametros.Sucesso)
                {
                    return validacaoParametros;
                }

                // Replaces resultado with the authentication result, so the success path starts
                // with Sucesso already true.
                resultado = Autenticar();

                if (!resultado.Sucesso)
                {
                    return resultado;
                }

                // Must run after Autenticar, because ObterToken sets Expect100Continue to false
                // process-wide and this sets it back to true.
                SetaProtocolosSeguranca();

                // Null properties are omitted, which is how the cleared negativation and protest
                // fields disappear from the body.
                string boletoJson = JsonConvert.SerializeObject(
                    _boletoCobranca.boleto,
                    Formatting.None,
                    new JsonSerializerSettings
                    {
                        NullValueHandling = NullValueHandling.Ignore
                    });

                boletoEnvio = boletoJson;

                RestClient client = new RestClient(InfoAutenticacao.UrlAutenticacao + "/boletos");
                client.Timeout = -1;

                var resquestHttp = new RestRequest(Method.POST);
                resquestHttp.AddHeader("client_id", InfoAutenticacao.ClientId);
                resquestHttp.AddHeader("Authorization", $"Bearer {InfoAutenticacao.AccessToken}");
                resquestHttp.AddJsonBody(boletoJson);

                // The certificate field was set during Autenticar; without that call it would
                // still be the empty certificate from construction.
                _resultadoWeb = _requestHttp.EnviarJson(resquestHttp, InfoAutenticacao.UrlAutenticacao + "/boletos", certificate);

                if (resultado.Sucesso && _resultadoWeb.IsSuccessful)
                {
                    RespostaSicoobDigitalEmissaoCobrancaResultado _retorno = new RespostaSicoobDigitalEmissaoCobrancaResultado();
                    _retorno = JsonConvert.DeserializeObject<RespostaSicoobDigitalEmissaoCobrancaResultado>(_resultadoWeb.Texto);

                    // A payload without resultado throws NullReferenceException here, and the
                    // catch turns it into a failed result.
                    resultado.nossonumero = _retorno.resultado.NossoNumero.ToString();
                    resultado.linhaDigitavel = _retorno.resultado.linhaDigitavel;
                    resultado.codigo_de_barras = _retorno.resultado.codigoBarras;
                    // Takes 25 characters starting at index 19, which is indices 19 to 43, the
                    // tail of a 44-digit barcode. A barcode shorter than 44 characters throws
                    // ArgumentOutOfRangeException, which is caught below.
                    resultado.campo_livre = _retorno.resultado.codigoBarras.Substring(19, 25);

                    // The QR code text is stored only when the bank returned one.
                    if (!string.IsNullOrEmpty(_retorno.resultado.QrCode))
                        resultado.slipID_consulta = _retorno.resultado.QrCode;

                    return resultado;
                }
                else
                {
                    // Only the request body is logged; the bank's response text goes into msg
                    // together with the body.
                    UAULogger.LogInformation("Requisição não foi realizada com sucesso. Objeto " + boletoEnvio);

                    resultado.msg = "Erro retornado pelo banco Sicoob:" + Environment.NewLine + _resultadoWeb.Texto.ToString() + Environment.NewLine + "Objeto requisição:" + Environment.NewLine + boletoEnvio;
                    resultado.Sucesso = false;

                    return resultado;
                }
            }
            catch (Exception e)
            {
                // Anything thrown in the try ends here and is returned as a failed result,
                // including failures while serializing or parsing the bank's reply.
                resultado.Sucesso = false;
                if (resultado.Sucesso)
                {

                    RespostaPJBankRegistroInconsistencia retorno = JsonConvert.DeserializeObject<RespostaPJBankRegistroInconsistencia>(_resultadoWeb.Texto);

                    resultado.Mensagens.AppendLine("Exceção: Verifique se todos os parâmetros foram informados para o padrão de cobrança e empresa utilizados.");
                    resultado.Mensagens.AppendLine("Erro retornando pelo banco Sicoob: ");
                    resultado.Mensagens.AppendLine("Código status : " + retorno.status + " mensagem: " + retorno.msg);
                    resultado.Mensagens.AppendLine("Objeto requisição:  " + boletoEnvio);
                    UAULogger.LogInformation("Exceção 1. Requisição não foi realizada com sucesso. Objeto: " + boletoEnvio);
                }
                else
                {
                    // Mensagens receives the exception message and the request JSON. boletoEnvio
                    // is still empty if the exception came before serialization.
                    resultado.Mensagens.AppendLine("Exceção: Verifique se todos os parâmetros foram informados para a emissão da cobrança.");
                    resultado.Mensagens.AppendLine("Erro retornado pelo banco Sicoob: ");
                    resultado.Mensagens.AppendLine(e.Message);
                    resultado.Mensagens.AppendLine("Objeto requisição:  " + boletoEnvio);
                    UAULogger.LogInformation("Exceção 2. Requisição não foi realizada com sucesso. Objeto: " + boletoEnvio);
                }

                return resultado;
            }
        }

        /// <summary>
        /// Changes process-wide ServicePointManager settings that affect every later request in the
        /// process: TLS 1.2 only, and Expect: 100-continue turned on.
        /// </summary>
        private void SetaProtocolosSeguranca()
        {
            ServicePointManager.Expect100Continue = true;
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
        }

        /// <summary>
        /// Requests an OAuth token with the client credentials grant: a form-encoded body with
        /// grant type, client id and three slip scopes, no client secret, and the client
        /// certificate attached. As a side effect it stores the chosen certificate in the
        /// certificate field, which later API calls reuse. Certificate errors are thrown before the
        /// try and reach the caller unwrapped. Request and parsing errors are rethrown as a new
        /// exception that keeps only their message.
        /// </summary>
        private AutenticacaoSicoobDigital ObterToken(string urlAutenticacao, string clientId)
        {
            Token _token = new Token();

            // This is a process-wide setting; SetaProtocolosSeguranca sets it back to true before
            // the API calls.
            ServicePointManager.Expect100Continue = false;

            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;

            HttpWebRequest _request = (HttpWebRequest)WebRequest.Create("https://auth.sicoob.com.br/auth/realms/cooperado/protocol/openid-connect/token");
            _request.ContentType = "application/x-www-form-urlencoded";
            _request.Method = "POST";


            // Each value is percent-escaped, so the spaces between scopes become %20.
            string postData = "grant_type=" + Uri.EscapeDataString("client_credentials");
            postData += "&client_id=" + Uri.EscapeDataString(clientId);
            postData += "&scope=" + Uri.EscapeDataString("boletos_inclusao boletos_consulta boletos_alteracao");

            byte[] byteArray = Encoding.UTF8.GetBytes(postData);
            // ContentLength must match the UTF-8 byte count written below.
            _request.ContentLength = byteArray.Length;

            // AccountID holds base64 PFX text when present. ConfigurarDadosAutenticacao empties
            // it, so after that call the file path branch runs.
            if (!string.IsNullOrEmpty(InfoAutenticacao.AccountID))
            {
                certificate = ObterCertificadoBytes(InfoAutenticacao.AccountID);
            }
            else
            {
                certificate = ObterCertificadoPasta();
            }

            Stream dataStream = null;

            try
            {

                // The certificate must be added before the request stream is opened on the next
                // line.
                _request.ClientCertificates.Add(certificate);

                dataStream = _request.GetRequestStream();

                dataStream.Write(byteArray, 0, byteArray.Length);
           
                using (WebResponse resposta = _request.GetResponse())
                using (StreamReader leitor = new StreamReader(resposta.GetResponseStream()))
                {
                    // The JSON reply is mapped onto the token object, whose access_token and
                    // expires_in are then used by Autenticar.
                    AutenticacaoSicoobDigital autenticacao = JsonConvert.DeserializeObject<AutenticacaoSicoobDigital>(leitor.ReadToEnd());
                    return autenticacao;
                }
            }
            catch (Exception ex)
            {
                throw new Exception("Erro ao solicitar o token.\r\nDetalhe: " + ex.Message);
            }
            finally
            {
                // The request stream is closed whether or not the call succeeded.
                if (dataStream != null)
                    dataStream.Close();
            }
        }

        public IResultadoBoletoDigital RegistrarAssincrono(TrinusEmissaoCobrancaAssincrono boletos)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Requests a write-off with a POST to the base URL plus /boletos/{boleto_id}/baixar,
        /// carrying the client number and the modality code. Only HTTP 204 counts as success, and
        /// any other status returns the bank's text in msg. Unlike Registrar, exceptions are
        /// rethrown to the caller.
        /// </summary>
        public IResultadoBoletoDigital BaixarBoleto(int boleto_id, int banco, string id_guid = null)
        {
            IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();
            try
            {
                IResultadoBoletoDigital validacaoParametros = ValidarParametrosAutenticacao();

                if (!validacaoParametros.Sucesso)
                {
                    return validacaoParametros;
                }

                resultado = Autenticar();

                if (!resultado.Sucesso)
                {
                    return resultado;
                }

                SetaProtocolosSeguranca();

                var resquestHttp = new RestRequest(Method.POST);
                resquestHttp.AddHeader("client_id", InfoAutenticacao.ClientId);
                resquestHttp.AddHeader("Authorization", $"Bearer {InfoAutenticacao.AccessToken}");

                DTOBaixaBoleto boleto = new DTOBaixaBoleto();
                // ChaveBanco had its hyphens stripped in ConfigurarDadosAutenticacao so that it
                // can be parsed here.
                boleto.numeroCliente = Convert.ToInt32(InfoAutenticacao.ChaveBanco);
                // id_guid is parsed as the modality code; a null value gives 0 and non-digits
                // throw.
                boleto.codigoModalidade = Convert.ToInt32(id_guid);

                string boletoJson = JsonConvert.SerializeObject(
                            boleto,
                            Formatting.None,
                            new JsonSerializerSettings
                            {
                                NullValueHandling = NullValueHandling.Ignore
                            });

                resquestHttp.AddJsonBody(boletoJson);

                // The URL carries boleto_id in its path and is combined with the POST request
                // built above.
                ResultadoServicosWeb _resultado = _requestHttp.EnviarJson(resquestHttp, string.Format("{0}/boletos/{1}/baixar", InfoAutenticacao.UrlAutenticacao, boleto_id), certificate);
                if (_resultado.StatusCode == 204)
                {
                    resultado.Sucesso = true;
                    return resultado;
                }
                else
                {
                    resultado.msg = "Erro retornado pelo banco Sicoob:" + Environment.NewLine + _resultado.Texto.ToString();
                    resultado.Sucesso = false;
                    return resultado;
                }
            }
            catch (Exception e)
            {
                resultado.Sucesso = false;
                throw;
            }
        }

        public IResultadoBoletoDigital ConsultarBaixa(long boleto_id, long baixa_id, string agencia = null, string conta_corrente = null, string carteira = null, string nosso_numero = null)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Moves a slip's due date with a PATCH to the base URL plus /boletos/{nosso_numero}. The
        /// body carries the client number, the modality parsed from carteira and the new date. Only
        /// HTTP 204 counts as success, and exceptions are rethrown as in BaixarBoleto.
        /// </summary>
        public IResultadoBoletoDigital AlterarDataVencimentoBoleto(int boleto_id, int banco, string conta_corrente, string carteira, string nosso_numero, string nova_data,
                                                                        double valor_corrigido, string bankSlipId = null, decimal valorJuros = 0,
                                                                        decimal valorMulta = 0, decimal valorDesconto = 0)
        {
            IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();
            try
            {
                IResultadoBoletoDigital validacaoParametros = ValidarParametrosAutenticacao();

                if (!validacaoParametros.Sucesso)
                {
                    return validacaoParametros;
                }

                resultado = Autenticar();

                if (!resultado.Sucesso)
                {
                    return resultado;
                }

                SetaProtocolosSeguranca();

                var resquestHttp = new RestRequest(Method.PATCH);
                resquestHttp.AddHeader("client_id", InfoAutenticacao.ClientId);
                resquestHttp.AddHeader("Authorization", $"Bearer {InfoAutenticacao.AccessToken}");

                DtoManutencaoBoleto boleto = new DtoManutencaoBoleto();
                boleto.numeroCliente = Convert.ToInt32(InfoAutenticacao.ChaveBanco);
                boleto.codigoModalidade = Convert.ToInt32(carteira);

                boleto.prorrogacaoVencimento = new DTOVencimentoBoleto();
                // nova_data is sent as given, without parsing or formatting, so the caller must
                // pass the date text the bank expects.
                boleto.prorrogacaoVencimento.dataVencimento = nova_data;

                string boletoJson = JsonConvert.SerializeObject(
                              boleto,
                              Formatting.None,
                              new JsonSerializerSettings
                              {
                                  NullValueHandling = NullValueHandling.Ignore
                              });

                resquestHttp.AddJsonBody(boletoJson);

                ResultadoServicosWeb _resultado = _requestHttp.EnviarJson(resquestHttp, InfoAutenticacao.UrlAutenticacao + "/boletos/" + nosso_numero, certificate);
                if (_resultado.StatusCode == 204)
                {
                    resultado.Sucesso = true;
                    return resultado;
                }
                else
                {
                    resultado.msg = "Erro retornado pelo banco Sicoob:" + Environment.NewLine + _resultado.Texto.ToString();
                    resultado.Sucesso = false;
                    return resultado;
                }
            }
            catch (Exception e)
            {
                resultado.Sucesso = false;
                throw;
            }
        }

        public IResultadoBoletoDigital AlterarValorBoleto(int boleto_id, double valor_corrigido)
        {
            throw new NotImplementedException();
        }

        public TrinusEmissaoCobrancaAssincrono ConfigurarDadosEnvioBoletoLote(IEnumerable<IBoletoGenericoDto> dadosBoletos)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Lists slip movements of type code 5 for one day in three stages. A POST asks the bank to
        /// prepare the movement files and returns a request code. A GET returns the file count and
        /// ids, and a further GET per id downloads a base64 zip whose first entry is a JSON list of
        /// slips. Any stage that does not return 200 is skipped without notice, so the caller may
        /// get an empty or partial list; exceptions are rethrown.
        /// </summary>
        public List<RespostaCobrancaBoletoDigital> ConsultarCobranca(int page, string conta, DateTime movimentacao)
        {
            IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();

            List<RespostaCobrancaBoletoDigital> boletosDigitais = new List<RespostaCobrancaBoletoDigital>();

            // Runs before Autenticar here, so ObterToken then sets Expect100Continue back to false
            // for the rest of this call.
            SetaProtocolosSeguranca();

            try
            {
                // Unlike the other operations, no parameter check runs before Autenticar.
                IUAUCompressZipFiles zipFilesProvider = FabricaServicos.CriarInstanciaObjeto<IUAUCompressZipFiles>();

                resultado = Autenticar();

                // A failed authentication is not reported; the method just returns the empty list.
                if (resultado.Sucesso)
                {
                    DTOConsultaSicoob dtoConsulta = new DTOConsultaSicoob();
                    // Start and end are the same date, so the query covers a single day.
                    dtoConsulta.dataInicial = movimentacao.ToString("yyyy-MM-dd");
                    dtoConsulta.dataFinal = movimentacao.ToString("yyyy-MM-dd");
                    dtoConsulta.tipoMovimento = 5;
                    dtoConsulta.numeroCliente = Convert.ToInt32(InfoAutenticacao.ChaveBanco);

                    string boletoJson = JsonConvert.SerializeObject(
                              dtoConsulta,
                              Formatting.None,
                              new JsonSerializerSettings
                              {
                                  NullValueHandling = NullValueHandling.Ignore
                              });

                    var resquestHttp = new RestRequest(Method.POST);
                    resquestHttp.AddHeader("client_id", InfoAutenticacao.ClientId);
                    resquestHttp.AddHeader("Authorization", $"Bearer {InfoAutenticacao.AccessToken}");
                    resquestHttp.AddJsonBody(boletoJson);

                    _resultadoWeb = _requestHttp.EnviarJson(resquestHttp, InfoAutenticacao.UrlAutenticacao + $"/boletos/movimentacoes", certificate);

                    if (_resultadoWeb.StatusCode == 200)
                    {
                        DTORetornoMovimentacaoResultado retorno = new DTORetornoMovimentacaoResultado();
                        retorno = JsonConvert.DeserializeObject<DTORetornoMovimentacaoResultado>(_resultadoWeb.Texto);

                        resquestHttp = new RestRequest(Method.GET);
                        resquestHttp.AddHeader("client_id", InfoAutenticacao.ClientId);
                        resquestHttp.AddHeader("Authorization", $"Bearer {InfoAutenticacao.AccessToken}");
                        resquestHttp.AddParameter(name: "numeroCliente", value: Convert.ToInt32(InfoAutenticacao.ChaveBanco));
                        resquestHttp.AddParameter(name: "codigoSolicitacao", value: retorno.resultado.codigoSolicitacao);

                        // Fixed four-second wait before asking for the files. If the next call
                        // does not return 200, the list comes back empty.
                        Thread.Sleep(4000);

                        var buscaBoletosDigitais = _requestHttp.EnviarJson(resquestHttp, InfoAutenticacao.UrlAutenticacao + $"/boletos/movimentacoes", certificate);

                        if (buscaBoletosDigitais.StatusCode == 200)
                        {
                            DTORetornoConsultarMovimentacaoResultado listaOperacoes = new DTORetornoConsultarMovimentacaoResultado();
                            listaOperacoes = JsonConvert.DeserializeObject<DTORetornoConsultarMovimentacaoResultado>(buscaBoletosDigitais.Texto);

                            // quantidadeArquivo bounds the loop and is also used to index
                            // idArquivos, so idArquivos must have at least that many entries or an
                            // index error propagates.
                            for (int i = 0; i < listaOperacoes.resultado.quantidadeArquivo; i++)
                            {
                                resquestHttp = new RestRequest(Method.GET);
                                resquestHttp.AddHeader("client_id", InfoAutenticacao.ClientId);
                                resquestHttp.AddHeader("Authorization", $"Bearer {InfoAutenticacao.AccessToken}");
                                resquestHttp.AddParameter(name: "numeroCliente", value: Convert.ToInt32(InfoAutenticacao.ChaveBanco));
                                resquestHttp.AddParameter(name: "codigoSolicitacao", value: retorno.resultado.codigoSolicitacao);
                                resquestHttp.AddParameter(name: "idArquivo", value: listaOperacoes.resultado.idArquivos[i]);

                                // Each file is requested with the same request code plus its own
                                // file id.
                                var operacaoIndividualizada = _requestHttp.EnviarJson(resquestHttp, InfoAutenticacao.UrlAutenticacao + $"/boletos/movimentacoes/download", certificate);

                                if (operacaoIndividualizada.StatusCode == 200)
                                {
                                    DTORetornoConsultarMovimentacaoArquivoResultado listaDetalhesOperacoes = new DTORetornoConsultarMovimentacaoArquivoResultado();
                                    listaDetalhesOperacoes = JsonConvert.DeserializeObject<DTORetornoConsultarMovimentacaoArquivoResultado>(operacaoIndividualizada.Texto);

                                    // The file arrives as base64 of a zip. Only the first unzipped
                                    // entry is read, as UTF-8 JSON, and a zip with no entries adds
                                    // nothing.
                                    byte[] arquivo = Convert.FromBase64String(listaDetalhesOperacoes.resultado.arquivo);
                                    IUAUZipFile zipFile = zipFilesProvider.ZipDesCompressFiles(arquivo, listaDetalhesOperacoes.resultado.nomeArquivo);
                                    if (zipFile.UnzippedFiles.Count > 0)
                                    {
                                        using (StreamReader sr = new StreamReader(new MemoryStream(zipFile.UnzippedFiles[0].UnzippedFileBytes), Encoding.UTF8))
                                        {
                                            var listaBoletos = JsonConvert.DeserializeObject<List<RespostaCobrancaBoletoDigitalSicoob>>(sr.ReadToEnd());

                                            foreach (var boleto in listaBoletos)
                                            {
                                                // Each bank record is converted to the common
                                                // response type before it is added to the result.
                                                var boletoDigital = Tools.ConverterDTO.ConverterParaRespostaCobrancaBoletoDigitalSicoob(boleto);
                                                boletosDigitais.Add(boletoDigital);
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
                return boletosDigitais;
            }
            catch (Exception e)
            {
                resultado.Sucesso = false;
                throw;
            }
        }

        public IResultadoBoletoDigital ConsultarBoletoEmProcessamento(string numeroLote, string seuNumero, out string mensagemErro)
        {
            throw new NotImplementedException();
        }

        public List<ResultadoBoletoDigital> ConsultarLotePendente(string numeroLote, out string mensagemErro)
        {
            throw new NotImplementedException();
        }

        public IResultadoBoletoDigital NotificarPagamento(string hashId, DateTime dataPagamento, decimal valor, decimal valorJuros = 0, decimal valorMulta = 0, decimal valorAbatimento = 0, decimal valorDesconto = 0)
        {
            throw new NotImplementedException();
        }
    }
    
}

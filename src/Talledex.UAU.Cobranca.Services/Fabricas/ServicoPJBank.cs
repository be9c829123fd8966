/*
 * Talks to a remote payment intermediary's HTTP API to accredit a company's receiving account,
 * issue, cancel, query and print boleto charges, and hands some replies to a local repository. The
 * Configurar methods load the company's charge pattern, with its intermediary parameters and
 * credential list, and build request payloads into instance fields. The later send and query
 * methods read those fields, so the matching Configurar call must come first on the same instance.
 * Each request is built by AdicionarHeader and sent through ServicosWebservice to a path under the
 * configured base address. Json.NET reads success and error bodies into different reply types, and
 * the last reply is kept in a shared field that some catch blocks read again. Every method that
 * sends a request catches exceptions and turns them into a failure result or an empty value.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Threading;
using Talledex.UAU.Cobranca.Services.Configuracoes;
using Talledex.UAU.Cobranca.Services.Configuracoes.PJBank;
using Talledex.UAU.Cobranca.Services.Dados;
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobranca.Services.PJBankHelper;
using Talledex.UAU.Cobranca.Services.Servicos;
using Talledex.UAU.Cobranca.Services.Tools;
using Talledex.UAU.Cobrancas.Services.Dominios;
using Talledex.UAU.Cobrancas.Services.Interfaces;
using Talledex.UAU.Cobrancas.Services.Modelos;
using Talledex.UAU.Dal.Interfaces.Dto;
using Newtonsoft.Json;
using RestSharp;
using RestSharp.Authenticators;
using RestSharp.Serializers;
using Talledex.UAU.Cobranca.Services.Modelos.IntermediarioDigital.PJBank;

namespace Talledex.UAU.Cobranca.Services.Fabricas
{
    public partial class ServicoPJBank : IServiceFactoryIntermediario
    {
        /// <summary>
        /// Accreditation payload built by ConfigurarDadosEnvioCredenciamentoContaRecebimento.
        /// CredenciarContaParaRecebimento sends it as the JSON body, and
        /// CancelarBoletoIntermediario attaches it to its DELETE request.
        /// </summary>
        private PJBankCredenciamentoConta _credenciamentoPJBank;
        /// <summary>
        /// Charge payload filled by ConfigurarDadosEnvioBoleto and posted by Registrar; its pix
        /// value also decides whether Registrar pauses after posting.
        /// </summary>
        private PJBankEmissaoCobranca     _boletoCobranca;
        private IBoletoGenericoDto        _dtoBoletoCobranca;
        /// <summary>
        /// Charge pattern for the current company. Most public methods replace it, but
        /// ObterDadosBoletoIntermediario, Registrar and both Consultar methods read its credentials
        /// without loading them, so they depend on whichever method set it last.
        /// </summary>
        private PadraoCobranca            _padraoCobranca;
        /// <summary>
        /// Last HTTP reply from any method, overwritten on every request, including the nested
        /// query Registrar makes. The catch blocks of CancelarBoletoIntermediario and Registrar can
        /// read it again.
        /// </summary>
        private ResultadoServicosWeb      _resultadoWeb;
        private ServicosWebservice        _requestHttp;
        /// <summary>
        /// Base address read once from the PJBankUrl application setting when the type is first
        /// used. Every endpoint path is appended by plain string concatenation, so the separator
        /// between base and path depends on how the setting ends.
        /// </summary>
        private static readonly string    url = System.Configuration.ConfigurationManager.AppSettings["PJBankUrl"];
        /// <summary>
        /// Single record created in the constructor and reused; CredenciarContaParaRecebimento maps
        /// onto it on each call before passing it to the repository.
        /// </summary>
        private IntermediarioDigitalCob   _intermediario;
        private IntermediarioDigitalRepository _repository;
        /// <summary>
        /// Query target (unique id, bank, own number) replaced by ConfigurarDadosConsultaBoleto and
        /// read by ConsultarCobrancaIntermediarioDigital when it builds its URL and loads the local
        /// boleto.
        /// </summary>
        private PJBankConsulta            _consulta;
        private Boleto _boleto;
        private string credencial = "";

        /// <summary>
        /// Creates the HTTP helper, repository and default objects. The payloads and the charge
        /// pattern stay null until a Configurar method or a method that loads its own pattern runs.
        /// </summary>
        public ServicoPJBank()
        {
            _requestHttp    = new ServicosWebservice();
            _intermediario  = new IntermediarioDigitalCob();
            _repository     = new IntermediarioDigitalRepository();
            _consulta       = new PJBankConsulta();
        }

        /// <summary>
        /// Reads the company's account data through the charge pattern and copies it into the
        /// accreditation payload that CredenciarContaParaRecebimento sends later. When the pattern
        /// returns no data, the payload is a new, unfilled object rather than null.
        /// </summary>
        public void ConfigurarDadosEnvioCredenciamentoContaRecebimento(ICredenciamentoContaDto dados)
        {
            _credenciamentoPJBank = new PJBankCredenciamentoConta();
            _padraoCobranca       = new PadraoCobranca(dados.Empresa, dados.PadraoCobranca);

            var credenciaisConta = _padraoCobranca.CarregarInformacoesCredenciamentoContaRecbimentoDoPadrao<CredenciaisConta>();
            if (credenciaisConta != null)
            {
                _credenciamentoPJBank.nome_empresa   = credenciaisConta.Desc_emp;
                _credenciamentoPJBank.conta_repasse  = credenciaisConta.ContaBanco_pcb;
                _credenciamentoPJBank.agencia_repasse = credenciaisConta.Agencia_banco;
                // Pads the bank number with zeros to at least three digits: 1 becomes "001", 33
                // becomes "033" and 237 stays "237".
                _credenciamentoPJBank.banco_repasse  = credenciaisConta.NumeroBanco_pcb.ToString("000");
                _credenciamentoPJBank.cnpj           = credenciaisConta.CGC_emp;
                _credenciamentoPJBank.ddd            = credenciaisConta.DDDFone_Emp;
                _credenciamentoPJBank.telefone       = credenciaisConta.Fone_emp;
                _credenciamentoPJBank.email          = credenciaisConta.email_emp;
                _credenciamentoPJBank.endereco       = credenciaisConta.Endereco_emp;
                _credenciamentoPJBank.bairro         = credenciaisConta.Setor_emp;
                _credenciamentoPJBank.cidade         = credenciaisConta.Cidade_emp;
                _credenciamentoPJBank.estado         = credenciaisConta.UF_emp;
                _credenciamentoPJBank.cep            = credenciaisConta.CEP_emp;
                // Fixed agency value, set the same way in CarregarInformacoesCredenciamento.
                _credenciamentoPJBank.agencia        = "1425";
            }
        }

        /// <summary>
        /// Loads the charge pattern with its intermediary parameters and credentials, then copies
        /// payer and charge values from the DTO into the payload that Registrar posts. Registrar
        /// also takes the credential id for its URL from the list stored here, so this call must
        /// come first on the same instance.
        /// </summary>
        public void ConfigurarDadosEnvioBoleto(IBoletoGenericoDto dados)
        {
            _dtoBoletoCobranca  = dados;
            _boletoCobranca     = new PJBankEmissaoCobranca();
            _padraoCobranca     = new PadraoCobranca(dados.CodigoEmpresa, dados.PadraoCobranca);
            var   listaCredenciaisIntermediarioDigital = _padraoCobranca.CarregarCredenciaisIntermediarioDigital();
            _padraoCobranca.ParametroIntermediario     = _padraoCobranca.CarregarIntermediarioDigitalCob();

            _padraoCobranca.CredenciaisIntermediarioDigital = listaCredenciaisIntermediarioDigital;

            // With an empty credential list none of the fields below are copied, and the payload
            // keeps the defaults of a new object.
            if (listaCredenciaisIntermediarioDigital.Count > 0)
            {
                _boletoCobranca.nome_cliente           = dados.Pagador.Nome;
                _boletoCobranca.email_cliente          = dados.Pagador.Email;
                _boletoCobranca.telefone_cliente       = dados.Pagador.Telefone;
                _boletoCobranca.cpf_cliente            = dados.Pagador.CpfCnpj;
                _boletoCobranca.endereco_cliente       = dados.Pagador.Endereco;
                _boletoCobranca.numero_cliente         = dados.Pagador.Numero;
                _boletoCobranca.bairro_cliente         = dados.Pagador.Bairro;
                _boletoCobranca.cidade_cliente         = dados.Pagador.Cidade;
                _boletoCobranca.estado_cliente         = dados.Pagador.Uf;
                _boletoCobranca.cep_cliente            = dados.Pagador.Cep;
                _boletoCobranca.logo_url               = _padraoCobranca.ParametroIntermediario.LogoImpressaoBoleto_idc;
                _boletoCobranca.webhook                = _padraoCobranca.ParametroIntermediario.UrlWebHook_idc;
                _boletoCobranca.especie_documento      = dados.Especie;
                // The due date is sent as text produced by the FormatarDataParaStringPJBank
                // extension, not serialized as a DateTime.
                _boletoCobranca.vencimento             = dados.Vencimento.FormatarDataParaStringPJBank();
                _boletoCobranca.pedido_numero          = dados.pedidoNumero;
                _boletoCobranca.valor                  = dados.Valor;
                _boletoCobranca.multa                  = dados.Multa;
                _boletoCobranca.multa_fixo             = dados.Multa_fixo;
                _boletoCobranca.juros                  = dados.Juros;
                _boletoCobranca.juros_fixo             = dados.Juros_fixo;
                _boletoCobranca.texto                  = dados.texto;
                _boletoCobranca.instrucoes             = dados.instrucoes;
                _boletoCobranca.instrucao_adicional    = dados.instrucaoAdicional;
                // These two constant flags go out with every charge, whatever the DTO holds.
                _boletoCobranca.nunca_atualizar_boleto = 1;
                _boletoCobranca.info_completa          = "1";

                // Hybrid patterns get exactly "pix-e-boleto", the value Registrar compares against
                // before pausing. Changing one string without the other breaks that link.
                if (_padraoCobranca.ParametroCobranca.BoletoHibrido_pcb)
                {
                    _boletoCobranca.pix = "pix-e-boleto";
                }

                // origem 1 takes the withdrawal day count from the standalone-boleto column, and
                // any other origem takes it from the regular column. When the chosen column is
                // null, dias_indisponibilizar keeps its default; the other column is not used as a
                // fallback.
                if (dados.origem == 1)
                {
                    if (!_padraoCobranca.ParametroIntermediario.IsColumnNull("QtdeDiasBaixaBoletoAvulso_idc"))
                    {
                        _boletoCobranca.dias_indisponibilizar = _padraoCobranca.ParametroIntermediario.QtdeDiasBaixaBoletoAvulso_idc;
                    }
                }
                else
                {
                    if (!_padraoCobranca.ParametroIntermediario.IsColumnNull("QtdeDiasBaixaBoleto_idc"))
                    {
                        _boletoCobranca.dias_indisponibilizar = _padraoCobranca.ParametroIntermediario.QtdeDiasBaixaBoleto_idc;
                    }
                }
            }
        }

        /// <summary>
        /// Loads the charge pattern and credentials, then records which charge to query.
        /// ConsultarCobrancaIntermediarioDigital needs both.
        /// </summary>
        public void ConfigurarDadosConsultaBoleto(IConsultaCobIntermediarioDto dados)
        {
            _padraoCobranca = new PadraoCobranca(dados.CodigoEmpresa, dados.CodigoPadraoCobranca);
            var listaCredenciaisIntermediarioDigital = _padraoCobranca.CarregarCredenciaisIntermediarioDigital();
            _padraoCobranca.ParametroIntermediario   = _padraoCobranca.CarregarIntermediarioDigitalCob();
            _padraoCobranca.CredenciaisIntermediarioDigital = listaCredenciaisIntermediarioDigital;

            _consulta = new PJBankConsulta
            {
                IdUnico = dados.IdUnicoBoleto,
                Banco   = dados.CodigoBanco,
                SeuNumero = dados.SeuNumero
            };
        }

        /// <summary>
        /// Posts the accreditation payload built earlier and, on a successful reply, stores the
        /// returned data through the repository. A call can succeed remotely and still fail
        /// locally: if the repository insert fails, Sucesso becomes false and the repository's
        /// messages are appended.
        /// </summary>
        public IResultadoIntermediarioDto CredenciarContaParaRecebimento(ICredenciamentoContaDto dtoCredenciamentoConta)
        {
            IResultadoIntermediarioDto resultadoIntermediarioDto = new ResultadoIntermediarioDigital();

            try
            {
                var requestHttp = AdicionarHeader(Method.POST);
                requestHttp.JsonSerializer = NewtonsoftJsonSerializer.Default;
                // Sends _credenciamentoPJBank, so
                // ConfigurarDadosEnvioCredenciamentoContaRecebimento must have run. The DTO
                // parameter is only used afterwards, for mapping onto the stored record.
                requestHttp.AddJsonBody(_credenciamentoPJBank);

                _resultadoWeb = _requestHttp.EnviarJson(requestHttp, string.Concat(url,"recebimentos"), SecurityProtocolType.Tls12);
                // Sucesso comes from the HTTP result here, and everything below branches on it.
                ResultadoIntermediarioServicoWeb.MapResultadoServicoWebParaResultado(resultadoIntermediarioDto, _resultadoWeb);
                

                if (resultadoIntermediarioDto.Sucesso)
                {
                    var respostaCredenciamentoContaPJBank = new RespostaPJBankCredenciamentoConta();
                    respostaCredenciamentoContaPJBank = JsonConvert.DeserializeObject<RespostaPJBankCredenciamentoConta>(_resultadoWeb.Texto);

                    // The DTO's generic fields go onto the shared _intermediario first and the
                    // remote reply's fields second; the filled record is what the repository adds.
                    TransacaoIntermediarioConfiguration.MapDtoGenericoParaIntermediario(_intermediario, dtoCredenciamentoConta);
                    TransacaoIntermediarioPJBankConfiguration.MapRespotaCredenciamentoContaPJBankParaIntermediarioDigitalCob(_intermediario, respostaCredenciamentoContaPJBank);
                    var resultadoRegistroNoBanco = _repository.Adicionar(_intermediario);

                    if (!resultadoRegistroNoBanco.Sucesso)
                    {
                        resultadoIntermediarioDto.Sucesso = resultadoRegistroNoBanco.Sucesso;
                        resultadoIntermediarioDto.Mensagens.AppendLine(resultadoRegistroNoBanco.Mensagens.ToString());
                    }

                    return resultadoIntermediarioDto;
                }
                
                // Error bodies are read as an inconsistency reply. The two guidance lines are
                // written before the mapper adds the remote details, so they come first in
                // Mensagens.
                var   respostaInconsistencia = JsonConvert.DeserializeObject<RespostaPJBankRegistroInconsistencia>(_resultadoWeb.Texto);
                resultadoIntermediarioDto.Mensagens.AppendLine("Verifique se todos os parâmetros foram informados para o padrão de cobrança e empresa utilizados.");
                resultadoIntermediarioDto.Mensagens.AppendLine("Erro retornando pelo intermediário digital: ");
                ResultadoIntermediarioServicoWeb.MapResultadoServicoWebInconsistenciaParaResultado(resultadoIntermediarioDto, _resultadoWeb, respostaInconsistencia);

                return resultadoIntermediarioDto;
            }
            catch (Exception e) 
            {
                // Sucesso true in the catch means the request succeeded and a later step threw,
                // such as deserialization or the repository. The exception message is reported.
                if (resultadoIntermediarioDto.Sucesso)
                {
                    resultadoIntermediarioDto.Mensagens.AppendLine("Exceção: Verifique se todos os parâmetros foram informados para o padrão de cobrança e empresa utilizados.");
                    resultadoIntermediarioDto.Mensagens.AppendLine("Erro retornando pelo intermediário digital: ");
                    resultadoIntermediarioDto.Mensagens.AppendLine(e.Message);
                }
                else
                {
                    resultadoIntermediarioDto.Mensagens.AppendLine("Exceção: Verifique se todos os parâmetros foram informados para o padrão de cobrança e empresa utilizados.");
                    resultadoIntermediarioDto.Mensagens.AppendLine("Erro retornando pelo intermediário digital: ");
                    resultadoIntermediarioDto.Mensagens.AppendLine(e.Message);
                }
                resultadoIntermediarioDto.Sucesso = false;

                return resultadoIntermediarioDto;
            }
        }

        /// <summary>
        /// Requests one carnê covering all given order numbers in a single batch call, writes it to
        /// strCaminho and reports per id. The outcome is all-or-nothing per call: on success every
        /// id maps to the same temporary link, and on a remote error every id maps to the same
        /// error text.
        /// </summary>
        public ImpressaoCarneResultado ImpressaoCarneIntermediarioDigital(List<int> idCancelamentos, string nomeCliente, int padraoCobranca, int codEmpresa, int codBanco, String strCaminho)
        {
            var resultado = new ImpressaoCarneResultado();
            IResultadoIntermediarioDto resultadoIntermediarioDto = new ResultadoIntermediarioDigital();
            string linkTemporarioCarne = string.Empty;

            try
            {
                _padraoCobranca = new PadraoCobranca(codEmpresa, padraoCobranca);
                var listaCredenciaisIntermediarioDigital = _padraoCobranca.CarregarCredenciaisIntermediarioDigital();
                _padraoCobranca.ParametroIntermediario   = _padraoCobranca.CarregarIntermediarioDigitalCob();
                _padraoCobranca.CredenciaisIntermediarioDigital = listaCredenciaisIntermediarioDigital;

                // The credential list must hold an entry keyed "chave", sent in the X-CHAVE
                // header, and one keyed "credencial", placed in the URL path.
                var credencialChave = _padraoCobranca.CredenciaisIntermediarioDigital.Where(credencial => credencial.Chave_idcc == "chave").FirstOrDefault().Valor_idcc;
                var credencialId    = _padraoCobranca.CredenciaisIntermediarioDigital.Where(credencial => credencial.Chave_idcc == "credencial").FirstOrDefault().Valor_idcc;

                var requestHttp = AdicionarHeader(Method.POST, credencialChave);
                requestHttp.JsonSerializer = NewtonsoftJsonSerializer.Default;
                // Form body: one "formato" field plus one "pedido_numero[]" field per id, so ids
                // [10, 11] send pedido_numero[]=10 and then pedido_numero[]=11.
                requestHttp.AddHeader("Content-Type", "application/x-www-form-urlencoded");
                requestHttp.AddParameter("formato", "carne");
                foreach (var idcan in idCancelamentos)
                {
                    requestHttp.AddParameter("pedido_numero[]", idcan.ToString());
                }

                _resultadoWeb = _requestHttp.EnviarJson(requestHttp, url + "/recebimentos/"+ credencialId + "/transacoes/lotes", SecurityProtocolType.Tls12);
                ResultadoIntermediarioServicoWeb.MapResultadoServicoWebParaResultado(resultadoIntermediarioDto, _resultadoWeb);

                if (resultadoIntermediarioDto.Sucesso)
                {
                    var respostaPJBankImpressao = JsonConvert.DeserializeObject<RespostaPJBankImpressao>(_resultadoWeb.Texto);
                    linkTemporarioCarne = respostaPJBankImpressao.linkBoleto;

                    var cobrancaBoletoIntermediarioService = new CobrancaBoletoIntermediarioService();
                    // The reply carries only a link. The helper turns it into Base64 text, which
                    // is decoded to raw bytes and written over any existing file at strCaminho.
                    string strResultado = cobrancaBoletoIntermediarioService.ConverterLinkBoletoBase64(linkTemporarioCarne);
                    // Convertendo e escrevendo os bytes no arquivo PDf
                    File.WriteAllBytes(strCaminho, Convert.FromBase64String(strResultado));

                    // Ids enter Sucesso only after the file is written, so a failed write leaves
                    // Sucesso empty and the catch puts every id in Falha. With ids [5, 5], Add
                    // throws on the second 5 after the file exists, and the catch skips 5 because
                    // it is already in Sucesso.
                    foreach (var idcan in idCancelamentos)
                    {
                        resultado.Sucesso.Add(idcan, linkTemporarioCarne);
                    }
                    return resultado;
                }
                else
                {
                    // A repeated id makes Add throw here too, and the catch then replaces that
                    // id's entry with the collected messages.
                    var respostaInconsistencia = JsonConvert.DeserializeObject<RespostaPJBankRegistroInconsistencia>(_resultadoWeb.Texto);
                    foreach (var idcan in idCancelamentos)
                    {
                        resultado.Falha.Add(idcan, respostaInconsistencia.msg);
                    }
                    return resultado;
                }
            }
            catch (Exception e)
            {
                // Sucesso true here means the HTTP call worked and a later step threw, for example
                // while decoding or writing the file. The exception message is then reported.
                if (resultadoIntermediarioDto.Sucesso)
                {
                    resultadoIntermediarioDto.Mensagens.AppendLine("Exceção: Verifique se todos os parâmetros foram informados para o padrão de cobrança e empresa utilizados.");
                    resultadoIntermediarioDto.Mensagens.AppendLine("Erro retornando pelo intermediário digital: ");
                    resultadoIntermediarioDto.Mensagens.AppendLine(e.Message);
                }
                else
                {
                    resultadoIntermediarioDto.Mensagens.AppendLine("Exceção: Verifique se todos os parâmetros foram informados para o padrão de cobrança e empresa utilizados.");
                    resultadoIntermediarioDto.Mensagens.AppendLine("Erro retornando pelo intermediário digital: ");
                    resultadoIntermediarioDto.Mensagens.AppendLine(e.Message);
                }
                resultadoIntermediarioDto.Sucesso = false;
                foreach (var idcan in idCancelamentos)
                {
                    if (!resultado.Sucesso.ContainsKey(idcan))
                    {
                        // Uses the indexer rather than Add, so an id already placed in Falha
                        // before the exception is overwritten instead of throwing again.
                        resultado.Falha[idcan] = resultadoIntermediarioDto.Mensagens.ToString();
                    }
                }

                // Ids not already in Sucesso are returned in Falha with the messages gathered
                // in resultadoIntermediarioDto.
                return resultado;
            }
            
        }

        /// <summary>
        /// Sends the same batch request as the overload above but returns the Base64 content
        /// instead of writing a file. An empty string is returned both for a remote error and for
        /// any exception.
        /// </summary>
        public String ImpressaoCarneIntermediarioDigital(List<int> idCancelamentos, int padraoCobranca, int codEmpresa)
        {
            var resultado = new ImpressaoCarneResultado();
            IResultadoIntermediarioDto resultadoIntermediarioDto = new ResultadoIntermediarioDigital();
            string linkTemporarioCarne = string.Empty;

            try
            {
                _padraoCobranca = new PadraoCobranca(codEmpresa, padraoCobranca);
                var listaCredenciaisIntermediarioDigital = _padraoCobranca.CarregarCredenciaisIntermediarioDigital();
                _padraoCobranca.ParametroIntermediario = _padraoCobranca.CarregarIntermediarioDigitalCob();
                _padraoCobranca.CredenciaisIntermediarioDigital = listaCredenciaisIntermediarioDigital;

                var credencialChave = _padraoCobranca.CredenciaisIntermediarioDigital.Where(credencial => credencial.Chave_idcc == "chave").FirstOrDefault().Valor_idcc;
                var credencialId = _padraoCobranca.CredenciaisIntermediarioDigital.Where(credencial => credencial.Chave_idcc == "credencial").FirstOrDefault().Valor_idcc;

                var requestHttp = AdicionarHeader(Method.POST, credencialChave);
                requestHttp.JsonSerializer = NewtonsoftJsonSerializer.Default;
                requestHttp.AddHeader("Content-Type", "application/x-www-form-urlencoded");
                requestHttp.AddParameter("formato", "carne");
                foreach (var idcan in idCancelamentos)
                {
                    requestHttp.AddParameter("pedido_numero[]", idcan.ToString());
                }

                _resultadoWeb = _requestHttp.EnviarJson(requestHttp, url + "/recebimentos/" + credencialId + "/transacoes/lotes", SecurityProtocolType.Tls12);
                ResultadoIntermediarioServicoWeb.MapResultadoServicoWebParaResultado(resultadoIntermediarioDto, _resultadoWeb);

                if (resultadoIntermediarioDto.Sucesso)
                {
                    var respostaPJBankImpressao = JsonConvert.DeserializeObject<RespostaPJBankImpressao>(_resultadoWeb.Texto);
                    linkTemporarioCarne = respostaPJBankImpressao.linkBoleto;

                    var cobrancaBoletoIntermediarioService = new CobrancaBoletoIntermediarioService();
                    return cobrancaBoletoIntermediarioService.ConverterLinkBoletoBase64(linkTemporarioCarne);
                }
                else
                {
                    return "";
                }
            }
            catch (Exception)
            {

                return "";
            }

        }

        /// <summary>
        /// Request with JSON Content-Type and Accept headers and no key header. Used by
        /// accreditation and charge registration.
        /// </summary>
        private RestRequest AdicionarHeader(Method metodo)
        {
            var requestHttp = new RestRequest(metodo);
            requestHttp.AddHeader("Content-Type",  "application/json");
            requestHttp.AddHeader("Accept", "application/json");

            return requestHttp;
        }

        /// <summary>
        /// Same headers plus X-CHAVE carrying the "chave" credential. Used by the print, cancel and
        /// query calls.
        /// </summary>
        private RestRequest AdicionarHeader(Method metodo, string chave)
        {
            var requestHttp = new RestRequest(metodo);
            requestHttp.AddHeader("Content-Type", "application/json");
            requestHttp.AddHeader("Accept", "application/json");
            requestHttp.AddHeader("X-CHAVE", chave);

            return requestHttp;
        }

        /// <summary>
        /// Builds and returns a fresh accreditation payload from the same company data as
        /// ConfigurarDadosEnvioCredenciamentoContaRecebimento, also setting tarifa. It leaves
        /// _credenciamentoPJBank untouched but does replace _padraoCobranca. With no company data
        /// it returns an unfilled object, not null.
        /// </summary>
        public IBoletoIntermediarioDigitalDto CarregarInformacoesCredenciamento(ICredenciamentoContaDto dados)
        {
            var credenciamentoPJBank = new PJBankCredenciamentoConta();
            _padraoCobranca = new PadraoCobranca(dados.Empresa, dados.PadraoCobranca);

            var credenciaisConta = _padraoCobranca.CarregarInformacoesCredenciamentoContaRecbimentoDoPadrao<CredenciaisConta>();
            if (credenciaisConta != null)
            {
                credenciamentoPJBank.nome_empresa = credenciaisConta.Desc_emp;
                credenciamentoPJBank.conta_repasse = credenciaisConta.ContaBanco_pcb;
                credenciamentoPJBank.agencia_repasse = credenciaisConta.Agencia_banco;
                credenciamentoPJBank.banco_repasse = credenciaisConta.NumeroBanco_pcb.ToString("000");
                credenciamentoPJBank.cnpj = credenciaisConta.CGC_emp;
                credenciamentoPJBank.ddd = credenciaisConta.DDDFone_Emp;
                credenciamentoPJBank.telefone = credenciaisConta.Fone_emp;
                credenciamentoPJBank.email = credenciaisConta.email_emp;
                credenciamentoPJBank.endereco = credenciaisConta.Endereco_emp;
                credenciamentoPJBank.bairro = credenciaisConta.Setor_emp;
                credenciamentoPJBank.cidade = credenciaisConta.Cidade_emp;
                credenciamentoPJBank.estado = credenciaisConta.UF_emp;
                credenciamentoPJBank.cep = credenciaisConta.CEP_emp;
                credenciamentoPJBank.agencia = "1425";
                credenciamentoPJBank.tarifa = 2.99;
            }
            return credenciamentoPJBank;
        }

        /// <summary>
        /// Cancels one transaction with a DELETE to its path under the credential id. Codigo is set
        /// to empresa on every return path. Bank, order number and own number are copied into the
        /// result before the request, so they are present even when the request itself fails.
        /// </summary>
        public IResultadoIntermediarioDto CancelarBoletoIntermediario(string pedidoNumero, int empresa, int padraoCobranca, long seuNumero, int banco)
        {

            var resultadoEnvioCancelado = new ResultadoIntermediarioDigital();

            try
            {
                _padraoCobranca = new PadraoCobranca(empresa, padraoCobranca);
                var listaCredenciaisIntermediarioDigital = _padraoCobranca.CarregarCredenciaisIntermediarioDigital();
                _padraoCobranca.ParametroIntermediario   = _padraoCobranca.CarregarIntermediarioDigitalCob();
                _padraoCobranca.CredenciaisIntermediarioDigital = listaCredenciaisIntermediarioDigital;

                var credencialChave = _padraoCobranca.CredenciaisIntermediarioDigital.Where(credencial => credencial.Chave_idcc == "chave").FirstOrDefault().Valor_idcc;

                var requestHttp = AdicionarHeader(Method.DELETE, credencialChave);
                requestHttp.JsonSerializer = NewtonsoftJsonSerializer.Default;
                // The body is the accreditation payload from this instance's last accreditation
                // configuration, if one ran.
                requestHttp.AddJsonBody(_credenciamentoPJBank);

                var credencialId = _padraoCobranca.CredenciaisIntermediarioDigital.Where(credencial => credencial.Chave_idcc == "credencial").FirstOrDefault().Valor_idcc;

                resultadoEnvioCancelado.banco_numero = banco.ToString();
                resultadoEnvioCancelado.id_unico = pedidoNumero.ToString();
                resultadoEnvioCancelado.nossonumero = seuNumero.ToString();

                _resultadoWeb = _requestHttp.EnviarJson(requestHttp, url + "/recebimentos/"+ credencialId + "/transacoes/" + pedidoNumero, SecurityProtocolType.Tls12);
                ResultadoIntermediarioServicoWeb.MapResultadoServicoWebParaResultado(resultadoEnvioCancelado, _resultadoWeb);

                if (resultadoEnvioCancelado.Sucesso)
                {
                    var respostaPJBankEmissaoCobranca = new RespostaPJBankEmissaoCobranca();
                    respostaPJBankEmissaoCobranca = JsonConvert.DeserializeObject<RespostaPJBankEmissaoCobranca>(_resultadoWeb.Texto);

                    resultadoEnvioCancelado.status = respostaPJBankEmissaoCobranca.status;
                    resultadoEnvioCancelado.Mensagens.AppendLine(respostaPJBankEmissaoCobranca.msg);
                    resultadoEnvioCancelado.Codigo = empresa;
                    return resultadoEnvioCancelado;
                }
                else
                {
                    var respostaInconsistencia = JsonConvert.DeserializeObject<RespostaPJBankRegistroInconsistencia>(_resultadoWeb.Texto);
                    // Clears earlier messages so the result holds only the remote inconsistency
                    // details.
                    resultadoEnvioCancelado.Mensagens.Clear();
                    ResultadoIntermediarioServicoWeb.MapResultadoServicoWebInconsistenciaParaResultado(resultadoEnvioCancelado, _resultadoWeb, respostaInconsistencia);
                    resultadoEnvioCancelado.Codigo = empresa;
                    return resultadoEnvioCancelado;
                }
            }
            catch (Exception e)
            {
                // The access-failure line is added while status is still null, which is the case
                // when the exception came before a reply's status was stored. The Sucesso branch
                // below parses the current _resultadoWeb body again as an inconsistency.
                if (resultadoEnvioCancelado.status == null)
                {
                    resultadoEnvioCancelado.Mensagens.AppendLine("Exceção: Não foi possível acessar a API do PJBank. Tente novamente mais tarde.");
                }
                if (resultadoEnvioCancelado.Sucesso)
                {
                    var respostaInconsistencia = JsonConvert.DeserializeObject<RespostaPJBankRegistroInconsistencia>(_resultadoWeb.Texto);
                    resultadoEnvioCancelado.Mensagens.AppendLine("Exceção: Verifique se todos os parâmetros foram informados para o padrão de cobrança e empresa utilizados.");
                    resultadoEnvioCancelado.Mensagens.AppendLine("Erro retornando pelo intermediário digital: ");
                    resultadoEnvioCancelado.Mensagens.AppendLine("Código status : " + respostaInconsistencia.status + " mensagem: " + respostaInconsistencia.msg);
                }
                else
                {
                    resultadoEnvioCancelado.Mensagens.AppendLine("Exceção: Erro retornado pelo intermediário digital: ");
                    resultadoEnvioCancelado.Mensagens.AppendLine(e.Message);
                }
                resultadoEnvioCancelado.Sucesso = false;
                resultadoEnvioCancelado.Codigo = empresa;
                return resultadoEnvioCancelado;
            }
        }

        /// <summary>
        /// Fetches one transaction by unique id, using credentials already on _padraoCobranca, and
        /// returns the first element of the reply list. If the list is empty or anything throws, it
        /// returns an empty object. The HTTP outcome is mapped but not branched on, so an error
        /// body goes straight to list deserialization.
        /// </summary>
        public RespostaPJBankTransacao ObterDadosBoletoIntermediario(string idUnico)
        {
            IResultadoIntermediarioDto resultadoIntermediarioDto = new ResultadoIntermediarioDigital();
            RespostaPJBankTransacao respostaPJBankTransacao = new RespostaPJBankTransacao();
            try
            {
              
                var credencialChave = _padraoCobranca.CredenciaisIntermediarioDigital.Where(credencial => credencial.Chave_idcc == "chave").FirstOrDefault().Valor_idcc;

                var requestHttp = AdicionarHeader(Method.GET, credencialChave);
                requestHttp.JsonSerializer = NewtonsoftJsonSerializer.Default;

                var credencialId = _padraoCobranca.CredenciaisIntermediarioDigital.Where(credencial => credencial.Chave_idcc == "credencial").FirstOrDefault().Valor_idcc;

                // Overwrites the shared _resultadoWeb, including when Registrar calls this method.
                _resultadoWeb = _requestHttp.EnviarJson(requestHttp, url + "/recebimentos/" + credencialId + "/transacoes/" + idUnico, SecurityProtocolType.Tls12);
                ResultadoIntermediarioServicoWeb.MapResultadoServicoWebParaResultado(resultadoIntermediarioDto, _resultadoWeb);

                var respostaTransacao = new List<RespostaPJBankTransacao>();
                respostaTransacao = JsonConvert.DeserializeObject<List<RespostaPJBankTransacao>>(_resultadoWeb.Texto);

                if (respostaTransacao.Count > 0)
                {
                    respostaPJBankTransacao = respostaTransacao[0];
                } 
                return respostaPJBankTransacao;

            }
            catch (Exception)
            {
                resultadoIntermediarioDto.Sucesso = false;
                return respostaPJBankTransacao;
            }
        }

        /// <summary>
        /// Posts the charge built by ConfigurarDadosEnvioBoleto, maps the creation reply onto the
        /// result, and then calls ObterDadosBoletoIntermediario to fill qrcode from the transaction
        /// details.
        /// </summary>
        public IResultadoIntermediarioDto Registrar()
        {
            IResultadoIntermediarioDto resultadoIntermediarioDto = new ResultadoIntermediarioDigital();
            RespostaPJBankTransacao respostaPJBankTransacao = new RespostaPJBankTransacao();
              

            try
            {
                var requestHttp = AdicionarHeader(Method.POST);
                requestHttp.JsonSerializer = NewtonsoftJsonSerializer.Default;
                requestHttp.AddJsonBody(_boletoCobranca);

                var credencialId = _padraoCobranca.CredenciaisIntermediarioDigital.Where(credencial => credencial.Chave_idcc == "credencial").FirstOrDefault().Valor_idcc;

                _resultadoWeb = _requestHttp.EnviarJson(requestHttp, url + "/recebimentos/"+credencialId + "/transacoes/", SecurityProtocolType.Tls12);

                // For hybrid charges the thread blocks for 4000 ms after the POST returns, so the
                // transaction query below runs at least four seconds after creation.
                if (_boletoCobranca.pix == "pix-e-boleto")
                {
                    Thread.Sleep(4000);
                }

                ResultadoIntermediarioServicoWeb.MapResultadoServicoWebParaResultado(resultadoIntermediarioDto, _resultadoWeb);

                if (resultadoIntermediarioDto.Sucesso)
                {
                    var respostaPJBankEmissaoCobranca = new RespostaPJBankEmissaoCobranca();
                    respostaPJBankEmissaoCobranca = JsonConvert.DeserializeObject<RespostaPJBankEmissaoCobranca>(_resultadoWeb.Texto);

                    resultadoIntermediarioDto.status               = respostaPJBankEmissaoCobranca.status;
                    resultadoIntermediarioDto.Mensagens.AppendLine(respostaPJBankEmissaoCobranca.msg);
                    resultadoIntermediarioDto.linkBoleto           = respostaPJBankEmissaoCobranca.linkBoleto;
                    resultadoIntermediarioDto.nossonumero          = respostaPJBankEmissaoCobranca.nossonumero;
                    resultadoIntermediarioDto.linhaDigitavel       = respostaPJBankEmissaoCobranca.linhaDigitavel;
                    resultadoIntermediarioDto.id_unico             = respostaPJBankEmissaoCobranca.id_unico;
                    resultadoIntermediarioDto.banco_numero         = respostaPJBankEmissaoCobranca.banco_numero;
                    // Comes from the local intermediary parameters, not from the reply.
                    resultadoIntermediarioDto.codigo_intermediario = (int)_padraoCobranca.ParametroIntermediario.Id_idc;
                    resultadoIntermediarioDto.codigo_de_barras = respostaPJBankEmissaoCobranca.codigo_de_barras;
                    
                    // A failure in this nested query does not reach this method's catch, because
                    // ObterDadosBoletoIntermediario returns an empty object instead. qrcode is
                    // then unset and the charge is still reported as registered.
                    respostaPJBankTransacao = ObterDadosBoletoIntermediario(respostaPJBankEmissaoCobranca.id_unico);
                    resultadoIntermediarioDto.qrcode = respostaPJBankTransacao.qrcode;

                    

                    return resultadoIntermediarioDto;
                }
                else
                {
                    var respostaInconsistencia = JsonConvert.DeserializeObject<RespostaPJBankRegistroInconsistencia>(_resultadoWeb.Texto);
                    resultadoIntermediarioDto.Mensagens.AppendLine("Verifique se todos os parâmetros foram informados para a emissão da cobrança.");
                    resultadoIntermediarioDto.Mensagens.AppendLine("Erro retornado pelo intermediário digital: ");

                    ResultadoIntermediarioServicoWeb.MapResultadoServicoWebInconsistenciaParaResultado(resultadoIntermediarioDto, _resultadoWeb, respostaInconsistencia);
                    return resultadoIntermediarioDto;
                }
            }
            catch (Exception e)
            {
                // Sucesso is set to false before the checks below. The access-failure line is
                // added while status was never stored, meaning the exception came before a
                // successful reply was read.
                resultadoIntermediarioDto.Sucesso = false;
                if (resultadoIntermediarioDto.status == null)
                {
                    resultadoIntermediarioDto.Mensagens.AppendLine("Exceção: Não foi possível acessar a API do PJBank. Tente novamente mais tarde.");
                }
                if (resultadoIntermediarioDto.Sucesso)
                {
                    var respostaInconsistencia = JsonConvert.DeserializeObject<RespostaPJBankRegistroInconsistencia>(_resultadoWeb.Texto);
                    resultadoIntermediarioDto.Mensagens.AppendLine("Exceção: Verifique se todos os parâmetros foram informados para o padrão de cobrança e empresa utilizados.");
                    resultadoIntermediarioDto.Mensagens.AppendLine("Erro retornando pelo intermediário digital: ");
                    resultadoIntermediarioDto.Mensagens.AppendLine("Código status : " + respostaInconsistencia.status + " mensagem: " + respostaInconsistencia.msg);
                }
                else
                {
                    resultadoIntermediarioDto.Mensagens.AppendLine("Exceção: Verifique se todos os parâmetros foram informados para a emissão da cobrança.");
                    resultadoIntermediarioDto.Mensagens.AppendLine("Erro retornado pelo intermediário digital: ");
                    resultadoIntermediarioDto.Mensagens.AppendLine(e.Message);
                }
                return resultadoIntermediarioDto;
            }
        }

        /// <summary>
        /// Queries the charge chosen by ConfigurarDadosConsultaBoleto. When the first transaction
        /// shows a payment, it loads the local boleto by own number and bank, copies the remote
        /// data onto it and has the repository process it with the given return configuration.
        /// </summary>
        public IResultadoIntermediarioDto ConsultarCobrancaIntermediarioDigital(IConfigRetornoCobrancaDto configRetornoCobranca)
        {
            IResultadoIntermediarioDto resultadoIntermediarioDto = new ResultadoIntermediarioDigital();
            try
            {
               
                var credencialChave = _padraoCobranca.CredenciaisIntermediarioDigital.Where(credencial => credencial.Chave_idcc == "chave").FirstOrDefault().Valor_idcc;

                var requestHttp = AdicionarHeader(Method.GET, credencialChave);
                requestHttp.JsonSerializer = NewtonsoftJsonSerializer.Default;

                var credencialId = _padraoCobranca.CredenciaisIntermediarioDigital.Where(credencial => credencial.Chave_idcc == "credencial").FirstOrDefault().Valor_idcc;

                _resultadoWeb = _requestHttp.EnviarJson(requestHttp, $"{url}/recebimentos/{credencialId}/transacoes/{_consulta.IdUnico}", SecurityProtocolType.Tls12);
                ResultadoIntermediarioServicoWeb.MapResultadoServicoWebParaResultado(resultadoIntermediarioDto, _resultadoWeb);

                if (resultadoIntermediarioDto.Sucesso)
                {
                    var respostaTransacao = new List<RespostaPJBankTransacao>();
                    respostaTransacao = JsonConvert.DeserializeObject<List<RespostaPJBankTransacao>>(_resultadoWeb.Texto);

                    if (respostaTransacao.Count > 0)
                    {
                        // Any valor_pago other than the empty string, null included, counts as
                        // paid. An empty reply list skips this block and returns with no message
                        // added.
                        if (respostaTransacao[0].valor_pago != string.Empty)
                        {
                            _boleto = _repository.ObterPorId(_consulta.SeuNumero, _consulta.Banco);

                            TransacaoIntermediarioConfiguration.MapRespostaPjBankParaTransacaoBoleto(_boleto, respostaTransacao[0]);
                            var resultadoIntermediarioRepository = _repository.Processar(_boleto, _padraoCobranca.ParametroIntermediario, configRetornoCobranca);

                            // The repository's result can only lower Sucesso, never raise it. Its
                            // messages and error notices are copied in both cases.
                            if (!resultadoIntermediarioRepository.Sucesso)
                            {
                                resultadoIntermediarioDto.Sucesso = resultadoIntermediarioRepository.Sucesso;
                            }
                            resultadoIntermediarioDto.Mensagens.AppendLine(resultadoIntermediarioRepository.Mensagens.ToString());
                            resultadoIntermediarioDto.NotificacaoDeErros.AppendLine(resultadoIntermediarioRepository.NotificacaoDeErros.ToString());
                            return resultadoIntermediarioDto;
                        }
                        // An unpaid charge keeps Sucesso true; the reason goes to
                        // NotificacaoDeErros, not Mensagens.
                        resultadoIntermediarioDto.NotificacaoDeErros.AppendLine($"Não foi realizado o pagamento da cobrança.");
                    }
                }
                else
                {
                    var respostaInconsistencia = JsonConvert.DeserializeObject<RespostaPJBankRegistroInconsistencia>(_resultadoWeb.Texto);
                    resultadoIntermediarioDto.Mensagens.AppendLine($"Não foi possível consultar a cobrança de identificador: {_consulta.IdUnico}");
                    resultadoIntermediarioDto.Mensagens.AppendLine("Erro retornando pelo intermediário digital: ");

                    ResultadoIntermediarioServicoWeb.MapResultadoServicoWebInconsistenciaParaResultado(resultadoIntermediarioDto, _resultadoWeb, respostaInconsistencia);
                    return resultadoIntermediarioDto;
                }
                return resultadoIntermediarioDto;
            }
            catch (Exception e)
            {
                if (resultadoIntermediarioDto.Sucesso)
                {
                    resultadoIntermediarioDto.Mensagens.AppendLine("Exceção: Verifique se todos os parâmetros foram informados para o padrão de cobrança e empresa utilizados.");
                    resultadoIntermediarioDto.Mensagens.AppendLine("Erro retornando pelo intermediário digital: ");
                    resultadoIntermediarioDto.Mensagens.AppendLine(e.Message);
                }
                else
                {
                    resultadoIntermediarioDto.Mensagens.AppendLine($"Exceção: Não foi possível consultar a cobrança de identificador: {_consulta.IdUnico}");
                    resultadoIntermediarioDto.Mensagens.AppendLine("Erro retornando pelo intermediário digital: ");
                    resultadoIntermediarioDto.Mensagens.AppendLine(e.Message);
                }
                resultadoIntermediarioDto.Sucesso = false;
                return resultadoIntermediarioDto;
            }
        }

        /// <summary>
        /// Lists transactions between the two dates, optionally only paid ones, by walking numbered
        /// pages with the credentials already on _padraoCobranca. The dates are placed into the
        /// query string as given.
        /// </summary>
        public List<RespostaPJBankTransacao> ConsultarBoletosIntermediarioDigital(string dataInicial, string dataFinal, bool buscarPago)
        {
            IResultadoIntermediarioDto resultadoIntermediarioDto = new ResultadoIntermediarioDigital();
            List<RespostaPJBankTransacao> respostaTransacao = new List<RespostaPJBankTransacao>();
            try
            {

                var credencialChave = _padraoCobranca.CredenciaisIntermediarioDigital.Where(credencial => credencial.Chave_idcc == "chave").FirstOrDefault().Valor_idcc;

                var requestHttp = AdicionarHeader(Method.GET, credencialChave);
                requestHttp.JsonSerializer = NewtonsoftJsonSerializer.Default;

                var credencialId = _padraoCobranca.CredenciaisIntermediarioDigital.Where(credencial => credencial.Chave_idcc == "credencial").FirstOrDefault().Valor_idcc;

                var pago = string.Empty; 
                
                // buscarPago true adds "&pago=1"; otherwise the parameter is left out of the URL.
                if(buscarPago)
                {
                    pago = "&pago=1";
                }
                else
                {
                    pago = string.Empty;
                }

                // For dates D1 and D2, credential id C and buscarPago true, this gives base +
                // "/recebimentos/C/transacoes?data_inicio=D1&data_fim=D2&pago=1&pagina=", and each
                // request appends its page number.
                string urlBoletos = url + "/recebimentos/" + credencialId + "/transacoes?data_inicio=" + dataInicial + "&data_fim=" + dataFinal + pago + "&pagina=";
                int pagina = 1;
                int qtdeRegistro = 0;
                // Paging stops at the first page that returns an empty list or fails. For example,
                // if pages 1 and 2 return 50 records each and page 3 returns none, three requests
                // are made and 100 records are returned.
                do
                {
                    // Reset on each pass, so a failed page leaves it at 0 and ends the loop with
                    // the records gathered so far.
                    qtdeRegistro = 0;
                    // The same request object, with the same headers, is reused for every page;
                    // only the URL changes.
                    _resultadoWeb = _requestHttp.EnviarJson(requestHttp, urlBoletos + pagina.ToString(), SecurityProtocolType.Tls12);
                    ResultadoIntermediarioServicoWeb.MapResultadoServicoWebParaResultado(resultadoIntermediarioDto, _resultadoWeb);

                    if (resultadoIntermediarioDto.Sucesso)
                    {
                        var respostaTransacaoJson = new List<RespostaPJBankTransacao>();

                        respostaTransacaoJson = JsonConvert.DeserializeObject<List<RespostaPJBankTransacao>>(_resultadoWeb.Texto);

                        qtdeRegistro = respostaTransacaoJson.Count;

                        if (respostaTransacaoJson.Count > 0)
                        {

                            for (int j = 0; j < respostaTransacaoJson.Count; j++)
                            {
                                respostaTransacao.Add(respostaTransacaoJson[j]);

                            }
                            pagina++;
                        }
                    }
                } while (qtdeRegistro > 0);
                return respostaTransacao;

            }
            catch (Exception)
            {
                // The list is declared outside the try, so pages gathered before an exception are
                // still returned.
                resultadoIntermediarioDto.Sucesso = false;
                return respostaTransacao;
            }
        }
        /// <summary>
        /// Per-id outcome of a carnê print: Sucesso maps an id to the temporary link, and Falha
        /// maps an id to an error text. The constructor creates both dictionaries, so callers can
        /// read them without null checks.
        /// </summary>
        public class ImpressaoCarneResultado
        {
            public Dictionary<int, string> Sucesso { get; set; }
            public Dictionary<int, string> Falha   { get; set; }

            public ImpressaoCarneResultado()
            {
                Sucesso = new Dictionary<int, string>();
                Falha = new Dictionary<int, string>();
            }
        }
    }
}

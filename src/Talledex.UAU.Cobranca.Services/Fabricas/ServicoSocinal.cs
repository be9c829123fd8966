/*
 * Connects the billing module to a bank's boleto REST API. It turns a generic boleto DTO into the
 * bank's JSON payload, registers it, pages through payment movements, requests a write-off (baixa)
 * and reads that write-off back. Connection settings live in the static InfoAutenticacao members:
 * ConfigurarDadosAutenticacao fills them from the billing pattern's configuration fields,
 * ValidarParametrosAutenticacao checks them, and Autenticar trades the client id and secret for a
 * bearer token. Each remote operation validates, authenticates anew and then sends its call, so
 * ConfigurarDadosAutenticacao must run first and ConfigurarDadosEnvioBoleto must run before
 * Registrar. Remote operations report failures through the Sucesso flag and message fields of
 * IResultadoBoletoDigital, while interface members the API does not cover throw
 * NotSupportedException or return null.
 */
using Talledex.UAU.Cobranca.Services.Dados;
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Socinal;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Socinal.ObjetoDeValor;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus;
using Talledex.UAU.Cobranca.Services.Servicos;
using Talledex.UAU.Cobrancas.Services.Dominios;
using Talledex.UAU.Cobrancas.Services.Modelos;
using Talledex.UAU.Dal.Interfaces.Dto;
using Newtonsoft.Json;
using RestSharp;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Net;
using Dominio =Talledex.UAU.Cobrancas.Services.Dominios;

namespace Talledex.UAU.Cobranca.Services.Fabricas
{
    public class ServicoSocinal : IServiceFactoryBoletoDigital
    {
        /// <summary>
        /// The generic DTO passed to ConfigurarDadosEnvioBoleto, kept as received.
        /// </summary>
        private IBoletoGenericoDto _dtoBoletoCobranca;
        /// <summary>
        /// Replaced by both ConfigurarDadosAutenticacao and ConfigurarDadosEnvioBoleto, so
        /// whichever of the two ran last decides which billing pattern is held.
        /// </summary>
        private PadraoCobranca _padraoCobranca;
        /// <summary>
        /// Response of the most recent page request made by ConsultarCobranca; each loop pass
        /// overwrites it.
        /// </summary>
        private ResultadoServicosWeb _resultadoWeb;
        /// <summary>
        /// HTTP helper that ConsultarCobranca uses for its paged GET calls; the other operations
        /// build RestSharp clients directly.
        /// </summary>
        private ServicosWebservice _requestHttp;
        private Dominio.Boleto _boleto;
        /// <summary>
        /// Payload that Registrar serializes as its JSON body; it stays null until
        /// ConfigurarDadosEnvioBoleto builds it.
        /// </summary>
        private SocinalEmissaoCobranca _boletoCobranca;
        private SocinalConsulta _consulta;
        private IntermediarioDigitalCob _intermediario;
        private const string url = "https://baas-staging.socinal.com.br/api/v2/";
        /// <summary>
        /// No connection settings are read here. They come from the static InfoAutenticacao, which
        /// ConfigurarDadosAutenticacao fills, so an instance used without that call works with
        /// whatever values are already stored there.
        /// </summary>
        public ServicoSocinal()
        {
            _requestHttp = new ServicosWebservice();
            _consulta = new SocinalConsulta();
            _requestHttp = new ServicosWebservice();

        }

        /// <summary>
        /// Checks that the base URL, client id and secret are all non-empty before any token
        /// request. On failure the error text is copied into Mensagens before the URL line is
        /// appended, so Mensagens holds only the advice while msg and NotificacaoDeErros also carry
        /// the URL.
        /// </summary>
        private IResultadoBoletoDigital ValidarParametrosAutenticacao()
        {
            IResultadoBoletoDigital resultado = new ResultadoBoletoDigital()
            {
                Sucesso = true
            };

            if (string.IsNullOrEmpty(InfoAutenticacao.ClientId) || string.IsNullOrEmpty(InfoAutenticacao.UrlAutenticacao)
                || string.IsNullOrEmpty(InfoAutenticacao.ClientSecret))
            {
                resultado.Sucesso = false;
                resultado.NotificacaoDeErros.AppendLine("Não foi possível realizar a autenticação do serviço bancário, verifique os parametros de autenticação configurados no padrão de cobrança");
                resultado.Mensagens.AppendLine(resultado.NotificacaoDeErros.ToString());
                resultado.NotificacaoDeErros.AppendLine("Url: " + InfoAutenticacao.UrlAutenticacao);
                resultado.msg = resultado.NotificacaoDeErros.ToString();
            }

            return resultado;
        }
        /// <summary>
        /// Requests a fresh token on every call without checking whether the stored one is still
        /// valid. It posts to the base URL followed directly by "sessao", so UrlAutenticacao must
        /// end with a path separator. Any exception from the request or from reading the response
        /// ends in the catch, which reports Sucesso false together with the URL and the message.
        /// </summary>
        public IResultadoBoletoDigital Autenticar()
        {
            IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();
            resultado.Sucesso = true;
            try
            {
                AutenticacaoSocinal resultadoSocinal = new AutenticacaoSocinal();
                resultadoSocinal = this.ObterTokenSocinal(InfoAutenticacao.UrlAutenticacao + "sessao", InfoAutenticacao.ClientId, InfoAutenticacao.ClientSecret);
                // Stores the expiry moment, not the login time: with expires_in of 3600 and a
                // local clock of 10:00:00, DataHoraAutenticacao becomes 11:00:00.
                InfoAutenticacao.DataHoraAutenticacao = DateTime.Now.AddSeconds(resultadoSocinal.expires_in);
                InfoAutenticacao.AccessToken = resultadoSocinal.token;

            }
            catch (Exception ex)
            {
                resultado.Sucesso = false;
                resultado.NotificacaoDeErros.Append("Url: " + InfoAutenticacao.UrlAutenticacao);
                resultado.NotificacaoDeErros.AppendLine("Erro: " + ex.Message);
                resultado.Mensagens.AppendLine(ex.Message);
                resultado.msg = "Erro: " + ex.Message;
            }
            return resultado;
        }

        /// <summary>
        /// Maps the generic DTO field by field onto the bank's boleto structure and keeps it for
        /// Registrar; no request is sent here. Dates and amounts pass through unconverted, so their
        /// formats must already suit the API.
        /// </summary>
        public void ConfigurarDadosEnvioBoleto(IBoletoGenericoDto dados)
        {
            // A fine of zero or less is sent as null rather than 0. For example, Multa 2.5 yields
            // multa 2.5, while Multa 0 leaves multa null.
            System.Nullable<double> _multaValorfixo = null;
            _multaValorfixo = null;
            if (dados.Multa > 0)
            {
                _multaValorfixo = dados.Multa;
            }
            this._dtoBoletoCobranca = dados;
            this._boletoCobranca = new SocinalEmissaoCobranca();
            this._padraoCobranca = new PadraoCobranca(dados.CodigoEmpresa, dados.PadraoCobranca);
            // Person type code "0" becomes "F"; every other value, including null or empty,
            // becomes "J".
            this._boletoCobranca.boleto = new DTOBoletoSocinal()
            {
                nosso_numero = dados.nosso_numero,
                data_de_vencimento = dados.Vencimento,
                valor_cobrado = dados.Valor,
                conta = dados.conta,
                numero_da_carteira = dados.numero_da_carteira,
                uso_da_empresa = dados.uso_da_empresa,
                pagador = new DTOPagadorSocinal()
                {
                    nome = dados.Pagador.Nome,
                    cep = dados.Pagador.Cep,
                    tipo_de_pessoa = dados.Pagador.TipoPessoa == "0" ? "F" : "J",
                    documento_de_identificacao = dados.Pagador.CpfCnpj,
                    logradouro = dados.Pagador.Endereco,
                    numero = dados.Pagador.Numero,
                    complemento = dados.Pagador.Complemento,
                    cidade = dados.Pagador.Cidade,
                    estado = dados.Pagador.Uf
                },
                valor_abatimento = dados.valor_abatimento,
                tipo_de_juros = dados.tipo_de_juros,
                juros = dados.Juros,
                tipo_de_multa = dados.tipo_de_multa,
                multa = _multaValorfixo,
                data_de_multa = dados.data_de_multa,
                valor_desconto_1 = dados.valor_desconto_1,
                desconto_1_ate = dados.desconto_1_ate,
                valor_desconto_2 = dados.valor_desconto_2,
                desconto_2_ate = dados.desconto_2_ate,
                valor_desconto_3 = dados.valor_desconto_3,
                desconto_3_ate = dados.desconto_3_ate,
                numero_do_documento = dados.numero_do_documento,
                data_de_emissao = dados.data_de_emissao,
                data_limite_para_pagamento = dados.data_limite_para_pagamento,
                descricao = dados.descricao

            };
        }

        /// <summary>
        /// Lot emission is not built by this class. The method always returns null, so callers must
        /// not dereference the result.
        /// </summary>
        public TrinusEmissaoCobrancaAssincrono ConfigurarDadosEnvioBoletoLote(IEnumerable<IBoletoGenericoDto> dadosBoleto)
        {
            return null;
        }

        /// <summary>
        /// Loads the billing pattern and copies its configuration fields into the static
        /// InfoAutenticacao. Config01 equal to "1" picks Config02 as the base URL and any other
        /// value picks Config03; Config05 is the client id and Config06 holds the stored secret.
        /// </summary>
        public void ConfigurarDadosAutenticacao(int codigoEmpresa, int codigoPadraoCobranca)
        {
            try
            {
                this._padraoCobranca = new PadraoCobranca(codigoEmpresa, codigoPadraoCobranca);

                if (this._padraoCobranca.ParametroCobranca.Config01_pcb == "1")
                {
                    InfoAutenticacao.UrlAutenticacao = this._padraoCobranca.ParametroCobranca.Config02_pcb;
                }
                else
                {
                    InfoAutenticacao.UrlAutenticacao = this._padraoCobranca.ParametroCobranca.Config03_pcb;
                }

                InfoAutenticacao.ClientId = this._padraoCobranca.ParametroCobranca.Config05_pcb;

                try
                {
                    // A secret that cannot be decrypted becomes an empty string instead of failing
                    // the whole configuration. The emptiness check below and
                    // ValidarParametrosAutenticacao then reject it.
                    InfoAutenticacao.ClientSecret = this._padraoCobranca.RetornaSenhaDescriptografada(this._padraoCobranca.ParametroCobranca.Config06_pcb);
                }
                catch (Exception)
                {
                    InfoAutenticacao.ClientSecret = string.Empty;
                }

                // Only clears Autenticado; when all three values are present, the flag keeps
                // whatever value it already had.
                if (string.IsNullOrEmpty(InfoAutenticacao.UrlAutenticacao) || string.IsNullOrEmpty(InfoAutenticacao.ClientId)
                    || string.IsNullOrEmpty(InfoAutenticacao.ClientSecret))
                {
                    InfoAutenticacao.Autenticado = false;
                }
            }
            catch (Exception)
            {

                // Rethrows unchanged, so errors while loading the billing pattern reach the
                // caller, unlike the remote operations, which report through Sucesso.
                throw;
            }
        }

        /// <summary>
        /// Due-date changes are not offered through this API; the call always throws
        /// NotSupportedException.
        /// </summary>
        public IResultadoBoletoDigital AlterarDataVencimentoBoleto(int boleto_id, int banco, string conta_corrente, string carteira, string nosso_numero, string nova_data, double valor_corrigido, string bankSlipId = null, decimal valorJuros = 0, decimal valorMulta = 0, decimal valorDesconto = 0)
        {
            throw new NotSupportedException();
        }

        public IResultadoBoletoDigital AlterarValorBoleto(int boleto_id, double valor_corrigido)
        {
            throw new NotSupportedException();
        }

        /// <summary>
        /// Throws as well, so callers that clear cached authentications must not call this on this
        /// service.
        /// </summary>
        public void LimparListaAutenticacao()
        {
            throw new NotSupportedException();
        }

        /// <summary>
        /// Returns null after clearing the error text, so the caller gets no result and an empty
        /// mensagemErro rather than an exception.
        /// </summary>
        public IResultadoBoletoDigital ConsultarBoletoEmProcessamento(string numeroLote, string seuNumero, out string mensagemErro)
        {
            mensagemErro = "";

            return null;
        }

        public List<ResultadoBoletoDigital> ConsultarLotePendente(string numeroLote, out string mensagemErro)
        {
            throw new NotSupportedException();
        }

        public IResultadoBoletoDigital GerarWorkspace(int empresa, int codigoPadraoCobranca, string convenio, string conta, string agencia)
        {
            throw new NotSupportedException();
        }
        public IResultadoBoletoDigital ExcluirWorkspace(int empresa, int codigoPadraoCobranca, string convenio, string conta, string agencia)
        {
            throw new NotSupportedException();
        }

        /// <summary>
        /// Sends the payload built by ConfigurarDadosEnvioBoleto to "cobranca/boletos" under the
        /// base URL. Parameter and authentication failures return their own result objects. HTTP
        /// 201 is the only success; any other status returns Sucesso false with the raw response
        /// body in msg.
        /// </summary>
        public IResultadoBoletoDigital Registrar()
        {
            IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();

            try
            {
                IResultadoBoletoDigital resultadoParametros = this.ValidarParametrosAutenticacao();

                if (!resultadoParametros.Sucesso)
                {
                    return resultadoParametros;
                }


                // Authentication runs for every registration, so each call makes two requests: one
                // for the token and one for the boleto.
                resultado = this.Autenticar();
                if (!resultado.Sucesso)
                {
                    return resultado;
                }

                // These ServicePointManager settings are process-wide: setting SecurityProtocol to
                // Tls12 replaces the allowed protocols for every later connection in the process,
                // not only this one.
                System.Net.ServicePointManager.Expect100Continue = true;
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
                IResultadoBoletoDigital resultadoMensagem = new ResultadoBoletoDigital();
                var client = new RestClient(InfoAutenticacao.UrlAutenticacao+ "cobranca/boletos");
                // A timeout of -1 lets the call wait with no time limit.
                client.Timeout = -1;
                var request = new RestRequest(Method.POST);
                request.AddHeader("Authorization", "Bearer " + InfoAutenticacao.AccessToken);

                // The body is whatever _boletoCobranca holds at this moment, so it reflects the
                // most recent ConfigurarDadosEnvioBoleto call.
                request.AddJsonBody(_boletoCobranca);
                IRestResponse response = client.Execute(request);
                resultadoMensagem.StatusCode = (int)response.StatusCode;
                //sucesso registro
                if (resultado.Sucesso && resultadoMensagem.StatusCode == 201)
                {
                    RespostaSocinalEmissaoCobranca retornorespota = new RespostaSocinalEmissaoCobranca();
                    // Fills the same object that Autenticar returned, so the result also keeps the
                    // Sucesso value set there.
                    retornorespota = JsonConvert.DeserializeObject<RespostaSocinalEmissaoCobranca>(response.Content.ToString());
                    resultado.nossonumero = retornorespota.nosso_numero;
                    resultado.linhaDigitavel = retornorespota.linha_digitavel;
                    resultado.codigo_de_barras = retornorespota.codigo_de_barras;
                    resultado.criado_em = retornorespota.criado_em;
                    resultado.atualizado_em = retornorespota.atualizado_em;
                    resultado.agencia = retornorespota.agencia;
                    resultado.conta = retornorespota.conta;
                    resultado.digito_da_conta = retornorespota.digito_da_conta;
                    resultado.codigo_da_carteira = retornorespota.codigo_da_carteira;
                    resultado.numero_da_carteira = retornorespota.numero_da_carteira;
                    resultado.data_de_vencimento = retornorespota.data_de_vencimento;
                    resultado.valor_cobrado = retornorespota.valor_cobrado;
                    // The free field is the last 25 characters of the barcode: for a 44-character
                    // barcode, Substring(19) keeps characters 20 to 44. A shorter or null barcode
                    // throws and ends in the catch below.
                    resultado.campo_livre = retornorespota.codigo_de_barras.Substring(retornorespota.codigo_de_barras.Length - 25);
                    resultado.id_unico = retornorespota.id;
                    return resultado;
                }


                resultado.msg = "Erro retornado pelo banco Socinal:"+ Environment.NewLine +response.Content.ToString();
                resultado.Sucesso = false;
                return resultado;

            }
            catch (Exception ex)
            {

                // Reached on network, serialization or parsing errors. The details go to
                // Mensagens, while msg keeps whatever it held after authentication.
                resultado.Sucesso = false;
                resultado.Mensagens.AppendLine("Exceção: Verifique se todos os parâmetros foram informados para a emissão da cobrança.");
                resultado.Mensagens.AppendLine("Erro retornado pelo banco Socinal: ");
                resultado.Mensagens.AppendLine(ex.Message);

                return resultado;

            }
        }
        /// <summary>
        /// Asynchronous lot registration is not handled; the method always returns null.
        /// </summary>
        public IResultadoBoletoDigital RegistrarAssincrono(TrinusEmissaoCobrancaAssincrono boletos)
        {
            return null;
        }

        /// <summary>
        /// Collects every payment movement for one account and date by walking the bank's pages
        /// from 1 upward until a page comes back empty or with a status other than 200; the page
        /// argument is overwritten. Errors never propagate: the catch returns whatever pages were
        /// already collected.
        /// </summary>
        public List<RespostaCobrancaBoletoDigital> ConsultarCobranca(int page, string conta, DateTime movimentacao)
        {
            IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();
            List<RespostaCobrancaBoletoDigital> resultadoRetornoCob = new List<RespostaCobrancaBoletoDigital>();
            try
            {
                if (ValidarParametrosAutenticacao().Sucesso)
                {
                    resultado = this.Autenticar();
                }
                // When validation failed, resultado is still the fresh object created above, so
                // its default Sucesso decides whether any page request runs.
                if (resultado.Sucesso)
                {
                    IResultadoBoletoDigital resultadoMensagem = new ResultadoBoletoDigital();

                    RestRequest request = new RestRequest(Method.GET);
                    request.AddHeader("Authorization", "Bearer " + InfoAutenticacao.AccessToken);
                    // The date is inserted as yyyy-MM-dd, independent of the current culture.
                    string strUrl = $"{InfoAutenticacao.UrlAutenticacao}cobranca/pagamentos?conta={conta}&movimentacao={movimentacao.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)}&page=";
                    // Trace: pages 1 and 2 return 50 and 12 items and page 3 returns an empty
                    // array, so 62 items are returned and the loop ends with page at 3.
                    page = 1;
                    int quant = 0;
                    do
                    {
                        // Each pass reuses the same RestRequest; only the page number at the end
                        // of the URL changes.
                        this._resultadoWeb = (this._requestHttp.EnviarJson(request, strUrl + page.ToString() , SecurityProtocolType.Tls12));
                        if (resultado.Sucesso && this._resultadoWeb.StatusCode == 200)
                        {
                            List<RespostaCobrancaBoletoDigital> retornoCob = new List<RespostaCobrancaBoletoDigital>();
                            // A body holding the JSON literal null deserializes to null, so
                            // reading Count throws and the catch returns the pages gathered so
                            // far.
                            retornoCob = JsonConvert.DeserializeObject<List<RespostaCobrancaBoletoDigital>>(this._resultadoWeb.Texto);
                            quant = retornoCob.Count;
                            if (retornoCob.Count > 0)
                            {

                                for (int i = 0; i < retornoCob.Count; i++)
                                {
                                    // Every collected item gets banco 425, whatever the response
                                    // held for that field.
                                    retornoCob[i].banco = 425;
                                    resultadoRetornoCob.Add(retornoCob[i]);
                                }

                                page += 1;
                            }
                        }
                        else
                        {
                            // A non-200 page stops the loop but keeps the earlier pages, so a
                            // failure midway yields a partial list.
                            quant = 0;
                        }

                    } while (quant > 0);

                    return resultadoRetornoCob;
                }

                resultado.Sucesso = false;
                return resultadoRetornoCob;

            }
            catch (Exception)
            {
                resultado.Sucesso = false;
                return resultadoRetornoCob;

            }
        }

        /// <summary>
        /// Asks the bank to write off the boleto with the given id by posting to its "baixas"
        /// sub-resource. Success is HTTP 201, and the returned id goes into id_baixa, which
        /// ConsultarBaixa takes as its second argument.
        /// </summary>
        public IResultadoBoletoDigital BaixarBoleto(int boleto_id, int banco, string id_guid = null)
        {
            IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();

            try
            {
                IResultadoBoletoDigital resultadoParametros = this.ValidarParametrosAutenticacao();

                if (!resultadoParametros.Sucesso)
                {
                    return resultadoParametros;
                }


                resultado = this.Autenticar();
                if (!resultado.Sucesso)
                {
                    return resultado;
                }

                System.Net.ServicePointManager.Expect100Continue = true;
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
                IResultadoBoletoDigital resultadoMensagem = new ResultadoBoletoDigital();

                var client = new RestClient(InfoAutenticacao.UrlAutenticacao + "cobranca/boletos/"+boleto_id+"/baixas");
                client.Timeout = -1;
                var request = new RestRequest(Method.POST);
                request.AddHeader("Authorization", "Bearer " + InfoAutenticacao.AccessToken);
                // Fixed request body; the write-off type code is always "2".
                string jsonEnviar = "{\"baixa\": {\"tipo_de_baixa\" : \"2\"}}";

                request.AddJsonBody(jsonEnviar);
                IRestResponse response = client.Execute(request);
                resultadoMensagem.StatusCode = (int)response.StatusCode;
                if (resultado.Sucesso && resultadoMensagem.StatusCode == 201)
                {
                    RespostaSocinalEmissaoCobranca retornorespota = new RespostaSocinalEmissaoCobranca();
                    retornorespota =
                        JsonConvert.DeserializeObject<RespostaSocinalEmissaoCobranca>(response.Content.ToString());
                    resultado.criado_em = retornorespota.criado_em;
                    resultado.msg = retornorespota.mensagem_de_erro.ToString();
                    resultado.id_baixa = retornorespota.id;

                    resultado.Sucesso = true;
                    return resultado;

                }


                // Any status other than 201, including 200, counts as a failure here.
                resultado.msg = "Erro retornado pelo banco Socinal:" + Environment.NewLine + response.Content.ToString();
                resultado.Sucesso = false;
                return resultado;
            }
            catch (Exception ex)
            {

                resultado.Sucesso = false;
                resultado.Mensagens.AppendLine("Exceção: Verifique se todos os parâmetros foram informados para a emissão da cobrança.");
                resultado.Mensagens.AppendLine("Erro retornado pelo intermediário digital: ");
                resultado.Mensagens.AppendLine(ex.Message);

                return resultado;

            }
        }

        /// <summary>
        /// Reads one write-off by boleto id and write-off id with a GET, following the same
        /// validate-then-authenticate sequence as Registrar and BaixarBoleto. HTTP 200 is success
        /// and copies the status, creation time, message and id.
        /// </summary>
        public IResultadoBoletoDigital ConsultarBaixa(long boleto_id, long baixa_id, string agencia = null, string conta_corrente = null, string carteira = null, string nosso_numero = null)
        {
            IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();

            try
            {
                IResultadoBoletoDigital resultadoParametros = this.ValidarParametrosAutenticacao();

                if (!resultadoParametros.Sucesso)
                {
                    return resultadoParametros;
                }


                resultado = this.Autenticar();
                if (!resultado.Sucesso)
                {
                    return resultado;
                }

                System.Net.ServicePointManager.Expect100Continue = true;
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
                IResultadoBoletoDigital resultadoMensagem = new ResultadoBoletoDigital();

                var client = new RestClient(InfoAutenticacao.UrlAutenticacao + "cobranca/boletos/" + boleto_id + "/baixas/"+ baixa_id);
                client.Timeout = -1;
                var request = new RestRequest(Method.GET);
                request.AddHeader("Authorization", "Bearer " + InfoAutenticacao.AccessToken);

               
                IRestResponse response = client.Execute(request);
                resultadoMensagem.StatusCode = (int)response.StatusCode;
                if (resultado.Sucesso && resultadoMensagem.StatusCode == 200)
                {
                    RespostaSocinalEmissaoCobranca retornorespota = new RespostaSocinalEmissaoCobranca();
                    retornorespota =
                        JsonConvert.DeserializeObject<RespostaSocinalEmissaoCobranca>(response.Content.ToString());
                    resultado.status = retornorespota.status;
                    resultado.criado_em = retornorespota.criado_em;
                    resultado.msg = retornorespota.mensagem_de_erro.ToString();
                    resultado.id_baixa = retornorespota.id;

                    resultado.Sucesso = true;
                    return resultado;

                }


                resultado.msg = "Erro retornado pelo banco Socinal:" + Environment.NewLine + response.Content.ToString();
                resultado.Sucesso = false;
                return resultado;
            }
            catch (Exception ex)
            {

                // Exceptions are reported through Mensagens with Sucesso false and are never
                // rethrown.
                resultado.Sucesso = false;
                resultado.Mensagens.AppendLine("Exceção: Verifique se todos os parâmetros foram informados para a emissão da cobrança.");
                resultado.Mensagens.AppendLine("Erro retornado pelo intermediário digital: ");
                resultado.Mensagens.AppendLine(ex.Message);

                return resultado;

            }
        }

        /// <summary>
        /// Payment notification is not part of this API; the call always throws
        /// NotSupportedException.
        /// </summary>
        public IResultadoBoletoDigital NotificarPagamento(string hashId, DateTime dataPagamento, decimal valor, decimal valorJuros = 0, decimal valorMulta = 0, decimal valorAbatimento = 0, decimal valorDesconto = 0)
        {
            throw new NotSupportedException();
        }


        public IResultadoBoletoDigital AlterarValorBoleto(int boleto_id, int banco, string conta_corrente, string carteira, string nosso_numero, string nova_data, double valor_corrigido)
        {
            throw new NotSupportedException();
        }




        /// <summary>
        /// Posts the client id and secret as form fields named email and senha, with grant_type
        /// client_credentials. It deserializes the body without looking at the status code, and
        /// Autenticar reads token and expires_in from the result.
        /// </summary>
        private AutenticacaoSocinal ObterTokenSocinal(string UrlAutenticacao, string ClientId, string ClientSecret)
        {
            System.Net.ServicePointManager.Expect100Continue = true;
            System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
            var client = new RestClient(UrlAutenticacao);
            client.Timeout = -1;
            var request = new RestRequest(Method.POST);
            request.AddHeader("Content-Type", "application/x-www-form-urlencoded");
            request.AddParameter("grant_type", "client_credentials");
            request.AddParameter("email", ClientId);
            request.AddParameter("senha", ClientSecret);
            IRestResponse response = client.Execute(request);
            return JsonConvert.DeserializeObject<AutenticacaoSocinal>(response.Content);

        }

    }
}

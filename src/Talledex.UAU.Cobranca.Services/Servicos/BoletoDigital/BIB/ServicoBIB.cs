/*
 * Registers a single collection title with the BIB bank service over HTTP.
 * ConfigurarDadosAutenticacao loads the collection standard and stores the URL, client ID and
 * decrypted secret in InfoAutenticacao. ConfigurarDadosEnvioBoleto maps a generic boleto DTO into
 * the private _boletoCobranca payload and records where a copy should be saved. Registrar then
 * checks the stored credentials, fetches a token through Autenticar and ObterToken, posts the
 * payload, and maps the bank's reply into an IResultadoBoletoDigital. The three calls must run in
 * that order, because each one reads state the previous one writes. The remaining interface
 * operations throw NotSupportedException.
 */
using System;
using System.Net;
using System.Net.Http.Headers;
using System.Collections.Generic;
using Talledex.UAU.Cobranca.Services.Dados;
using Talledex.UAU.Cobranca.Services.Matricula.Telefones;
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BIB;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BIB.ObjetoDeValor;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus;
using Talledex.UAU.Cobrancas.Services.Modelos;
using Newtonsoft.Json;
using RestSharp;
using Talledex.UAU.Dal.Interfaces.Dto;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.Cobranca.Services.Fabricas;
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.Bibliotecas;

namespace Talledex.UAU.Cobranca.Services.Servicos.BoletoDigital.BIB
{
    public class ServicoBIB : IServiceFactoryBoletoDigital
    {
        private ServicosWebservice _requestHttp;
        /// <summary>
        /// Collection standard for one company and standard code; its ParametroCobranca config
        /// fields supply the endpoint and credentials.
        /// </summary>
        private PadraoCobranca _padraoCobranca;
        /// <summary>
        /// Payload built by ConfigurarDadosEnvioBoleto and read by Registrar. It stays null until
        /// ConfigurarDadosEnvioBoleto runs, and Registrar then fails inside its catch block.
        /// </summary>
        private BIBEmissaoCobranca _boletoCobranca;

        /// <summary>
        /// Folder and base name for the copy of the request JSON that Registrar saves after an HTTP
        /// success; both come from dados.Arquivo.
        /// </summary>
        private string caminhoArquivo;
        private string nomeArquivo;

        public ServicoBIB()
        {
            _requestHttp = new ServicosWebservice();
        }

        /// <summary>
        /// This operation has no BIB implementation and always throws NotSupportedException, as do
        /// the other members below that contain only a throw.
        /// </summary>
        public IResultadoBoletoDigital AlterarDataVencimentoBoleto(int boleto_id, int banco, string conta_corrente, string carteira, string nosso_numero, string nova_data,
                                                                    double valor_corrigido,
                                                                    string bankSlipId = null,
                                                                    decimal valorJuros = 0M,
                                                                    decimal valorMulta = 0M,
                                                                    decimal valorDesconto = 0M)
        {
            throw new NotSupportedException();
        }

        public IResultadoBoletoDigital AlterarValorBoleto(int boleto_id, double valor_corrigido)
        {
            throw new NotSupportedException();
        }

        /// <summary>
        /// Starts with Sucesso set to true and clears it on failure. The token is requested from
        /// the stored URL with /gerartoken appended. A null reply gives a failure whose message
        /// names the URL and the client ID but never the secret. A non-null reply stores the token
        /// and its expiry moment. Exceptions from the request or from parsing its JSON become a
        /// failed result instead of propagating.
        /// </summary>
        public IResultadoBoletoDigital Autenticar()
        {
            IResultadoBoletoDigital resultadoRetorno = new ResultadoBoletoDigital();
            resultadoRetorno.Sucesso = true;

            try
            {
                RetornoAutenticacaoBIB retorno = new RetornoAutenticacaoBIB();
                retorno = ObterToken(
                     InfoAutenticacao.UrlAutenticacao + "/gerartoken",
                     InfoAutenticacao.ClientId,
                     InfoAutenticacao.ClientSecret
                    );

                if (retorno == null)
                {
                    resultadoRetorno.Sucesso = false;
                    resultadoRetorno.msg = "Não foi possível realizar a autenticação. " +
                                            $"URL {InfoAutenticacao.UrlAutenticacao}, " +
                                            $"Client ID: {InfoAutenticacao.ClientId}";

                    resultadoRetorno.NotificacaoDeErros.Append($"Url: {InfoAutenticacao.UrlAutenticacao}");
                    resultadoRetorno.Mensagens.AppendLine(resultadoRetorno.msg.ToString());
                }
                else
                {
                    // expira_Em is read as seconds, so a value of 3600 puts the expiry one hour
                    // after the current local time.
                    InfoAutenticacao.DataHoraAutenticacao = DateTime.Now.AddSeconds(retorno.expira_Em);
                    InfoAutenticacao.AccessToken = retorno.token;
                }

            }
            catch (Exception e)
            {
                resultadoRetorno.Sucesso = false;
                resultadoRetorno.NotificacaoDeErros.Append($"Url: {InfoAutenticacao.UrlAutenticacao}");
                resultadoRetorno.NotificacaoDeErros.AppendLine($"Erro: {e.Message}");
                resultadoRetorno.Mensagens.AppendLine(e.Message);
                resultadoRetorno.msg = "Erro: " + e.Message;
            }


            return resultadoRetorno;
        }

        public IResultadoBoletoDigital BaixarBoleto(int boleto_id, int banco, string id_guid = null)
        {
            throw new NotSupportedException();
        }

        /// <summary>
        /// Fills InfoAutenticacao from the company's collection standard. When Config07_pcb is
        /// exactly "1" the URL comes from Config04_pcb, otherwise from Config03_pcb. The client ID
        /// is Config05_pcb, and the secret is Config06_pcb after decryption.
        /// </summary>
        public void ConfigurarDadosAutenticacao(int codigoEmpresa, int codigoPadraoCobranca)
        {
            try
            {
                _padraoCobranca = new PadraoCobranca(codigoEmpresa, codigoPadraoCobranca);

                if (_padraoCobranca.ParametroCobranca.Config07_pcb == "1")
                {
                    InfoAutenticacao.UrlAutenticacao = _padraoCobranca.ParametroCobranca.Config04_pcb;
                }
                else
                {
                    InfoAutenticacao.UrlAutenticacao = _padraoCobranca.ParametroCobranca.Config03_pcb;
                }

                InfoAutenticacao.ClientId = _padraoCobranca.ParametroCobranca.Config05_pcb;
                // A failed decryption does not stop configuration. The secret becomes empty, which
                // the check below and ValidarParametrosAutenticacao then treat as missing
                // credentials.
                try
                {
                    InfoAutenticacao.ClientSecret = _padraoCobranca.RetornaSenhaDescriptografada(_padraoCobranca.ParametroCobranca.Config06_pcb);
                }
                catch (Exception)
                {
                    InfoAutenticacao.ClientSecret = string.Empty;
                }

                // This only ever clears Autenticado; nothing here sets it to true when all three
                // values are present.
                if (string.IsNullOrEmpty(InfoAutenticacao.UrlAutenticacao)
                    || string.IsNullOrEmpty(InfoAutenticacao.ClientId)
                    || string.IsNullOrEmpty(InfoAutenticacao.ClientSecret))
                {
                    InfoAutenticacao.Autenticado = false;
                }
            }
            catch (Exception)
            {
                // Any other failure, such as loading the standard, is logged with the company and
                // standard codes and then rethrown with its original stack.
                UAULogger.LogError($"Erro na autenticação. Empresa {codigoEmpresa} e padrão de cobrança {codigoPadraoCobranca}");
                throw;
            }
        }

        /// <summary>
        /// Builds a new BIB payload from the generic boleto, replacing any previous one.
        /// Pagador.Nome, Endereco, Bairro and Cidade must be non-null because their Length is read;
        /// they are cut to 40, 40, 20 and 20 characters. Exceptions propagate to the caller
        /// unchanged.
        /// </summary>
        public void ConfigurarDadosEnvioBoleto(IBoletoGenericoDto dados)
        {
            try
            {
                _boletoCobranca = new BIBEmissaoCobranca();
                _boletoCobranca.boleto = new DTOBoletoBIB();

                _boletoCobranca.boleto.numContaHeader = dados.conta;
                _boletoCobranca.boleto.nossoNumero = dados.nosso_numero;
                _boletoCobranca.boleto.codEspecieDoc = dados.Especie;
                // Replacing the comma makes the amount independent of a culture that writes
                // decimals with a comma, so 150,75 becomes 150.75. Every money field below uses
                // the same conversion.
                _boletoCobranca.boleto.vlrNominal = dados.Valor.ToString().Replace(',', '.');
                _boletoCobranca.boleto.vlrAbatimento = dados.valor_abatimento.ToString().Replace(',', '.');

                _boletoCobranca.boleto.dataEmissao = dados.data_de_emissao.ToString();
                // Day and month are padded to two digits, and each slash is written as the current
                // culture's date separator, as .NET does for "/" in custom formats.
                _boletoCobranca.boleto.dataVencimento = dados.Vencimento.ToString("dd/MM/yyyy");
                _boletoCobranca.boleto.seuNumero = dados.seuNumero;

                // Only the exact value "N" maps to "NAO"; any other value, including null, is sent
                // as "SIM".
                _boletoCobranca.boleto.aceite = dados.tituloAceite == "N"  ? "NAO" : "SIM";
                _boletoCobranca.boleto.campoLivre = dados.campoLivre;

                _boletoCobranca.boleto.cnpjCPF = dados.Pagador.CpfCnpj;
                _boletoCobranca.boleto.tipoPessoa = dados.Pagador.TipoPessoa;
                _boletoCobranca.boleto.nome = dados.Pagador.Nome.Length > 40 ? dados.Pagador.Nome.Substring(0, 40) : dados.Pagador.Nome;
                _boletoCobranca.boleto.endereco = dados.Pagador.Endereco.Length > 40 ? dados.Pagador.Endereco.Substring(0, 40) : dados.Pagador.Endereco;
                _boletoCobranca.boleto.bairro = dados.Pagador.Bairro.Length > 20 ? dados.Pagador.Bairro.Substring(0, 20) : dados.Pagador.Bairro;
                _boletoCobranca.boleto.cidade = dados.Pagador.Cidade.Length > 20 ? dados.Pagador.Cidade.Substring(0, 20) : dados.Pagador.Cidade;
                _boletoCobranca.boleto.uf = dados.Pagador.Uf;
                _boletoCobranca.boleto.cep = dados.Pagador.Cep;

                // Only the first discount slot is ever filled. Slots 2 and 3 are sent with code
                // "0" in both branches, so valor_desconto_2 and valor_desconto_3 are not carried
                // into the payload.
                if (dados.valor_desconto_1 > 0)
                {
                    _boletoCobranca.boleto.codDesconto1 = "1"; 
                    _boletoCobranca.boleto.vlrDesconto1 = dados.valor_desconto_1.ToString().Replace(',', '.');
                    _boletoCobranca.boleto.dataDesconto1 = dados.desconto_1_ate.ToString(); 
                    _boletoCobranca.boleto.codDesconto2 = "0"; 
                    _boletoCobranca.boleto.codDesconto3 = "0"; 
                }
                else
                {
                    _boletoCobranca.boleto.codDesconto1 = "0"; 
                    _boletoCobranca.boleto.codDesconto2 = "0"; 
                    _boletoCobranca.boleto.codDesconto3 = "0"; 
                }

                _boletoCobranca.boleto.codMulta = dados.tipo_de_multa.ToString();

                // The fine date and value are copied only for type 1. For any other type they stay
                // null, and the serializer leaves them out of the JSON.
                if(dados.tipo_de_multa == 1)
                {
                    _boletoCobranca.boleto.dataMulta = dados.data_de_multa.ToString();
                    _boletoCobranca.boleto.vlrMulta = dados.Multa.ToString().Replace(',', '.');
                }

                _boletoCobranca.boleto.codMora = dados.tipo_de_juros;

                // Interest works the same way, except that the type is compared as the string "1";
                // for any other value the date and amount are omitted.
                if(dados.tipo_de_juros == "1")
                {
                    _boletoCobranca.boleto.dataMora = dados.data_de_juros;
                    _boletoCobranca.boleto.vlrMora = dados.Juros.ToString().Replace(',', '.');
                }
                // Any value other than "0" is sent as "SIM", but the schedule details below are
                // copied only when the value is exactly "1".
                _boletoCobranca.boleto.possuiAgenda = dados.possuiAgenda == "0" ? "NAO" : "SIM";

                if(dados.possuiAgenda == "1")
                {
                    // Type "1" maps to "D" and type "2" maps to "C". Any other value leaves
                    // tipoAgendamento null, so it is omitted from the request.
                    if(dados.tipoAgendamento == "1")
                    {
                        _boletoCobranca.boleto.tipoAgendamento = "D";
                    } 
                    else if(dados.tipoAgendamento == "2")
                    {
                        _boletoCobranca.boleto.tipoAgendamento = "C";
                    }

                    _boletoCobranca.boleto.criterioDias = dados.criterioDias;
                    _boletoCobranca.boleto.numDiasAgenda = dados.numeroDiasAgenda;
                    
                }

                // A null or empty instruction is skipped, which leaves its message field null and
                // absent from the serialized body.
                if (!String.IsNullOrEmpty(dados.instrucao_1))
                {
                    _boletoCobranca.boleto.mensagem1 = dados.instrucao_1;
                }
                if (!String.IsNullOrEmpty(dados.instrucao_2))
                {
                    _boletoCobranca.boleto.mensagem2 = dados.instrucao_2;
                }
                if (!String.IsNullOrEmpty(dados.instrucao_3))
                {
                    _boletoCobranca.boleto.mensagem3 = dados.instrucao_3;
                }
                if (!String.IsNullOrEmpty(dados.instrucao_4))
                {
                    _boletoCobranca.boleto.mensagem4 = dados.instrucao_4;
                }
                if (!String.IsNullOrEmpty(dados.instrucao_5))
                {
                    _boletoCobranca.boleto.mensagem5 = dados.instrucao_5;
                }
                // Registrar reads these to name and place the saved copy of the request body.
                nomeArquivo = dados.Arquivo.Nome;
                caminhoArquivo = dados.Arquivo.Caminho;

            }
            catch (Exception)
            {
                throw;
            }

        }

        public TrinusEmissaoCobrancaAssincrono ConfigurarDadosEnvioBoletoLote(IEnumerable<IBoletoGenericoDto> dadosBoletos)
        {
            throw new NotSupportedException();
        }

        public IResultadoBoletoDigital ConsultarBaixa(long boleto_id, long baixa_id, string agencia = null, string conta_corrente = null, string carteira = null, string nosso_numero = null)
        {
            throw new NotSupportedException();
        }

        public IResultadoBoletoDigital ConsultarBoletoEmProcessamento(string numeroLote, string seuNumero, out string mensagemErro)
        {
            throw new NotSupportedException();
        }

        public List<RespostaCobrancaBoletoDigital> ConsultarCobranca(int page, string conta, DateTime movimentacao)
        {
            throw new NotSupportedException();
        }

        public List<ResultadoBoletoDigital> ConsultarLotePendente(string numeroLote, out string mensagemErro)
        {
            throw new NotSupportedException();
        }

        public void LimparListaAutenticacao()
        {
            throw new NotSupportedException();
        }

        public IResultadoBoletoDigital NotificarPagamento(string hashId, DateTime dataPagamento, decimal valor, decimal valorJuros = 0, decimal valorMulta = 0, decimal valorAbatimento = 0, decimal valorDesconto = 0)
        {
            throw new NotSupportedException();
        }

        /// <summary>
        /// Checks that the client ID, URL and secret are all non-empty. On failure, Mensagens
        /// receives only the guidance text, while NotificacaoDeErros and msg also carry the URL
        /// line appended after it.
        /// </summary>
        private IResultadoBoletoDigital ValidarParametrosAutenticacao()
        {
            try
            {
                IResultadoBoletoDigital retorno = new ResultadoBoletoDigital { Sucesso = true };

                if (String.IsNullOrEmpty(InfoAutenticacao.ClientId) || String.IsNullOrEmpty(InfoAutenticacao.UrlAutenticacao) || String.IsNullOrEmpty(InfoAutenticacao.ClientSecret))
                {
                    retorno.Sucesso = false;
                    retorno.NotificacaoDeErros.AppendLine("Não foi possível realizar a autenticação do serviço bancário, verifique os parametros de autenticação configurados no padrão de cobrança");
                    retorno.Mensagens.AppendLine(retorno.NotificacaoDeErros.ToString());
                    retorno.NotificacaoDeErros.AppendLine($"Url: {InfoAutenticacao.UrlAutenticacao}");
                    retorno.msg = retorno.NotificacaoDeErros.ToString();
                }
                return retorno;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Runs the whole emission: credential check, a new token request on every call, TLS setup,
        /// serialization, and a POST to the endpoint. Any exception, including a missing payload, a
        /// non-numeric token or a reply that cannot be parsed, ends in a failed result whose msg
        /// lists the exception message.
        /// </summary>
        public IResultadoBoletoDigital Registrar()
        {
            IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();
            try
            {
                IResultadoBoletoDigital retorno = ValidarParametrosAutenticacao();
                if (!retorno.Sucesso)
                {
                    return retorno;
                }

                // resultado is replaced by Autenticar's result, so after a bank success the caller
                // receives the Sucesso value of true that Autenticar set.
                resultado = Autenticar();
                if (!resultado.Sucesso)
                {
                    return resultado;
                }

                // These settings go on ServicePointManager and so apply to the whole process, not
                // only to this request.
                this.SetaProtocolosSeguranca();

                // The access token must be decimal integer text. Any other text throws
                // FormatException, and the call then fails through the catch block.
                _boletoCobranca.boleto.Token = int.Parse(InfoAutenticacao.AccessToken);
                _boletoCobranca.boleto.Usuario = InfoAutenticacao.ClientId;

                // Ignoring nulls keeps every field that ConfigurarDadosEnvioBoleto left unset out
                // of the request body.
                var body = JsonConvert.SerializeObject(_boletoCobranca.boleto, Formatting.None,
                            new JsonSerializerSettings
                            {
                                NullValueHandling = NullValueHandling.Ignore
                            });

                IResultadoBoletoDigital resultadoHttp = new ResultadoBoletoDigital();

                // The title endpoint uses the same base URL as authentication, with
                // /incluirtituloemprioridade appended instead of /gerartoken.
                var client = new RestClient($"{InfoAutenticacao.UrlAutenticacao}/incluirtituloemprioridade");
                client.Timeout = -1;
                var request = new RestRequest(Method.POST);
                request.AddJsonBody(body);

                IRestResponse response = client.Execute(request);

                resultadoHttp.StatusCode   = (int)response.StatusCode;

                // IsSuccessful reflects only the HTTP outcome. The bank's own verdict is then read
                // from codRetorno, where 0 means the title was accepted.
                if (response.IsSuccessful)
                {
                    RespostaBIBEmissaoCobranca objetivo = new RespostaBIBEmissaoCobranca();
                    objetivo = JsonConvert.DeserializeObject<RespostaBIBEmissaoCobranca>(response.Content.ToString());

                    if(objetivo.codRetorno == 0)
                    {
                        resultado.nossonumero = objetivo.nossoNumero;
                        resultado.linhaDigitavel = objetivo.linhaDigitavel;
                        resultado.codigo_de_barras = objetivo.codBarras;
                        // Characters 20 to 44 of a 44-digit boleto barcode form its free field,
                        // hence 25 characters from index 19. A shorter barcode throws, and the
                        // failure is reported through the catch block.
                        resultado.campo_livre = objetivo.codBarras.Substring(19, 25);

                    }
                    else
                    {
                        resultado.msg = $"Erro retornado pelo banco BIB:{Environment.NewLine}" + $"Código erro: {objetivo.codRetorno.ToString()} Mensagem de erro: {objetivo.msgRetorno}";
                        resultado.Sucesso = false;
                    }

                    // The body is saved for both accepted and rejected titles, but only when the
                    // HTTP call succeeded. The saved name is nomeArquivo, an underscore and
                    // seuNumero, with "json" passed separately.
                    Arquivo.Salvar(nomeArquivo + "_" + _boletoCobranca.boleto.seuNumero, "json", caminhoArquivo, body);

                    return resultado;
                }
                else
                {
                    // A failed HTTP reply puts the raw response body into msg, after a prefix that
                    // names the bank.
                    resultado.msg = $"Erro retornado pelo banco BIB:{Environment.NewLine}" + response.Content.ToString();
                    resultado.Sucesso = false;
                    return resultado;
                }


            }
            catch (Exception ex)
            {
                // msg repeats all of Mensagens, so it holds the guidance text, the bank prefix and
                // the exception message.
                resultado.Sucesso = false;
                resultado.Mensagens.AppendLine("Exceção: Verifique se todos os parâmetros foram informados para a emissão da cobrança.");
                resultado.Mensagens.AppendLine("Erro retornado pelo banco BIB: ");
                resultado.Mensagens.AppendLine(ex.Message);
                resultado.msg = resultado.Mensagens.ToString();

                return resultado;
            }
        }

        /// <summary>
        /// Sets TLS 1.2 as the only protocol and enables Expect100Continue for later connections
        /// made by the process.
        /// </summary>
        private void SetaProtocolosSeguranca()
        {
            System.Net.ServicePointManager.Expect100Continue = true;
            System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
        }

        /// <summary>
        /// Posts clientId and clientSecret as a JSON object to the given URL and deserializes
        /// whatever body comes back, without checking the HTTP status. An empty body gives null,
        /// which Autenticar reports as a failed authentication, and a body that is not valid JSON
        /// throws into Autenticar's catch block.
        /// </summary>
        private RetornoAutenticacaoBIB ObterToken(string UrlAutenticacao, string ClientId, string ClientSecret)
        {
            try
            {
                // The token request runs before Registrar calls SetaProtocolosSeguranca, so the
                // same protocol settings are applied here first.
                System.Net.ServicePointManager.Expect100Continue = true;
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;

                var client = new RestClient(UrlAutenticacao);
                client.Timeout = -1;
                var request = new RestRequest(Method.POST);
                request.AddHeader("Content-Type", "application/json");
                request.AddJsonBody(new
                {
                    clientId = ClientId,
                    clientSecret = ClientSecret
                });
                IRestResponse response = client.Execute(request);
                return JsonConvert.DeserializeObject<RetornoAutenticacaoBIB>(response.Content);
            }

            catch (Exception)
            {
                throw;
            }
        }

        public IResultadoBoletoDigital RegistrarAssincrono(TrinusEmissaoCobrancaAssincrono boletos)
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
    }
}

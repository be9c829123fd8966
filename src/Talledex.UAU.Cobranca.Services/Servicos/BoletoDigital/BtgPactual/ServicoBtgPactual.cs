using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using Newtonsoft.Json;
using RestSharp;
using Talledex.UAU.Cobranca.Services.Bibliotecas;
using Talledex.UAU.Cobranca.Services.Dados;
using Talledex.UAU.Cobranca.Services.Dominios.Bancario.Bancos.BTG;
using Talledex.UAU.Cobranca.Services.Fabricas;
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.Interfaces.Bancario;
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual.ObjetoDeValor;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus;
using Talledex.UAU.Cobranca.Services.Tools;
using Talledex.UAU.Cobrancas.Services.Modelos;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Injector.Clientes;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;

namespace Talledex.UAU.Cobranca.Services.Servicos.BoletoDigital.BtgPactual
{
    /// <summary>
    /// Digital bank slips of BTG Pactual. The access token is the one obtained by the consent of
    /// the receiving account (Configuração de integrações > Bancário); the API addresses are the
    /// ones configured for the billing standard (ApisCobranca), in the environment it selects.
    /// Call ConfigurarDadosEnvioBoleto and ConfigurarDadosAutenticacao before Registrar.
    /// </summary>
    public class ServicoBtgPactual : IServiceFactoryBoletoDigital
    {
        private const int BANCO = BTGPactual.BANCO_NUMERO;

        private PadraoCobranca _padraoCobranca;
        private BtgPactualEmissaoCobranca _boletoCobranca;
        private TipoAmbienteBTG _ambiente;
        private string _conta;

        private string caminhoArquivo;
        private string nomeArquivo;

        /// <summary>
        /// Builds the id of the receiving account from the company document, branch, account and
        /// bank number, in this order.
        /// </summary>
        public string MontaAccountId(string cgc, string agencia, string conta, int banco)
        {
            return string.Concat(cgc, agencia, conta, banco);
        }

        /// <summary>
        /// Loads the billing standard with its APIs and the receiving account, and keeps the
        /// account id and branch in InfoAutenticacao.
        /// </summary>
        public void ConfigurarDadosAutenticacao(int codigoEmpresa, int codigoPadraoCobranca)
        {
            try
            {
                _padraoCobranca = new PadraoCobranca(codigoEmpresa, BANCO, codigoPadraoCobranca);
                _ambiente = _padraoCobranca.Parametro.Ambiente_Ppc ? TipoAmbienteBTG.Producao : TipoAmbienteBTG.Uat;

                var dadosConta = new PadraoCobranca(codigoEmpresa, codigoPadraoCobranca).CarregarInformacoesCredenciamentoContaRecbimentoDoPadrao<CredenciaisConta>();
                _conta = dadosConta.ContaBanco_pcb;
                InfoAutenticacao.Agencia = dadosConta.Agencia_banco;
                InfoAutenticacao.AccountID = MontaAccountId(dadosConta.CGC_emp, dadosConta.Agencia_banco, dadosConta.ContaBanco_pcb, dadosConta.NumeroBanco_pcb);
                InfoAutenticacao.Autenticado = false;
            }
            catch (Exception)
            {
                UAULogger.LogError($"Erro na autenticação. Empresa {codigoEmpresa} e padrão de cobrança {codigoPadraoCobranca}");
                throw;
            }
        }

        /// <summary>
        /// Takes the access token stored by the consent of the account; an expired token is
        /// renewed through the consent management first.
        /// </summary>
        public IResultadoBoletoDigital Autenticar()
        {
            IResultadoBoletoDigital resultado = new ResultadoBoletoDigital { Sucesso = true };
            bool ambienteProducao = _ambiente == TipoAmbienteBTG.Producao;

            try
            {
                var config = BTGPactualConfig.GetConfiguracaoPadraoCobranca(ambienteProducao, _conta);

                if (config == null || config.NumInt_intc <= 0 || string.IsNullOrEmpty(config.AccessToken))
                {
                    resultado.Sucesso = false;
                    resultado.msg = $"Não foi feito o consentimento para a conta {_conta}. Por favor realizar o consentimento em: Configuração de integrações > Bancário.";
                    resultado.Mensagens.AppendLine(resultado.msg);
                    return resultado;
                }

                if (!config.AccessTokenValido())
                {
                    var gerenciamento = FabricaServicos.CriarInstanciaObjeto<IGerenciamentoConsentimento>();
                    if (!gerenciamento.ExecutarOperacaoGeracaoToken(ambienteProducao, BANCO, _conta).Content)
                    {
                        resultado.Sucesso = false;
                        resultado.msg = $"Não foi possível renovar o token de acesso da conta {_conta}.";
                        resultado.Mensagens.AppendLine(resultado.msg);
                        return resultado;
                    }
                    config = BTGPactualConfig.GetConfiguracaoPadraoCobranca(ambienteProducao, _conta);
                }

                InfoAutenticacao.AccessToken = config.AccessToken;
                InfoAutenticacao.RefreshToken = config.RefreshToken;
                InfoAutenticacao.DataHoraAutenticacao = config.DataRefreshToken;
                InfoAutenticacao.Autenticado = true;
            }
            catch (Exception e)
            {
                resultado.Sucesso = false;
                resultado.NotificacaoDeErros.AppendLine($"Erro: {e.Message}");
                resultado.Mensagens.AppendLine(e.Message);
                resultado.msg = "Erro: " + e.Message;
            }

            return resultado;
        }

        /// <summary>
        /// Builds the collection request from the generic slip data.
        /// </summary>
        public void ConfigurarDadosEnvioBoleto(IBoletoGenericoDto dados)
        {
            var boleto = new DTOBtgCollectionRequest();

            boleto.account = new DTOAccountBtg { number = dados.conta, branch = dados.agencia };
            boleto.amount = dados.Valor;
            boleto.dueDate = dados.Vencimento.ToString("yyyy-MM-dd");
            if (!string.IsNullOrEmpty(dados.data_limite_para_pagamento))
                boleto.overDueDate = Convert.ToDateTime(dados.data_limite_para_pagamento).ToString("yyyy-MM-dd");
            boleto.description = dados.descricao;
            boleto.invoiceNumber = dados.numero_do_documento;
            boleto.detail = new DTODetailBtg { documentNumber = dados.seuNumero, ourNumber = dados.nosso_numero };

            boleto.payer = new DTOPayerBtg
            {
                name = dados.Pagador.Nome,
                email = dados.Pagador.Email,
                taxId = dados.Pagador.CpfCnpj,
                phoneNumber = dados.Pagador.Telefone,
                personType = dados.Pagador.TipoPessoa,
                address = new Address
                {
                    street = dados.Pagador.Endereco,
                    number = dados.Pagador.Numero,
                    complement = dados.Pagador.Complemento,
                    neighborhood = dados.Pagador.Bairro,
                    city = dados.Pagador.Cidade,
                    state = dados.Pagador.Uf,
                    zipCode = dados.Pagador.Cep
                }
            };

            // Fine and interest are sent only when charged; the *_fixo flag tells a fixed value
            // from a percentage.
            if (dados.Multa > 0)
                boleto.fine = new DTOFineBtg { value = dados.Multa, type = dados.Multa_fixo == 1 ? "FIXED" : "PERCENTAGE", startDate = DataApi(dados.data_de_multa) };
            if (dados.Juros > 0)
                boleto.interest = new DTOInterestBtg { value = dados.Juros, type = dados.Juros_fixo == 1 ? "FIXED" : "PERCENTAGE", startDate = DataApi(dados.data_de_juros) };
            if (dados.valor_desconto_1 > 0)
                boleto.discounts = new List<IDTODiscountBtg> { new DTODiscountBtg { value = dados.valor_desconto_1, type = "FIXED", limitDate = DataApi(dados.desconto_1_ate) } };

            _boletoCobranca = new BtgPactualEmissaoCobranca { boleto = boleto };
            nomeArquivo = dados.Arquivo.Nome;
            caminhoArquivo = dados.Arquivo.Caminho;
        }

        /// <summary>
        /// Authenticates, then POSTs the collection to the configured POST_COLLECTION API and
        /// copies the slip data the bank returns into the result.
        /// </summary>
        public IResultadoBoletoDigital Registrar()
        {
            IResultadoBoletoDigital resultado = Autenticar();
            if (!resultado.Sucesso)
                return resultado;

            try
            {
                var body = JsonConvert.SerializeObject(_boletoCobranca.boleto, Formatting.None,
                            new JsonSerializerSettings { NullValueHandling = NullValueHandling.Ignore });

                IRestResponse response = Executar(UrlApi("POST_COLLECTION"), Method.POST, body);
                resultado.StatusCode = (int)response.StatusCode;

                Arquivo.Salvar(nomeArquivo + "_" + _boletoCobranca.boleto.detail.documentNumber, "json", caminhoArquivo, body);

                if (!response.IsSuccessful)
                {
                    resultado.Sucesso = false;
                    resultado.msg = $"Erro retornado pelo banco BTG Pactual:{Environment.NewLine}" + response.Content;
                    resultado.Mensagens.AppendLine(resultado.msg);
                    return resultado;
                }

                var retorno = JsonConvert.DeserializeObject<RespostaBtgPactualEmissaoCobranca>(response.Content);
                resultado.slipID_consulta = retorno.collectionId;
                resultado.status = retorno.status;
                if (retorno.detail != null)
                {
                    resultado.nossonumero = retorno.detail.ourNumber;
                    resultado.linhaDigitavel = retorno.detail.digitableLine;
                    resultado.codigo_de_barras = retorno.detail.barCode;
                    // The free field is the 25 characters from position 19 of the 44-digit barcode.
                    if (retorno.detail.barCode != null && retorno.detail.barCode.Length >= 44)
                        resultado.campo_livre = retorno.detail.barCode.Substring(19, 25);
                    if (!string.IsNullOrEmpty(retorno.detail.emv))
                        resultado.pixInfo = new IDTOPixInfo { emv = retorno.detail.emv, key = retorno.detail.pixKey, txId = retorno.detail.txId };
                }
                return resultado;
            }
            catch (Exception ex)
            {
                resultado.Sucesso = false;
                resultado.Mensagens.AppendLine("Exceção: Verifique se todos os parâmetros foram informados para a emissão da cobrança.");
                resultado.Mensagens.AppendLine("Erro retornado pelo banco BTG Pactual: ");
                resultado.Mensagens.AppendLine(ex.Message);
                resultado.msg = resultado.Mensagens.ToString();
                return resultado;
            }
        }

        /// <summary>
        /// Cancels the collection whose id (returned by Registrar) is given in id_guid, through the
        /// configured DELETE_COLLECTION API.
        /// </summary>
        public IResultadoBoletoDigital BaixarBoleto(int boleto_id, int banco, string id_guid = null)
        {
            IResultadoBoletoDigital resultado = Autenticar();
            if (!resultado.Sucesso)
                return resultado;

            try
            {
                IRestResponse response = Executar(UrlApi("DELETE_COLLECTION").Replace("{collectionId}", id_guid), Method.DELETE, null);
                resultado.StatusCode = (int)response.StatusCode;
                resultado.Sucesso = response.IsSuccessful;
                if (!resultado.Sucesso)
                {
                    resultado.msg = $"Erro retornado pelo banco BTG Pactual:{Environment.NewLine}" + response.Content;
                    resultado.Mensagens.AppendLine(resultado.msg);
                }
            }
            catch (Exception ex)
            {
                resultado.Sucesso = false;
                resultado.Mensagens.AppendLine(ex.Message);
                resultado.msg = "Erro: " + ex.Message;
            }
            return resultado;
        }

        /// <summary>
        /// Reads the collections paid on the given day through the configured GET_COLLECTIONS API,
        /// from the given page and following the next links the bank returns.
        /// </summary>
        public List<RespostaCobrancaBoletoDigital> ConsultarCobranca(int page, string conta, DateTime movimentacao)
        {
            var lista = new List<RespostaCobrancaBoletoDigital>();
            var autenticacao = Autenticar();
            if (!autenticacao.Sucesso)
                throw new Exception(autenticacao.msg);

            string url = UrlApi("GET_COLLECTIONS")
                .Replace("{page}", page.ToString())
                .Replace("{data}", movimentacao.ToString("yyyy-MM-dd"));

            while (!string.IsNullOrEmpty(url))
            {
                IRestResponse response = Executar(url, Method.GET, null);
                if (!response.IsSuccessful)
                    throw new Exception($"Erro retornado pelo banco BTG Pactual:{Environment.NewLine}" + response.Content);

                var retorno = JsonConvert.DeserializeObject<RespostaCobrancaBoletoDigitalBTGRoot>(response.Content);
                if (retorno?.data != null)
                    lista.AddRange(retorno.data.Select(x => ConverterDTO.ConverterParaRespostaCobrancaBoletoDigitalBtg(x, InfoAutenticacao.Agencia)));

                url = retorno?._links?.next?.href;
            }
            return lista;
        }

        public void LimparListaAutenticacao()
        {
            InfoAutenticacao.AccessToken = null;
            InfoAutenticacao.RefreshToken = null;
            InfoAutenticacao.Autenticado = false;
        }

        /// <summary>
        /// The configured URL of the request, with the account id in place of {accountId}.
        /// </summary>
        private string UrlApi(string nomeRequisicao)
        {
            var api = _padraoCobranca.ApisCobranca.FirstOrDefault(x => x.NomeRequisicao_Pac == nomeRequisicao);
            if (api == null || string.IsNullOrEmpty(api.UrlAPI_Pac))
                throw new Exception($"A API {nomeRequisicao} do banco BTG Pactual não está configurada no padrão de cobrança.");

            return api.UrlAPI_Pac.Replace("{accountId}", InfoAutenticacao.AccountID);
        }

        private IRestResponse Executar(string url, Method metodo, string body)
        {
            System.Net.ServicePointManager.Expect100Continue = true;
            System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;

            var client = new RestClient(url);
            client.Timeout = -1;
            var request = new RestRequest(metodo);
            request.AddHeader("Authorization", "Bearer " + InfoAutenticacao.AccessToken);
            request.AddHeader("accept", "application/json");
            if (body != null)
                request.AddJsonBody(body);
            return client.Execute(request);
        }

        private static string DataApi(string data)
        {
            return string.IsNullOrEmpty(data) ? null : Convert.ToDateTime(data).ToString("yyyy-MM-dd");
        }

        public IResultadoBoletoDigital AlterarDataVencimentoBoleto(int boleto_id, int banco, string conta_corrente, string carteira, string nosso_numero, string nova_data, double valor_corrigido, string bankSlipId = null, decimal valorJuros = 0M, decimal valorMulta = 0M, decimal valorDesconto = 0M)
        {
            throw new NotSupportedException();
        }

        public IResultadoBoletoDigital AlterarValorBoleto(int boleto_id, double valor_corrigido)
        {
            throw new NotSupportedException();
        }

        public IResultadoBoletoDigital RegistrarAssincrono(TrinusEmissaoCobrancaAssincrono boletos)
        {
            throw new NotSupportedException();
        }

        public IResultadoBoletoDigital ConsultarBaixa(long boleto_id, long baixa_id, string agencia = null, string conta_corrente = null, string carteira = null, string nosso_numero = null)
        {
            throw new NotSupportedException();
        }

        public TrinusEmissaoCobrancaAssincrono ConfigurarDadosEnvioBoletoLote(IEnumerable<IBoletoGenericoDto> dadosBoletos)
        {
            throw new NotSupportedException();
        }

        public IResultadoBoletoDigital ConsultarBoletoEmProcessamento(string numeroLote, string seuNumero, out string mensagemErro)
        {
            throw new NotSupportedException();
        }

        public List<ResultadoBoletoDigital> ConsultarLotePendente(string numeroLote, out string mensagemErro)
        {
            throw new NotSupportedException();
        }

        public IResultadoBoletoDigital NotificarPagamento(string hashId, DateTime dataPagamento, decimal valor, decimal valorJuros = 0, decimal valorMulta = 0, decimal valorAbatimento = 0, decimal valorDesconto = 0)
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

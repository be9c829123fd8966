/*
 * Provides the Pix billing operations: queries by period, TXID and QR code, webhook management,
 * charge registration, status cancellation, return processing, and CSR, token and certificate
 * handling. Most operations select a bank-specific service through FactoryServicePix by bank code,
 * load the request with ConfigurarDadosConsulta or ConfigurarDadosEnvio, and then call an
 * operation that works on that loaded state. Reprinting, parcel checks and status changes go
 * straight to GestaoPixRepository instead. The cancellation entry point joins the parcel lookup
 * and the status change, and return processing queries every stored expired charge by TXID and
 * reports how many the bank shows as concluded.
 */
using Talledex.UAU.Cobranca.Services.Dados;
using Talledex.UAU.Cobranca.Services.Dados.PIX;
using Talledex.UAU.Cobranca.Services.Dados.Statics;
using Talledex.UAU.Cobranca.Services.Fabricas;
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobrancas.Services.Dominios;
using Talledex.UAU.Cobrancas.Services.Fabricas;
using Talledex.UAU.Cobrancas.Services.Modelos;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;

namespace Talledex.UAU.Cobranca.Services.Servicos
{
    public class CobrancaPixService : ICobrancaPixService
    {
        /// <summary>
        /// Consulta as cobranças emitidas na plataforma Pix através do EndToEndID de uma única transação de pagamento contabiliza apenas as realizadas com Chave PIX do recebedor.
        /// </summary>
        public IEnumerable<IResultado> ConsultarCobrancaPorPeriodo(IDTOConsulta consulta)
        {
            // The bank code in the query selects the service, and it must be configured before
            // ConsultarPixPeriodo because that call takes no arguments.
            IServiceFactory servicoFactory = FactoryServicePix.CriarServicoCobrancaPix(consulta.CodigoBanco);
            servicoFactory.ConfigurarDadosConsulta(consulta);
            IEnumerable<IResultado> resultados = servicoFactory.ConsultarPixPeriodo();
            return resultados;
        }

        /// <summary>
        /// Permite verificar o status do pagamento de uma cobrança para as cobranças Pix imediatas cujos ambientes de pagamento ainda estejam ativos e devidamente autorizados na Normativa BCB e com status ativo.
        /// A consulta retorna a cobrança completa, inclusive, em caso do status Concluída, a lista de pagamentos parciais/total efetuados.
        /// A consulta por TXID retorna o TXID da cobrança e um campo CopiaECola que contém a mesma informação que a cobrança Pix estática com informações específicas da cobrança Pix consultada.
        /// </summary>
        public IResultado ConsultarCobrancaTxId(IDTOConsulta consulta)
        {
            IServiceFactory servicoFactory = FactoryServicePix.CriarServicoCobrancaPix(consulta.CodigoBanco);
            servicoFactory.ConfigurarDadosConsulta(consulta);
            IResultado resultado = servicoFactory.ConsultarPixTxID();
            return resultado;
        }

        /// <summary>
        /// Consulta a capacidade de gerar uma nova imagem (QR Code) para uma cobrança Pix imediata.
        /// Quando a consulta feita através da URL de cobrança é complementada pelo sufixo '/imagem'() o Banco Emissor do QR code retorna os parâmetros da imagem Pix.
        /// </summary>
        public IResultado ConsultarQrCode(IDTOConsulta consulta)
        {
            IServiceFactory servicoFactory = FactoryServicePix.CriarServicoCobrancaPix(consulta.CodigoBanco);
            servicoFactory.ConfigurarDadosConsulta(consulta);
            IResultado resultado = servicoFactory.ConsultarPixQRCode();
            return resultado;
        }

        /// <summary>
        /// Reimpressão do cobrança Pix a pedido do cliente.
        /// </summary>
        public IReimpressao ReimprimirCobrancaPix(string txid)
        {
            // Starts empty, so a TXID with no stored rows returns a Reimpressao whose fields were
            // never set.
            var resultado = new Reimpressao();
            var repository = new GestaoPixRepository();


            // Each row overwrites the same three fields, so when several rows come back, the last
            // row's QR code, copy-and-paste text and TXID are returned.
            foreach (var reimpressao in repository.ConsultaDadosCobrancaRelatorio<TransacaoPix>(txid))
            {
                resultado.QRCode = reimpressao.QRCodeBase64_Ptc;
                resultado.PixCopiaECola = reimpressao.PixCopiaCola_Ptc;
                resultado.Txid = reimpressao.Txid_Ptc;
            }
            return resultado;
        }


        /// <summary>
        /// Consulta de cadastro da URL de notificação de uma determinada chave DICT cadastrada na instituição. 
        /// </summary>
        public IResultado ConsultarWebhook(IDTOConsulta consulta)
        {
            IServiceFactory servicoFactory = FactoryServicePix.CriarServicoCobrancaPix(consulta.CodigoBanco);
            servicoFactory.ConfigurarDadosConsulta(consulta);
            IResultado resultado = servicoFactory.ConsultarWebHook();
            return resultado;
        }

        public IResultado RegistrarWebhook(IDTOConsulta parametros)
        {
            IServiceFactory servicoFactory = FactoryServicePix.CriarServicoCobrancaPix(parametros.CodigoBanco);
            servicoFactory.ConfigurarDadosConsulta(parametros);
            // The key and webhook URL come from the same DTO that was just loaded into the
            // service.
            IResultado resultado = servicoFactory.RegistrarWebHook(parametros.chave, parametros.webHookUrl);
            return resultado;
        }
        public IResultado ExcluirWebhook(IDTOConsulta parametros)
        {
            IServiceFactory servicoFactory = FactoryServicePix.CriarServicoCobrancaPix(parametros.CodigoBanco);
            servicoFactory.ConfigurarDadosConsulta(parametros);
            // Removal needs only the key. The rest of the DTO is used only through the
            // configuration step above.
            IResultado resultado = servicoFactory.RemoverWebHook(parametros.chave);
            return resultado;
        }

        public IEnumerable<IResultado> RegistrarCobranca(IEnumerable<IDTOPixGenerico> dtoCobrancas)
        {
            List<IResultado> lstRespostas = new List<IResultado>();

            foreach (IDTOPixGenerico razao in dtoCobrancas)
            {
                IResultado resultado = new Resultado();
                //Utilizada a síncronia para geração das cobranças Pix, como as cobranças Pix precisam ser indexadas na tabela boleto, a aplicação de assincronismo fica comprometida.
                if (SuporteValidation.ValidarInstituicaoBancaria(razao.CodigoBanco))
                {
                    IServiceFactory servicoFactory = FactoryServicePix.CriarServicoCobrancaPix(razao.CodigoBanco);
                    servicoFactory.ConfigurarDadosEnvio(razao);
                    resultado = servicoFactory.Registrar();
                }
                else
                {
                    resultado.Sucesso = false;
                    resultado.GrupoParcela = razao.GrupoParcela;
                    // Lists the parcel numbers joined by commas. For example, parcels 1 and 2 of
                    // group 5 give "As seguintes parcelas 1,2 do grupo 5, não foram geradas
                    // cobrança pix." This line reads InfoCobranca.Parcelas, so that collection has
                    // to be set on the input.
                    resultado.Mensagens.AppendLine($"As seguintes parcelas {string.Join(",", razao.InfoCobranca.Parcelas.Select(parcela => parcela.NumParcela))} do grupo {razao.GrupoParcela}, não foram geradas cobrança pix.");
                    resultado.Mensagens.AppendLine($"A instituição bancária de número {razao.CodigoBanco} não possui suporte para geração do pix.");

                }
                lstRespostas.Add(resultado);
            }
            return lstRespostas;
        }

        public List<string> VerificaPixParaParcela(string obra, int numeroVenda, int empresa, int numeroParcela, string tipoParcela, int numParcGer)
        {
            GestaoPixRepository repository = new GestaoPixRepository();

            List<string> txIds = new List<string>();

            // Returns only the TXIDs of the matching stored transactions, in the order the
            // repository gives them. No match gives an empty list.
            var listaExistente = repository.VerificaPixParcelas<TransacaoPix>(obra, numeroVenda, empresa, numeroParcela, tipoParcela, numParcGer);

            listaExistente.ForEach(item => { txIds.Add(item.Txid_Ptc); });

            return txIds;
        }

        public IResultado CancelarPixStatus(int status, string obra, int numeroVenda, int Empresa, int tipoBusca, string TXID = null)
        {
            var resultado = new Resultado();

            GestaoPixRepository repository = new GestaoPixRepository();

            // Turns the TXID into a quoted literal with embedded single quotes doubled, so ab'c
            // becomes 'ab''c'. A null TXID becomes an empty pair of quotes.
            TXID = "'" + (TXID ?? string.Empty).Replace("'", "''") + "'";

            // Sucesso is exactly the repository's return value. No other checks are made here.
            resultado.Sucesso = repository.AlterarStatusPix(status, tipoBusca, obra, numeroVenda, Empresa, TXID);

            return resultado;
        }

        public IResultado CancelandoPixDaVendaPorTipoBusca(string obra, int numeroVenda, int Empresa, int status, int tipoBusca, int numeroParcela = 0, string tipoParcela = "", int numParcGer = 0)
        {
            var resultado = new Resultado { Sucesso = false };
            bool sucesso = true;

            try
            {
                // A tipoBusca of 0 updates the status once for the whole sale, without a TXID.
                if (tipoBusca == 0)
                {
                    // Any tipoBusca other than 0 or 1 matches neither branch, so sucesso stays
                    // true and the method reports success without changing anything.
                    sucesso = CancelarPixStatus(status, obra, numeroVenda, Empresa, tipoBusca).Sucesso;
                }
                else if (tipoBusca == 1)
                {
                    List<string> txIds = VerificaPixParaParcela(obra, numeroVenda, Empresa, numeroParcela, tipoParcela, numParcGer);

                    // Each txid is updated separately, and any failed update makes the whole result
                    // fail. A parcel with no Pix therefore still returns Sucesso true.
                    txIds.ForEach(txid =>
                    {
                        if (!CancelarPixStatus(status, obra, numeroVenda, Empresa, tipoBusca, txid).Sucesso)
                        {
                            sucesso = false;
                        }
                    });
                }

                resultado.Sucesso = sucesso;
                return resultado;
            }
            catch (Exception)
            {
                // The catch only rethrows the original exception, so errors from the repository
                // reach the caller unchanged.
                throw;
            }
        }
        public string ProcessarRetornoCobrancasPixProUAU()
        {
            List<IResultado> resultados = new List<IResultado>();
            var repository = new GestaoPixRepository();

            StringBuilder sbResponse = new StringBuilder();
            sbResponse.AppendLine("Processamento Pix Cobrança:");

            // Only charges the repository returns as expired are processed. Each one is mapped to
            // a query that carries its own TXID, bank, company and billing pattern.
            List<TransacaoPix> transacoes = repository.ConsultarCobrancasPixVencidas<TransacaoPix>();

            IEnumerable<DTOConsulta> consultas = transacoes
                .Select(transacao => new DTOConsulta()
                {
                    TxId = transacao.Txid_Ptc,
                    CodigoBanco = transacao.BancoPixEmissor_ptc,
                    CodigoEmpresa = transacao.EmpresaPixEmissor_ptc,
                    CodigoPadraoCobranca = transacao.NumPadraoCob_Ptc,
                    LocalOrigemProcessamento = EnLocalOrigemProcessamento.ProUAU
                });

            foreach (DTOConsulta consulta in consultas)
            {
                //consulta status cobrança pix através do endPoint
                IResultado resultado = ConsultarCobrancaTxId(consulta);

                resultados.Add(resultado);
            }
            sbResponse.AppendLine(string.Format("Total: {0} transações com cobrança Pix ativas e não recebidas", transacoes.Count));
            int qtTransacoesRecebida = ObterTransacoesPixRecebidas(resultados);
            sbResponse.AppendLine(string.Format("Transações recebidas no banco e atualizadas no sistema: {0} transações", qtTransacoesRecebida));
            // Charges not received are the total minus those counted as received. For example, 10
            // transactions with 3 concluded gives 7, and failed queries count as not received.
            sbResponse.AppendLine(string.Format("Transações não recebidas no banco: {0} transações", transacoes.Count - qtTransacoesRecebida));
            return sbResponse.ToString();

        }

        private int ObterTransacoesPixRecebidas(List<IResultado> resultados)
        {
            int count = 0;
            foreach (var resultado in resultados)
            {
                if (resultado != null)
                {
                    // A charge counts as received only when the query succeeded and the bank
                    // status is exactly "CONCLUIDA". The comparison is case-sensitive, so any
                    // other spelling is not counted.
                    if (resultado.Sucesso && resultado.StatusRetBanco == "CONCLUIDA")
                    {
                        count++;
                    }
                }
            }
            return count;
        }

        public IResultado EnvioArquivoCSR(short empresa, int padraoCobranca, int codigoBanco)
        {
            IServiceFactory servicoFactory = FactoryServicePix.CriarServicoCobrancaPix(codigoBanco);

            return servicoFactory.EnvioArquivoCSR(empresa, padraoCobranca);
        }

        public IResultado EnvioArquivoCSR(string csr, string token)
        {
            // This overload always uses bank code 341 to select the service and passes the CSR and
            // token straight through.
            int codigoBanco = 341;
            IServiceFactory servicoFactory = FactoryServicePix.CriarServicoCobrancaPix(codigoBanco);

            return servicoFactory.EnvioArquivoCSR(csr, token);
        }
        public IResultado ObterAccessToken(short empresa, int padraoCobranca, int codigoBanco)
        {
            IServiceFactory servicoFactory = FactoryServicePix.CriarServicoCobrancaPix(codigoBanco);
            return servicoFactory.ObterAccessToken(empresa, padraoCobranca);
        }

        public IResultado RenovacaoCertificado(short empresa, int padraoCobranca, int codigoBanco)
        {
            IServiceFactory servicoFactory = FactoryServicePix.CriarServicoCobrancaPix(codigoBanco);
            // Selects the service by bank code and returns the result of its ObterAccessToken call
            // for this company and billing pattern.
            return servicoFactory.ObterAccessToken(empresa, padraoCobranca);
        }

        public string ConverterCertificadoBase64(string caminho)
        {
            // Reads the whole file into memory. A missing or unreadable path throws and returns no
            // Base64 text.
            byte[] bytes = File.ReadAllBytes(caminho);
            return Convert.ToBase64String(bytes);
        }

        public bool ParcelaPropostaPossuiCobrancaPixAtiva(int numeroProposta, int numeroParcela, string tipoParcela, int numeroParcelaGeral)
        {
            var repository = new GestaoPixRepository();
            var lista = repository.VerificaPixParcelasProposta<TransacaoPix>(numeroProposta, numeroParcela, tipoParcela, numeroParcelaGeral);

            // True when the repository returns one or more transactions for the proposal's parcel.
            return lista.Count > 0;
        }


        #region Métodos de cadastro de certificado para PIX
        public IResultado GerarCertificado(string CN, string OU, string L, string ST, string Token, short empresa, int padraoCobranca, string usrCad, int codigoBanco)
        {
            IServiceFactory servicoFactory = FactoryServicePix.CriarServicoCobrancaPix(codigoBanco);

            // The certificate subject fields, token, company, billing pattern and user are passed
            // unchanged to the service chosen by bank code.
            return servicoFactory.GerarCertificado(CN, OU, L, ST, Token, empresa, padraoCobranca, usrCad);
        }

        public IResultado RenovarCertificado(string CN, string OU, string L, string ST, string Token, short empresa, int padraoCobranca, string usrCad, int codigoBanco, string clientSecret, string certificadoCrt, bool certificadoVencido)
        {
            IServiceFactory servicoFactory = FactoryServicePix.CriarServicoCobrancaPix(codigoBanco);

            // The renewal also passes the client secret, the current certificate text and whether
            // it has expired, so the service can act on each of them.
            return servicoFactory.RenovarCertificado(CN, OU, L, ST, Token, empresa, padraoCobranca, usrCad, clientSecret, certificadoCrt, certificadoVencido);
        }
        #endregion
    }
}

using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Dal.Interfaces.Dto;
using static Talledex.UAU.Cobranca.Services.Fabricas.ServicoPJBank;
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Fabricas
{
    /// <summary>
    /// Operations for a payment intermediary. An account must first be credentialed to receive
    /// payments, then slips are configured and registered.
    /// </summary>
    public interface IServiceFactoryIntermediario
    {
        /// <summary>
        /// Cadastro de beneficiarios na instituição do intermediario/bancario
        /// </summary>
        /// <param name="dtoCredenciamentoConta"></param>
        /// <returns></returns>
        IResultadoIntermediarioDto CredenciarContaParaRecebimento(ICredenciamentoContaDto dtoCredenciamentoConta);

        /// <summary>
        /// Sets the account data that CredenciarContaParaRecebimento will send.
        /// </summary>
        void ConfigurarDadosEnvioCredenciamentoContaRecebimento(ICredenciamentoContaDto dados);

        /// <summary>
        /// registra boletos no intermediario
        /// </summary>
        /// <returns></returns>
        IResultadoIntermediarioDto Registrar();

        /// <summary>
        /// configurando lançamento do boleto
        /// </summary>
        /// <param name="item"></param>
        void ConfigurarDadosEnvioBoleto(IBoletoGenericoDto item);

        IBoletoIntermediarioDigitalDto CarregarInformacoesCredenciamento(ICredenciamentoContaDto dados);

        /// <summary>
        /// Sets the filter that the following intermediary queries will use.
        /// </summary>
        void ConfigurarDadosConsultaBoleto(IConsultaCobIntermediarioDto consulta);

        /// <summary>
        /// Consulta de cobrancas no internediario Digital
        /// </summary>
        /// <param name="configRetornoCobranca"></param>
        /// <returns></returns>
        IResultadoIntermediarioDto ConsultarCobrancaIntermediarioDigital(IConfigRetornoCobrancaDto configRetornoCobranca);

        /// <summary>
        /// Pega os boletos do intermediario digital no periodo informado
        /// </summary>
        /// <param name="dataInicial"></param>
        /// <param name="dataFinal"></param>
        /// <param name="buscarPago"></param>
        /// <returns></returns>
        List<RespostaPJBankTransacao> ConsultarBoletosIntermediarioDigital(string dataInicial, string dataFinal, bool buscarPago);

        /// <summary>
        /// Cancels the slip at the intermediary by its order number. Company, pattern, SeuNumero
        /// and bank identify the local record.
        /// </summary>
        IResultadoIntermediarioDto CancelarBoletoIntermediario(string pedidoNumero, int empresa, int padraoCobranca, long seuNumero, int banco);

        /// <summary>
        /// Pega os Boletos que foram pagos e busca o email do cliente os converte para RespostaCobrancaBoletoDigital
        /// </summary>
        /// <param name="boletoPagos"></param>
        /// <returns></returns>
        List<RespostaCobrancaBoletoDigital> ConverterBoletosIntermediarioPagoEmRespostaCobranca(IEnumerable<IRetornoBoletoIntermediarioDto> boletoPagos);

        /// <summary>
        /// Obtem os dados da cobranca de um boleto do intermediario
        /// </summary>
        /// <param name="idUnico"></param>
        /// <returns></returns>
        RespostaPJBankTransacao ObterDadosBoletoIntermediario(string idUnico);

        /// <summary>
        /// Busca o carne/Lote criado no intermediario digital
        /// </summary>
        /// <param name="idCancelamentos"></param>
        /// <param name="nomeCliente"></param>
        /// <param name="padraoCobranca"></param>
        /// <param name="codEmpresa"></param>
        /// <param name="codBancos"></param>
        /// <param name="strCaminho"></param>
        /// <returns></returns>
        ImpressaoCarneResultado ImpressaoCarneIntermediarioDigital(List<int> idCancelamentos, string nomeCliente, int padraoCobranca, int codEmpresa, int codBancos, string strCaminho);
    }
}

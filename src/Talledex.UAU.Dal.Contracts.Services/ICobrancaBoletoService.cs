/*
 * Declares bank-slip collection through an intermediary. It covers account accreditation,
 * registering and cancelling charges in batches, turning a slip link into Base64 text, and
 * processing collection returns into UAU. It also covers per-period queries for slips, payments,
 * and slips lacking a QR code.
 */
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface ICobrancaBoletoService
    {
        IResultadoIntermediarioDto CredenciarConta(ICredenciamentoContaDto dtoCredenciamento);
        /// <summary>
        /// Takes and returns sequences, so several charges are handled in one call.
        /// </summary>
        IEnumerable<IResultadoIntermediarioDto> RegistrarCobranca(IEnumerable<IBoletoGenericoDto> dtoCobrancas);
        string ConverterLinkBoletoBase64(string url);
        string ProcessarRetornoCobrancasIntermediarioProUAU(IConfigRetornoCobrancaDto dtoConfigRetCobranca);
        IBoletoIntermediarioDigitalDto CarregarInformacoesCredenciamento(
             ICredenciamentoContaDto dtoCredenciamento);
        IResultadoIntermediarioDto ConsultarCobrancaIntermediario(IConsultaCobIntermediarioDto consulta, IConfigRetornoCobrancaDto configRetornoCobranca);
        IEnumerable<IResultadoIntermediarioDto> CancelarIntermediario(IEnumerable<ICancelamentoIntermediarioDto> dtoBoletos);
        /// <summary>
        /// Takes the period as strings and an int company, while the next two take DateTime bounds
        /// plus an intermediary code.
        /// </summary>
        IEnumerable<IRetornoBoletoIntermediarioDto> ConsultarBoletosPeriodoIntermediarioDigital(int empresa, int padraoCob, string dataInicial, string dataFinal, bool buscarPago);
        IEnumerable<IRetornoBoletoIntermediarioDto> ConsultarPagamentosIntermediarioDigital(short empresa, int padraoCobranca, short codigoIntermediario, bool buscarPago, System.DateTime dataInicial, System.DateTime dataFinal);
        /// <summary>
        /// Takes the company as int, whereas the payment query above takes it as short.
        /// </summary>
        IEnumerable<IRetornoBoletoIntermediarioDto> ConsultarBoletosSemQrCode(int empresa, int padraoCobranca, short codigoIntermediario, bool buscarPago, System.DateTime dataInicial, System.DateTime dataFinal);
    }
}

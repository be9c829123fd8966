/*
 * Defines the sale contract payload: project and contract references, block/tower and unit,
 * late-interest and fine rates, value, amortization and price indices, interest, amount to return,
 * status flags, bank domicile, idSpe and distrato data. Money and percentage fields are decimal,
 * the rest strings.
 */
using System;

namespace Talledex.UAU.RegistroRecebiveis
{
    /// <summary>
    /// DTO de contrato de venda para realizar a requisição na CERC
    /// </summary>
    public interface IEnvioContratoVendaDto
    {
        string tipoOperacao { get; set; }
        string referenciaExternaProjeto { get; set; }
        string referenciaExternaContrato { get; set; }
        string quadraTorre { get; set; }
        string unidade { get; set; }
        Decimal porcentagemMoraMes { get; set; }
        Decimal porcentagemMulta { get; set; }
        /// <summary>
        /// Dates such as dataAssinatura and dataDistrato are plain strings, so this type sets no
        /// date format on them.
        /// </summary>
        string dataAssinatura { get; set; }
        string tipoContrato { get; set; }
        Decimal valor { get; set; }
        string metodoAmortizacao { get; set; }
        string indicePrecoPreObra { get; set; }
        string indicePrecoPosObra { get; set; }
        Decimal jurosAA { get; set; }
        string aplicacaoJuros { get; set; }
        Decimal valorDevolver { get; set; }
        string statusContrato { get; set; }
        string jaRenegociado { get; set; }
        string gravameOnus { get; set; }
        string domicilioBancario { get; set; }
        string bloqueioFaturamentoContrato { get; set; }
        string idSpe { get; set; }
        string dataDistrato { get; set; }
        string justificativa { get; set; }
    }
}

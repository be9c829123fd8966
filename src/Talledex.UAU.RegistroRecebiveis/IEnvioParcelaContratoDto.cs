/*
 * Defines a sale contract installment payload: project and contract references, installment ids
 * and number, due date, principal, interest and correction amounts, present value, status and
 * receipt, fine, mora, encumbrance and idSpe. tipoSerie, tipoPagamento and sequencialParcela are
 * nullable ints; valorRecebido and valorOriginal nullable decimals.
 */
using System;

namespace Talledex.UAU.RegistroRecebiveis
{
    /// <summary>
    /// DTO de parcela de contrato de venda para realizar a requisição na CERC
    /// </summary>
    public interface IEnvioParcelaContratoDto
    {
        string tipoOperacao { get; set; }
        string referenciaExternaProjeto { get; set; }
        string referenciaExternaContrato { get; set; }
        string identificadorUnicoParcelaCerc { get; set; }
        string numeroParcela { get; set; }
        string aplicacaoRecurso { get; set; }
        /// <summary>
        /// IParcelaCercDto holds tipoSerie and tipoPagamento as strings, so moving data between the
        /// two types needs a conversion for these two fields.
        /// </summary>
        int? tipoSerie { get; set; }
        string dataVencimento { get; set; }
        Decimal principal { get; set; }
        Decimal juros { get; set; }
        Decimal correcao { get; set; }
        Decimal valorPresenteParcela { get; set; }
        string dataUltimaCorrecao { get; set; }
        string indiceCorrecao { get; set; }
        string statusParcela { get; set; }
        string dataRecebimento { get; set; }
        Decimal? valorRecebido { get; set; }
        int? tipoPagamento { get; set; }
        Decimal multa { get; set; }
        Decimal mora { get; set; }
        string motivo { get; set; }
        string gravameOnus { get; set; }
        string dataBaseManutencao { get; set; }
        string idSpe { get; set; }
        int? sequencialParcela { get; set; }
        decimal? valorOriginal { get; set; }
        decimal valorCorrigido { get; set; }
    }
}

/*
 * Defines an installment in the form sent out, with the same field names as
 * IEnvioParcelaContratoDto, except that tipoSerie and tipoPagamento are strings instead of
 * nullable ints. valorRecebido and valorOriginal are nullable decimals, while principal, juros,
 * correcao, multa, mora, valorPresenteParcela and valorCorrigido are plain decimals that hold a
 * number.
 */
using System;

namespace Talledex.UAU.RegistroRecebiveis
{
    /// <summary>
    /// DTO de parcela de contrato de venda para enviar a mesma na CERC
    /// </summary>
    public interface IParcelaCercDto
    {
        string tipoOperacao { get; set; }
        string referenciaExternaProjeto { get; set; }
        string referenciaExternaContrato { get; set; }
        string identificadorUnicoParcelaCerc { get; set; }
        string numeroParcela { get; set; }
        string aplicacaoRecurso { get; set; }
        string tipoSerie { get; set; }
        string dataVencimento { get; set; }
        Decimal principal { get; set; }
        Decimal juros { get; set; }
        Decimal correcao { get; set; }
        Decimal valorPresenteParcela { get; set; }
        string dataUltimaCorrecao { get; set; }
        string indiceCorrecao { get; set; }
        string statusParcela { get; set; }
        string dataRecebimento { get; set; }
        /// <summary>
        /// Nullable, so an installment can carry no received value at all, which is kept apart from
        /// a received value of zero.
        /// </summary>
        Decimal? valorRecebido { get; set; }
        string tipoPagamento { get; set; }
        Decimal multa { get; set; }
        Decimal mora { get; set; }
        string motivo { get; set; }
        string gravameOnus { get; set; }
        string dataBaseManutencao { get; set; }
        string idSpe { get; set; }
        int? sequencialParcela { get; set; }
        Decimal? valorOriginal { get; set; }
        Decimal valorCorrigido { get; set; }
    }
}

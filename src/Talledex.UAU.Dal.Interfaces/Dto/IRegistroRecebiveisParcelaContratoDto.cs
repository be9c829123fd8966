/*
 * Describes, on IDataBase, one installment of a contract: project and contract references,
 * identifiers, number and sequence, due date, decimal amounts for principal, interest, correction,
 * present value, received value, fine and mora, correction data, status, receipt data, reason,
 * encumbrance, SPE id, and original and corrected values with the original identifier and number.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    /// <summary>
    /// The Table attribute carries the name RegistroRecebiveisParcelaContrato.
    /// </summary>
    [Table("RegistroRecebiveisParcelaContrato")]
    public interface IRegistroRecebiveisParcelaContratoDto : IDataBase
    {
        string TipoOperacao { get; set; }
        string ReferenciaExternaProjeto { get; set; }
        string ReferenciaExternaContrato { get; set; }
        string IdentificadorUnicoParcelaCerc { get; set; }
        string NumeroParcela { get; set; }
        string AplicacaoRecurso { get; set; }
        /// <summary>
        /// TipoSerie and TipoPagamento are nullable ints, so a row may carry neither.
        /// </summary>
        int? TipoSerie { get; set; }
        DateTime? DataVencimento { get; set; }
        /// <summary>
        /// Amounts are decimal and non-nullable, so an unset amount reads as zero rather than null.
        /// </summary>
        decimal Principal { get; set; }
        decimal Juros { get; set; }
        decimal Correcao { get; set; }
        decimal ValorPresenteParcela { get; set; }
        DateTime? DataUltimaCorrecao { get; set; }
        string IndiceCorrecao { get; set; }
        string StatusParcela { get; set; }
        DateTime? DataRecebimento { get; set; }
        decimal ValorRecebido { get; set; }
        int? TipoPagamento { get; set; }
        decimal Multa { get; set; }
        decimal Mora { get; set; }
        string Motivo { get; set; }
        string GravameOnus { get; set; }
        DateTime? DataBaseManutencao { get; set; }
        /// <summary>
        /// SequencialParcela is an int, while NumeroParcela above is a string.
        /// </summary>
        int SequencialParcela { get; set; }
        string IdSpe { get; set; }
        /// <summary>
        /// ValorOriginal is nullable while ValorCorrigido is not, so an installment can lack an
        /// original value but always carries a corrected one.
        /// </summary>
        decimal? ValorOriginal { get; set; }
        decimal ValorCorrigido { get; set; }

        string IdentificadorOriginalParcela { get; set; }

        string numeroParcelaOriginal { get; set; }
    }
    
}

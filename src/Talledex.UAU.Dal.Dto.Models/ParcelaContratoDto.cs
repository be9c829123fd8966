/*
 * Holds one contract instalment for receivables registration: project and contract references,
 * instalment identifiers and number, due date, principal, interest and correction amounts, present
 * value, receipt data, fines, status, and the original identifiers and values.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Implements the receivables instalment interface. GetType forwards unchanged.
    /// </summary>
    public class ParcelaContratoDto : IRegistroRecebiveisParcelaContratoDto, IDataBase
    {
        public Type GetType()
        {
            return base.GetType();
        }

        public string TipoOperacao { get; set; }
        public string ReferenciaExternaProjeto { get; set; }
        public string ReferenciaExternaContrato { get; set; }
        public string IdentificadorUnicoParcelaCerc { get; set; }
        public string NumeroParcela { get; set; }
        public string AplicacaoRecurso { get; set; }
        /// <summary>
        /// TipoSerie and TipoPagamento are nullable ints, so a missing code stays null instead of
        /// reading 0.
        /// </summary>
        public int? TipoSerie { get; set; }
        public DateTime? DataVencimento { get; set; }
        /// <summary>
        /// Principal, Juros, Correcao and the other money properties are decimals. The non-nullable
        /// ones read 0 when unset, while ValorOriginal can stay null.
        /// </summary>
        public decimal Principal { get; set; }
        public decimal Juros { get; set; }
        public decimal Correcao { get; set; }
        public decimal ValorPresenteParcela { get; set; }
        public DateTime? DataUltimaCorrecao { get; set; }
        public string IndiceCorrecao { get; set; }
        public string StatusParcela { get; set; }
        public DateTime? DataRecebimento { get; set; }
        public decimal ValorRecebido { get; set; }
        public int? TipoPagamento { get; set; }
        public decimal Multa { get; set; }
        public decimal Mora { get; set; }
        public string Motivo { get; set; }
        public string GravameOnus { get; set; }
        public DateTime? DataBaseManutencao { get; set; }
        public int SequencialParcela { get; set; }
        public string IdSpe { get; set; }
        public decimal? ValorOriginal { get; set; }
        public decimal ValorCorrigido { get; set; }
        /// <summary>
        /// IdentificadorOriginalParcela and numeroParcelaOriginal are stored beside the current
        /// identifier and number, and nothing here links them to those values.
        /// </summary>
        public string IdentificadorOriginalParcela { get; set; }
        public string numeroParcelaOriginal { get; set; }
    }
}

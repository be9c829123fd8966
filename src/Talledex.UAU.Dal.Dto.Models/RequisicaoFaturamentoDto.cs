/*
 * Property-only record combining Empresa and Obra keys, supplier fields, dates, byte-coded flags
 * and a double total. It has no logic, validation or equality override, so two instances compare
 * by reference even when every value matches.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class RequisicaoFaturamentoDto : IRequisicaoFaturamentoDto
    {
        public short Empresa { get; set; }
        public string Obra { get; set; }
        public int NumReq { get; set; }
        public int Contrato { get; set; }
        public int CodFornecedor { get; set; }
        public string DescFornecedor { get; set; }
        public string DocumentoForn { get; set; }
        public string UfFornecedor { get; set; }
        public int NumPedReq { get; set; }
        public string Observacao { get; set; }
        public int DiasPgto { get; set; }
        /// <summary>
        /// Byte-coded flag; nothing in this class gives its values a meaning, so any value from 0
        /// to 255 is accepted.
        /// </summary>
        public byte ControleEstoque { get; set; }
        public byte AcompEntrega { get; set; }
        public DateTime DataPrevEntrega { get; set; }
        public DateTime DataVencimento { get; set; }
        public byte OrigemReq { get; set; }
        public byte TipoReq { get; set; }
        public int QtdeAprovacao { get; set; }
        public byte TipoFreteRequisicao { get; set; }
        public int NumJustificativa { get; set; }
        public byte TipoJustificativa { get; set; }
        public int NumJustPadrao { get; set; }
        public string Justificativa { get; set; }
        /// <summary>
        /// These decimal-place counts are plain ints with no range check, and nothing in this class
        /// rounds Qtde or price values with them.
        /// </summary>
        public int QtdeCasaDecQtd { get; set; }
        public int QtdeCasaDecPreco { get; set; }
        /// <summary>
        /// Stored as a double, so sums can carry binary rounding error; it is never recomputed from
        /// other fields here.
        /// </summary>
        public double TotalRequisicao { get; set; }
        public int RequisicaoGeral { get; set; }
    }
}

/*
 * Plain property bag for one contract on a project, with its contractor, totals and direct-billing
 * limit figures; it defines no equality, so two instances compare by reference.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class ContratoObraDTO : IContratoObraDTO
    {
        public short Empresa { get; set; }
        public string Obra { get; set; }
        public int CodContratado { get; set; }
        public string Contratado { get; set; }
        public int CodContrato { get; set; }
        public string ObjetoCTR { get; set; }
        public string TipoContrato { get; set; }

        /// <summary>
        /// Amounts are double, so sums and comparisons can show binary rounding, for example 0.1 +
        /// 0.2 != 0.3.
        /// </summary>
        public double TotalContrato { get; set; }
        public double ValorLimiteFatDireto { get; set; }
        public double PercentualLimiteFatDireto { get; set; }
        public double TotalFatDireto { get; set; }
        public double SaldoFatDireto { get; set; }
        public byte QtdCasaDecQtd { get; set; }
        public byte QtdCasaDecPreco { get; set; }
        public byte TipoValorLimiteAdiantCont { get; set; }
        public byte TipoVinculoContrato { get; set; }
    }
}

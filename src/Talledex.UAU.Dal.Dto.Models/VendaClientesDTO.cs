/*
 * Carries one client row of a sale as plain properties with no behavior. Flags such as
 * EmiteBoleto_CVen and Principal are stored as bytes, not bools, so callers test them numerically.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class VendaClientesDTO : IVendaClientesDTO
    {
		public int Cliente_CVen { get; set; }
		public byte Tipo_Cven { get; set; }
        /// <summary>
        /// Decimal keeps the percentage's decimal digits exact.
        /// </summary>
        public decimal PorcTitular_Cven { get; set; }
		public string nome_pes { get; set; }
		public byte EmiteBoleto_CVen { get; set; }
        public int Cliente_ven { get; set; }
        public byte Principal { get; set; }
    }
}

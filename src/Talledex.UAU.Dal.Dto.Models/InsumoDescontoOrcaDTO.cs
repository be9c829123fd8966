/*
 * Holds one discount row: its ID, the IDInsumoOrca it refers to, the discount code and
 * description, a PorcDesc value, a vencimento code and text, and the registration date and user.
 */
using System;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class InsumoDescontoOrcaDTO : IInsumoDescontoOrcaDTO
    {
        public int ID { get; set; }
        public int IDInsumoOrca { get; set; }
        public string InsumoDesconto { get; set; }
        public string DescricaoInsumo { get; set; }
        /// <summary>
        /// Stored as given, with no range enforced.
        /// </summary>
        public double PorcDesc { get; set; }
        public string TVencimento { get; set; }
        public string DescVencimento { get; set; }
        public DateTime DataCad { get; set; }
        public string UsrCad { get; set; }
    }
}

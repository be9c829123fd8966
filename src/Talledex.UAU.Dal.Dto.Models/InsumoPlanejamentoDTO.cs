/*
 * Holds one row keyed by ProdutoPL, ContratoPL, ItemPL, InsumoPL and ServicoPL with their
 * descriptions. It also holds a MesPL date, SI quantity, price and total, a G1G2 byte, a category,
 * a TotalVincContPl amount and an optional ItemContrato.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class InsumoPlanejamentoDTO : IInsumoPlanejamentoDTO
    {
        public int ProdutoPL { get; set; }
        public string DescProduto { get; set; }
        public int ContratoPL { get; set; }
        public string DescContrato { get; set; }
        public string ItemPL { get; set; }
        public string DescItemPL { get; set; }
        public string InsumoPL { get; set; }
        public string DescInsumo { get; set; }
        public string UnidadePL { get; set; }
        public string ServicoPL { get; set; }
        public string DescServicoPL { get; set; }
        public DateTime MesPL { get; set; }
        public double QtdeSI { get; set; }
        public double PrecoSI { get; set; }
        /// <summary>
        /// TotalSI is stored separately and is not computed here from QtdeSI and PrecoSI.
        /// </summary>
        public double TotalSI { get; set; }
        public byte G1G2 { get; set; }
        public string CategoriaPL { get; set; }
        public double TotalVincContPl { get; set; }
        /// <summary>
        /// Nullable, so null can mark a row with no item number.
        /// </summary>
        public int? ItemContrato { get; set; }
    }
}

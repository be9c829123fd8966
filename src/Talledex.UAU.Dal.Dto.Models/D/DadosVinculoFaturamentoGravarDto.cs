/*
 * Plain property bag pairing an item code with product, contract, item, input and service codes
 * and descriptions, a month, quantity, price, total and a category; it has no logic.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System;

namespace Talledex.UAU.Dal.Dto.Models.D
{
    public class DadosVinculoFaturamentoGravarDto : IDadosVinculoFaturamentoGravarDto
    {
        public string CodItem { get; set; }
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
        /// <summary>
        /// Not nullable, so an unset month reads as DateTime.MinValue.
        /// </summary>
        public DateTime MesPL { get; set; }
        public double QtdeSI { get; set; }
        public double PrecoSI { get; set; }
        /// <summary>
        /// Nothing here keeps TotalSI equal to QtdeSI times PrecoSI: setting QtdeSI 2 and PrecoSI 5
        /// leaves TotalSI at 0 until it is assigned.
        /// </summary>
        public double TotalSI { get; set; }
        public byte G1G2 { get; set; }
        public string CategoriaPL { get; set; }
        public int? ItemContrato { get; set; }
    }
}

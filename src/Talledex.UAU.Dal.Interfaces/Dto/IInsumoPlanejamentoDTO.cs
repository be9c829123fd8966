/*
 * Planning insumo row: product, contract, item, insumo and servico codes with descriptions, a
 * month, quantity, price and total, G1G2 and category.
 */
using System;
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IInsumoPlanejamentoDTO
    {
        int ProdutoPL { get; set; }
        string DescProduto { get; set; }
        int ContratoPL { get; set; }
        string DescContrato { get; set; }
        string ItemPL { get; set; }
        string DescItemPL { get; set; }
        string InsumoPL { get; set; }
        string DescInsumo { get; set; }
        string UnidadePL { get; set; }
        string ServicoPL { get; set; }
        string DescServicoPL { get; set; }
        DateTime MesPL { get; set; }
        double QtdeSI { get; set; }
        double PrecoSI { get; set; }
        double TotalSI { get; set; }
        byte G1G2 { get; set; }
        string CategoriaPL { get; set; }
        /// <summary>
        /// TotalVincContPl is the one field this shape has beyond the vinculo row's planning
        /// fields.
        /// </summary>
        double TotalVincContPl { get; set; }
        /// <summary>
        /// ItemContrato is nullable, so a row may carry no contract item.
        /// </summary>
        int? ItemContrato { get; set; }
    }
}

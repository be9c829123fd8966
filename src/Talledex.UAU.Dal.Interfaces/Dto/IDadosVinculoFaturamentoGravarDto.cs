/*
 * Describes one vinculo row for a faturamento: a CodItem plus the planning product, contract,
 * item, insumo and servico codes with their descriptions, a month, quantity, price, total, G1G2
 * and category.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IDadosVinculoFaturamentoGravarDto
    {
        string CodItem { get; set; }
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
        /// ItemContrato is nullable, unlike ContratoPL, so a row may carry no contract item value.
        /// </summary>
        int? ItemContrato { get; set; }



    }
}

/*
 * Row joining a planning insumo with a request or order item. It repeats the planning product,
 * contract, item, insumo and servico fields with quantity and total but no PrecoSI, and adds
 * CodItem, origin and freight byte codes, order and request numbers and request type.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IItemPedSiReqFaturamentoDTO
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
        double TotalSI { get; set; }
        byte G1G2 { get; set; }
        string CategoriaPL { get; set; }
        int? ItemContrato { get; set; }
        string CodItem { get; set; }
        /// <summary>
        /// OrigemReq, TipoFreteRequisicao and TipoReq are byte codes.
        /// </summary>
        Byte OrigemReq { get; set; }
        Byte TipoFreteRequisicao { get; set; }
        int NumPedReq { get; set; }
        int NumReq { get; set; }
        Byte TipoReq { get; set; }
    }
}

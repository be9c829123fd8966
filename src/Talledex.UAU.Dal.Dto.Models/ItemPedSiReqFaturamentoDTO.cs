/*
 * Repeats every column of InsumoPlanejamentoDTO except PrecoSI and TotalVincContPl. It adds
 * CodItem, OrigemReq, TipoFreteRequisicao, NumPedReq, NumReq and TipoReq, so one object holds both
 * sets of values.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class ItemPedSiReqFaturamentoDTO : IItemPedSiReqFaturamentoDTO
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
        public double TotalSI { get; set; }
        public byte G1G2 { get; set; }
        public string CategoriaPL { get; set; }
        public int? ItemContrato { get; set; }

        /// <summary>
        /// These added values are stored as given, and nothing here maps the byte codes to named
        /// values.
        /// </summary>
        public string CodItem { get; set; }
        public byte OrigemReq { get; set; }
        public byte TipoFreteRequisicao { get; set; }
        public int NumPedReq { get; set; }
        public int NumReq { get; set; }
        public byte TipoReq { get; set; }
    }
}

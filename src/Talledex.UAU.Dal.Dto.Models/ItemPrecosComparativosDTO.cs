/*
 * Flat record of an item with four prices, PrecoMin, PrecoMinGeral, PrecoMinimoFatDir and
 * PrecoMeta, each paired with a supplier string. Unset prices read as 0, indistinguishable from a
 * real zero.
 */
using System;
using Talledex.UAU.Dal.Interfaces.Dto;
namespace Talledex.UAU.Dal.Dto.Models
{
    public class ItemPrecosComparativosDTO : IItemPrecosComparativosDTO
    {
        public String CodItem { get; set; }
        public String DescItem { get; set; }
        public double PrecoMin { get; set; }
        public String FornPrecoMin { get; set; }
        public double PrecoMinGeral { get; set; }
        public String FornPrecoMinGeral { get; set; }
        public double PrecoMinimoFatDir { get; set; }
        public String FornPrecoFat { get; set; }
        public double PrecoMeta { get; set; }
        public String FornPrecoMeta { get; set; }
    }
}

/*
 * Flat row pairing a contract item's code, description, unit and category with its contract number
 * and object. It holds data only, with no behavior or validation.
 */
using System;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class ItemContratoFaturamentoDTO : IItemContratoFaturamentoDTO
    {
        public Int32 ItemContrato { get; set; }
        public String CodItem { get; set; }
        public String DescItem { get; set; }
        public String UnidItem { get; set; }
        public String DescCategoria { get; set; }
        public Int32 CodContrato { get; set; }
        public String ObjetoContrato { get; set; }
    }
}

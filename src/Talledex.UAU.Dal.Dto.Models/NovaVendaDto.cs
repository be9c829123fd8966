/*
 * Identifies a new sale by Empresa, Obra, Produto, Venda, Personalizacao and NumMapa, all stored
 * as plain integers or a string. GetType forwards to the base.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// No state of its own. GetType forwards to object.GetType.
    /// </summary>
    public class NovaVendaDto : INovaVendaDto, IDataBase
    {
        public Type GetType()
        {
            return base.GetType();
        }

        public Int32 Empresa { get; set; }
        public String Obra { get; set; }
        public Int32 Produto { get; set; }
        public Int32 Venda { get; set; }
        public Int32 Personalizacao { get; set; }
        public Int32 NumMapa { get; set; }
    }
}

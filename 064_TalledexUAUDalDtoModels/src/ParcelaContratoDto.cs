using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Implements the receivables instalment interface. GetType forwards unchanged.
    /// </summary>
    public class ParcelaContratoDto : IRegistroRecebiveisParcelaContratoDto, IDataBase
    {
        public Type GetType()
        {
            return base.GetType();
        }
    }
}

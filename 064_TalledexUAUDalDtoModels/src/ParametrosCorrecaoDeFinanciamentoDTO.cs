using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// No own members beyond the interface. GetType hides the base method and returns the same
    /// runtime type.
    /// </summary>
    public class ParametrosCorrecaoDeFinanciamentoDTO : IParametrosCorrecaoDeFinanciamentoDTO, IDataBase
    {
        public Type GetType()
        {
            return base.GetType();
        }
    }
}

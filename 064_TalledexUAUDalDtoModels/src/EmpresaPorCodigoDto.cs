using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Marker class over its interface. GetType only forwards to the base.
    /// </summary>
    public class EmpresaPorCodigoDto : IEmpresaPorCodigoDto, IDataBase
    {
        public Type GetType()
        {
            return base.GetType();
        }
    }
}

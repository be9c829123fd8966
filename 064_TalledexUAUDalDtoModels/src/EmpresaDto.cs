using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Only the interface's members, plus a GetType that forwards to the base.
    /// </summary>
    public class EmpresaDto : IEmpresaDto, IDataBase
    {
        public Type GetType()
        {
            return base.GetType();
        }
    }
}

using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// No extra state. GetType hides the base method without changing what it returns.
    /// </summary>
    public class EmpresaObraPopUpDto : IEmpresaObraPopUpDto, IDataBase
    {
        public Type GetType()
        {
            return base.GetType();
        }
    }
}

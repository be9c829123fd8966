/*
 * Carries a single string, NovaConta, and returns its runtime type through a GetType that hides
 * object's.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class ContaVinculoLookUpDTO : IContaVinculoLookUpDTO, IDataBase
    {
        public Type GetType()
        {
            return base.GetType();
        }

        public string NovaConta { get; set; }
    }
}

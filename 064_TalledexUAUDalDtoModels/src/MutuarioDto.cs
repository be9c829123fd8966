using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Implements the receivables borrower interface. GetType only forwards to the base.
    /// </summary>
    public class MutuarioDto : IRegistroRecebiveisMutuarioDto, IDataBase
    {
        public Type GetType()
        {
            return base.GetType();
        }
    }
}

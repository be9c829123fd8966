/*
 * Extends the PessoasVinculoHCMDep entity with a Colaborador reference, so one object carries its
 * own members plus a linked IPessoasVinculoHCM.
 */
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class DtoPessoasVinculoHCMDep : PessoasVinculoHCMDep, IDtoPessoasVinculoHCMDep
    {
        public IPessoasVinculoHCM Colaborador { get; set; }
    }
}

/*
 * Extends IPessoasVinculoHCMDep with the related IPessoasVinculoHCM under Colaborador.
 */
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IDtoPessoasVinculoHCMDep : IPessoasVinculoHCMDep
    {
        IPessoasVinculoHCM Colaborador { get; set; }
    }
}

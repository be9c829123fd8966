/*
 * Extends IHistIntegracaoHCM with a nullable Empresa and its EmpresaDescr.
 */
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IHistIntegracaoHCMDto : IHistIntegracaoHCM
    {
        short? Empresa { get; set; }
        string EmpresaDescr { get; set; }
    }
}

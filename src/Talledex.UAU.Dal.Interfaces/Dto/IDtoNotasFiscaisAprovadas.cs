/*
 * Extends INotasFiscaisAprovadas with an IEmpresas object under Empresa.
 */
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IDtoNotasFiscaisAprovadas : INotasFiscaisAprovadas
    {
        IEmpresas Empresa { get; set; }
    }
}

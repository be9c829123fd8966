/*
 * Declares one query that maps a List of int values to IRubrica entities.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IRubricasService
    {
        IEnumerable<IRubrica> ObtemRubricasSelecao(List<int> empresa);
    }
}

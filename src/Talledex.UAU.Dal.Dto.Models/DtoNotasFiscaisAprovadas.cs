/*
 * Extends the NotasFiscaisAprovadas entity with an Empresa reference, so one object carries the
 * entity's own members plus a related IEmpresas.
 */
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class DtoNotasFiscaisAprovadas : NotasFiscaisAprovadas, IDtoNotasFiscaisAprovadas
    {
        public IEmpresas Empresa { get; set; }
    }
}

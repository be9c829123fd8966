/*
 * Extends ArquivoVinculadoConfig with one extra string, Nome_acg, and inherits every other member
 * from the base.
 */
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class DTOArquivoVinculadoConfigGrpDesc : ArquivoVinculadoConfig, IDTOArquivoVinculadoConfigGrpDesc
    {
        public string Nome_acg { get; set; }
    }
}

/*
 * Settable properties for IRepresentanteLegalDto.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Dapper;
using Talledex.UAU.Dal.Dapper.Attributes;
using Newtonsoft.Json;

namespace Talledex.UAU.Dal.Dto.Models
{
  public class RepresentanteLegalDto : IRepresentanteLegalDto
  {
    /// <summary>
    /// Nullable, so a missing cod_pes stays null instead of becoming zero as in PessoaDto.
    /// </summary>
    public int? cod_pes { get; set; }
    public string nome_pes { get; set; }
  }

}

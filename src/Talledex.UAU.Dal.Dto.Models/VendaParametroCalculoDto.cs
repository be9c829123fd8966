/*
 * Holds three settable values for IVendaParametroCalculoDto.
 */
using Dapper;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Entity;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Dapper.Attributes;
using Newtonsoft.Json;
using static Talledex.UAU.Helpers.Enums;

namespace Talledex.UAU.Dal.Dto.Models
{
  public class VendaParametroCalculoDto : IVendaParametroCalculoDto
  {
    public int Empresa { get; set; }
    /// <summary>
    /// obra is the only reference type here, so it alone can be null, while the integers default to
    /// zero.
    /// </summary>
    public string obra { get; set; }
    public int numeroVenda { get; set; }
  }
}

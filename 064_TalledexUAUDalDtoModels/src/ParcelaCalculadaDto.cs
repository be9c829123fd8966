using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
  /// <summary>
  /// Implements IParcelaCalculada directly, so its shape follows that interface's members.
  /// </summary>
  public class ParcelaCalculadaDto : IParcelaCalculada
  {
   
  }
}

using static Talledex.UAU.Helpers.Enums;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;

namespace Talledex.UAU.Dal.Dto.Models
{
  /// <summary>
  /// Implements IVendasCorrecaoDeFinanciamentoDTO, so any change to that interface must compile
  /// against this class.
  /// </summary>
  public class VendasCorrecaoDeFinanciamentoDTO : IVendasCorrecaoDeFinanciamentoDTO
  {
  }
}

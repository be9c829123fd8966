using Dapper;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Dto.Models
{
  /// <summary>
  /// The attribute maps this type to the RegistroRecebiveisQuadraTorre table, so renaming the class
  /// leaves the table name unchanged.
  /// </summary>
  [TableAttribute("RegistroRecebiveisQuadraTorre")]
  public class QuadraTorreDto : IQuadraTorreDto
  {
  }
}

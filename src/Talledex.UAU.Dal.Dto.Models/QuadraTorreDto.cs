/*
 * Holds one block or tower record through IQuadraTorreDto, mapped to a table by its attribute,
 * with no logic of its own.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System;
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
    public int CodUso { get; set; }
    public string Identificador { get; set; }
    /// <summary>
    /// The two planned dates cannot be null, so when they are unset they read as DateTime.MinValue,
    /// while the two dates below can be null.
    /// </summary>
    public DateTime DtHabitesePrevista { get; set; }
    public DateTime DtHabitesePrevistaPrazo { get; set; }
    public DateTime? DtHabiteseReal { get; set; }
    public DateTime? DtLancamento { get; set; }
    public decimal PercentEvolucaoObra { get; set; }
    public string DomicilioBancario { get; set; }
    public DateTime DtEvolucaoObra { get; set; }
    public string EvolucaoObraDetalhada { get; set; }
    public string NumUnidade { get; set; }
    public string NumPavimento { get; set; }
    public string IdSpe { get; set; }
    public string ReferenciaExterna { get; set; }
    /// <summary>
    /// The development id is a long, unlike the int ids elsewhere, so assigning it to an int needs
    /// a cast.
    /// </summary>
    public long IdEmpreendimento { get; set; }
    public string TipoOperacao { get; set; }
  }
}

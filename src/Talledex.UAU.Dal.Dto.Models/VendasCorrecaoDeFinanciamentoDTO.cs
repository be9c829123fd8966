/*
 * Holds one sale row for financing correction through IVendasCorrecaoDeFinanciamentoDTO, with no
 * logic.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
  /// <summary>
  /// Implements IVendasCorrecaoDeFinanciamentoDTO, so any change to that interface must compile
  /// against this class.
  /// </summary>
  public class VendasCorrecaoDeFinanciamentoDTO : IVendasCorrecaoDeFinanciamentoDTO
  {
    /// <summary>
    /// empresa is a short, so values outside the short range cannot be stored and need a checked
    /// conversion from int.
    /// </summary>
    public short empresa { get; set; }
    public string descEmpresa { get; set; }
    public string obra { get; set; }
    public string descObra { get; set; }
    public int numvenda { get; set; }
    public int cliente { get; set; }
    public string descCliente { get; set; }
    public DateTime dataVenda { get; set; }
    public string atualizado { get; set; }
    /// <summary>
    /// Only the signature date can be null, and the financed amounts are decimal rather than
    /// double.
    /// </summary>
    public DateTime? dataAssinatura { get; set; }
    public decimal valorFinanciado { get; set; }
    public decimal valorPreFinanciado { get; set; }
  }
}

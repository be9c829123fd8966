/*
 * Holds one row for a sales portfolio pop-up, exposed through IVendaCarteiraPopUpDto, with no
 * logic.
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
  /// <summary>
  /// Implements IVendaCarteiraPopUpDto, so any change to that interface must compile against this
  /// class.
  /// </summary>
  public class VendaCarteiraPopUpDto : IVendaCarteiraPopUpDto
  {
    /// <summary>
    /// The string code and the int code are separate properties, and nothing here keeps them in
    /// step, so setting one leaves the other unchanged.
    /// </summary>
    public string Codigo_str { get; set; }
    public int Codigo_int { get; set; }
    public int Empresa { get; set; }
    public string DescEmpresa { get; set; }
    public string Descricao { get; set; }
    public int Produto { get; set; }
    public int Contrato { get; set; }
    public string ItemIns { get; set; }
    public string Servico { get; set; }
  }
}

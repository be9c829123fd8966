/*
 * Carries a single string for IVendaDescontoImpostoDto. HistLanc_vdi stays null until set, and
 * nothing here checks it.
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
  public class VendaDescontoImpostoDto : IVendaDescontoImpostoDto
  {
    public string HistLanc_vdi { get; set; }
  }
}

/*
 * Holds five settable values for IRenegociacaoVendaDto, with no behaviour.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Dapper;
using Talledex.UAU.Dal.Dapper.Attributes;
using Newtonsoft.Json;

namespace Talledex.UAU.Dal.Dto.Models
{
  public class RenegociacaoVendaDto : IRenegociacaoVendaDto
  {
    public int Empresa { get; set; }
    public string Obra { get; set; }
    /// <summary>
    /// VendaHist and Venda are separate integers, and both default to zero when unset.
    /// </summary>
    public int VendaHist { get; set; }
    public int Venda { get; set; }
    public int NumMapa { get; set; }
  }
}

/*
 * Carries one set of values for IRegistroRecebiveisMutuarioVinculoContratoDto as settable
 * properties with no logic.
 */
using Dapper;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Dapper.Attributes;
using Newtonsoft.Json;
using static Talledex.UAU.Helpers.Enums;

namespace Talledex.UAU.Dal.Dto.Models
{
  public class MutuarioVinculoContratoDto : IRegistroRecebiveisMutuarioVinculoContratoDto
  {
    public string ReferenciaExternaProjeto { get; set; }
    public string ReferenciaExternaContrato { get; set; }
    public string CpfCnpj { get; set; }
    public string ResponsavelFinanceiro { get; set; }
    /// <summary>
    /// Decimal keeps exact base-10 digits, and nothing here limits its range.
    /// </summary>
    public decimal PercentualAtribuidoCliente { get; set; }
    /// <summary>
    /// IdSpe is text while CodPes is an integer, and the class converts neither.
    /// </summary>
    public string IdSpe { get; set; }
    public int CodPes { get; set; }
  }
}

/*
 * Data-contract class for the HistIntegracaoHCM table, keyed by the int Num_hih, with no equality
 * overrides, so instances compare by reference.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
  [TableAttribute("HistIntegracaoHCM")]
  [DataContract]
  public class HistIntegracaoHCM : IHistIntegracaoHCM
  {
    [KeyAttribute]
    [DataMember(Name = "Num_hih")]
    public int Num_hih { get; set; }

    [DataMember(Name = "Tipo_hih")]
    public byte Tipo_hih { get; set; }

    [DataMember(Name = "EmpresaHCM_hih")]
    public short EmpresaHCM_hih { get; set; }

    [DataMember(Name = "Status_hih")]
    public byte Status_hih { get; set; }

    [DataMember(Name = "Resultado_hih")]
    public string Resultado_hih { get; set; }

    [DataMember(Name = "DataInicio_hih")]
    public DateTime DataInicio_hih { get; set; }

    /// <summary>
    /// This is the only nullable field here, so null stays distinct from any value, while the
    /// non-nullable DataInicio_hih holds DateTime.MinValue when unset.
    /// </summary>
    [DataMember(Name = "DataFim_hih")]
    public DateTime? DataFim_hih { get; set; }

    [DataMember(Name = "UsrCad_hih")]
    public string UsrCad_hih { get; set; }
  }
}

/*
 * Data-contract class for the EstabelecimentosObras table, keyed on NumEst_esob alone through
 * KeyAttribute, with no equality overrides, so instances compare by reference.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
  [TableAttribute("EstabelecimentosObras")]
  [DataContract]
  public class EstabelecimentosObras : IEstabelecimentosObras
  {
    [KeyAttribute]
    [DataMember(Name = "NumEst_esob")]
    public short NumEst_esob { get; set; }

    [DataMember(Name = "Empresa_esob")]
    public short Empresa_esob { get; set; }

    [DataMember(Name = "Obra_esob")]
    public string Obra_esob { get; set; }

    [DataMember(Name = "UsrCad_esob")]
    public string UsrCad_esob { get; set; }

    /// <summary>
    /// Non-nullable DateTime, so left unset it is DateTime.MinValue.
    /// </summary>
    [DataMember(Name = "DataCad_esob")]
    public DateTime DataCad_esob { get; set; }
  }
}

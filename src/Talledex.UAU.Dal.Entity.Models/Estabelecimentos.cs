/*
 * Data-contract class bound by TableAttribute to the Estabelecimentos table, with Num_est as its
 * KeyAttribute column and every property serialized under a DataMember name identical to the
 * property name.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
  [TableAttribute("Estabelecimentos")]
  [DataContract]
  public class Estabelecimentos : IEstabelecimentos
  {
    /// <summary>
    /// Num_est is the only key. The class overrides neither Equals nor GetHashCode, so two
    /// instances holding identical values still compare unequal by reference.
    /// </summary>
    [KeyAttribute]
    [DataMember(Name = "Num_est")]
    public short Num_est { get; set; }

    [DataMember(Name = "Conta_est")]
    public string Conta_est { get; set; }

    [DataMember(Name = "Banco_est")]
    public short Banco_est { get; set; }

    [DataMember(Name = "Empresa_est")]
    public short Empresa_est { get; set; }

    [DataMember(Name = "NumAdq_est")]
    public byte NumAdq_est { get; set; }

    [DataMember(Name = "UsrCad_est")]
    public string UsrCad_est { get; set; }

    [DataMember(Name = "CodEstab_est")]
    public string CodEstab_est { get; set; }

    [DataMember(Name = "Descr_est")]
    public string Descr_est { get; set; }

    [DataMember(Name = "TokenIntegracao_est")]
    public string TokenIntegracao_est { get; set; }

    /// <summary>
    /// Non-nullable, so an instance built without setting it holds DateTime.MinValue.
    /// </summary>
    [DataMember(Name = "DataCad_est")]
    public DateTime DataCad_est { get; set; }

    [DataMember(Name = "AtInat_est")]
    public byte AtInat_est { get; set; }

    [DataMember(Name = "NumProduto_est")]
    public int NumProduto_est { get; set; }
  }
}

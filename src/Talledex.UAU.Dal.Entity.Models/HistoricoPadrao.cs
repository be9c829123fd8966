/*
 * Data-contract class for the HistoricoPadrao table, keyed by the string Codigo_cger, with value
 * equality over all six fields that also feed GetHashCode, so rows that share a code but differ
 * elsewhere compare unequal.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
  [TableAttribute("HistoricoPadrao")]
  [DataContract]
  public class HistoricoPadrao : IEquatable<IHistoricoPadrao>, IHistoricoPadrao, IDataBase
  {
    /// <summary>
    /// The key is a string, so Equals matches codes ordinally and case-sensitively: "A1" and "a1"
    /// are different rows for equality.
    /// </summary>
    [KeyAttribute]
    [DataMember(Name = "Codigo_cger")]
    public String Codigo_cger { get; set; }

    [DataMember(Name = "Desc_cger")]
    public String Desc_cger { get; set; }

    /// <summary>
    /// This is a nullable byte, so under the lifted == in Equals, null equals null, and null
    /// compared with 0 gives false.
    /// </summary>
    [DataMember(Name = "Anexos_Cger")]
    public byte? Anexos_Cger { get; set; }

    [DataMember(Name = "UsrCad_cger")]
    public String UsrCad_cger { get; set; }

    [DataMember(Name = "DataCad_cger")]
    public DateTime DataCad_cger { get; set; }

    [DataMember(Name = "Tipo_cger")]
    public byte Tipo_cger { get; set; }

    public override int GetHashCode()
    {
      var hashCode = HashCode.Start;
      hashCode = hashCode.Hash(Codigo_cger);
      hashCode = hashCode.Hash(Desc_cger);
      // Anexos_Cger is nullable. Null hashes like a zero byte, but Equals tells the two apart.
      hashCode = hashCode.Hash(Anexos_Cger);
      hashCode = hashCode.Hash(UsrCad_cger);
      hashCode = hashCode.Hash(DataCad_cger);
      hashCode = hashCode.Hash(Tipo_cger);
      return hashCode;
    }

    public override bool Equals(object obj)
    {
      // Objects that do not implement IHistoricoPadrao become null through the as cast and so
      // compare unequal.
      return this.Equals(obj as IHistoricoPadrao);
    }

    public bool Equals(IHistoricoPadrao other)
    {
      if ((object)other == null)
      {
        return false;
      }

      // Compares the six fields that GetHashCode combines.
      return Codigo_cger == other.Codigo_cger
        && Desc_cger == other.Desc_cger
        && Anexos_Cger == other.Anexos_Cger
        && UsrCad_cger == other.UsrCad_cger
        && DataCad_cger == other.DataCad_cger
        && Tipo_cger == other.Tipo_cger;
    }
  }
}

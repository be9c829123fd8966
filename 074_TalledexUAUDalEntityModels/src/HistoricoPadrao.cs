using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
  /// <summary>
  /// Standard entry keyed by the text code Codigo_cger. Note the capitalized suffix on Anexos_Cger,
  /// which is kept as the column name.
  /// </summary>
  [TableAttribute("HistoricoPadrao")]
  [DataContract]
  public class HistoricoPadrao : IEquatable<IHistoricoPadrao>, IHistoricoPadrao, IDataBase
  {
    [KeyAttribute]
    [DataMember(Name = "Codigo_cger")]
    public String Codigo_cger { get; set; }

    [DataMember(Name = "Desc_cger")]
    public String Desc_cger { get; set; }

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
      // Anexos_Cger is nullable, so null and each byte value must hash distinctly for equality to
      // hold.
      hashCode = hashCode.Hash(Anexos_Cger);
      hashCode = hashCode.Hash(UsrCad_cger);
      hashCode = hashCode.Hash(DataCad_cger);
      hashCode = hashCode.Hash(Tipo_cger);
      return hashCode;
    }

    public override bool Equals(object obj)
    {
      return this.Equals(obj as IHistoricoPadrao);
    }

    public bool Equals(IHistoricoPadrao other)
    {
      if ((object)other == null)
      {
        return false;
      }

      // Equality relies on the hash alone. The cast throws if the other object lacks IDataBase.
      return this.GetHashCode() == ((IDataBase)other).GetHashCode();
    }
  }
}

/*
 * Data-contract class for the HistoricoDVQ table with no key attribute, given value equality
 * instead. Equals(object) routes through the interface overload, and GetHashCode folds in the same
 * eight fields that Equals compares, so objects Equals deems equal produce equal hashes.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
  /// <summary>
  /// History row with no key attribute. Identity for comparison comes from all eight fields,
  /// compared one by one.
  /// </summary>
  [TableAttribute("HistoricoDVQ")]
  [DataContract]
  public class HistoricoDvq : IEquatable<IHistoricoDvq>, IHistoricoDvq, IDataBase
  {
    /// <summary>
    /// String comparison in Equals is ordinal and case-sensitive, so values that differ only in
    /// case make two rows unequal, while two nulls compare equal.
    /// </summary>
    [DataMember(Name = "ValorConf_hdvq")]
    public String ValorConf_hdvq { get; set; }

    [DataMember(Name = "AcaoConf_hdvq")]
    public byte AcaoConf_hdvq { get; set; }

    /// <summary>
    /// DateTime equality compares ticks and ignores Kind, so the same clock time marked Utc and
    /// Local counts as equal, while a one-tick difference does not.
    /// </summary>
    [DataMember(Name = "DataAlter_hdvq")]
    public DateTime DataAlter_hdvq { get; set; }

    [DataMember(Name = "UserAlter_hdvq")]
    public String UserAlter_hdvq { get; set; }

    [DataMember(Name = "Empresa_hdvq")]
    public int Empresa_hdvq { get; set; }

    [DataMember(Name = "Obra_hdvq")]
    public string Obra_hdvq { get; set; }

    [DataMember(Name = "Processo_hdvq")]
    public int Processo_hdvq { get; set; }

    [DataMember(Name = "Parcela_hdvq")]
    public int Parcela_hdvq { get; set; }

    /// <summary>
    /// Mutable properties feed the hash, so editing a row after adding it to a hash-based set, or
    /// using it as a dictionary key, breaks lookups for it.
    /// </summary>
    public override int GetHashCode()
    {
      var hashCode = HashCode.Start;
      hashCode = hashCode.Hash(ValorConf_hdvq);
      hashCode = hashCode.Hash(AcaoConf_hdvq);
      hashCode = hashCode.Hash(DataAlter_hdvq);
      hashCode = hashCode.Hash(UserAlter_hdvq);
      hashCode = hashCode.Hash(Empresa_hdvq);
      hashCode = hashCode.Hash(Obra_hdvq);
      hashCode = hashCode.Hash(Processo_hdvq);
      hashCode = hashCode.Hash(Parcela_hdvq);
      return hashCode;
    }

    public override bool Equals(object obj)
    {
      return this.Equals(obj as IHistoricoDvq);
    }

    public bool Equals(IHistoricoDvq other)
    {
      // A null argument, or a non-IHistoricoDvq object that Equals(object) turns into null, yields
      // false.
      if ((object)other == null)
      {
        return false;
      }

      // Compares the eight fields that GetHashCode combines.
      return ValorConf_hdvq == other.ValorConf_hdvq
        && AcaoConf_hdvq == other.AcaoConf_hdvq
        && DataAlter_hdvq == other.DataAlter_hdvq
        && UserAlter_hdvq == other.UserAlter_hdvq
        && Empresa_hdvq == other.Empresa_hdvq
        && Obra_hdvq == other.Obra_hdvq
        && Processo_hdvq == other.Processo_hdvq
        && Parcela_hdvq == other.Parcela_hdvq;
    }
  }
}

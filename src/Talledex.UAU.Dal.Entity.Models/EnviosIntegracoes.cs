/*
 * Maps one row of the EnviosIntegracoes table, keyed by Num_ei, and gives it value equality over
 * all six columns. Equals(object) narrows its argument to IEnviosIntegracoes and hands it to the
 * typed Equals. GetHashCode folds the same six values in declaration order, so objects that are
 * equal also hash alike.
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
  /// Unlike its siblings, this class has no DataContract, so the DataMember names take effect only
  /// under a serializer that ignores that requirement.
  /// </summary>
  [TableAttribute("EnviosIntegracoes")]
  public class EnviosIntegracoes : IEquatable<IEnviosIntegracoes>, IEnviosIntegracoes, IDataBase
  {
    /// <summary>
    /// KeyAttribute marks Num_ei as the table key, yet equality still compares it alongside every
    /// other column rather than by the key alone.
    /// </summary>
    [KeyAttribute]
    [DataMember(Name = "Num_ei")]
    public long Num_ei { get; set; }
    [DataMember(Name = "UsuarioAcao_ei")]
    public string UsuarioAcao_ei { get; set; }
    [DataMember(Name = "DataAcao_ei")]
    public DateTime DataAcao_ei { get; set; }
    [DataMember(Name = "DadosEnvio_ei")]
    public string DadosEnvio_ei { get; set; }
    [DataMember(Name = "OrigemEnvio_ei")]
    public string OrigemEnvio_ei { get; set; }
    [DataMember(Name = "DestinoEnvio_ei")]
    public string DestinoEnvio_ei { get; set; }

    public override bool Equals(object obj)
    {
      // The as cast yields null for a null argument or for an object that does not implement the
      // interface, so both cases return false. An instance of another class that implements the
      // interface counts as equal when all its values match.
      return Equals(obj as IEnviosIntegracoes);
    }

    public bool Equals(IEnviosIntegracoes other)
    {
      if (other is null)
      {
        return false;
      }

      return Num_ei == other.Num_ei && UsuarioAcao_ei == other.UsuarioAcao_ei && DataAcao_ei == other.DataAcao_ei
        && DadosEnvio_ei == other.DadosEnvio_ei && OrigemEnvio_ei == other.OrigemEnvio_ei && DestinoEnvio_ei == other.DestinoEnvio_ei;
    }

    public override int GetHashCode()
    {
      var hashCode = HashCode.Start;
      hashCode = hashCode.Hash(Num_ei);
      hashCode = hashCode.Hash(UsuarioAcao_ei);
      hashCode = hashCode.Hash(DataAcao_ei);
      hashCode = hashCode.Hash(DadosEnvio_ei);
      // OrigemEnvio_ei is hashed, so two sends differing only in origin compare unequal.
      hashCode = hashCode.Hash(OrigemEnvio_ei);
      hashCode = hashCode.Hash(DestinoEnvio_ei);
      return hashCode;
    }
  }
}

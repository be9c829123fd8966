/*
 * Data-contract class for the OcorrenciaVinculo table, whose key spans two ExplicitKeyAttribute
 * properties, Num_ocv and NumDoc_ocv. Equality still covers all nine fields. Equals(object) routes
 * through the interface overload, and GetHashCode folds in the same nine fields, so objects that
 * compare equal hash alike.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
  [TableAttribute("OcorrenciaVinculo")]
  [DataContract]
  public class OcorrenciaVinculo : IEquatable<IOcorrenciaVinculo>, IOcorrenciaVinculo, IDataBase
  {
    /// <summary>
    /// Num_ocv and NumDoc_ocv together form the key, yet two objects with the same pair but a
    /// different Obs_ocv are unequal under Equals.
    /// </summary>
    [ExplicitKeyAttribute]
    [DataMember(Name = "Num_ocv")]
    public int Num_ocv { get; set; }

    [ExplicitKeyAttribute]
    [DataMember(Name = "NumDoc_ocv")]
    public string NumDoc_ocv { get; set; }

    [DataMember(Name = "Obs_ocv")]
    public string Obs_ocv { get; set; }

    [DataMember(Name = "UsrCad_ocv")]
    public string UsrCad_ocv { get; set; }

    [DataMember(Name = "DataCad_ocv")]
    public DateTime DataCad_ocv { get; set; }

    [DataMember(Name = "Status_ocv")]
    public byte Status_ocv { get; set; }

    [DataMember(Name = "NumVtwf_ocv")]
    public int NumVtwf_ocv { get; set; }

    [DataMember(Name = "")]
    public int NumOco_ocv { get; set; }

    [DataMember(Name = "Empresa_ocv")]
    public short Empresa_ocv { get; set; }


    public override bool Equals(object obj)
    {
      // The as cast turns any object not implementing IOcorrenciaVinculo into null, which the
      // typed overload answers with false.
      return Equals(obj as IOcorrenciaVinculo);
    }

    public bool Equals(IOcorrenciaVinculo other)
    {
      if (other is null)
      {
        return false;
      }

      // Compares every field that GetHashCode folds in.
      return Num_ocv == other.Num_ocv
        && NumDoc_ocv == other.NumDoc_ocv
        && Obs_ocv == other.Obs_ocv
        && UsrCad_ocv == other.UsrCad_ocv
        && DataCad_ocv == other.DataCad_ocv
        && Status_ocv == other.Status_ocv
        && NumVtwf_ocv == other.NumVtwf_ocv
        && NumOco_ocv == other.NumOco_ocv
        && Empresa_ocv == other.Empresa_ocv;
    }

    public override int GetHashCode()
    {
      // Every property is settable and hashed, so a change after insertion into a HashSet, or
      // after use as a dictionary key, strands the entry in its old bucket.
      HashCode hashCode = HashCode.Start;

      hashCode = hashCode.Hash(Num_ocv);
      hashCode = hashCode.Hash(NumDoc_ocv);
      hashCode = hashCode.Hash(Obs_ocv);
      hashCode = hashCode.Hash(UsrCad_ocv);
      hashCode = hashCode.Hash(DataCad_ocv);
      hashCode = hashCode.Hash(Status_ocv);
      hashCode = hashCode.Hash(NumVtwf_ocv);
      hashCode = hashCode.Hash(NumOco_ocv);
      hashCode = hashCode.Hash(Empresa_ocv);

      return hashCode;
    }
  }
}

/*
 * Table-mapped class for ParcelaRiscoSacado with seventeen properties and value equality.
 * Equals(object) casts to IParcelaRiscoSacado and defers to the typed overload, which compares
 * every property. GetHashCode folds in the same seventeen properties in ordinal alphabetical
 * order, so objects that Equals treats as equal hash alike. Every property is settable and hashed,
 * so changing one while the instance sits in a hash-based collection breaks lookups for it.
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
  /// Installment sold to a supplier-finance partner. It carries no key or DataMember attributes and
  /// does not implement IDataBase. Equality compares every hashed field.
  /// </summary>
  [TableAttribute("ParcelaRiscoSacado")]
  [DataContract]
  public class ParcelaRiscoSacado : IEquatable<IParcelaRiscoSacado>, IParcelaRiscoSacado
  {
    public int Id_prs { get; set; }

    public short Empresa_prs { get; set; }

    public String Obra_prs { get; set; }

    public int NumProc_prs { get; set; }

    public short NumParc_prs { get; set; }

    public int IdCrs_prs { get; set; }

    public int CodPesOperacao_prs { get; set; }

    public String UsrCad_prs { get; set; }

    /// <summary>
    /// DataCad_prs is a string, unlike the DateTime DtProrrogacao_prs, so Equals compares its text
    /// ordinally. Two texts that differ in any character, such as spacing or case, compare unequal.
    /// </summary>
    public String DataCad_prs { get; set; }

    public byte StatusEnvio_prs { get; set; }

    /// <summary>
    /// Non-nullable, so an unset value is DateTime.MinValue and equals another unset one.
    /// </summary>
    public DateTime DtProrrogacao_prs { get; set; }

    public DateTime? DtAlongada_prs { get; set; }

    public String TipoChqProc_prs { get; set; }

    public String TipopagParcProc_prs { get; set; }

    /// <summary>
    /// This is nullable, so Equals treats null and 0 as unequal and two nulls as equal. The same
    /// holds for DtAlongada_prs.
    /// </summary>
    public byte? StatusBoletoProc_prs { get; set; }

    public String TipoChqProcNovo_prs { get; set; }

    public String TrackingId_prs { get; set; }

    public override bool Equals(object obj)
    {
      return Equals(obj as IParcelaRiscoSacado);
    }

    /// <summary>
    /// This overload receives null both for a null argument and, through Equals(object), for any
    /// object not implementing IParcelaRiscoSacado.
    /// </summary>
    public bool Equals(IParcelaRiscoSacado other)
    {
      if (other is null)
      {
        return false;
      }

      // Compares every field that GetHashCode folds in, in the same order.
      return CodPesOperacao_prs == other.CodPesOperacao_prs
        && DataCad_prs == other.DataCad_prs
        && DtAlongada_prs == other.DtAlongada_prs
        && DtProrrogacao_prs == other.DtProrrogacao_prs
        && Empresa_prs == other.Empresa_prs
        && IdCrs_prs == other.IdCrs_prs
        && Id_prs == other.Id_prs
        && NumParc_prs == other.NumParc_prs
        && NumProc_prs == other.NumProc_prs
        && Obra_prs == other.Obra_prs
        && StatusBoletoProc_prs == other.StatusBoletoProc_prs
        && StatusEnvio_prs == other.StatusEnvio_prs
        && TipoChqProcNovo_prs == other.TipoChqProcNovo_prs
        && TipoChqProc_prs == other.TipoChqProc_prs
        && TipopagParcProc_prs == other.TipopagParcProc_prs
        && TrackingId_prs == other.TrackingId_prs
        && UsrCad_prs == other.UsrCad_prs;
    }

    public override int GetHashCode()
    {
      HashCode hashCode = HashCode.Start;

      hashCode = hashCode.Hash(CodPesOperacao_prs);
      hashCode = hashCode.Hash(DataCad_prs);
      hashCode = hashCode.Hash(DtAlongada_prs);
      hashCode = hashCode.Hash(DtProrrogacao_prs);
      hashCode = hashCode.Hash(Empresa_prs);
      hashCode = hashCode.Hash(IdCrs_prs);
      hashCode = hashCode.Hash(Id_prs);
      hashCode = hashCode.Hash(NumParc_prs);
      hashCode = hashCode.Hash(NumProc_prs);
      hashCode = hashCode.Hash(Obra_prs);
      hashCode = hashCode.Hash(StatusBoletoProc_prs);
      hashCode = hashCode.Hash(StatusEnvio_prs);
      hashCode = hashCode.Hash(TipoChqProcNovo_prs);
      hashCode = hashCode.Hash(TipoChqProc_prs);
      hashCode = hashCode.Hash(TipopagParcProc_prs);
      hashCode = hashCode.Hash(TrackingId_prs);
      hashCode = hashCode.Hash(UsrCad_prs);
      
      return hashCode;

    }
  }
}

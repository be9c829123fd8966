/*
 * Holds one row of the VendaImposto table, identified by the four properties marked Key. Equals
 * and GetHashCode still cover all nine properties, so two rows with the same key but a different
 * base, rate, tax value or history text are unequal. Both methods use the same set of properties,
 * which keeps equal instances on equal hash codes, so a property added to one must be added to the
 * other.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("VendaImposto")]
    [DataContract]
    public class VendaImposto : IEquatable<IVendaImposto>, IVendaImposto
    {
        /// <summary>
        /// Empresa_vimp, Obra_vimp, NumVend_vimp and CodDescCon_vimp together form the composite
        /// key.
        /// </summary>
        [Key]
        [DataMember(Name = "Empresa_vimp")]
        public short Empresa_vimp { get; set; }

        [Key]
        [DataMember(Name = "Obra_vimp")]
        public string Obra_vimp { get; set; }

        [Key]
        [DataMember(Name = "NumVend_vimp")]
        public int NumVend_vimp { get; set; }

        [Key]
        [DataMember(Name = "CodDescCon_vimp")]
        public string CodDescCon_vimp { get; set; }

        [DataMember(Name = "CAP_vimp")]
        public string CAP_vimp { get; set; }

        /// <summary>
        /// Decimal equality compares numeric value, so 10.5m and 10.50m count as the same
        /// ValBase_vimp in Equals.
        /// </summary>
        [DataMember(Name = "ValBase_vimp")]
        public decimal ValBase_vimp { get; set; }

        [DataMember(Name = "PorcImposto_vimp")]
        public decimal PorcImposto_vimp { get; set; }

        [DataMember(Name = "ValImposto_vimp")]
        public decimal ValImposto_vimp { get; set; }

        [DataMember(Name = "HistLanc_vimp")]
        public string HistLanc_vimp { get; set; }

        public override bool Equals(object obj) => Equals(obj as IVendaImposto);

        /// <summary>
        /// String fields compare by ordinal value with ==, and two null strings are equal, so a row
        /// with a null CAP_vimp matches another row with a null CAP_vimp but not one that holds any
        /// text.
        /// </summary>
        public bool Equals(IVendaImposto other)
        {
            if (object.ReferenceEquals(other, null))
            {
                return false;
            }

            return Empresa_vimp == other.Empresa_vimp
                && Obra_vimp == other.Obra_vimp
                && NumVend_vimp == other.NumVend_vimp
                && CodDescCon_vimp == other.CodDescCon_vimp
                && CAP_vimp == other.CAP_vimp
                && ValBase_vimp == other.ValBase_vimp
                && PorcImposto_vimp == other.PorcImposto_vimp
                && ValImposto_vimp == other.ValImposto_vimp
                && HistLanc_vimp == other.HistLanc_vimp;
        }

        public override int GetHashCode()
        {
            var hashCode = Helpers.Estruturas.HashCode.Start;
            hashCode = hashCode.Hash(Empresa_vimp);
            hashCode = hashCode.Hash(Obra_vimp);
            hashCode = hashCode.Hash(NumVend_vimp);
            hashCode = hashCode.Hash(CodDescCon_vimp);
            hashCode = hashCode.Hash(CAP_vimp);
            hashCode = hashCode.Hash(ValBase_vimp);
            hashCode = hashCode.Hash(PorcImposto_vimp);
            hashCode = hashCode.Hash(ValImposto_vimp);
            hashCode = hashCode.Hash(HistLanc_vimp);

            return hashCode;
        }
    }
}

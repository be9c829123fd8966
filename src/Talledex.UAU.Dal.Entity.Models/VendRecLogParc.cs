/*
 * Maps one row of the VendRecLogParc table to a data-contract class of twenty-two public
 * properties. Most of them are optional amounts, dates and byte flags held as Nullable values. No
 * property carries [Key], so value equality over all fields is the only identity this class
 * defines. Equals(object) casts to IVendRecLogParc and delegates to the typed Equals, and
 * GetHashCode hashes the same fields.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Only the [DataMember] properties take part in data-contract serialization. Each is written
    /// under the name in its attribute, including the mixed _Vrl and _vrl suffixes exactly as
    /// spelled.
    /// </summary>
    [Table("VendRecLogParc")]
    [DataContract]
    public class VendRecLogParc : IEquatable<IVendRecLogParc>, IVendRecLogParc
    {
        #region Properties
        [DataMember(Name = "Empresa_vrl")]
        public System.Int16 Empresa_vrl { get; set; }
        [DataMember(Name = "NumVen_Vrl")]
        public System.Int32 NumVen_Vrl { get; set; }
        [DataMember(Name = "Obra_Vrl")]
        public System.String Obra_Vrl { get; set; }
        [DataMember(Name = "NumParam_Vrl")]
        public System.Int16 NumParam_Vrl { get; set; }
        [DataMember(Name = "Tipo_Vrl")]
        public System.String Tipo_Vrl { get; set; }
        /// <summary>
        /// NumParc_Vrl, Valor_Vrl and Juros_Vrl are nullable. A missing value stays null rather
        /// than zero, and equality keeps the two apart.
        /// </summary>
        [DataMember(Name = "NumParc_Vrl")]
        public System.Nullable<System.Int32> NumParc_Vrl { get; set; }
        [DataMember(Name = "Valor_Vrl")]
        public System.Nullable<System.Decimal> Valor_Vrl { get; set; }
        [DataMember(Name = "Juros_Vrl")]
        public System.Nullable<System.Decimal> Juros_Vrl { get; set; }
        [DataMember(Name = "Como_Vrl")]
        public System.String Como_Vrl { get; set; }
        [DataMember(Name = "IdxReaj_Vrl")]
        public System.String IdxReaj_Vrl { get; set; }
        [DataMember(Name = "Amort_Vrl")]
        public System.Nullable<System.Byte> Amort_Vrl { get; set; }
        [DataMember(Name = "BeginEnd_Vrl")]
        public System.Nullable<System.Byte> BeginEnd_Vrl { get; set; }
        [DataMember(Name = "DtParc_Vrl")]
        public System.Nullable<System.DateTime> DtParc_Vrl { get; set; }
        [DataMember(Name = "DtJuros_Vrl")]
        public System.Nullable<System.DateTime> DtJuros_Vrl { get; set; }
        [DataMember(Name = "DtReaj_Vrl")]
        public System.Nullable<System.DateTime> DtReaj_Vrl { get; set; }
        /// <summary>
        /// DtJurosComJuros_Vrl is a plain byte, unlike the nullable byte flags above it. An unset
        /// instance holds 0 here, never null.
        /// </summary>
        [DataMember(Name = "DtJurosComJuros_Vrl")]
        public System.Byte DtJurosComJuros_Vrl { get; set; }
        [DataMember(Name = "DataSegJuros_vrl")]
        public System.Nullable<System.DateTime> DataSegJuros_vrl { get; set; }
        [DataMember(Name = "PorcSegJuros_vrl")]
        public System.Nullable<System.Decimal> PorcSegJuros_vrl { get; set; }
        /// <summary>
        /// These three Int16 settings are non-nullable and default to 0 when not assigned. A record
        /// loaded with 0 and one never assigned therefore compare equal on these fields.
        /// </summary>
        [DataMember(Name = "CarenciaAtraso_vrl")]
        public System.Int16 CarenciaAtraso_vrl { get; set; }
        [DataMember(Name = "CarenciaAtrasoCorrecao_vrl")]
        public System.Int16 CarenciaAtrasoCorrecao_vrl { get; set; }
        [DataMember(Name = "CobrarJurosProRata_vrl")]
        public System.Int16 CobrarJurosProRata_vrl { get; set; }
        [DataMember(Name = "CobrarJurosProRataPrimeiroMes_vrl")]
        public System.Boolean CobrarJurosProRataPrimeiroMes_vrl { get; set; }
        #endregion

        /// <summary>
        /// Equality compares every field that GetHashCode combines, so two records are equal only
        /// when all of those fields match.
        /// </summary>
        public bool Equals(IVendRecLogParc other)
        {
            // Comparing with == on an interface-typed variable checks for a null reference, so a
            // null argument returns false before any property is read.
            if (other == null)
            {
                return false;
            }

            // Nullable == is true when both sides are null or both hold equal values. Decimal ==
            // compares numeric value. For example, Valor_Vrl of 10.5m against 10.50m matches, but
            // null against 0m does not. The && chain stops at the first differing field, starting
            // with Empresa_vrl.
            return Empresa_vrl == other.Empresa_vrl
                && NumVen_Vrl == other.NumVen_Vrl
                && Obra_Vrl == other.Obra_Vrl
                && NumParam_Vrl == other.NumParam_Vrl
                && Tipo_Vrl == other.Tipo_Vrl
                && NumParc_Vrl == other.NumParc_Vrl
                && Valor_Vrl == other.Valor_Vrl
                && Juros_Vrl == other.Juros_Vrl
                && Como_Vrl == other.Como_Vrl
                && IdxReaj_Vrl == other.IdxReaj_Vrl
                && Amort_Vrl == other.Amort_Vrl
                && BeginEnd_Vrl == other.BeginEnd_Vrl
                && DtParc_Vrl == other.DtParc_Vrl
                && DtJuros_Vrl == other.DtJuros_Vrl
                && DtReaj_Vrl == other.DtReaj_Vrl
                && DtJurosComJuros_Vrl == other.DtJurosComJuros_Vrl
                && DataSegJuros_vrl == other.DataSegJuros_vrl
                && PorcSegJuros_vrl == other.PorcSegJuros_vrl
                && CarenciaAtraso_vrl == other.CarenciaAtraso_vrl
                && CarenciaAtrasoCorrecao_vrl == other.CarenciaAtrasoCorrecao_vrl
                && CobrarJurosProRata_vrl == other.CobrarJurosProRata_vrl
                && CobrarJurosProRataPrimeiroMes_vrl == other.CobrarJurosProRataPrimeiroMes_vrl;
        }

        /// <summary>
        /// An object of a type not implementing IVendRecLogParc becomes null under the as cast and
        /// so compares false. Any other implementer of the interface is compared by its values.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IVendRecLogParc);

        /// <summary>
        /// Hashes every property in declaration order; a new property must be added here and to
        /// Equals too, or equality will ignore it. The hash changes whenever a field changes, so an
        /// instance must not be mutated while it sits in a hash set or dictionary.
        /// </summary>
        public override int GetHashCode() => HashCode.Start
            .Hash(Empresa_vrl)
            .Hash(NumVen_Vrl)
            .Hash(Obra_Vrl)
            .Hash(NumParam_Vrl)
            .Hash(Tipo_Vrl)
            .Hash(NumParc_Vrl)
            .Hash(Valor_Vrl)
            .Hash(Juros_Vrl)
            .Hash(Como_Vrl)
            .Hash(IdxReaj_Vrl)
            .Hash(Amort_Vrl)
            .Hash(BeginEnd_Vrl)
            .Hash(DtParc_Vrl)
            .Hash(DtJuros_Vrl)
            .Hash(DtReaj_Vrl)
            .Hash(DtJurosComJuros_Vrl)
            .Hash(DataSegJuros_vrl)
            .Hash(PorcSegJuros_vrl)
            .Hash(CarenciaAtraso_vrl)
            .Hash(CarenciaAtrasoCorrecao_vrl)
            .Hash(CobrarJurosProRata_vrl)
            .Hash(CobrarJurosProRataPrimeiroMes_vrl);
    }
}

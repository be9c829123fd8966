/*
 * Holds one row of the SPCSerasa table as a serializable entity with value-based equality. Its
 * seventeen properties are compared one by one in Equals and fed in the same order into a chained
 * hash in GetHashCode. Both methods depend on the same field list. Adding or removing a property
 * means changing both of them, or equal records could produce different hashes.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Interfaces;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Every DataMember name repeats its property name, so data-contract serialization uses the
    /// property names unchanged. Renaming a property leaves the serialized name as it was until its
    /// attribute is changed too.
    /// </summary>
    [DataContract]
    [Table("SPCSerasa")]
    public class SPCSerasa : ISPCSerasa, IEquatable<ISPCSerasa> 
    {
        /// <summary>
        /// Num_spc carries the Key attribute, but Equals still compares it alongside every other
        /// field. Two instances with the same key and any other field different are therefore not
        /// equal.
        /// </summary>
        [Key]
        [DataMember(Name = "Num_spc")]
        public int Num_spc { get; set; }

        [DataMember(Name = "Empresa_spc")]
        public short Empresa_spc { get; set; }

        [DataMember(Name = "Obra_spc")]
        public string Obra_spc { get; set; }

        [DataMember(Name = "NumVen_spc")]
        public int NumVen_spc { get; set; }

        [DataMember(Name = "TipoPar_spc")]
        public string TipoPar_spc { get; set; }

        [DataMember(Name = "NumParc_spc")]
        public int NumParc_spc { get; set; }

        [DataMember(Name = "NumParcGer_spc")]
        public int NumParcGer_spc { get; set; }

        /// <summary>
        /// Equals compares this decimal by value, so 10.0m and 10.00m count as equal even though
        /// their scale differs.
        /// </summary>
        [DataMember(Name = "ValParc_spc")]
        public decimal ValParc_spc { get; set; }

        [DataMember(Name = "UsrCad_spc")]
        public string UsrCad_spc { get; set; }

        [DataMember(Name = "CodPes_spc")]
        public int CodPes_spc { get; set; }

        [DataMember(Name = "DataCad_spc")]
        public DateTime DataCad_spc { get; set; }

        [DataMember(Name = "Status_spc")]
        public byte Status_spc { get; set; }

        [DataMember(Name = "UsrBaixa_spc")]
        public string UsrBaixa_spc { get; set; }

        /// <summary>
        /// Being nullable, this is the only date compared with lifted ==. Two nulls are equal,
        /// while a null and any date are not.
        /// </summary>
        [DataMember(Name = "DataBaixa_spc")]
        public DateTime? DataBaixa_spc { get; set; }

        [DataMember(Name = "DataVenc_spc")]
        public DateTime DataVenc_spc { get; set; }

        [DataMember(Name = "EnviadoPara_spc")]
        public byte EnviadoPara_spc { get; set; }

        [DataMember(Name = "NovoIdContrato_spc")]
        public byte NovoIdContrato_spc { get; set; }

        /// <summary>
        /// Equality compares all the listing fields that GetHashCode combines, so two listings are
        /// equal only when every field matches. Only this typed overload exists; Equals(object) is
        /// not overridden and still compares references, which means hash-based collections using
        /// the default comparer never match two distinct instances.
        /// </summary>
        public bool Equals(ISPCSerasa other)
        {
            // The parameter is the interface, so a record of any ISPCSerasa implementation can
            // match when its properties agree. A null argument is simply unequal rather than an
            // error.
            if (ReferenceEquals(other, null))
            {
                return false;
            }

            // String fields use string ==, which compares ordinally and treats two nulls as equal.
            // So "abc" and "ABC" differ. DateTime == compares ticks only, ignoring Kind.
            return Num_spc == other.Num_spc
                && Empresa_spc == other.Empresa_spc
                && Obra_spc == other.Obra_spc
                && NumVen_spc == other.NumVen_spc
                && TipoPar_spc == other.TipoPar_spc
                && NumParc_spc == other.NumParc_spc
                && NumParcGer_spc == other.NumParcGer_spc
                && ValParc_spc == other.ValParc_spc
                && UsrCad_spc == other.UsrCad_spc
                && CodPes_spc == other.CodPes_spc
                && DataCad_spc == other.DataCad_spc
                && Status_spc == other.Status_spc
                && UsrBaixa_spc == other.UsrBaixa_spc
                && DataBaixa_spc == other.DataBaixa_spc
                && DataVenc_spc == other.DataVenc_spc
                && EnviadoPara_spc == other.EnviadoPara_spc
                && NovoIdContrato_spc == other.NovoIdContrato_spc;
        }

        public override int GetHashCode()
        {
            // Each Hash call's result is reassigned, and fields are added in the same order Equals
            // checks them. Skipping a reassignment would leave that field out of the hash.
            var hashCode = HashCode.Start;
            hashCode = hashCode.Hash(Num_spc);
            hashCode = hashCode.Hash(Empresa_spc);
            hashCode = hashCode.Hash(Obra_spc);
            hashCode = hashCode.Hash(NumVen_spc);
            hashCode = hashCode.Hash(TipoPar_spc);
            hashCode = hashCode.Hash(NumParc_spc);
            hashCode = hashCode.Hash(NumParcGer_spc);
            hashCode = hashCode.Hash(ValParc_spc);
            hashCode = hashCode.Hash(UsrCad_spc);
            hashCode = hashCode.Hash(CodPes_spc);
            hashCode = hashCode.Hash(DataCad_spc);
            hashCode = hashCode.Hash(Status_spc);
            hashCode = hashCode.Hash(UsrBaixa_spc);
            hashCode = hashCode.Hash(DataBaixa_spc);
            hashCode = hashCode.Hash(DataVenc_spc);
            hashCode = hashCode.Hash(EnviadoPara_spc);
            hashCode = hashCode.Hash(NovoIdContrato_spc);
            return hashCode;
        }
    }
}

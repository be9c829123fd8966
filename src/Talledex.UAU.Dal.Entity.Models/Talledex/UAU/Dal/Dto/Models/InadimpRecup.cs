/*
 * Holds one row of a table named after the class, keyed by Num_iep, with DataContract names equal
 * to the property names. Equality is defined against the IInadimpRecup interface: Equals(object)
 * casts and forwards to the typed Equals, which compares the same ten properties that GetHashCode
 * hashes, in the same order.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Dto.Models
{
    [Table(nameof(InadimpRecup))]
    [DataContract]
    public class InadimpRecup : IEquatable<IInadimpRecup>, IInadimpRecup, IDataBase
    {
        [Key]
        [DataMember(Name = nameof(Num_iep))]
        public int Num_iep { get; set; }
        [DataMember(Name = nameof(Empresa_iep))]
        public short Empresa_iep { get; set; }
        [DataMember(Name = nameof(Obra_iep))]
        public string Obra_iep { get; set; }
        [DataMember(Name = nameof(NumVend_iep))]
        public int NumVend_iep { get; set; }
        [DataMember(Name = nameof(NumParc_iep))]
        public int NumParc_iep { get; set; }
        [DataMember(Name = nameof(TipoPrc_iep))]
        public string TipoPrc_iep { get; set; }
        [DataMember(Name = nameof(NumParcGer_iep))]
        public int NumParcGer_iep { get; set; }
        /// <summary>
        /// Equals compares DateTime values by ticks only, so two values with the same clock time
        /// but a different Kind count as equal.
        /// </summary>
        [DataMember(Name = nameof(DataCad_iep))]
        public DateTime DataCad_iep { get; set; }
        [DataMember(Name = nameof(UsrCad_iep))]
        public string UsrCad_iep { get; set; }
        [DataMember(Name = nameof(Status_iep))]
        public int Status_iep { get; set; }

        public override bool Equals(object obj)
        {
            // The as cast yields null for null or for an object not implementing IInadimpRecup,
            // and the typed Equals then returns false instead of throwing.
            return Equals(obj as IInadimpRecup);
        }

        /// <summary>
        /// Compares, field by field, every property hashed in GetHashCode, reading the other side
        /// through IInadimpRecup, so other implementations are accepted.
        /// </summary>
        public bool Equals(IInadimpRecup other)
        {
            if (other == null)
                return false;

            // The key Num_iep is only one of the compared fields.
            return this.Num_iep == other.Num_iep
                && this.Empresa_iep == other.Empresa_iep
                && this.Obra_iep == other.Obra_iep
                && this.NumVend_iep == other.NumVend_iep
                && this.NumParc_iep == other.NumParc_iep
                && this.TipoPrc_iep == other.TipoPrc_iep
                && this.NumParcGer_iep == other.NumParcGer_iep
                && this.DataCad_iep == other.DataCad_iep
                && this.UsrCad_iep == other.UsrCad_iep
                && this.Status_iep == other.Status_iep;
        }

        public override int GetHashCode()
        {
            // Hashes the same properties Equals compares, so equal instances always get equal hash
            // codes.
            return HashCode.Start
                .Hash(this.Num_iep)
                .Hash(this.Empresa_iep)
                .Hash(this.Obra_iep)
                .Hash(this.NumVend_iep)
                .Hash(this.NumParc_iep)
                .Hash(this.TipoPrc_iep)
                .Hash(this.NumParcGer_iep)
                .Hash(this.DataCad_iep)
                .Hash(this.UsrCad_iep)
                .Hash(this.Status_iep);
        }

        /// <summary>
        /// GetType() here binds to object.GetType, not to this explicit implementation, so the call
        /// returns the runtime type without recursing.
        /// </summary>
        Type IDataBase.GetType()
        {
            return GetType();
        }
    }
}

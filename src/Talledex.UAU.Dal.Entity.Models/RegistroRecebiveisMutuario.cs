/*
 * Holds one RegistroRecebiveisMutuario row, keyed by Num_rrm and mapped through the Table and Key
 * attributes, with DataMember names matching the property names. Equality is by value:
 * Equals(object) casts to the interface and defers to the typed overload, and GetHashCode runs the
 * same eight properties through the helper HashCode chain.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Only DataMember properties are serialized, under the explicit names given, so a property
    /// rename alone keeps the serialized name.
    /// </summary>
    [DataContract]
    [Table("RegistroRecebiveisMutuario")]
    public class RegistroRecebiveisMutuario : IRegistroRecebiveisMutuario
    {
        [DataMember(Name="Num_rrm")]
        [Key]
        public int Num_rrm { get; set; }
        
        /// <summary>
        /// Compared in Equals with DateTime ==, which looks at ticks and ignores Kind.
        /// </summary>
        [DataMember(Name="DataCad_rrm")]
        public DateTime DataCad_rrm { get; set; }
        
        [DataMember(Name="UserCad_rrm")]
        public string UserCad_rrm { get; set; }
        
        [DataMember(Name="TipoOperacao_rrm")]
        public string TipoOperacao_rrm { get; set; }
        
        [DataMember(Name="PayloadBody_rrm")]
        public string PayloadBody_rrm { get; set; }
        
        [DataMember(Name="PayloadResponse_rrm")]
        public string PayloadResponse_rrm { get; set; }
        
        [DataMember(Name="PayloadBodyCompleto_rrm")]
        public string PayloadBodyCompleto_rrm { get; set; }
        
        [DataMember(Name="CodPes_rrm")]
        public int CodPes_rrm { get; set; }

        public override bool Equals(object obj)
        {
            // Objects that do not implement the interface become null through the as cast, so the
            // typed overload returns false for them.
            return Equals(obj as IRegistroRecebiveisMutuario);
        }

        /// <summary>
        /// Equality compares the same fields that GetHashCode combines, so unrelated borrowers
        /// never compare equal through a hash collision.
        /// </summary>
        public bool Equals(IRegistroRecebiveisMutuario other)
        {
            if (other == null) { return false; }
            // The && chain stops at the first mismatch; strings compare ordinally and
            // case-sensitively with two nulls matching, and any class implementing the interface
            // with the same values is equal.
            return CodPes_rrm == other.CodPes_rrm
                && DataCad_rrm == other.DataCad_rrm
                && Num_rrm == other.Num_rrm
                && PayloadBodyCompleto_rrm == other.PayloadBodyCompleto_rrm
                && PayloadBody_rrm == other.PayloadBody_rrm
                && PayloadResponse_rrm == other.PayloadResponse_rrm
                && TipoOperacao_rrm == other.TipoOperacao_rrm
                && UserCad_rrm == other.UserCad_rrm;
        }

        public override int GetHashCode()
        {
            // Every hashed property has a public setter, so mutating one while the object sits in
            // a hash-based collection leaves it under a stale hash.
            var hashCode = HashCode.Start;
            hashCode = hashCode.Hash(CodPes_rrm);
            hashCode = hashCode.Hash(DataCad_rrm);
            hashCode = hashCode.Hash(Num_rrm);
            hashCode = hashCode.Hash(PayloadBodyCompleto_rrm);
            hashCode = hashCode.Hash(PayloadBody_rrm);
            hashCode = hashCode.Hash(PayloadResponse_rrm);
            hashCode = hashCode.Hash(TipoOperacao_rrm);
            
            // The last Hash result is cast to int as the hash code.
            return (int)hashCode.Hash(UserCad_rrm);
        }
    }
}

/*
 * Holds one RegistroRecebiveisVinculoContratoMutuario row: a CodPes number together with the
 * RefExtEmpreendimento and RefExtContrato strings, plus creation data and payloads. The Table and
 * Key attributes map it to its table with Num_rrvcm as key, and DataMember names match the
 * property names. Equality is by value through the typed Equals, reached from Equals(object) by an
 * interface cast, and GetHashCode hashes the same properties.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Only DataMember properties are serialized, each under its explicit Name.
    /// </summary>
    [DataContract]
    [Table("RegistroRecebiveisVinculoContratoMutuario")]
    public class RegistroRecebiveisVinculoContratoMutuario : IRegistroRecebiveisVinculoContratoMutuario
    {
        [DataMember(Name="Num_rrvcm")]
        [Key]
        public int Num_rrvcm { get; set; }
        
        /// <summary>
        /// Compared in Equals with DateTime ==, which uses ticks and ignores Kind.
        /// </summary>
        [DataMember(Name="DataCad_rrvcm")]
        public DateTime DataCad_rrvcm { get; set; }
        
        [DataMember(Name="UserCad_rrvcm")]
        public string UserCad_rrvcm { get; set; }
        
        [DataMember(Name="CodPes_rrvcm")]
        public int CodPes_rrvcm { get; set; }
        
        [DataMember(Name="RefExtEmpreendimento_rrvcm")]
        public string RefExtEmpreendimento_rrvcm { get; set; }
        
        [DataMember(Name="RefExtContrato_rrvcm")]
        public string RefExtContrato_rrvcm { get; set; }
        
        [DataMember(Name="PayloadBody_rrvcm")]
        public string PayloadBody_rrvcm { get; set; }
        
        [DataMember(Name="PayloadResponse_rrvcm")]
        public string PayloadResponse_rrvcm { get; set; }

        public override bool Equals(object obj)
        {
            // Anything not implementing the interface becomes null through as, so the result is
            // false rather than an exception.
            return Equals(obj as IRegistroRecebiveisVinculoContratoMutuario);
        }

        /// <summary>
        /// Equality compares the same fields that GetHashCode combines, so any field added to the
        /// class must be added to both or it will be ignored in comparisons.
        /// </summary>
        public bool Equals(IRegistroRecebiveisVinculoContratoMutuario other)
        {
            if (other == null) { return false; }
            // Strings compare ordinally and case-sensitively with two nulls equal, and another
            // class implementing the interface with the same values also counts as equal.
            return CodPes_rrvcm == other.CodPes_rrvcm
                && DataCad_rrvcm == other.DataCad_rrvcm
                && Num_rrvcm == other.Num_rrvcm
                && PayloadBody_rrvcm == other.PayloadBody_rrvcm
                && PayloadResponse_rrvcm == other.PayloadResponse_rrvcm
                && RefExtContrato_rrvcm == other.RefExtContrato_rrvcm
                && RefExtEmpreendimento_rrvcm == other.RefExtEmpreendimento_rrvcm
                && UserCad_rrvcm == other.UserCad_rrvcm;
        }

        public override int GetHashCode()
        {
            // All hashed properties are settable, so changing one while the object is in a
            // hash-based collection leaves it under a stale hash.
            var hashCode = HashCode.Start;
            hashCode = hashCode.Hash(CodPes_rrvcm);
            hashCode = hashCode.Hash(DataCad_rrvcm);
            hashCode = hashCode.Hash(Num_rrvcm);
            hashCode = hashCode.Hash(PayloadBody_rrvcm);
            hashCode = hashCode.Hash(PayloadResponse_rrvcm);
            hashCode = hashCode.Hash(RefExtContrato_rrvcm);
            hashCode = hashCode.Hash(RefExtEmpreendimento_rrvcm);
            
            // The last Hash result is cast to int to give the hash code.
            return (int)hashCode.Hash(UserCad_rrvcm);
        }
    }
}

/*
 * Stores one RegistroRecebiveisMutuarioContato row, keyed by Num_rrmc, with the Table and Key
 * attributes for the data layer and DataMember names equal to the property names for
 * serialization. Equals(object) routes through the typed Equals, and GetHashCode folds the same
 * eight properties, in the same order as the comparison, through the helper HashCode chain.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// DataContract is opt-in: a property added without DataMember is not serialized.
    /// </summary>
    [DataContract]
    [Table("RegistroRecebiveisMutuarioContato")]
    public class RegistroRecebiveisMutuarioContato : IRegistroRecebiveisMutuarioContato
    {
        [DataMember(Name="Num_rrmc")]
        [Key]
        public int Num_rrmc { get; set; }
        
        [DataMember(Name="DataCad_rrmc")]
        public DateTime DataCad_rrmc { get; set; }
        
        [DataMember(Name="UserCad_rrmc")]
        public string UserCad_rrmc { get; set; }
        
        [DataMember(Name="RefExtContato_rrmc")]
        public string RefExtContato_rrmc { get; set; }
        
        [DataMember(Name="TipoOperacao_rrmc")]
        public string TipoOperacao_rrmc { get; set; }
        
        [DataMember(Name="PayloadBody_rrmc")]
        public string PayloadBody_rrmc { get; set; }
        
        [DataMember(Name="PayloadResponse_rrmc")]
        public string PayloadResponse_rrmc { get; set; }
        
        [DataMember(Name="CodPes_rrmc")]
        public int CodPes_rrmc { get; set; }

        public override bool Equals(object obj)
        {
            return Equals(obj as IRegistroRecebiveisMutuarioContato);
        }

        /// <summary>
        /// A null argument, or an object that does not implement the interface (via the cast in
        /// Equals(object)), returns false. Otherwise every field that GetHashCode combines is
        /// compared.
        /// </summary>
        public bool Equals(IRegistroRecebiveisMutuarioContato other)
        {
            if (other == null) { return false; }
            // Strings use ==, which is ordinal and case-sensitive and matches two nulls; DateTime
            // == compares ticks and ignores Kind. An instance of any other class implementing the
            // interface with equal values counts as equal.
            return Num_rrmc == other.Num_rrmc
                && CodPes_rrmc == other.CodPes_rrmc
                && DataCad_rrmc == other.DataCad_rrmc
                && PayloadBody_rrmc == other.PayloadBody_rrmc
                && PayloadResponse_rrmc == other.PayloadResponse_rrmc
                && RefExtContato_rrmc == other.RefExtContato_rrmc
                && TipoOperacao_rrmc == other.TipoOperacao_rrmc
                && UserCad_rrmc == other.UserCad_rrmc;
        }

        public override int GetHashCode()
        {
            // Because all hashed properties are settable, changing one after insertion into a
            // HashSet or use as a dictionary key makes the entry unreachable by lookup.
            var hashCode = HashCode.Start;
            hashCode = hashCode.Hash(Num_rrmc);
            hashCode = hashCode.Hash(CodPes_rrmc);
            hashCode = hashCode.Hash(DataCad_rrmc);
            hashCode = hashCode.Hash(PayloadBody_rrmc);
            hashCode = hashCode.Hash(PayloadResponse_rrmc);
            hashCode = hashCode.Hash(RefExtContato_rrmc);
            hashCode = hashCode.Hash(TipoOperacao_rrmc);
            
            // The final Hash result is cast to int to give the hash code.
            return (int)hashCode.Hash(UserCad_rrmc);
        }
    }
}

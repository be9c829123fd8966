/*
 * Represents one row of the RegistroRecebiveisLog table as a mutable object. The Table and Key
 * attributes tie the class to its table and mark Num_rrl as its key, while DataContract and
 * DataMember control serialization. Equals(object) converts its argument to the interface and
 * delegates to the typed Equals, which checks every property by value; GetHashCode passes the same
 * properties through the helper HashCode chain.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// DataContract serialization is opt-in, so only members carrying DataMember are written; each
    /// Name repeats its property name, so renaming a property alone leaves the serialized name
    /// unchanged.
    /// </summary>
    [DataContract]
    [Table("RegistroRecebiveisLog")]
    public class RegistroRecebiveisLog : IRegistroRecebiveisLog
    {
        [DataMember(Name="Num_rrl")]
        [Key]
        public long Num_rrl { get; set; }
        
        [DataMember(Name="RefExtEmpreendimento_rrl")]
        public string RefExtEmpreendimento_rrl { get; set; }
        
        [DataMember(Name="Categoria_rrl")]
        public byte Categoria_rrl { get; set; }
        
        [DataMember(Name="Tipo_rrl")]
        public byte Tipo_rrl { get; set; }
        
        [DataMember(Name="Status_rrl")]
        public byte Status_rrl { get; set; }
        
        /// <summary>
        /// DateTime equality compares ticks only, so two values with the same tick count but
        /// different Kind count as equal.
        /// </summary>
        [DataMember(Name="DataGeracao_rrl")]
        public DateTime DataGeracao_rrl { get; set; }
        
        [DataMember(Name="UsrGeracao_rrl")]
        public string UsrGeracao_rrl { get; set; }
        
        /// <summary>
        /// In Equals, two null values match, while null against any date does not.
        /// </summary>
        [DataMember(Name="DataTransmissao_rrl")]
        public DateTime? DataTransmissao_rrl { get; set; }
        
        [DataMember(Name="UsrTransmissao_rrl")]
        public string UsrTransmissao_rrl { get; set; }
        
        [DataMember(Name="MotivoFalha_rrl")]
        public string MotivoFalha_rrl { get; set; }
        
        [DataMember(Name="PayloadBody_rrl")]
        public string PayloadBody_rrl { get; set; }
        
        [DataMember(Name="PayloadResponse_rrl")]
        public string PayloadResponse_rrl { get; set; }
        
        [DataMember(Name="IdentificadorEvento_rrl")]
        public int IdentificadorEvento_rrl { get; set; }

        /// <summary>
        /// Equality compares the same fields that GetHashCode combines, so two different logs are
        /// never equal merely because their hashes collide.
        /// </summary>
        public bool Equals(IRegistroRecebiveisLog other)
        {
            if (other == null) { return false; }
            // Strings use ==, an ordinal, case-sensitive comparison in which two nulls are equal;
            // since other is typed as the interface, an instance of another class implementing it
            // with the same values also counts as equal.
            return Num_rrl == other.Num_rrl
                && RefExtEmpreendimento_rrl == other.RefExtEmpreendimento_rrl
                && Categoria_rrl == other.Categoria_rrl
                && Tipo_rrl == other.Tipo_rrl
                && Status_rrl == other.Status_rrl
                && DataGeracao_rrl == other.DataGeracao_rrl
                && UsrGeracao_rrl == other.UsrGeracao_rrl
                && DataTransmissao_rrl == other.DataTransmissao_rrl
                && UsrTransmissao_rrl == other.UsrTransmissao_rrl
                && MotivoFalha_rrl == other.MotivoFalha_rrl
                && PayloadBody_rrl == other.PayloadBody_rrl
                && PayloadResponse_rrl == other.PayloadResponse_rrl
                && IdentificadorEvento_rrl == other.IdentificadorEvento_rrl;
        }

        public override bool Equals(object obj)
        {
            // The as cast gives null, not an exception, for any object that does not implement the
            // interface, and the typed overload then returns false.
            return Equals(obj as IRegistroRecebiveisLog);
        }

        /// <summary>
        /// Every field, IdentificadorEvento_rrl included, is folded into the hash.
        /// </summary>
        public override int GetHashCode()
        {
            // All hashed properties are settable, so changing one after the object is stored in a
            // hash-based set or used as a dictionary key strands it under its old hash.
            var hashCode = HashCode.Start;
            hashCode = hashCode.Hash(Num_rrl);
            hashCode = hashCode.Hash(RefExtEmpreendimento_rrl);
            hashCode = hashCode.Hash(Categoria_rrl);
            hashCode = hashCode.Hash(Tipo_rrl);
            hashCode = hashCode.Hash(Status_rrl);
            hashCode = hashCode.Hash(DataGeracao_rrl);
            hashCode = hashCode.Hash(UsrGeracao_rrl);
            hashCode = hashCode.Hash(DataTransmissao_rrl);
            hashCode = hashCode.Hash(UsrTransmissao_rrl);
            hashCode = hashCode.Hash(MotivoFalha_rrl);
            hashCode = hashCode.Hash(PayloadBody_rrl);
            
            hashCode = hashCode.Hash(PayloadResponse_rrl);
            // The value returned by the final Hash call is cast to int to form the result.
            return (int)hashCode.Hash(IdentificadorEvento_rrl);
        }
    }
}

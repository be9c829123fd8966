/*
 * Represents one RegistroRecebiveisParcelaContrato row, mapped to its table and Num_rpc key by the
 * Table and Key attributes, with serialized names fixed by DataMember to match the property names.
 * Equals(object) casts to the interface and defers to the typed Equals, which GetHashCode matches
 * field for field. Unlike the Mutuario entities, this class has no CodPes property; besides the
 * key it holds two RefExt strings.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Only DataMember properties are written, under the names given rather than any later renamed
    /// property name.
    /// </summary>
    [DataContract]
    [Table("RegistroRecebiveisParcelaContrato")]
    public class RegistroRecebiveisParcelaContrato : IRegistroRecebiveisParcelaContrato
    {
        [DataMember(Name="Num_rpc")]
        [Key]
        public int Num_rpc { get; set; }
        
        [DataMember(Name="RefExtEmpreendimento_rpc")]
        public string RefExtEmpreendimento_rpc { get; set; }
        
        [DataMember(Name="RefExtContrato_rpc")]
        public string RefExtContrato_rpc { get; set; }
        
        /// <summary>
        /// Compared by ticks in Equals, so the same tick value with a different Kind still matches.
        /// </summary>
        [DataMember(Name="DataCad_rpc")]
        public DateTime DataCad_rpc { get; set; }
        
        [DataMember(Name="UserCad_rpc")]
        public string UserCad_rpc { get; set; }
        
        [DataMember(Name="TipoOperacao_rpc")]
        public string TipoOperacao_rpc { get; set; }
        
        [DataMember(Name="PayloadBody_rpc")]
        public string PayloadBody_rpc { get; set; }
        
        [DataMember(Name="PayloadResponse_rpc")]
        public string PayloadResponse_rpc { get; set; }
        
        [DataMember(Name="PayloadBodyCompleto_rpc")]
        public string PayloadBodyCompleto_rpc { get; set; }

        public override bool Equals(object obj)
        {
            // The as cast returns null for anything not implementing the interface, which the
            // typed Equals turns into false.
            return Equals(obj as IRegistroRecebiveisParcelaContrato);
        }

        /// <summary>
        /// Rows are equal exactly when all nine hashed fields agree.
        /// </summary>
        public bool Equals(IRegistroRecebiveisParcelaContrato other)
        {
            if (other == null) { return false; }
            // String properties use ==, an ordinal, case-sensitive comparison where two nulls
            // match; being typed as the interface, other may be a different class and still be
            // equal.
            return Num_rpc == other.Num_rpc
                && RefExtEmpreendimento_rpc == other.RefExtEmpreendimento_rpc
                && RefExtContrato_rpc == other.RefExtContrato_rpc
                && DataCad_rpc == other.DataCad_rpc
                && UserCad_rpc == other.UserCad_rpc
                && TipoOperacao_rpc == other.TipoOperacao_rpc
                && PayloadBody_rpc == other.PayloadBody_rpc
                && PayloadResponse_rpc == other.PayloadResponse_rpc
                && PayloadBodyCompleto_rpc == other.PayloadBodyCompleto_rpc;
        }

        /// <summary>
        /// The fields are hashed in declaration order. New mapped fields must be added here and to
        /// Equals too, or they will not count toward equality.
        /// </summary>
        public override int GetHashCode()
        {
            // With every hashed property settable, changing one while the object is a dictionary
            // key or HashSet member leaves it under its old hash.
            var hashCode = HashCode.Start;
            hashCode = hashCode.Hash(Num_rpc);
            hashCode = hashCode.Hash(RefExtEmpreendimento_rpc);
            hashCode = hashCode.Hash(RefExtContrato_rpc);
            hashCode = hashCode.Hash(DataCad_rpc);
            hashCode = hashCode.Hash(UserCad_rpc);
            hashCode = hashCode.Hash(TipoOperacao_rpc);
            hashCode = hashCode.Hash(PayloadBody_rpc);
            hashCode = hashCode.Hash(PayloadResponse_rpc);
            
            // The last Hash result is cast to int as the returned hash.
            return (int)hashCode.Hash(PayloadBodyCompleto_rpc);
        }
    }
}

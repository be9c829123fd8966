/*
 * Maps one row of the RegistroRecebiveisContrato table to a data-contract class with thirteen
 * public properties: numeric keys, registration data and three payload strings. Equals(object)
 * casts its argument to the interface and hands it to the typed Equals. GetHashCode mirrors that
 * typed Equals field for field. Every setter is public, so both results follow the current
 * property values.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// [Table] and [Key] come from the project's Dapper attribute namespace. [DataContract] makes
    /// only the [DataMember] properties serializable, each under the exact name given.
    /// </summary>
    [Table("RegistroRecebiveisContrato")]
    [DataContract]
    public class RegistroRecebiveisContrato : IEquatable<IRegistroRecebiveisContrato>, IRegistroRecebiveisContrato
    {
        #region Properties
        /// <summary>
        /// Key column for the Dapper attributes; it is still part of the hash and of equality, so
        /// two rows with different keys never compare equal.
        /// </summary>
        [Key]
        [DataMember(Name = "Num_rrc")]
        public System.Int32 Num_rrc { get; set; }

        [DataMember(Name = "RefExtEmpreendimento_rrc")]
        public System.String RefExtEmpreendimento_rrc { get; set; }

        [DataMember(Name = "RefExtContrato_rrc")]
        public System.String RefExtContrato_rrc { get; set; }

        /// <summary>
        /// DataCad_rrc is a non-nullable DateTime, so an instance built without it holds
        /// DateTime.MinValue. DateTime == compares ticks only and ignores Kind.
        /// </summary>
        [DataMember(Name = "DataCad_rrc")]
        public System.DateTime DataCad_rrc { get; set; }

        [DataMember(Name = "UserCad_rrc")]
        public System.String UserCad_rrc { get; set; }

        [DataMember(Name = "TipoOperacao_rrc")]
        public System.String TipoOperacao_rrc { get; set; }

        /// <summary>
        /// The payload strings are compared with string ==, which is ordinal and case-sensitive.
        /// Two records whose payload text differs only in whitespace or letter case are unequal,
        /// while two null payloads are equal.
        /// </summary>
        [DataMember(Name = "PayloadBody_rrc")]
        public System.String PayloadBody_rrc { get; set; }

        [DataMember(Name = "PayloadResponse_rrc")]
        public System.String PayloadResponse_rrc { get; set; }

        [DataMember(Name = "PayloadBodyCompleto_rrc")]
        public System.String PayloadBodyCompleto_rrc { get; set; }

        [DataMember(Name = "Empresa_rrc")]
        public System.Int32 Empresa_rrc { get; set; }

        [DataMember(Name = "Obra_rrc")]
        public System.String Obra_rrc { get; set; }

        [DataMember(Name = "NumVenda_rrc")]
        public System.Int32 NumVenda_rrc { get; set; }

        [DataMember(Name = "NumVendaHist_rrc")]
        public System.Int32 NumVendaHist_rrc { get; set; }

        #endregion

        /// <summary>
        /// A null argument, or an object not implementing IRegistroRecebiveisContrato, turns into
        /// null under the as cast, so the result is false. Any other class implementing the
        /// interface is compared by value, whatever its runtime type.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IRegistroRecebiveisContrato);

        public bool Equals(IRegistroRecebiveisContrato other)
        {
            if (other == null)
            {
                return false;
            }

            // Equality compares the same properties that GetHashCode combines; a property added
            // to one must be added to the other.
            return Num_rrc == other.Num_rrc
                && RefExtEmpreendimento_rrc == other.RefExtEmpreendimento_rrc
                && RefExtContrato_rrc == other.RefExtContrato_rrc
                && DataCad_rrc == other.DataCad_rrc
                && UserCad_rrc == other.UserCad_rrc
                && TipoOperacao_rrc == other.TipoOperacao_rrc
                && PayloadBody_rrc == other.PayloadBody_rrc
                && PayloadResponse_rrc == other.PayloadResponse_rrc
                && PayloadBodyCompleto_rrc == other.PayloadBodyCompleto_rrc
                && Empresa_rrc == other.Empresa_rrc
                && Obra_rrc == other.Obra_rrc
                && NumVenda_rrc == other.NumVenda_rrc
                && NumVendaHist_rrc == other.NumVendaHist_rrc;
        }

        /// <summary>
        /// Starts from HashCode.Start and chains one Hash call per property, in the same order
        /// Equals lists them. Changing a property after the instance is stored in a hash-based
        /// collection leaves it filed under its old hash.
        /// </summary>
        public override int GetHashCode() => HashCode.Start
            .Hash(Num_rrc)
            .Hash(RefExtEmpreendimento_rrc)
            .Hash(RefExtContrato_rrc)
            .Hash(DataCad_rrc)
            .Hash(UserCad_rrc)
            .Hash(TipoOperacao_rrc)
            .Hash(PayloadBody_rrc)
            .Hash(PayloadResponse_rrc)
            .Hash(PayloadBodyCompleto_rrc)
            .Hash(Empresa_rrc)
            .Hash(Obra_rrc)
            .Hash(NumVenda_rrc)
            .Hash(NumVendaHist_rrc);
    }
}

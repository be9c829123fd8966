/*
 * Holds one record of ten mutable properties whose DataContract names equal the property names,
 * with a Table attribute naming its table and Key marking Num_rrdb. Equality and hashing are
 * value-based over all ten properties, and the typed Equals, Equals(object) and GetHashCode must
 * stay in step. The IDataBase contract gets the runtime type through an explicit forwarding
 * member.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("RegistroRecebiveisDomicilioBancario")]
    [DataContract]
    public class RegistroRecebiveisDomicilioBancario : IEquatable<IRegistroRecebiveisDomicilioBancario>, IRegistroRecebiveisDomicilioBancario, IDataBase
    {
        /// <summary>
        /// Num_rrdb is the only property marked Key, yet Equals compares it alongside the other
        /// nine, so two rows with the same key but different payloads are unequal.
        /// </summary>
        [Key]
        [DataMember(Name = "Num_rrdb")]
        public int Num_rrdb { get; set; }

        [DataMember(Name = "RefExtDomicilio_rrdb")]
        public string RefExtDomicilio_rrdb { get; set; }

        /// <summary>
        /// DateTime equality compares ticks only, so two values for the same instant with different
        /// Kind still count as equal here.
        /// </summary>
        [DataMember(Name = "DataCad_rrdb")]
        public DateTime DataCad_rrdb { get; set; }

        [DataMember(Name = "UsrCad_rrdb")]
        public string UsrCad_rrdb { get; set; }

        [DataMember(Name = "Empresa_rrdb")]
        public int Empresa_rrdb { get; set; }

        [DataMember(Name = "NumPcb_rrdb")]
        public int NumPcb_rrdb { get; set; }

        /// <summary>
        /// String properties compare with ordinal, case-sensitive ==; two nulls are equal, but null
        /// and an empty string are not.
        /// </summary>
        [DataMember(Name = "PayloadBody_rrdb")]
        public string PayloadBody_rrdb { get; set; }

        [DataMember(Name = "PayloadResponse_rrdb")]
        public string PayloadResponse_rrdb { get; set; }

        [DataMember(Name = "TipoOperacao_rrdb")]
        public string TipoOperacao_rrdb { get; set; }

        [DataMember(Name = "PayloadBodyCompleto_rrdb")]
        public string PayloadBodyCompleto_rrdb { get; set; }

        #region IEquatable

        /// <summary>
        /// Equality compares, field by field, every property hashed in GetHashCode. Null yields
        /// false.
        /// </summary>
        public bool Equals(IRegistroRecebiveisDomicilioBancario other) => other != default
            ? Num_rrdb == other.Num_rrdb
                && RefExtDomicilio_rrdb == other.RefExtDomicilio_rrdb
                && DataCad_rrdb == other.DataCad_rrdb
                && UsrCad_rrdb == other.UsrCad_rrdb
                && Empresa_rrdb == other.Empresa_rrdb
                && NumPcb_rrdb == other.NumPcb_rrdb
                && PayloadBody_rrdb == other.PayloadBody_rrdb
                && PayloadResponse_rrdb == other.PayloadResponse_rrdb
                && TipoOperacao_rrdb == other.TipoOperacao_rrdb
                && PayloadBodyCompleto_rrdb == other.PayloadBodyCompleto_rrdb
            : false;
        /// <summary>
        /// An object that does not implement the interface becomes null through as and so yields
        /// false; a different class implementing the interface can still compare equal.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IRegistroRecebiveisDomicilioBancario);
        /// <summary>
        /// Every column, including the payload texts, feeds the hash and Equals, so any edit changes
        /// equality and a new column must be added here and to Equals too.
        /// </summary>
        public override int GetHashCode() =>
            HashCode.Start
            .Hash(Num_rrdb)
            .Hash(RefExtDomicilio_rrdb)
            .Hash(DataCad_rrdb)
            .Hash(UsrCad_rrdb)
            .Hash(Empresa_rrdb)
            .Hash(NumPcb_rrdb)
            .Hash(PayloadBody_rrdb)
            .Hash(PayloadResponse_rrdb)
            .Hash(TipoOperacao_rrdb)
            .Hash(PayloadBodyCompleto_rrdb)
            .GetHashCode();

        #endregion

        /// <summary>
        /// Explicit interface member forwarding to object.GetType, so a caller holding an IDataBase
        /// gets the runtime type, a subclass included.
        /// </summary>
        Type IDataBase.GetType() => GetType();
    }
}

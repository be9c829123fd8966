/*
 * Holds one record of ten mutable properties for the table named in its Table attribute, with
 * num_rre marked as Key and every DataContract name matching its property name. The typed Equals,
 * Equals(object) and GetHashCode together give value semantics over all ten properties. IDataBase
 * gets the runtime type through an explicit forwarding member.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("RegistroRecebiveisEmpreendimento")]
    [DataContract]
    public class RegistroRecebiveisEmpreendimento : IEquatable<IRegistroRecebiveisEmpreendimento>, IRegistroRecebiveisEmpreendimento, IDataBase
    {
        /// <summary>
        /// Though num_rre alone is the Key, equality does not rest on it: rows sharing num_rre
        /// differ whenever any other column differs.
        /// </summary>
        [Key]
        [DataMember(Name = "num_rre")]
        public int num_rre { get; set; }

        [DataMember(Name = "RefExtEmpreendimento_rre")]
        public string RefExtEmpreendimento_rre { get; set; }

        [DataMember(Name = "DataCad_rre")]
        public DateTime DataCad_rre { get; set; }

        [DataMember(Name = "UsrCad_rre")]
        public string UsrCad_rre { get; set; }

        /// <summary>
        /// No range is enforced here; any int is stored and compared as is.
        /// </summary>
        [DataMember(Name = "Status_rre")]
        public int Status_rre { get; set; }

        [DataMember(Name = "NumMapaConfigEmp_rre")]
        public int NumMapaConfigEmp_rre { get; set; }

        /// <summary>
        /// Payload strings are compared in full by Equals, so when two payloads have equal length
        /// the whole text is scanned; null matches only null.
        /// </summary>
        [DataMember(Name = "PayloadBody_rre")]
        public string PayloadBody_rre { get; set; }

        [DataMember(Name = "PayloadResponse_rre")]
        public string PayloadResponse_rre { get; set; }

        [DataMember(Name = "TipoOperacao_rre")]
        public string TipoOperacao_rre { get; set; }

        [DataMember(Name = "PayloadBodyCompleto_rre")]
        public string PayloadBodyCompleto_rre { get; set; }

        #region IEquatable

        /// <summary>
        /// The as-cast turns an object of an unrelated type into null, which the typed overload
        /// below answers with false; two distinct classes implementing the interface can compare
        /// equal.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IRegistroRecebiveisEmpreendimento);
        /// <summary>
        /// Equality compares, field by field, every property hashed in GetHashCode. Null gives
        /// false.
        /// </summary>
        public bool Equals(IRegistroRecebiveisEmpreendimento other) => other != default
            ? num_rre == other.num_rre
                && RefExtEmpreendimento_rre == other.RefExtEmpreendimento_rre
                && DataCad_rre == other.DataCad_rre
                && UsrCad_rre == other.UsrCad_rre
                && Status_rre == other.Status_rre
                && NumMapaConfigEmp_rre == other.NumMapaConfigEmp_rre
                && PayloadBody_rre == other.PayloadBody_rre
                && PayloadResponse_rre == other.PayloadResponse_rre
                && TipoOperacao_rre == other.TipoOperacao_rre
                && PayloadBodyCompleto_rre == other.PayloadBodyCompleto_rre
            : false;
        /// <summary>
        /// All stored columns are hashed, payloads and Status_rre included, so updating any one
        /// changes equality; keep this list and Equals in step with the properties.
        /// </summary>
        public override int GetHashCode() =>
          HashCode.Start
          .Hash(num_rre)
          .Hash(RefExtEmpreendimento_rre)
          .Hash(DataCad_rre)
          .Hash(UsrCad_rre)
          .Hash(Status_rre)
          .Hash(NumMapaConfigEmp_rre)
          .Hash(PayloadBody_rre)
          .Hash(PayloadResponse_rre)
          .Hash(TipoOperacao_rre)
          .Hash(PayloadBodyCompleto_rre)
          .GetHashCode();

        #endregion

        /// <summary>
        /// Explicit interface member forwarding to object.GetType, so IDataBase callers see the
        /// runtime type, including a subclass.
        /// </summary>
        Type IDataBase.GetType() => GetType();
    }
}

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
        [DataMember(Name = nameof(DataCad_iep))]
        public DateTime DataCad_iep { get; set; }
        [DataMember(Name = nameof(UsrCad_iep))]
        public string UsrCad_iep { get; set; }
        [DataMember(Name = nameof(Status_iep))]
        public int Status_iep { get; set; }

        /// <summary>
        /// Any object that is not an IInadimpRecup, including null, yields false through the typed
        /// overload.
        /// </summary>
        public override bool Equals(object obj)
        {
            return Equals(obj as IInadimpRecup);
        }

        /// <summary>
        /// Other IInadimpRecup implementations are accepted, but the cast below requires them to
        /// also implement IDataBase, or it throws InvalidCastException.
        /// </summary>
        public bool Equals(IInadimpRecup other)
        {
            if (other == null)
                return false;

            // Comparing hashes means two distinct rows with colliding hashes are treated as the
            // same record. The key Num_iep is only one of the hashed inputs.
            return this.GetHashCode() == ((IDataBase)other).GetHashCode();
        }

        public override int GetHashCode()
        {
            // DataCad_iep is hashed with its full DateTime value, so timestamps differing by any
            // tick make otherwise identical records unequal.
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
        /// Explicit implementation forwards to object.GetType, so callers holding an IDataBase get
        /// the concrete runtime type.
        /// </summary>
        Type IDataBase.GetType()
        {
            return GetType();
        }
    }
}

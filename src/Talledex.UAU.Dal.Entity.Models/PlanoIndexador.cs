/*
 * Holds one row of the PlanoIndexador table as a data contract made up only of six [Key]-marked
 * properties. Equals(object) forwards to the typed Equals, and GetHashCode hashes the same six
 * fields. An instance therefore is its key, and two instances describing the same composite key
 * are interchangeable in hashed collections.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("PlanoIndexador")]
    [DataContract]
    public class PlanoIndexador : IPlanoIndexador
    {
        [Key]
        [DataMember(Name = "Empresa_pidx")]
        public Int16 Empresa_pidx { get; set; }

        [Key]
        [DataMember(Name = "NumVen_pidx")]
        public Int32 NumVen_pidx { get; set; }

        /// <summary>
        /// ObraVen_pidx and IdxReaj_pidx are strings compared ordinally and case-sensitively; null
        /// equals only null.
        /// </summary>
        [Key]
        [DataMember(Name = "ObraVen_pidx")]
        public string ObraVen_pidx { get; set; }

        /// <summary>
        /// Data_pidx equality compares ticks and ignores Kind, so dates with different times of day
        /// are different keys.
        /// </summary>
        [Key]
        [DataMember(Name = "Data_pidx")]
        public DateTime Data_pidx { get; set; }

        [Key]
        [DataMember(Name = "IdxReaj_pidx")]
        public string IdxReaj_pidx { get; set; }

        /// <summary>
        /// Empresa_pidx and GrupoIdx_pidx are Int16, so values outside -32768 to 32767 cannot be
        /// stored in these keys.
        /// </summary>
        [Key]
        [DataMember(Name = "GrupoIdx_pidx")]
        public Int16 GrupoIdx_pidx { get; set; }

        /// <summary>
        /// Equality compares the six key fields, which are every field here and exactly those
        /// hashed.
        /// </summary>
        public override bool Equals(object obj)
        {
            return Equals(obj as IPlanoIndexador);
        }
        public bool Equals(IPlanoIndexador other)
        {
            // The cast to object forces a reference null test. A null argument, or any object not
            // implementing IPlanoIndexador after the as-cast, returns false.
            if (((object)other) == null) return false;
            return this.Empresa_pidx == other.Empresa_pidx
                && this.NumVen_pidx == other.NumVen_pidx
                && this.ObraVen_pidx == other.ObraVen_pidx
                && this.Data_pidx == other.Data_pidx
                && this.IdxReaj_pidx == other.IdxReaj_pidx
                && this.GrupoIdx_pidx == other.GrupoIdx_pidx;
        }

        /// <summary>
        /// Serve como uma função hash padrão.
        /// </summary>
        /// <returns>
        /// Um código hash para o objeto atual.
        ///   </returns>
        public override int GetHashCode()
        {
            // Fields are hashed in key order.
            var hash = HashCode.Start;
            // Each step takes the value returned by the previous one, and the total is cast to
            // Int32 at the end.
            hash = hash.Hash(this.Empresa_pidx);
            hash = hash.Hash(this.NumVen_pidx);
            hash = hash.Hash(this.ObraVen_pidx);
            hash = hash.Hash(this.Data_pidx);
            hash = hash.Hash(this.IdxReaj_pidx);
            hash = hash.Hash(this.GrupoIdx_pidx);

            return (Int32)hash;
        }
    }
}

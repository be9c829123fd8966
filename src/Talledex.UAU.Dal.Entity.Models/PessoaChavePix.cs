/*
 * Holds one row of the PessoaChavePix table as a data contract, with value equality over all eight
 * columns. Equals(object) forwards to the typed Equals, and GetHashCode hashes the same fields, so
 * instances work as keys in hashed collections as long as the fields stay unchanged while stored.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("PessoaChavePix")]
    [DataContract]
    public class PessoaChavePix : IPessoaChavePix
    {
        /// <summary>
        /// Num_pespix is the only [Key]-marked property. Equality still looks at every column, not
        /// just this one.
        /// </summary>
        [Key]
        [DataMember(Name = "Num_pespix")]
        public Int32 Num_pespix { get; set; }
        [DataMember(Name = "CodPes_pespix")]
        public Int32 CodPes_pespix { get; set; }
        [DataMember(Name = "TipoChave_pespix")]
        public Int32 TipoChave_pespix { get; set; }
        [DataMember(Name = "Chave_pespix")]
        public String Chave_pespix { get; set; }
        [DataMember(Name = "DataCad_pespix")]
        public DateTime DataCad_pespix { get; set; }
        [DataMember(Name = "UsrCad_pespix")]
        public String UsrCad_pespix { get; set; }
        /// <summary>
        /// Both flags are Boolean, so an unset instance reads as false for each.
        /// </summary>
        [DataMember(Name = "AtInat_pespix")]
        public Boolean AtInat_pespix { get; set; }
        [DataMember(Name = "Padrao_pespix")]
        public Boolean Padrao_pespix { get; set; }

        /// <summary>
        /// The as-cast turns null, or any object not implementing IPessoaChavePix, into null, which
        /// yields false. Any other IPessoaChavePix implementation with matching fields counts as
        /// equal, even one of a different class.
        /// </summary>
        public override bool Equals(object obj)
        {
            return Equals(obj as IPessoaChavePix);
        }
        public bool Equals(IPessoaChavePix other)
        {
            if (((object)other) == null) return false;
            // Compares the same fields that GetHashCode hashes.
            return this.AtInat_pespix == other.AtInat_pespix
                && this.Chave_pespix == other.Chave_pespix
                && this.CodPes_pespix == other.CodPes_pespix
                && this.DataCad_pespix == other.DataCad_pespix
                && this.Num_pespix == other.Num_pespix
                && this.Padrao_pespix == other.Padrao_pespix
                && this.TipoChave_pespix == other.TipoChave_pespix
                && this.UsrCad_pespix == other.UsrCad_pespix;
        }

        /// <summary>
        /// Serve como uma função hash padrão.
        /// </summary>
        /// <returns>
        /// Um código hash para o objeto atual.
        ///   </returns>
        public override int GetHashCode()
        {
            // Fields are hashed in the same alphabetical order in which Equals compares them.
            var hash = HashCode.Start;
            hash = hash.Hash(this.AtInat_pespix);
            hash = hash.Hash(this.Chave_pespix);
            hash = hash.Hash(this.CodPes_pespix);
            hash = hash.Hash(this.DataCad_pespix);
            hash = hash.Hash(this.Num_pespix);
            hash = hash.Hash(this.Padrao_pespix);
            hash = hash.Hash(this.TipoChave_pespix);
            hash = hash.Hash(this.UsrCad_pespix);

            return (Int32)hash;
        }
    }
}

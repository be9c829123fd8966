using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// The class name differs from the table name PrdSrv that the attribute maps to.
    /// </summary>
    [Table("PrdSrv")]
    [DataContract]
    public class Produtos : IProdutos
    {
        [Key]
        [DataMember(Name = "NumProd_psc")]
        public int NumProd_psc { get; set; }

        [DataMember(Name = "Descricao_psc")]
        public string Descricao_psc { get; set; }

        [DataMember(Name = "Unidade_psc")]
        public string Unidade_psc { get; set; }

        public override bool Equals(object obj)
        {
            return Equals(obj as IProdutos);
        }
        public bool Equals(IProdutos other)
        {
            if (((object)other) == null) return false;
            // Description and unit are compared, as they are in the hash, so two copies of one
            // product number with edited text are not equal.
            return this.NumProd_psc == other.NumProd_psc
                && this.Descricao_psc == other.Descricao_psc
                && this.Unidade_psc == other.Unidade_psc;
        }

        /// <summary>
        /// Serve como uma função hash padrão.
        /// </summary>
        /// <returns>
        /// Um código hash para o objeto atual.
        ///   </returns>
        public override int GetHashCode()
        {
            // Hashes the key together with the two text fields; a null description or unit is
            // passed to Hash as it is.
            var hash = HashCode.Start;
            hash = hash.Hash(this.NumProd_psc);
            hash = hash.Hash(this.Descricao_psc);
            hash = hash.Hash(this.Unidade_psc);

            return (Int32)hash;
        }
    }
}

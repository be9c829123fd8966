/*
 * Holds a CategoriasDeProduto row keyed by its code, with value equality over both the code and
 * the description.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("CategoriasDeProduto")]
    [DataContract]
    public class CategoriasDeProduto : ICategoriasDeProduto
    {
        /// <summary>
        /// ExplicitKey marks the code as the key.
        /// </summary>
        [ExplicitKey]
        [DataMember(Name = "Codigo_cger")]
        public string Codigo_cger { get; set; }

        [DataMember(Name = "Desc_cger")]
        public string Desc_cger { get; set; }

        public override bool Equals(object obj) => this.Equals(obj as ICategoriasDeProduto);

        public bool Equals(ICategoriasDeProduto other)
        {
            if (other == null)
            {
                return false;
            }

            // Equality also checks the description, so two objects with the same key but different
            // descriptions are unequal.
            return this.Codigo_cger == other.Codigo_cger && this.Desc_cger == other.Desc_cger;
        }
        public override int GetHashCode() =>
               HashCode.Start
                .Hash(this.Codigo_cger)
                .Hash(this.Desc_cger);
    }
}

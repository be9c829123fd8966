/*
 * Holds a CategPessoas row with a code and a description, and gives it value equality over both
 * strings.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("CategPessoas")]
    [DataContract]
    public class CategPessoas : ICategPessoas
    {
        [DataMember(Name = "Codigo_cger")]
        public string Codigo_cger { get; set; }

        [DataMember(Name = "Desc_cger")]
        public string Desc_cger { get; set; }

        /// <summary>
        /// The as cast turns null or any object that is not ICategPessoas into null, which the
        /// typed Equals rejects.
        /// </summary>
        public override bool Equals(object obj) => this.Equals(obj as ICategPessoas);

        public bool Equals(ICategPessoas other)
        {
            if (other == null)
            {
                return false;
            }

            // == on strings is ordinal and case-sensitive, so codes that differ only in letter
            // case are unequal.
            return this.Codigo_cger == other.Codigo_cger
                && this.Desc_cger == other.Desc_cger;
        }

        public override int GetHashCode() =>
            HashCode.Start
                .Hash(this.Codigo_cger)
                .Hash(this.Desc_cger);
    }
}

/*
 * Holds one company row with a code, description and CGC text, compared and hashed over all three
 * fields.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    public class Empresas : IEquatable<IEmpresas>, IEmpresas
    {
        /// <summary>
        /// Codigo_emp is the only key; the class itself has no Table or DataContract attribute.
        /// </summary>
        [Key]
        [DataMember(Name = "Codigo_emp")]
        public Int32 Codigo_emp { get; set; }

        [DataMember(Name = "Desc_emp")]
        public String Desc_emp { get; set; }

        /// <summary>
        /// CGC_emp is compared as exact text, so any formatting difference makes two records
        /// unequal.
        /// </summary>
        [DataMember(Name = "CGC_emp")]
        public String CGC_emp { get; set; }

        public override Int32 GetHashCode()
            => HashCode.Start
                   .Hash(Codigo_emp)
                   .Hash(Desc_emp)
                   .Hash(CGC_emp);

        /// <summary>
        /// Objects of other types, and null, are never equal.
        /// </summary>
        public override Boolean Equals(Object obj) => Equals(obj as IEmpresas);

        public Boolean Equals(IEmpresas other)
        {
            if (other is null) return false;

            // Compares the three fields that GetHashCode combines.
            return Codigo_emp == other.Codigo_emp
                && Desc_emp == other.Desc_emp
                && CGC_emp == other.CGC_emp;
        }
    }
}

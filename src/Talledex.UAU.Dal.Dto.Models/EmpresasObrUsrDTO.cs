/*
 * Holds four values for ObrUsr rows, an Emp_uo number and three text fields, and is marked with
 * Table("ObrUsr") and DataContract. Equals(object) delegates to the typed overload through an
 * interface cast. GetHashCode folds the same four fields in the same order, so objects that
 * compare equal hash alike.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Helpers.Estruturas;
using System;
using Talledex.UAU.Dal.Interfaces.Dto;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Dto.Models
{
    [Table("ObrUsr")]
    [DataContract]
    public class EmpresasObrUsrDTO : IEquatable<IEmpresasObrUsrDTO>, IEmpresasObrUsrDTO
    {
        public int Emp_uo { get; set; }
        public string Desc_emp { get; set; }
        public string CGC_emp { get; set; }
        public string NomeFantasia_emp { get; set; }

        /// <summary>
        /// Any IEmpresasObrUsrDTO implementation can compare equal, while null or other types give
        /// false.
        /// </summary>
        public override bool Equals(object obj)
        {
            return Equals(obj as IEmpresasObrUsrDTO);
        }

        /// <summary>
        /// Equality is decided by comparing every field hashed below.
        /// </summary>
        public bool Equals(IEmpresasObrUsrDTO other)
        {
            // Verifique se o objeto recebido é vazio
            if (other == null)
                return false;

            // Compare os valores
            return Emp_uo == other.Emp_uo
                && Desc_emp == other.Desc_emp
                && CGC_emp == other.CGC_emp
                && NomeFantasia_emp == other.NomeFantasia_emp;
        }

        public override int GetHashCode()
        {
            // Fields are hashed in the order Equals compares them. A property added to GetHashCode
            // must also be compared in Equals, or equal objects could get different hashes.
            HashCode hash = HashCode.Start;
            hash = hash.Hash(Emp_uo);
            hash = hash.Hash(Desc_emp);
            hash = hash.Hash(CGC_emp);
            hash = hash.Hash(NomeFantasia_emp);

            return hash;
        }
    }
}

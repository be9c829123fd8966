/*
 * Carries one company's registration fields as strings and gives it value equality. Equals(object)
 * casts to the interface and passes the result to the typed Equals, which compares every field as
 * exact text. GetHashCode chains the same fields through the HashCode helper, so equal instances
 * hash alike.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Company registration data for portfolio analysis. All eight fields decide equality.
    /// </summary>
    public class SPEGeralAnaliseCarteiraDTO : IEquatable<ISPEGeralAnaliseCarteiraDTO>, ISPEGeralAnaliseCarteiraDTO
    {
        /// <summary>
        /// Matched as exact text, so the same number written with and without punctuation counts as
        /// different.
        /// </summary>
        public string CGC_emp { get; set; }
        public string Desc_emp { get; set; }
        public string NomeFantasia_emp { get; set; }
        public string IE_emp { get; set; }
        public string CEP_emp { get; set; }
        public string Endereco_emp { get; set; }
        public string Cidade_emp { get; set; }
        public string UF_emp { get; set; }

        /// <summary>
        /// Any class implementing the interface can compare equal to this one, and a foreign type
        /// becomes null and gives false.
        /// </summary>
        public override bool Equals(object obj)
        {
            return this.Equals(obj as ISPEGeralAnaliseCarteiraDTO);
        }

        public bool Equals(ISPEGeralAnaliseCarteiraDTO other)
        {
            if (other == null)
            {
                return false;
            }

            // Compares the eight fields that GetHashCode combines.
            return CGC_emp == other.CGC_emp
                && Desc_emp == other.Desc_emp
                && NomeFantasia_emp == other.NomeFantasia_emp
                && IE_emp == other.IE_emp
                && CEP_emp == other.CEP_emp
                && Endereco_emp == other.Endereco_emp
                && Cidade_emp == other.Cidade_emp
                && UF_emp == other.UF_emp;
        }

        public override int GetHashCode()
        {
            var hash = HashCode.Start
                .Hash(CGC_emp)
                .Hash(Desc_emp)
                .Hash(NomeFantasia_emp)
                .Hash(IE_emp)
                .Hash(CEP_emp)
                .Hash(Endereco_emp)
                .Hash(Cidade_emp)
                .Hash(UF_emp);

            return hash;
        }

        /// <summary>
        /// Inside this member, this.GetType() calls object.GetType(), so the member does not call
        /// itself.
        /// </summary>
        Type IDataBase.GetType()
        {
            return this.GetType();
        }
    }
}

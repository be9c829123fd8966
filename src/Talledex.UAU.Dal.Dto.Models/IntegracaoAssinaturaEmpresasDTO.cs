/*
 * Holds four values for IntegracaoAssinaturaEmpresas rows, is marked with Table and DataContract,
 * and gives them value equality through IEquatable. Equals(object) casts to the interface and
 * delegates, and GetHashCode folds the same four fields in the same order, so equal objects hash
 * alike.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Helpers.Estruturas;
using System;
using Talledex.UAU.Dal.Interfaces.Dto;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Dto.Models
{
    [Table("IntegracaoAssinaturaEmpresas")]
    [DataContract]
    public class IntegracaoAssinaturaEmpresasDTO : IEquatable<IIntegracaoAssinaturaEmpresasDTO>, IIntegracaoAssinaturaEmpresasDTO
    {
        public int CodigoEmp_iae { get; set; }
        public string Desc_emp { get; set; }
        public string CGC_emp { get; set; }
        /// <summary>
        /// The flag takes part in both Equals and GetHashCode, so two rows that differ only in this
        /// bool are unequal.
        /// </summary>
        public bool PermiteAlterarAssEnvio_iae { get; set; }

        public override bool Equals(object obj)
        {
            // A null or unrelated obj becomes null through as, and the typed overload then returns
            // false.
            return Equals(obj as IIntegracaoAssinaturaEmpresasDTO);
        }

        /// <summary>
        /// Equality is decided by comparing every field hashed below.
        /// </summary>
        public bool Equals(IIntegracaoAssinaturaEmpresasDTO other)
        {
            // Verifique se o objeto recebido é vazio
            if (other == null)
                return false;

            // Compare os valores
            return CodigoEmp_iae == other.CodigoEmp_iae
                && Desc_emp == other.Desc_emp
                && CGC_emp == other.CGC_emp
                && PermiteAlterarAssEnvio_iae == other.PermiteAlterarAssEnvio_iae;
        }

        public override int GetHashCode()
        {
            // Starts from HashCode.Start and reassigns after each Hash call, and the result is
            // converted to int on return.
            HashCode hash = HashCode.Start;
            hash = hash.Hash(CodigoEmp_iae);
            hash = hash.Hash(Desc_emp);
            hash = hash.Hash(CGC_emp);
            hash = hash.Hash(PermiteAlterarAssEnvio_iae);

            return hash;
        }
    }
}

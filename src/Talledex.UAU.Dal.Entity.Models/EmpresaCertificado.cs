using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Company certificate stored as Base64 text, keyed by Num_ec. The hash includes the whole
    /// certificate string.
    /// </summary>
    public class EmpresaCertificado : IEquatable<IEmpresaCertificado>, IEmpresaCertificado
    {
        [Key]
        [DataMember(Name = "Num_ec")]
        public Int64 Num_ec { get; set; }

        [DataMember(Name = "Empresa_ec")]
        public Int32 Empresa_ec { get; set; }

        [DataMember(Name = "CertificadoBase64_ec")]
        public String CertificadoBase64_ec { get; set; }

        /// <summary>
        /// The hash and Equals both include the full Base64 text, so even a one-character
        /// difference makes the records unequal.
        /// </summary>
        public override Int32 GetHashCode()
            => HashCode.Start
                   .Hash(CertificadoBase64_ec)
                   .Hash(Empresa_ec)
                   .Hash(Num_ec);

        public override Boolean Equals(Object obj) => Equals(obj as IEmpresaCertificado);

        public Boolean Equals(IEmpresaCertificado other)
        {
            // Null is never equal.
            if (other is null) return false;

            // Compares the three fields that GetHashCode combines.
            return CertificadoBase64_ec == other.CertificadoBase64_ec
                && Empresa_ec == other.Empresa_ec
                && Num_ec == other.Num_ec;
        }
    }
}

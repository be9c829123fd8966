/*
 * Maps EmpresaCertificado rows. No property is marked as a key, and the certificate is held as
 * Base64 text rather than bytes.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("EmpresaCertificado")]
    public interface IEmpresaCertificado : IDataBase
    {
        long Num_ec { get; set; }

        int Empresa_ec { get; set; }

        string CertificadoBase64_ec { get; set; }
    }
}

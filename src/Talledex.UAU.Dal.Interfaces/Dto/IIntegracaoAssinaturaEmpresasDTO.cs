/*
 * Carries the Table attribute naming IntegracaoAssinaturaEmpresas and extends IDataBase, holding a
 * company code with description, CGC and a bool PermiteAlterarAssEnvio_iae flag.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dapper.Interfaces;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    [Table("IntegracaoAssinaturaEmpresas")]
    public interface IIntegracaoAssinaturaEmpresasDTO : IDataBase
    {
        int CodigoEmp_iae { get; set; }
        string Desc_emp { get; set; }
        string CGC_emp { get; set; }
        bool PermiteAlterarAssEnvio_iae { get; set; }
    }
}

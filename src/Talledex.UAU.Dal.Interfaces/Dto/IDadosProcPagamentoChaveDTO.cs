/*
 * Carries the Table attribute naming Dados_Proc and holds only three values: Empresa_dproc,
 * Obra_dproc and NumProc_dproc.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dapper.Interfaces;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    [Table("Dados_Proc")]
    public interface IDadosProcPagamentoChaveDTO :IDataBase
    {
        int Empresa_dproc { get; set; }
        string Obra_dproc { get; set; }
        int NumProc_dproc { get; set; }
    }
}
